/*
 * Handles the telescope and the chart's menu and toolbar actions for the constellation view form.
 * SlewScopeToSelectedObject turns the last selected chart object into a target label and asks
 * scopeCtl to slew to its RA/Dec. It records the outcome in scopeTargetObject.LastObjectSlewedTo
 * and a status label, then redraws the chart. Several menu handlers open frmPreferences on a given
 * tab and redraw from gCurrConst once the dialog closes, so changed settings show at once. Every
 * handler with a try block reports exceptions through AwbMsg.MsgFatal, passing the current
 * method's name.
 */
using System;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using RalroMex;
using EvroRio;
using static RalroMex.ChartObjectsDataSets;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
    public partial class frmConstellationsView : Form
    {
        // Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            // The finally block makes sure the base form is disposed even if disposing the
            // component container throws.
            try
            {
                if (disposing && components is not null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// Slews to scopeTargetObject.LastObjectSelected, using its catalogue type only to build
        /// the target label; the coordinates sent are always its raDouble and decDouble.
        /// </summary>
        private void SlewScopeToSelectedObject()
        {
            try
            {
                string tgt = "";
                // Returns before touching labels or redrawing when no scope is connected, so the
                // last-slewed state is left as it was.
                if (scopeCtl.isConnected() == false)
                {
                    AwbMsg.MsgOK("Scope is not connected");
                    return;
                }

                if (scopeTargetObject.LastObjectSelected.objType != CatalogueType.noObject)
                {
                    // For observationListObject, brightStar and userDefinedDSO, tgt stays an empty
                    // string, and the slew below still runs with the object's coordinates.
                    switch (scopeTargetObject.LastObjectSelected.objType)
                    {
                        case CatalogueType.Caldwell:
                            {
                                tgt = "Caldwell " + scopeTargetObject.LastObjectSelected.nbr;
                                break;
                            }

                        case CatalogueType.Messier:
                            {
                                tgt = "Messier " + scopeTargetObject.LastObjectSelected.nbr;
                                break;
                            }

                        case CatalogueType.NGCFinest:
                            {
                                // An NGCorIC value of "N" gives the NGC prefix and any other value
                                // gives IC, so NGCorIC "I" with nbr 104 yields "IC 104".
                                tgt = (scopeTargetObject.LastObjectSelected.NGCorIC == "N" ? "NGC " : "IC ") + scopeTargetObject.LastObjectSelected.nbr;
                                break;
                            }

                        case CatalogueType.NGC2021:
                            {
                                // NGC2021 objects are sent with the plain "NGC" prefix.
                                tgt = "NGC " + scopeTargetObject.LastObjectSelected.nbr;
                                break;
                            }

                        case CatalogueType.Planet:
                            {
                                tgt = "Planet " + scopeTargetObject.LastObjectSelected.nbr;
                                break;
                            }

                        case CatalogueType.Star:
                            {
                                tgt = "Star " + scopeTargetObject.LastObjectSelected.nbr;
                                break;
                            }

                        case CatalogueType.Quasar:
                            {
                                tgt = "Quasar " + scopeTargetObject.LastObjectSelected.nbr;
                                break;
                            }

                        case CatalogueType.comet:
                            {
                                // Comets are labelled by their description rather than by nbr.
                                tgt = "Comet " + scopeTargetObject.LastObjectSelected.description;
                                break;
                            }
                        // Currently can only sync targets in the main DB
                        case CatalogueType.observationListObject:
                            {
                                break;
                            }

                        case CatalogueType.brightStar:
                            {
                                break;
                            }

                        case CatalogueType.userDefinedDSO:
                            {
                                break;
                            }

                        case CatalogueType.noObject:
                            {
                                break;
                            }
                    }

                    // The label is set before the call, so it shows progress while slewToRaDec
                    // runs and is overwritten by either outcome.
                    lblLastObjectSlewedTo.Text = "Slewing to target...";
                    // The date and time are formatted with the invariant culture as day/month/year
                    // and 24-hour time, so the strings do not depend on the user's locale.
                    if (scopeCtl.slewToRaDec(tgt, scopeTargetObject.LastObjectSelected.raDouble, scopeTargetObject.LastObjectSelected.decDouble, DateTime.Now.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture), DateTime.Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture)) == true)
                    {
                        // Only a successful slew copies the selected object into
                        // LastObjectSlewedTo, stored under the label tgt.
                        scopeTargetObject.LastObjectSlewedTo.copyFromLastObject(scopeTargetObject.LastObjectSelected, tgt);
                        lblLastObjectSlewedTo.Text = "Last object slewed to: " + tgt;
                    }
                    else
                    {
                        // On a failed slew the record is reset to noObject, so a previous target
                        // is not kept as if it had been reached.
                        scopeTargetObject.LastObjectSlewedTo.objType = CatalogueType.noObject;
                        lblLastObjectSlewedTo.Text = "Last object slewed to: None";
                        AwbMsg.MsgOK("Slew aborted");
                    }

                    // The chart is redrawn from the current constellation and bitmap size whether
                    // the slew succeeded or failed.
                    drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
                }
                else
                {
                    AwbMsg.MsgOK("No current object selected to slew to, select an object in the chart");
                }
            }
            catch (Exception e_)
            {
                // Any exception also clears the last-slewed record, matching the failed-slew path.
                scopeTargetObject.LastObjectSlewedTo.objType = CatalogueType.noObject;
                AwbMsg.MsgFatal(e_.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Syncs the scope to scopeTargetObject.LastObjectSelected, the same object the slew uses,
        /// not to currentDSOobject.
        /// </summary>
        private void RightClickMenuSyncToCurrObject_Click(object sender, EventArgs e)
        {
            try
            {
                scopeCtl.syncCoordinates(scopeTargetObject.LastObjectSelected, true);
            }
            catch (Exception e_)
            {
                AwbMsg.MsgFatal(e_.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void RightClickAddCurrObjectTargetList_Click(object sender, EventArgs e)
        {
            try
            {
                // Nothing is written when no chart object is current.
                if (currentDSOobject.chartCatalogueType != CatalogueType.noObject)
                {
                    xmlh.AddCurrentObjectToObsListXMLFile();
                }
            }
            catch (Exception e_)
            {
                AwbMsg.MsgFatal(e_.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void NGCBestToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                // The using declaration disposes the preferences form once the modal dialog
                // returns and the handler ends.
                using var frm = new frmPreferences();
                frm.tabPreferences.SelectedIndex = 7; // Best DSOs
                frm.ShowDialog();
                // The redraw happens after the dialog closes, whether or not any setting was
                // changed.
                drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
            }
            catch (Exception e_)
            {
                AwbMsg.MsgFatal(e_.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        // NOTE: toolstrip button's checked property is set after the event fires
        //       so you need to check the opposite of chkDisplayBlackOnWhite.Checked
        //       when toolbar button is pressed to delete certain objects
        // NOTE: This check mark event is also drven when loading the main /other menu, so do GUI elements
        //       only on this event.
        // NOTE: In general most preferences and forms are adjusted from the toolstrip directlty and not
        //       from the main menu. Too cluttered/repetitive if making changes in more than one place.
        private void chkDisplayBlackOnWhite_CheckStateChanged(object sender, EventArgs e)
        {
            try
            {
                // Mirrors the menu check into the toolbar button so both controls agree.
                btnBlackOnWhite.Checked = chkDisplayBlackOnWhite.Checked;
                // Stores the choice in the global settings before the colour set is switched.
                globalSettings.setBWOrCurrentColours(btnBlackOnWhite.Checked);
                if (chkDisplayBlackOnWhite.Checked == true)
                {
                    gdco.SetBlackOnWhiteColours();
                }
                else
                {
                    gdco.SetDefaultColours();
                }

                // Runs after the colours are switched so the other display menus reflect the new
                // state.
                syncDisplayMenus();
            }
            catch (Exception e_)
            {
                AwbMsg.MsgFatal(e_.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void ShowBlackOnWhite2_Click(object sender, EventArgs e)
        {
        }

        private void RightClickMenuTrackCurrObjectPos_Click(object sender, EventArgs e)
        {
            try
            {
                if (currentDSOobject.chartCatalogueType != CatalogueType.noObject)
                {
                    // Opened modelessly with Show, so the chart stays usable; the name and
                    // coordinates are passed in when the form is created.
                    var frm = new frmTrackCurrObjPosition() { objectName = GetCurrObjectName(), ObjectRA = currentDSOobject.raDouble, ObjectDec = currentDSOobject.decDouble };
                    frm.Show();
                }
            }
            catch (Exception e_)
            {
                AwbMsg.MsgFatal(e_.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void picConstVis_Click(object sender, EventArgs e)
        {
        }

        private void dgvConstellations_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
        }

        private void chkDisplayASCOMScopeStatus_Click(object sender, EventArgs e)
        {
        }

        private void chkDisplayASCOMScopeStatus_CheckStateChanged(object sender, EventArgs e)
        {
            // The ASCOM summary's visibility follows the check state directly, with no error
            // handling.
            UCASCOMSummary.Visible = chkDisplayASCOMScopeStatus.Checked;
        }

        private void gCVSToolStripMenuItem1_Click(object sender, EventArgs e)
        {
            try
            {
                using var frm = new frmPreferences();
                // Opens the same preferences dialog on the tab at index 2 instead of the Best DSOs
                // tab.
                frm.tabPreferences.SelectedIndex = 2;
                frm.ShowDialog();
                drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
            }
            catch (Exception e_)
            {
                AwbMsg.MsgFatal(e_.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnGotoSelectedObject_Click(object sender, EventArgs e)
        {
            try
            {
                string name = "";
                // GetUserSelectedDSO fills name by reference, and nothing happens unless it
                // returns true.
                if (scopeCtl.GetUserSelectedDSO(ref name) == true)
                {
                    lblLastObjectSelected.Text = "Last Object Selected: " + name;
                    // The name is only shown in the label; the slew itself works from
                    // scopeTargetObject.LastObjectSelected.
                    SlewScopeToSelectedObject();
                }
            }
            catch (Exception e_)
            {
                // Clears the last-slewed record if the selection or the slew throws.
                scopeTargetObject.LastObjectSlewedTo.objType = CatalogueType.noObject;
                AwbMsg.MsgFatal(e_.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnSlewToRAdec_Click(object sender, EventArgs e)
        {
            try
            {
                // The chart is redrawn after the user-entered RA/Dec slew call returns.
                scopeCtl.GetAndSlewToUserEnteredRADec();
                drawChart(gCurrConst.code, gCurrConst.name, gCurrConst.spanRA0HrYN, gCurrConst.startDec, gCurrConst.endDec, gCurrConst.startRA, gCurrConst.endRA, gCurrConst.drawShape, gCurrConst.gridCentreRA, gCurrConst.gridCentreDec, gBitmapVirtualSize.X, gBitmapVirtualSize.Y, false);
            }
            catch (Exception e_)
            {
                AwbMsg.MsgFatal(e_.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
