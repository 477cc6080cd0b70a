/*
 * Handles the alt-az star chart window's events: loading and resizing, display-layer toggles, the
 * view direction, time stepping, and the actions in the right-click menu. img_MouseMove is the
 * hub. On each pointer move it fills currentDSOobject from the first entry in gChartObjects near
 * the pointer, and the details, UCAC4, slew, track and add-to-list actions read that object. A
 * left click or slew copies it into scopeTargetObject.LastObjectSelected, which
 * SlewScopeToSelectedObject and the sync action then use. The Display menu items and the toolbar
 * buttons mirror each other's checks through syncDisplayMenus and showRADec_Click, and each of the
 * two ends with one redraw. gLoading is raised while Load, the reset and the constellation turn
 * set the combo boxes, so that their handlers return early instead of redrawing partway through.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using astro.My;
using ASCOM;
using ASCOM.Common.DeviceInterfaces;
using RalroMex;
using static RalroMex.ChartObjectsDataSets;
using ObneFen;
using EvroRio;
using RenroNex;

namespace astro
{
    public partial class FrmChartAltAzView : Form
    {
        /// <summary>
        /// One static data-access instance shared by every chart window; Load uses it to fetch the
        /// catalogues before the first draw.
        /// </summary>
        private static readonly DataAccessLayer dal = new DataAccessLayer();

        /// <summary>
        /// Lowers the star-name magnitude limit by one, down to a floor of -1: 0 becomes -1, and -1
        /// stays -1 with no redraw. Text that is not an integer makes Convert.ToInt32 throw, and
        /// the error goes to MsgFatal.
        /// </summary>
        private void cmdStarNamesMagDecrement_Click(object sender, EventArgs e)
        {
            try {
                int maglimit = Convert.ToInt32(txtDisplayStarNamesToMag.Text);
                if (maglimit > -1) {
                    maglimit -= 1;
                    txtDisplayStarNamesToMag.Text = maglimit.ToString(System.Globalization.CultureInfo.InvariantCulture);
                    reDrawChart();
                }
                // The focus moves to the date picker whether or not the limit changed.
                dtpDateLocal.Focus();
            }

            catch (Exception ex) {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Raises the star-name magnitude limit by one, up to a ceiling of 9: 8 becomes 9, and 9
        /// stays as it is with no redraw. Together with the decrement button, this keeps the limit
        /// between -1 and 9 once the buttons have been used.
        /// </summary>
        private void cmdStarNamesMagIncrement_Click(object sender, EventArgs e)
        {
            try
            {
                int maglimit = Convert.ToInt32(txtDisplayStarNamesToMag.Text);
                if (maglimit < 9) {
                    maglimit += 1;
                    txtDisplayStarNamesToMag.Text = maglimit.ToString(System.Globalization.CultureInfo.InvariantCulture);
                    reDrawChart();
                }
                dtpDateLocal.Focus();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Has no try block of its own because ResetViewToStartupView catches its own errors.
        /// </summary>
        private void ResetViewToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ResetViewToStartupView();
        }

        /// <summary>
        /// Opens the preferences dialog modally on tab index 6. The using block disposes the form
        /// once ShowDialog returns. The three preferences handlers here differ only in the tab
        /// index: 6, 7 or 8.
        /// </summary>
        private void NGCFilterToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                using (frmPreferences ifrm = new frmPreferences())
                {
                    ifrm.tabPreferences.SelectedIndex = 6;
                    ifrm.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void UCAC4ToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                using (frmPreferences ifrm = new frmPreferences())
                {
                    ifrm.tabPreferences.SelectedIndex = 8;
                    ifrm.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// A Display menu click copies the menu checks onto the toolbar buttons and redraws.
        /// </summary>
        private void menuDisplayStars_Click(object sender, EventArgs e)
        {
            try
            {
                syncDisplayMenus();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Pushes the checked state of each of the 15 Display menu items onto its matching toolbar
        /// button, then redraws once. showRADec_Click does the reverse. Setting Checked on a
        /// ToolStripButton does not raise its Click, so this never calls back into showRADec_Click.
        /// </summary>
        private void syncDisplayMenus()
        {
            try
            {
                showAltAzGrid.Checked = menuDisplayAltAzGrid.Checked;
                showConstBorder.Checked = menuDisplayConstBorder.Checked;
                showConstShape.Checked = menuDisplayConstShape.Checked;
                btnShowMessier.Checked = menuDisplayMessier.Checked;
                btnShowCaldwell.Checked = menuDisplayCaldwell.Checked;
                btnShowNGC.Checked = menuDisplayNGC.Checked;
                btnShowNGCBest.Checked = menuDisplayNGCBest.Checked;
                showPlanets.Checked = menuDisplayPlanets.Checked;
                showStars.Checked = menuDisplayStars.Checked;
                showStarNames.Checked = menuDisplayStarNames.Checked;
                showRADecGrid.Checked = menuDisplayRADecGrid.Checked;
                btnShowSun.Checked = menuDisplaySun.Checked;
                btnShowEcliptic.Checked = menuDisplayEcliptic.Checked;
                btnShowMyObjects.Checked = menuDisplayMyObjects.Checked;
                btnShowMoon.Checked = menuDisplayMoon.Checked;
                reDrawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Empty handler; the layer toggles are handled per item by menuDisplayStars_Click and
        /// syncDisplayMenus.
        /// </summary>
        private void menuDisplayObjects_Click(object sender, EventArgs e)
        {
        }

        private void picAltAzChart_MouseClick(object sender, MouseEventArgs e)
        {
            try
            {
                // A left click selects only when the pointer is over an object. A click on empty
                // sky leaves the previous selection and its label unchanged. The single &
                // evaluates both sides, which is harmless here.
                if ((e.Button == MouseButtons.Left) & (currentDSOobject.chartCatalogueType != CatalogueType.noObject))
                {
                    string lcurrObject = GetCurrObjectName();
                    // Records the hovered object as the selection; later slews and syncs read it
                    // from here, not from currentDSOobject, which changes on every pointer move.
                    scopeTargetObject.LastObjectSelected.copyFromCurrentObject(lcurrObject);
                    lblLastObjectSelected.Text = "Last Object Selected: " + lcurrObject;
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the details popup for the object under the pointer. The switch picks a title and,
        /// for catalogue objects, an image. When nothing is under the pointer, the last selection
        /// is cleared instead.
        /// </summary>
        private void RightClickMenuCurrObjectDetails_Click(object sender, EventArgs e)
        {
            if (currentDSOobject.chartCatalogueType != CatalogueType.noObject)
            {
                FieldValidation.UtlChangeCursor(FieldValidation.Working);
                Image ltempImage = null;
                bool lObtainImagefromFolder = false;
                string titleStr = "";
                // Each case sets titleStr and lObtainImagefromFolder. Any catalogue type without a
                // case keeps the empty title and a false flag.
                switch (currentDSOobject.chartCatalogueType) {

                case CatalogueType.Caldwell:
                    ltempImage = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.caldwell);
                    titleStr = "Caldwell " + currentDSOobject.nbr;
                    lObtainImagefromFolder = true;
                    break;

                case CatalogueType.Messier:
                    ltempImage = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.messier);
                    titleStr = "Messier " + currentDSOobject.nbr;
                    lObtainImagefromFolder = true;
                    break;

                case CatalogueType.NGC2021:
                    ltempImage = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.ngc);
                    // Within NGC2021, only NGC entries keep the looked-up picture. For an IC entry
                    // with nbr "434", the title becomes "IC 434" and the flag stays false, so the
                    // NoImageAvailable resource replaces the image further down.
                    if (currentDSOobject.NGCorIC == "N") {
                        titleStr = "NGC " + currentDSOobject.nbr;
                        lObtainImagefromFolder = true;
                    } else {
                        titleStr = "IC " + currentDSOobject.nbr;
                        lObtainImagefromFolder = false;
                    }
                    break;

                case CatalogueType.NGCFinest:
                    // NGCFinest chooses both the image folder and the title prefix from NGCorIC:
                    // "N" gives NGC, and anything else gives IC.
                    ltempImage = objectImages.getImage(currentDSOobject.nbr, currentDSOobject.NGCorIC == "N" ? objectImages.imageType.ngc : objectImages.imageType.ic);
                    titleStr = (currentDSOobject.NGCorIC == "N" ? "NGC " : "IC ") + currentDSOobject.nbr;
                    lObtainImagefromFolder = true;
                    break;

                case CatalogueType.Planet:
                    // Planet names are upper-cased with the invariant culture before the image
                    // lookup.
                    ltempImage = objectImages.getImage(currentDSOobject.nbr.ToUpper(System.Globalization.CultureInfo.InvariantCulture), objectImages.imageType.planet);
                    titleStr = "Planet " + currentDSOobject.nbr;
                    lObtainImagefromFolder = true;
                    break;

                case CatalogueType.Star:
                    titleStr = currentDSOobject.nbr;
                    lObtainImagefromFolder = false;
                    break;

                case CatalogueType.G2Vstar:
                    titleStr = "G2V star HIP " + currentDSOobject.nbr;
                    lObtainImagefromFolder = false;
                    break;

                case CatalogueType.observationListObject:
                    titleStr = "Observation List Object";
                    lObtainImagefromFolder = false;
                    break;

                case CatalogueType.comet:
                    titleStr = currentDSOobject.fullDescription;
                    lObtainImagefromFolder = false;
                    break;

                case CatalogueType.Quasar:
                    titleStr = "Quasar " + currentDSOobject.nbr;
                    lObtainImagefromFolder = false;
                    break;

                case CatalogueType.meteorShower:
                    titleStr = "Meteor Shower";
                    lObtainImagefromFolder = false;
                    break;
                }

                // Every type whose flag is still false gets the NoImageAvailable resource,
                // including types with no case. For types with a true flag, whatever getImage
                // returned is passed on as it is.
                if (!lObtainImagefromFolder) {
                    ltempImage = My.Resources.Resources.NoImageAvailable;
                }

                // The popup receives the title, a copy of the object data, the image and the
                // chart's own date and time, not the system clock.
                mObjectInfoData.copyFromCurrentObject(titleStr);
                My.MyProject.Forms.frmItemInfoPopup.displayItems(titleStr, mObjectInfoData, ltempImage, dtpDateLocal.Value, dtpTimeLocal.Value);
                My.MyProject.Forms.frmItemInfoPopup.BringToFront();
                My.MyProject.Forms.frmItemInfoPopup.Show();
                My.MyProject.Forms.frmItemInfoPopup.BringToFront();

                // The cursor goes back to normal only on this branch; the else branch never
                // changed it.
                FieldValidation.UtlChangeCursor(FieldValidation.Normal);
            }
            else
            {
                // With nothing under the pointer, the stored selection is cleared, so a later slew
                // reports that there is nothing to slew to.
                lblLastObjectSelected.Text = "Last Object Selected: None";
                scopeTargetObject.LastObjectSelected.objType = CatalogueType.noObject;
            }
        }

        /// <summary>
        /// Opens the UCAC4 star list at the hovered object's RA/Dec when there is one, and
        /// otherwise at gCurrRA/gCurrDec. Both are narrowed from double to float for showUCAC4Form.
        /// </summary>
        private void RightClickMenuShowUCAC4Stars_Click(object sender, EventArgs e)
        {
            try
            {
                float lRA = (float)gCurrRA;
                float lDec = (float)gCurrDec;
                if (currentDSOobject.chartCatalogueType != CatalogueType.noObject) {
                    lRA = (float)currentDSOobject.raDouble;
                    lDec = (float)currentDSOobject.decDouble;
                }
                UCAC4Utils.showUCAC4Form(lRA, lDec, dtpDateLocal.Value, dtpTimeLocal.Value, false, UCAC4Utils.invokeFrom.starChart);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Does the same selection step as a left click, then slews. Nothing happens when the
        /// pointer was not over an object as the menu opened.
        /// </summary>
        private void RightClickMenuSlewToCurrObject_Click(object sender, EventArgs e)
        {
            if (currentDSOobject.chartCatalogueType != CatalogueType.noObject)
            {
                string lcurrObject = GetCurrObjectName();
                scopeTargetObject.LastObjectSelected.copyFromCurrentObject(lcurrObject);
                lblLastObjectSelected.Text = "Last Object Selected: " + lcurrObject;
                SlewScopeToSelectedObject();
            }
        }

        /// <summary>
        /// Slews the mount to scopeTargetObject.LastObjectSelected. The order is: check the
        /// connection, build a display name, call slewToRaDec, record the result, then redraw. A
        /// failed slew or an exception leaves LastObjectSlewedTo as noObject.
        /// </summary>
        private void SlewScopeToSelectedObject()
        {
            try
            {

                string lslewedObject = "";

                // Returns before any state or label changes when no scope is connected.
                if (!scopeCtl.isConnected())
                {
                    AwbMsg.MsgOK("Scope is not connected", "");
                    return;
                }

                if (scopeTargetObject.LastObjectSelected.objType != CatalogueType.noObject)
                {

                    // The name is used only for display and for the scope call. Meteor shower,
                    // userDefinedDSO, observationListObject and noObject leave it empty, and a slew is still attempted
                    // with an empty name.
                    switch (scopeTargetObject.LastObjectSelected.objType) {

                    case CatalogueType.Caldwell:
                        lslewedObject = "Caldwell " + scopeTargetObject.LastObjectSelected.nbr;
                        break;

                    case CatalogueType.Messier:
                        lslewedObject = "Messier " + scopeTargetObject.LastObjectSelected.nbr;
                        break;

                    case CatalogueType.NGC2021:
                        // NGC2021 always takes the "NGC " prefix; only NGCFinest looks at NGCorIC.
                        lslewedObject = "NGC " + scopeTargetObject.LastObjectSelected.nbr;
                        break;

                    case CatalogueType.NGCFinest:
                        lslewedObject = (scopeTargetObject.LastObjectSelected.NGCorIC == "N" ? "NGC " : "IC ") + scopeTargetObject.LastObjectSelected.nbr;
                        break;

                    case CatalogueType.Planet:
                        lslewedObject = "Planet " + scopeTargetObject.LastObjectSelected.nbr;
                        break;

                    case CatalogueType.Star:
                        lslewedObject = "Star " + scopeTargetObject.LastObjectSelected.nbr;
                        break;

                    case CatalogueType.Quasar:
                        lslewedObject = "Quasar " + scopeTargetObject.LastObjectSelected.nbr;
                        break;

                    case CatalogueType.comet:
                        // Comets are named from the description field instead of nbr.
                        lslewedObject = "Comet " + scopeTargetObject.LastObjectSelected.description;
                        break;

                    case CatalogueType.meteorShower:
                        break;

                    case CatalogueType.userDefinedDSO:
                        break;

                    case CatalogueType.observationListObject:
                        break;

                    case CatalogueType.noObject:
                        break;
                    }

                    lblLastObjectSlewedTo.Text = "Slewing to target...";

                    // The date and time are formatted with the invariant culture as dd/MM/yyyy and
                    // HH:mm:ss, so the strings do not depend on the machine's locale. For example,
                    // 21:07:09 local time is sent as "21:07:09".
                    if (scopeCtl.slewToRaDec(lslewedObject, scopeTargetObject.LastObjectSelected.raDouble, scopeTargetObject.LastObjectSelected.decDouble, dtpDateLocal.Value.ToString("dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture), dtpTimeLocal.Value.ToString("HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)))
                    {
                        // Only a slew that reports success is copied into LastObjectSlewedTo,
                        // together with the name built above.
                        scopeTargetObject.LastObjectSlewedTo.copyFromLastObject(scopeTargetObject.LastObjectSelected, lslewedObject);
                        lblLastObjectSlewedTo.Text = "Last object slewed to: " + lslewedObject;
                    }
                    else
                    {
                        scopeTargetObject.LastObjectSlewedTo.objType = CatalogueType.noObject;
                        lblLastObjectSlewedTo.Text = "Last object slewed to: None";
                    }
                    // The chart is redrawn whether or not the slew succeeded.
                    drawChart(false);
                }
                else
                {
                    AwbMsg.MsgOK("No current object selected to slew to, select an object in the chart", "");
                }
            }
            catch (Exception ex)
            {
                // An exception during the slew also clears the slewed-to record, so it never names
                // a target that was not reached.
                scopeTargetObject.LastObjectSlewedTo.objType = CatalogueType.noObject;
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void RightClickMenuSyncToCurrObject_Click(object sender, EventArgs e)
        {
            try
            {
                // Syncs the mount to the last selected object, not to the one currently under the
                // pointer.
                scopeCtl.syncCoordinates(scopeTargetObject.LastObjectSelected, true);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void RightClickMenuToStartupViewReset_Click(object sender, EventArgs e)
        {
            try
            {
                ResetViewToStartupView();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void RightClickAddCurrObjectTargetList_Click(object sender, EventArgs e)
        {
            try
            {
                // Adds the hovered object to the observation list file only when the pointer was
                // over an object.
                if (currentDSOobject.chartCatalogueType != CatalogueType.noObject) {
                    xmlh.AddCurrentObjectToObsListXMLFile();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void picAltAzChart_Click(object sender, EventArgs e)
        {
        }

        private void NGCBestToolStripMenuItem_Click(object sender, EventArgs e)
        {
            try
            {
                using (frmPreferences ifrm = new frmPreferences())
                {
                    ifrm.tabPreferences.SelectedIndex = 7;
                    ifrm.ShowDialog();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Builds one DateTime from the date picker's date and the time picker's time, so adding
        /// minutes rolls the date across midnight. For example, 23:55:00 plus an increment of 10
        /// gives the next day at 00:05:00. Setting the pickers raises their ValueChanged, and that
        /// redraws.
        /// </summary>
        private void btnAddMinutes_Click(object sender, EventArgs e)
        {
            try
            {
                DateTime ldt = new DateTime(dtpDateLocal.Value.Year, dtpDateLocal.Value.Month, dtpDateLocal.Value.Day, dtpTimeLocal.Value.Hour, dtpTimeLocal.Value.Minute, dtpTimeLocal.Value.Second);
                ldt = ldt.AddMinutes(globalSettings.StarChartTimeButtonMinuteIncrement);
                dtpDateLocal.Value = ldt.Date;
                // The time picker's value is rebuilt from short-date and long-time strings.
                // Convert.ToDateTime parses them with the current culture, the same culture that
                // produced them.
                dtpTimeLocal.Value = Convert.ToDateTime(ldt.ToShortDateString() + " " + ldt.ToLongTimeString());
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// The same as btnAddMinutes_Click with the increment negated; for example, 00:05:00 minus
        /// 10 gives 23:55:00 on the previous day.
        /// </summary>
        private void btnMinusMinutes_Click(object sender, EventArgs e)
        {
            try
            {
                DateTime ldt = new DateTime(dtpDateLocal.Value.Year, dtpDateLocal.Value.Month, dtpDateLocal.Value.Day, dtpTimeLocal.Value.Hour, dtpTimeLocal.Value.Minute, dtpTimeLocal.Value.Second);
                ldt = ldt.AddMinutes(-globalSettings.StarChartTimeButtonMinuteIncrement);
                dtpDateLocal.Value = ldt.Date;
                dtpTimeLocal.Value = Convert.ToDateTime(ldt.ToShortDateString() + " " + ldt.ToLongTimeString());
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Mirrors the checkbox onto the toolbar button, stores the choice in the settings,
        /// switches the colour set, then lets syncDisplayMenus do the single redraw.
        /// </summary>
        private void chkDisplayBlackOnWhite_CheckStateChanged(object sender, EventArgs e)
        {
            try
            {
                btnBlackOnWhite.Checked = chkDisplayBlackOnWhite.Checked;
                globalSettings.setBWOrCurrentColours(btnBlackOnWhite.Checked);
                if (chkDisplayBlackOnWhite.Checked) {
                    gdco.SetBlackOnWhiteColours();
                } else {
                    gdco.SetDefaultColours();
                }

                syncDisplayMenus();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Only sets the checkbox. The work happens in chkDisplayBlackOnWhite_CheckStateChanged,
        /// which runs only if the value actually changes.
        /// </summary>
        private void btnBlackOnWhite_Click(object sender, EventArgs e)
        {
            chkDisplayBlackOnWhite.Checked = btnBlackOnWhite.Checked;
        }

        /// <summary>
        /// Opens a non-modal tracking window for the hovered object's name, RA and Dec. Each click
        /// creates a new window.
        /// </summary>
        private void RightClickMenuTrackCurrObjectPos_Click(object sender, EventArgs e)
        {
            try
            {
                if (currentDSOobject.chartCatalogueType != CatalogueType.noObject)
                {
                    frmTrackCurrObjPosition ifrm = new frmTrackCurrObjPosition();
                    ifrm.objectName = GetCurrObjectName();
                    ifrm.ObjectRA = currentDSOobject.raDouble;
                    ifrm.ObjectDec = currentDSOobject.decDouble;
                    ifrm.Show();
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void FrmChartAltAzView_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
        {

        }

        private void nESWview_Click(object sender, EventArgs e)
        {
        }

        private void RightClickMenu_Opening(object sender, CancelEventArgs e)
        {
        }

        private void chkDisplayASCOMScopeStatus_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Only toggles visibility. UCASCOMSummary.init is called only in Load, and only when the
        /// box is checked at that time.
        /// </summary>
        private void chkDisplayASCOMScopeStatus_CheckStateChanged(object sender, EventArgs e)
        {
            if (chkDisplayASCOMScopeStatus.Checked)
            {
                UCASCOMSummary.Visible = true;
            }
            else
            {
                UCASCOMSummary.Visible = false;
            }
        }

        private enum scrollType
        {
            scrolLooklLeft = 2,
            scrollLookRight = 3
        }

        /// <summary>
        /// Holds an altitude/azimuth pair and a screen X/Y position, all as integers.
        /// </summary>
        public struct typeConstPosition
        {
            public int Alt;
            public int Az;
            public int X;
            public int Y;
        }

        private enum zoomDirection
        {
            zoomin,
            zoomout
        }

        /// <summary>
        /// Set-up order matters here. The bitmap geometry and projection radius are set before
        /// createBitmap, the catalogues are loaded before startup, and startup fixes the view
        /// before the first drawChart. Any exception is reported through MsgFatal, and the rest of
        /// the set-up is then skipped.
        /// </summary>
        private void FrmChartAltAzView_Load(object sender, EventArgs e)
        {
            try {
                // While gLoading is true, nESWview_SelectedIndexChanged and the resize handler
                // return at once, so setting controls here does not draw.
                gLoading = true;
                txtItemDescription.BorderStyle = BorderStyle.None;

                // Without ASCOM, the scope controls, status strip and mount-position timer are
                // hidden or stopped.
                if (!globalSettings.ASCOMEnabled)
                {
                    btnConnectScope.Visible = false;
                    btnSlewScope.Visible = false;
                    btnGotoSelectedObject.Visible = false;
                    btnSlewToRAdec.Visible = false;
                    btnSyncScope.Visible = false;
                    statusStrip.Visible = false;
                    tmrShowScopePosition.Enabled = false;
                    toolStripSeparatorScopeControls.Visible = false;
                }
                else
                {
                    tmrShowScopePosition.Enabled = true;
                }

                // Whether or not ASCOM is enabled, the slew, goto, sync and RA/Dec buttons and
                // both object labels start hidden. With ASCOM on, the connect button and status
                // strip therefore stay visible.
                gbObjectImage.Visible = true;
                btnSlewScope.Enabled = false;
                btnSlewScope.Visible = false;
                btnGotoSelectedObject.Visible = false;
                btnSlewToRAdec.Visible = false;
                btnSyncScope.Visible = false;
                btnSyncScope.Visible = false;
                lblLastObjectSelected.Visible = false;
                lblLastObjectSlewedTo.Visible = false;
                ToolStripSeparatorSlew.Visible = false;
                // Seconds are converted to timer milliseconds. The mount refresh is a double and
                // is rounded, so 1.5 gives 1500; the auto-refresh is an integer number of seconds.
                tmrShowScopePosition.Interval = (int)System.Math.Round(globalSettings.ASCOMDisplayMountRefreshSecs * 1000d);
                tmrNow.Interval = globalSettings.StarChartAutoRefreshSecs * 1000;
                FieldValidation.UtlChangeCursor(FieldValidation.Working);
                dtpTimeLocal.Format = DateTimePickerFormat.Custom;
                dtpTimeLocal.CustomFormat = "HH:mm:ss";
                dtpTimeLocal.ShowUpDown = true;
                dtpTimeLocal.Value = DateTime.Now;

                if (chkDisplayBlackOnWhite.Checked) {
                    gdco.SetBlackOnWhiteColours();
                }

                globalSettings.setBWOrCurrentColours(chkDisplayBlackOnWhite.Checked);

                // The bitmap is three times the picture box in each direction, and it is drawn at
                // minus one box width and height so that the box shows its middle third. An
                // 800×600 box gives a 2400×1800 bitmap drawn at (-800, -600). The resize handler
                // uses gBitmapToPictureboxRatio where this uses the literal 3.
                gBitmapVirtualSize.X = picAltAzChart.Width;
                gBitmapVirtualSize.Y = picAltAzChart.Height;
                gBitmapPhysicalSize.X = picAltAzChart.Width * 3;
                gBitmapPhysicalSize.Y = picAltAzChart.Height * 3;
                gImgCurrOffset.X = -picAltAzChart.Width;
                gImgCurrOffset.Y = -picAltAzChart.Height;

                // The zenith row sits g90DegreeYmargin above the bottom of the visible area. The
                // projection radius is the visible height times gRScaleFactor.
                g90DegreeAltYPos = gBitmapVirtualSize.Y - g90DegreeYmargin;
                gStereoSphereRadius = (double)gBitmapVirtualSize.Y * gRScaleFactor;
                gEndOfDragOffset.X = 0;
                gEndOfDragOffset.Y = 0;
                createBitmap(gBitmapPhysicalSize.X, gBitmapPhysicalSize.Y);

                gObserversLatitude = globalSettings.UserLatitude;
                gObserversLongitude = globalSettings.UserLongitude;

                FieldValidation.UtlChangeCursor(FieldValidation.Working);

                txtItemDescription.Text = "No object currently under mouse pointer";
                // The catalogues the chart draws, as the planisphere loads them.
                dal.GetAllChartDataExceptGCVSandWDS();
                // Start-up limits are stars to magnitude 6 and names to 3, which is inside the -1
                // to 9 range the name buttons allow.
                txtDisplayStarsToMag.Text = "6";
                txtDisplayStarNamesToMag.Text = "3";
                chkSyncTimeToNow.Checked = globalSettings.SyncToSystemStarCharts;
                // gLoading is cleared before startup and the first draw so that later combo-box
                // changes redraw normally.
                gLoading = false;
                startup();

                // Drawn now even when the window is to open maximised: without a window manager
                // the resize that maximising causes never comes, and the chart would stay blank.
                drawChart(false);

                // The clocks control is initialised and its timer started only when clocks are
                // enabled; its interval comes from whole seconds times 1000.
                if (globalSettings.StarChartsShowClocks)
                {
                    _UCclocks.Visible = true;
                    _UCclocks.init();
                    _UCclocks.tmrClocks.Enabled = true;
                    _UCclocks.tmrClocks.Interval = globalSettings.StarchartsShowClocksRefreshSecs * 1000;
                }
                else
                {
                    _UCclocks.Visible = false;
                    _UCclocks.tmrClocks.Enabled = false;
                }

                if (chkDisplayASCOMScopeStatus.Checked)
                {
                    UCASCOMSummary.Visible = true;
                    UCASCOMSummary.init();
                }
                else
                {
                    UCASCOMSummary.Visible = false;
                }

                // The zoom is shown truncated, so a zoom of 1.0 reads "Zoom: 1 of " followed by
                // g90DegreeYmargin.
                lblZoomFactor.Text = "Zoom: " + Math.Truncate(gZoomAmount) + " of " + g90DegreeYmargin;

                FieldValidation.UtlChangeCursor(FieldValidation.Normal);
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Asks the scope controller for a user-chosen object and, if it returns true, shows its
        /// name and slews. The slew itself reads scopeTargetObject.LastObjectSelected, not this
        /// string.
        /// </summary>
        private void btnGotoSelectedObject_Click(object sender, EventArgs e)
        {
            try
            {
                String lCurrUserSelectedDSO = "";
                if (scopeCtl.GetUserSelectedDSO(ref lCurrUserSelectedDSO))
                {
                    lblLastObjectSelected.Text = "Last Object Selected: " + lCurrUserSelectedDSO;
                    SlewScopeToSelectedObject();
                }
            }
            catch (Exception ex)
            {
                // As in SlewScopeToSelectedObject, an exception clears the slewed-to record.
                scopeTargetObject.LastObjectSlewedTo.objType = CatalogueType.noObject;
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnSlewToRAdec_Click(object sender, EventArgs e)
        {
            try
            {
                // The scope controller prompts for coordinates and slews; the chart is redrawn
                // afterwards.
                scopeCtl.GetAndSlewToUserEnteredRADec();
                drawChart(false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void _txtDebug2_TextChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// The celestial-poles menu item shares the Display menu path: copy the checks to the
        /// buttons, then redraw.
        /// </summary>
        private void _menuDisplayCelestialPoles_Click(object sender, EventArgs e)
        {
            try
            {
                syncDisplayMenus();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Click of every layer button on the toolbar. The reverse of syncDisplayMenus: the buttons
        /// set the Display menu items, then the chart is redrawn once.
        /// </summary>
        private void showRADec_Click(object sender, EventArgs e)
        {
            try
            {
                // Setting Checked on a menu item does not raise its Click, so syncDisplayMenus is
                // not re-entered and only one redraw happens.
                menuDisplayAltAzGrid.Checked = showAltAzGrid.Checked;
                menuDisplayConstBorder.Checked = showConstBorder.Checked;
                menuDisplayConstShape.Checked = showConstShape.Checked;
                menuDisplayMessier.Checked = btnShowMessier.Checked;
                menuDisplayCaldwell.Checked = btnShowCaldwell.Checked;
                menuDisplayNGC.Checked = btnShowNGC.Checked;
                menuDisplayNGCBest.Checked = btnShowNGCBest.Checked;
                menuDisplayPlanets.Checked = showPlanets.Checked;
                menuDisplayStars.Checked = showStars.Checked;
                menuDisplayStarNames.Checked = showStarNames.Checked;
                menuDisplayRADecGrid.Checked = showRADecGrid.Checked;
                menuDisplaySun.Checked = btnShowSun.Checked;
                menuDisplayEcliptic.Checked = btnShowEcliptic.Checked;
                menuDisplayMyObjects.Checked = btnShowMyObjects.Checked;
                menuDisplayMoon.Checked = btnShowMoon.Checked;
                reDrawChart();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void menubutton_Paint(object sender, PaintEventArgs e)
        {
            // This is for the border around the catalogue buttons, which show text only
            try
            {
                var thisButton = (ToolStripButton)sender;
                // The border rectangle is in the button's own coordinates and starts at 0,0.
                ControlPaint.DrawBorder(e.Graphics, new Rectangle(0, 0, thisButton.Width, thisButton.Height), Color.Black, ButtonBorderStyle.Solid);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Facing south, left is east: the view turns 90 degrees anticlockwise. Selecting the new
        /// direction in the combo box turns and redraws through nESWview_SelectedIndexChanged.
        /// </summary>
        private void lookLeft_Click(object sender, EventArgs e)
        {
            try
            {
                // Adding 3 modulo 4 steps the index back by one. Facing South (180, index 2) gives
                // (2 + 3) % 4 = 1, which is East. The integer division floors any azimuth that is
                // not a multiple of 90, so 135 counts as index 1.
                nESWview.SelectedIndex = (gAzDegreesCentreLine / 90 + 3) % 4;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void lookRight_Click(object sender, EventArgs e)
        {
            try
            {
                // Adding 1 modulo 4 steps the index forward. Facing South (index 2) gives 3, West;
                // facing West gives 0, North.
                nESWview.SelectedIndex = (gAzDegreesCentreLine / 90 + 1) % 4;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void nESWview_KeyPress(object sender, KeyPressEventArgs e)
        {
            // As for the field of view, typing is swallowed: the direction comes from the list.
            e.Handled = true;
        }

        /// <summary>
        /// The items are North, East, South, West, so the index times 90 is the azimuth the chart
        /// faces.
        /// </summary>
        private void nESWview_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // Returns while loading, and also when the index is -1, which happens when the
                // Text set does not match an item.
                if (gLoading || nESWview.SelectedIndex < 0)
                {
                    return;
                }

                FieldValidation.UtlChangeCursor(0);
                // The index becomes the centre azimuth, and setFOVrange recomputes the azimuth
                // range from it before the draw.
                gAzDegreesCentreLine = nESWview.SelectedIndex * 90;
                setFOVrange();
                drawChart(false);
                FieldValidation.UtlChangeCursor(1);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// A left-button drag pans the bitmap. Every move shows the altitude/azimuth and RA/Dec under
        /// the pointer, and makes the first drawn object within StarChartMouseProximity pixels the
        /// current object, which the right-click menu, details, slew and track work on.
        /// </summary>
        private void img_MouseMove(object sender, MouseEventArgs e)
        {
            try
            {
                // The wheel goes to the focused control, and a picture box is focused only when
                // told to: the chart takes the focus while the pointer is over it, so the wheel zooms.
                picAltAzChart.Focus();
                if (gLeftMousePressed)
                {
                    // measured from the press point and the offset the bitmap had then
                    gImgCurrOffset.X = gImgMouseClickPos.X + e.X - gLeftMouseDown.X;
                    gImgCurrOffset.Y = gImgMouseClickPos.Y + e.Y - gLeftMouseDown.Y;
                    picAltAzChart.Refresh();
                }

                // The pointer in bitmap pixels, then as a plane offset from the projection origin,
                // which the bitmap holds where drawAltAzGrid put it with the resting offset.
                int bmpX = e.X - gImgCurrOffset.X;
                int bmpY = e.Y - gImgCurrOffset.Y;
                // The projection origin lies one visible width into the bitmap plus half a width,
                // shifted by the last drag. With an 800-pixel width and no drag, the origin column
                // is 1200. A pointer at e.X = 400 with offset -800 gives bmpX = 1200 and planeX =
                // 0. planeY increases upward from the row g90DegreeAltYPos plus one visible
                // height.
                double planeX = bmpX - (gBitmapVirtualSize.X / 2d + gBitmapVirtualSize.X + gEndOfDragOffset.X);
                double planeY = g90DegreeAltYPos + gBitmapVirtualSize.Y + gEndOfDragOffset.Y - bmpY;
                StereoXYToAltAz(planeX, planeY, gStereoSphereRadius, ref gCurrMouseAltitude, ref gCurrMouseAzimuth);
                // Altitude is signed to two digits and azimuth zero-padded to three. 5.4 and -12.7
                // become "+05" and "-13", and an azimuth of 7.2 becomes "007".
                txtAltAz.Text = gCurrMouseAltitude.ToString("+00;-00", System.Globalization.CultureInfo.InvariantCulture) + " / " + gCurrMouseAzimuth.ToString("000", System.Globalization.CultureInfo.InvariantCulture);
                displayRADecFromAltAz(gCurrMouseAltitude, gCurrMouseAzimuth);

                // The current object is reset on every move, so it stays current only while the
                // pointer is within range of it.
                currentDSOobject.chartCatalogueType = ChartObjectsDataSets.CatalogueType.noObject;
                txtItemDescription.Text = currentDSOobject.noObject;
                picAltAzChart.Cursor = Cursors.Default;
                foreach (ChartObjectsDataSets.AllChartObjects c in gChartObjects)
                {
                    // The hit test is a square: both |dx| and |dy| must be within
                    // StarChartMouseProximity. With a proximity of 5, an object at (1200, 900) is
                    // hit from (1204, 897). The first match in gChartObjects order wins, because
                    // the loop breaks.
                    if (Math.Abs(c.Xpos - bmpX) <= currentDSOobject.StarChartMouseProximity && Math.Abs(c.YPos - bmpY) <= currentDSOobject.StarChartMouseProximity)
                    {
                        currentDSOobject.chartCatalogueType = c.type;
                        currentDSOobject.nbr = c.code;
                        currentDSOobject.NGCorIC = c.NGCorIC;
                        currentDSOobject.constCode = c.constCode;
                        currentDSOobject.constFullName = c.ConstFullName;
                        currentDSOobject.commonName = c.commonName;
                        currentDSOobject.fullDescription = c.fullDescription;
                        currentDSOobject.oneLineDescription = c.oneLineDescription;
                        currentDSOobject.mag = c.mag;
                        currentDSOobject.size = c.size;
                        currentDSOobject.magAndSize = c.magAndSize;
                        currentDSOobject.chartObjectType = c.chartObjectType;
                        currentDSOobject.raStr = c.RAstr;
                        currentDSOobject.decStr = c.Decstr;
                        currentDSOobject.raDouble = c.RA;
                        currentDSOobject.decDouble = c.Dec;
                        txtItemDescription.Text = c.oneLineDescription;
                        txtRADec.Text = c.RAstr + " / " + c.Decstr;
                        picAltAzChart.Cursor = Cursors.Cross;
                        // The image window is updated only on a hit; after a miss it keeps the
                        // last object's picture.
                        showCurrentObjectImage();
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Fills the DSO image window, when shown, for the current object: the catalogue picture for
        /// Messier, Caldwell and NGC/IC objects, otherwise the no-image label.
        /// </summary>
        private void showCurrentObjectImage()
        {
            // Does nothing while the image group box is hidden.
            if (!gbObjectImage.Visible)
            {
                return;
            }

            Image img = null;
            // Only Messier, Caldwell and the two NGC catalogue types look up a picture; every
            // other type leaves img null.
            switch (currentDSOobject.chartCatalogueType)
            {
                case ChartObjectsDataSets.CatalogueType.Messier:
                    img = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.messier);
                    break;
                case ChartObjectsDataSets.CatalogueType.Caldwell:
                    img = objectImages.getImage(currentDSOobject.nbr, objectImages.imageType.caldwell);
                    break;
                case ChartObjectsDataSets.CatalogueType.NGC2021:
                case ChartObjectsDataSets.CatalogueType.NGCFinest:
                    img = objectImages.getImage(currentDSOobject.nbr, currentDSOobject.NGCorIC == "N" ? objectImages.imageType.ngc : objectImages.imageType.ic);
                    break;
            }

            // The caption and the magnitude/size text are updated even when no picture is found.
            gbObjectImage.Text = GetCurrObjectName();
            LblImgMagSize.Text = currentDSOobject.magAndSize;
            picObjectImage.Image = img;
            // The no-image label shows whenever img is null, whether because of the object type or
            // because getImage returned nothing.
            LblNoImageAvailable.Visible = img is null;
        }

        /// <summary>
        /// With "Sync to system" on, the chart follows the clock; each picker's ValueChanged
        /// redraws.
        /// </summary>
        private void tmrNow_Tick(object sender, EventArgs e)
        {
            try
            {
                // A redraw makes each object drawn the current one in turn, so it waits while the
                // right-click menu, which acts on the current object, is open.
                if (RightClickMenu.Visible)
                    return;
                // Each picker assignment raises its ValueChanged, and that performs the redraw.
                dtpDateLocal.Value = DateTime.Now;
                dtpTimeLocal.Value = DateTime.Now;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Rebuilds the bitmap for the picture box's new size and redraws. The radius follows the
        /// height, so zoom and drag are kept. Both the form and the picture box raise it; nothing is
        /// done while loading or minimised, when the box can be 0 pixels.
        /// </summary>
        private void frmChartAltAzView_Resize(object sender, EventArgs e)
        {
            try
            {
                // The guard also skips a box of zero width or height, because the bitmap and the
                // radius scaling need a real size.
                if (gLoading || WindowState == FormWindowState.Minimized || picAltAzChart.Width == 0 || picAltAzChart.Height == 0)
                {
                    return;
                }

                // The radius is rescaled by the new height over the old one, so zoom is kept: a
                // radius of 450 at height 600 becomes 600 at height 800. The check on the old
                // height avoids a division by zero.
                if (gBitmapVirtualSize.Y > 0)
                {
                    gStereoSphereRadius = gStereoSphereRadius * picAltAzChart.Height / gBitmapVirtualSize.Y;
                }

                gBitmapVirtualSize.X = picAltAzChart.Width;
                gBitmapVirtualSize.Y = picAltAzChart.Height;
                gBitmapPhysicalSize.X = picAltAzChart.Width * gBitmapToPictureboxRatio;
                gBitmapPhysicalSize.Y = picAltAzChart.Height * gBitmapToPictureboxRatio;
                // The offset returns to the middle third of the new bitmap; gEndOfDragOffset is
                // left as it is.
                gImgCurrOffset.X = -picAltAzChart.Width;
                gImgCurrOffset.Y = -picAltAzChart.Height;
                createBitmap(gBitmapPhysicalSize.X, gBitmapPhysicalSize.Y);
                drawChart(false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        private void frmConstStereoGraphic_FormClosed(object sender, FormClosedEventArgs e)
        {
            try
            {
                // Puts the MDI background logo back once this chart has closed.
                My.MyProject.Forms.frmMDI.RestablishMDILogo();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Redraws the chart with the current layers, limits, date and view.
        /// </summary>
        private void reDrawChart()
        {
            try
            {
                drawChart(false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Puts in force the view that the direction and field-of-view combo boxes show, with the
        /// azimuth range they give. Load runs it once the controls are set up.
        /// </summary>
        private void startup()
        {
            try
            {
                // The direction comes from the text's position in the item list, times 90, so
                // "South" at index 2 gives 180. Text that is not an item gives -1, which Math.Max
                // turns into 0 (North).
                gAzDegreesCentreLine = Math.Max(nESWview.Items.IndexOf(nESWview.Text), 0) * 90;
                // A field-of-view text that is not an integer makes Convert.ToInt32 throw, and the
                // error is reported through MsgFatal.
                gFOVdegrees = Convert.ToInt32(cbFOV.Text, System.Globalization.CultureInfo.InvariantCulture);
                setFOVrange();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Back to the view the window opens with: facing south over 240 degrees (the combo boxes'
        /// designer values), zoom 1, no drag. The chart is redrawn once.
        /// </summary>
        private void ResetViewToStartupView()
        {
            try
            {
                // gLoading keeps the combo boxes' handlers from redrawing on the way.
                gLoading = true;
                // These texts must match the combo boxes' items. startup reads them back to set
                // the direction and field of view.
                nESWview.Text = "South";
                cbFOV.Text = "240";
                gLoading = false;
                gZoomAmount = 1d;
                // This recomputes the same zoom-1 radius that Load sets: the visible height times
                // gRScaleFactor.
                gStereoSphereRadius = gBitmapVirtualSize.Y * gRScaleFactor;
                gImgCurrOffset.X = -gBitmapVirtualSize.X;
                gImgCurrOffset.Y = -gBitmapVirtualSize.Y;
                gEndOfDragOffset.X = 0;
                gEndOfDragOffset.Y = 0;
                // Clearing the pressed flag stops a drag that was in progress from panning after
                // the reset.
                gLeftMousePressed = false;
                lblZoomFactor.Text = "Zoom: " + Math.Truncate(gZoomAmount) + " of " + g90DegreeYmargin;
                startup();
                drawChart(false);
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Turns the view to the compass direction nearest the constellation pConstCode at the
        /// chart's date and time, and redraws. With pShowLocation its altitude and azimuth are
        /// reported and, when above the horizon, its centre is flashed, as Find does for objects.
        /// </summary>
        private void showUserSelectedConstellation(string pConstCode, bool pShowLocation)
        {
            try
            {
                // The constellation table is indexed from 1 to totalConst inclusive. Codes match
                // without regard to case, and the first match returns. An unknown code changes
                // nothing.
                for (int i = 1; i <= ChartObjectsDataSets.totalConst; i++)
                {
                    if (string.Equals(ChartObjectsDataSets.constellations[i].code, pConstCode, StringComparison.OrdinalIgnoreCase))
                    {
                        int x = 0, y = 0;
                        double alt = 0d, az = 0d;
                        // calcXYfromRADec fills the azimuth and altitude of the constellation's
                        // midpoint for the chart's date and time. Only those two values are used
                        // here.
                        calcXYfromRADec(ChartObjectsDataSets.constellations[i].MidRA, ChartObjectsDataSets.constellations[i].MidDec, ref x, ref y, ref az, ref alt);
                        gLoading = true;
                        // The azimuth is rounded to the nearest quarter: 200 gives 2.22, which
                        // rounds to 2 (South); 330 gives 3.67, which rounds to 4, and 4 % 4 = 0
                        // (North). Math.Round rounds halves to even, so 45 gives 0 and 135 gives
                        // 2.
                        nESWview.SelectedIndex = (int)Math.Round(az / 90d) % 4;
                        gLoading = false;
                        // gLoading blocked the combo box handler, so the centre and range are set
                        // here and the chart is drawn once.
                        gAzDegreesCentreLine = nESWview.SelectedIndex * 90;
                        setFOVrange();
                        drawChart(false);
                        if (pShowLocation)
                        {
                            string msg = ChartObjectsDataSets.constellations[i].Name + "\r\n\r\nAltitude = " + Math.Round(alt).ToString(System.Globalization.CultureInfo.InvariantCulture) + ", Azimuth = " + Math.Round(az).ToString(System.Globalization.CultureInfo.InvariantCulture);
                            if (alt < 0d)
                            {
                                msg += "\r\n\r\nBELOW HORIZON.";
                            }

                            AwbMsg.MsgOK(msg);
                            // The centre is flashed only when the altitude is not negative, so an
                            // altitude of exactly 0 counts as above the horizon.
                            if (alt >= 0d)
                            {
                                showFindLocation(ChartObjectsDataSets.constellations[i].MidRA, ChartObjectsDataSets.constellations[i].MidDec);
                            }
                        }

                        return;
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
