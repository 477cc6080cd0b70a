/*
 * Builds the telescope drop-down menu and handles its clicks, slewing or syncing a telescope
 * through scopeCtl. createMenuOptions rebuilds the menu from scratch for a given local date, time
 * and location. It lists planets, alignment stars, Messier, Caldwell and selected NGC objects with
 * their current altitudes. It also stores that date and time in calcDate and calcTime, which the
 * click handler later passes to the slew. Every object item encodes its catalogue in the first
 * word of its Name and its array index in its Tag. mnuScopeClick dispatches on that word and
 * points the shared currentDSOobject at the chosen entry. It then slews, and records the target in
 * scopeTargetObject so a later sync can use it.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using RalroMex;
using EvroRio;
using static RalroMex.ChartObjectsDataSets;
using static astro.GetDateTimeLocation;

namespace astro
{
    public class telescopeMenu
    {
        /// <summary>
        /// Shared converter for every RA/Dec → altitude computation while the menu is built.
        /// </summary>
        private readonly RADecToAltAzType radec = new RADecToAltAzType();
        /// <summary>
        /// Computes the positions that createMenuOptions then reads from planetData.
        /// </summary>
        private readonly DalnoLor.PlanetsCalc planets = new DalnoLor.PlanetsCalc();

        /// <summary>
        /// Chart date and time from the last createMenuOptions call, used by every slew. A click
        /// made before any menu build would pass default DateTime values.
        /// </summary>
        private DateTime calcDate;
        private DateTime calcTime;

        /// <summary>
        /// Call this again whenever the chart time, the location or the connection state changes.
        /// Item texts, altitudes and enabled states are fixed when the menu is built. With
        /// pShortMenuOnly set, only the four top-level commands are built. The object lists are
        /// then skipped, and so are the planet calculation and all altitude work.
        /// pLastObjectSelected, pCurrObjectChartCatalogueType, pCurrObjectName and
        /// pDisableSlewCommand are not read here.
        /// </summary>
        public void createMenuOptions(ref ToolStripDropDownButton pBtnTelescopeMenu, DateTime pDateLocal, DateTime pTimeLocal, CatalogueType pLastObjectSelected, CatalogueType pCurrObjectChartCatalogueType, string pCurrObjectName, bool pShortMenuOnly, bool pDisableSlewCommand)
        {
            try
            {
                // The date, time, time zone, daylight saving and latitude/longitude are resolved
                // once and reused for every altitude below.
                var dateTimeLocation = GetCurrentDateTimeLatLong(pDateLocal, pTimeLocal);
                calcDate = pDateLocal;
                calcTime = pTimeLocal;

                // Clearing first lets repeated calls rebuild rather than append. The submenus
                // below are new objects each time, so their old items go with them.
                pBtnTelescopeMenu.DropDownItems.Clear();


                ToolStripItem mnuConnection = new ToolStripMenuItem();
                mnuConnection.Text = "Connection (ASCOM)";
                mnuConnection.Name = "mnuScopeConnection";
                mnuConnection.Tag = "mnuScopeConnection";
                mnuConnection.Click += mnuScopeClick;
                pBtnTelescopeMenu.DropDownItems.Add(mnuConnection);





                // Catalogue submenus hang under this item; they are added later by looking it up
                // by Name. No Click handler is attached to it.
                ToolStripItem mnuSlew = new ToolStripMenuItem();
                mnuSlew.Name = "mnuScopeSlew";
                mnuSlew.Tag = "mnuScopeSlew";
                // Connection state is read once per build. Reconnecting later does not update
                // these items until the menu is rebuilt.
                if (!scopeCtl.isConnected())
                {
                    mnuSlew.Text = "Slew to object (no scope connection)";
                }
                else
                {
                    mnuSlew.Text = "Slew to object";
                    mnuSlew.Enabled = true;
                }
                pBtnTelescopeMenu.DropDownItems.Add(mnuSlew);

                ToolStripItem mnuSlewRaDec = new ToolStripMenuItem();
                mnuSlewRaDec.Name = "mnuScopeSlewRADec";
                mnuSlewRaDec.Tag = "mnuScopeSlewRADec";
                if (!scopeCtl.isConnected())
                {
                    mnuSlewRaDec.Text = "Slew to RA and Dec (no scope connection)";
                    mnuSlewRaDec.Enabled = false;
                }
                else
                {
                    mnuSlewRaDec.Text = "Slew to RA and Dec";
                    mnuSlewRaDec.Enabled = true;
                }
                mnuSlewRaDec.Click += mnuScopeClick;
                pBtnTelescopeMenu.DropDownItems.Add(mnuSlewRaDec);


                ToolStripItem mnuScopeSync = new ToolStripMenuItem();
                mnuScopeSync.Name = "mnuScopeSync";
                mnuScopeSync.Tag = "mnuScopeSync";
                if (!scopeCtl.isConnected())
                {
                    mnuScopeSync.Text = "Sync to last slewed object's position (no scope connection)";
                    mnuScopeSync.Enabled = false;
                }
                else
                {
                    mnuScopeSync.Text = "Sync to last slewed object's position";
                    mnuScopeSync.Enabled = true;
                }
                mnuScopeSync.Click += mnuScopeClick;
                pBtnTelescopeMenu.DropDownItems.Add(mnuScopeSync);


                if (pShortMenuOnly)
                    return;

                // The slew item is found by the Name set above, so that Name and this key must
                // stay identical. Otherwise the cast yields null and the next Add throws into the
                // catch.
                var mnuScopeSlew = (ToolStripMenuItem) pBtnTelescopeMenu.DropDownItems["mnuScopeSlew"];

                // Three altitude thresholds in degrees: alignment stars, solar-system bodies, and
                // deep-sky objects (shared by Messier, Caldwell and NGC).
                var minAlignStarAuto = globalSettings.StarChartSlewAlignStarsMinAlt;
                var minAlignSolarSystemAuto = globalSettings.StarChartSlewSolarSystemMinAlt;
                var minAlignDSOauto = globalSettings.StarChartSlewDSOMinAlt;

                ToolStripItem mnuScopeAlignment = new ToolStripMenuItem();
                mnuScopeAlignment.Name = "mnuScopeSlewAlignmentStar";
                mnuScopeAlignment.Tag = "mnuScopeSlewAlignmentStar";
                mnuScopeAlignment.Text = "Alignment Star (>" + minAlignStarAuto + globalConsts.gDeg +
                                         " altitude)";
                mnuScopeSlew.DropDownItems.Add(mnuScopeAlignment);


                ToolStripItem mnuScopeSolar = new ToolStripMenuItem();
                mnuScopeSolar.Name = "mnuScopeSlewSolarSystem";
                mnuScopeSolar.Tag = "mnuScopeSlewSolarSystem";
                mnuScopeSolar.Text = "Solar System (>" + minAlignSolarSystemAuto + globalConsts.gDeg +
                                     " altitude)";
                mnuScopeSlew.DropDownItems.Add(mnuScopeSolar);

                ToolStripItem mnuScopeMessier = new ToolStripMenuItem();
                mnuScopeMessier.Name = "mnuScopeSlewMessier";
                mnuScopeMessier.Tag = "mnuScopeSlewMessier";
                mnuScopeMessier.Text = "Messier (>" + minAlignDSOauto + globalConsts.gDeg + " altitude)";
                mnuScopeSlew.DropDownItems.Add(mnuScopeMessier);

                ToolStripItem mnuScopeCaldwell = new ToolStripMenuItem();
                mnuScopeCaldwell.Name = "mnuScopeSlewCaldwell";
                mnuScopeCaldwell.Tag = "mnuScopeSlewCaldwell";
                mnuScopeCaldwell.Text = "Caldwell (>" + minAlignDSOauto + globalConsts.gDeg + " altitude)";
                mnuScopeSlew.DropDownItems.Add(mnuScopeCaldwell);


                ToolStripItem mnuScopeNGCfinest = new ToolStripMenuItem();
                mnuScopeNGCfinest.Name = "mnuScopeSlewBestNGC";
                mnuScopeNGCfinest.Tag = "mnuScopeSlewBestNGC";
                mnuScopeNGCfinest.Text = "Best NGC (>" + minAlignDSOauto + globalConsts.gDeg + " altitude)";
                mnuScopeSlew.DropDownItems.Add(mnuScopeNGCfinest);

                // Each catalogue submenu is fetched by Name just as the slew item is, so each key
                // must match the Name given when it was added.
                var solarMenu = (ToolStripMenuItem) mnuScopeSlew.DropDownItems["mnuScopeSlewSolarSystem"];

                // This fills planetData.RA and planetData.Dec, which the loop reads next, so it
                // must run first.
                planets.CalcPlanetPositions(dateTimeLocation.localDate, dateTimeLocation.timeZone, dateTimeLocation.daylightSaving,
                    dateTimeLocation.latitudeDegrees, dateTimeLocation.longitudeDegrees);


                // Indexes 1–8 of planetData are listed. Unlike the other catalogues, every planet
                // is added, and one below the threshold is shown but disabled.
                for (var i = 1; i <= 8; i++)
                {
                    var ap = radec.RADecToAltAz(planetData.RA[i], planetData.Dec[i], dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads,
                        dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear, dateTimeLocation.localTime, dateTimeLocation.daylightSaving,
                        dateTimeLocation.timeZone);

                    ToolStripItem mnuScopePlanet = new ToolStripMenuItem();
                    // The click handler splits Name on spaces. Word 0 selects the case and word 1
                    // becomes the display name, so "mnuScopeSlewPlanet Mars" gives "Mars". Tag
                    // holds the planetData index.
                    mnuScopePlanet.Name = "mnuScopeSlewPlanet " + planetData.pname[i];
                    mnuScopePlanet.Tag = i.ToString();
                    // The altitude shown is rounded to whole degrees; for example, 23.6 shows as
                    // "24°".
                    mnuScopePlanet.Text = planetData.pname[i] + " (" + (int) Math.Round(ap.Alt) + globalConsts.gDeg + ")";
                    if (ap.Alt < minAlignSolarSystemAuto)
                        mnuScopePlanet.Enabled = false;
                    mnuScopePlanet.Click += mnuScopeClick;
                    solarMenu.DropDownItems.Add(mnuScopePlanet);
                }


                var alignStarMenu = (ToolStripMenuItem) mnuScopeSlew.DropDownItems["mnuScopeSlewAlignmentStar"];

                var lstStars = new List<Tuple<string, string>>();
                // Only stars flagged "Y" in skyscanAlignYN and at or above the alignment threshold
                // are collected. The catalogue is scanned from index 1 to TotalStars.
                for (int i = 1, loopTo = starsMag9.TotalStars; i <= loopTo; i++)
                {
                    if (starsMag9.pos[i].skyscanAlignYN == "Y")
                    {
                        var ap = radec.RADecToAltAz(starsMag9.pos[i].RA, starsMag9.pos[i].Dec, 
                            dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads, dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear, dateTimeLocation.localTime,
                            dateTimeLocation.daylightSaving, dateTimeLocation.timeZone);
                        if (ap.Alt >= minAlignStarAuto)
                        {
                            // Item2 packs the rounded altitude and the catalogue index into one
                            // string, "altitude index" (for example "42 17"), which is split apart
                            // again below.
                            lstStars.Add(Tuple.Create(starsMag9.pos[i].Name, (int) Math.Round(ap.Alt) + " " + i));
                        }
                    }
                }

                // The list is sorted by star name, so the submenu is alphabetical rather than in
                // catalogue order.
                lstStars = lstStars.OrderBy(i => i.Item1).ToList();
                foreach (var s in lstStars)
                {
                    ToolStripItem mnuScopeAlign = new ToolStripMenuItem();
                    mnuScopeAlign.Name = "mnuScopeSlewAlignStar " + s.Item1;
                    // info[0] is the altitude shown in the text. info[1] is the starsMag9 index
                    // stored in the Tag, which the click handler converts back to int.
                    var info = s.Item2.Split(' ');
                    mnuScopeAlign.Tag = info[1];
                    mnuScopeAlign.Text = s.Item1 + " (" + info[0] + globalConsts.gDeg + ")";
                    mnuScopeAlign.Click += mnuScopeClick;
                    alignStarMenu.DropDownItems.Add(mnuScopeAlign);
                }


                //MESSIER
                var messierMenu = (ToolStripMenuItem) mnuScopeSlew.DropDownItems["mnuScopeSlewMessier"];

                // The Messier table is read at indexes 1 through 110. Only objects at or above the
                // deep-sky threshold get an item.
                for (var i = 1; i <= 110; i++)
                {
                    var ap = radec.RADecToAltAz(messier[i].RA, messier[i].Dec, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads,
                        dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear, dateTimeLocation.localTime, dateTimeLocation.daylightSaving,
                        dateTimeLocation.timeZone);
                    if (ap.Alt >= minAlignDSOauto)
                    {
                        ToolStripItem mnuScopeMessierNumber = new ToolStripMenuItem();
                        mnuScopeMessierNumber.Name = "mnuScopeSlewMessier " + messier[i].no;
                        //information for onclick event handler
                        mnuScopeMessierNumber.Tag = i.ToString();
                        mnuScopeMessierNumber.Text = "M " + messier[i].no + " (" + (int) Math.Round(ap.Alt) + globalConsts.gDeg + ")";
                        mnuScopeMessierNumber.Click += mnuScopeClick;
                        messierMenu.DropDownItems.Add(mnuScopeMessierNumber);
                    }
                }


                //CALDWELL
                var caldwellMenu = (ToolStripMenuItem) mnuScopeSlew.DropDownItems["mnuScopeSlewCaldwell"];

                // The Caldwell loop is bounded by CaldwellNbrLoaded, the number of Caldwell
                // entries loaded, rather than a fixed count.
                for (int i = 1, loopTo1 = CaldwellNbrLoaded; i <= loopTo1; i++)
                {
                    var ap = radec.RADecToAltAz(caldwell[i].RA, caldwell[i].Dec, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads,
                        dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear, dateTimeLocation.localTime, dateTimeLocation.daylightSaving,
                        dateTimeLocation.timeZone);
                    if (ap.Alt >= minAlignDSOauto)
                    {
                        ToolStripItem mnuSlewCaldwellNo = new ToolStripMenuItem();
                        mnuSlewCaldwellNo.Name = "mnuScopeSlewCaldwell " + caldwell[i].no;
                        //information for onclick event handler
                        mnuSlewCaldwellNo.Tag = i.ToString();
                        mnuSlewCaldwellNo.Text = "C " + caldwell[i].no + " (" + (int) Math.Round(ap.Alt) + globalConsts.gDeg + ")";
                        mnuSlewCaldwellNo.Click += mnuScopeClick;
                        caldwellMenu.DropDownItems.Add(mnuSlewCaldwellNo);
                    }
                }


                var ngcMenu = (ToolStripMenuItem) mnuScopeSlew.DropDownItems["mnuScopeSlewBestNGC"];

                for (int i = 1, loopTo2 = NGCFinest.Total; i <= loopTo2; i++)
                {
                    // NGC objects with a Caldwell or Messier number are left out, since those
                    // appear in the Caldwell and Messier submenus. Both length checks are always
                    // evaluated (non-short-circuit &), so neither field may be null.
                    if (NGCFinest.pos[i].CaldwellNbr.Length == 0 & NGCFinest.pos[i].MsrNbr.Length == 0)
                    {
                        var ap = radec.RADecToAltAz(NGCFinest.pos[i].RA, NGCFinest.pos[i].Dec, dateTimeLocation.longitudeDegrees, dateTimeLocation.latitudeRads,
                            dateTimeLocation.localDay, dateTimeLocation.localMonth, dateTimeLocation.localYear, dateTimeLocation.localTime, dateTimeLocation.daylightSaving,
                            dateTimeLocation.timeZone);
                        // NGC items need an altitude strictly above the deep-sky threshold. The
                        // Messier and Caldwell items accept an altitude equal to it.
                        if (ap.Alt > minAlignDSOauto)
                        {
                            ToolStripItem mnuSlewNGC = new ToolStripMenuItem();
                            mnuSlewNGC.Name = "mnuScopeSlewBestNGC " + NGCFinest.pos[i].id;
                            //information for onclick event handler
                            mnuSlewNGC.Tag = i.ToString();
                            mnuSlewNGC.Text = "NGC " + NGCFinest.pos[i].id + " (" + (int) Math.Round(ap.Alt) + globalConsts.gDeg + ")";
                            mnuSlewNGC.Click += mnuScopeClick;
                            ngcMenu.DropDownItems.Add(mnuSlewNGC);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }


        /// <summary>
        /// Dispatches on the first space-separated word of the clicked item's Name. The catalogue
        /// cases set currentDSOobject from the Tag index, then share one tail. That tail copies the
        /// object into LastObjectSelected, slews to its RA/Dec at the stored chart date and time,
        /// and on success copies it into LastObjectSlewedTo. A failed slew resets
        /// LastObjectSlewedTo to noObject, which blocks a sync until another slew succeeds.
        /// </summary>
        private void mnuScopeClick(object sender, EventArgs e)
        {
            try
            {
                var sSource = ((ToolStripMenuItem) sender).Name.ToString();

                var sIndex = ((ToolStripMenuItem) sender).Tag.ToString();
                int iIndex;
                var sName = "";
                var bSlewOk = false;

                var sBreakdown = sSource.Split(' ');
                var sTargetDesc = "";

                switch (sBreakdown[0] ?? "")
                {
                    case "mnuScopeConnection":
                        ConnectScope();
                        break;
                    // A manual RA/Dec slew happens entirely inside this case. On success it leaves
                    // LastObjectSlewedTo unchanged; on failure it clears it.
                    case "mnuScopeSlewRADec":
                        using (var frmInstance = new frmGetRADec())
                        {
                            frmInstance.Text = "Slew to RA and Dec";

                            frmInstance.ShowDialog();
                            // The date goes to scopeCtl as "dd/MM/yyyy" and the time as
                            // "HH:mm:ss", formatted with the invariant culture so the text does
                            // not depend on the user's locale.
                            if (frmInstance.mOK)
                                if (!scopeCtl.slewToRaDec("Entered RA and Dec", frmInstance.mReturnRA, frmInstance.mReturnDec, calcDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture),
                                        calcTime.ToString("HH:mm:ss", CultureInfo.InvariantCulture)))
                                {
                                    scopeTargetObject.LastObjectSlewedTo.objType = CatalogueType.noObject;
                                    AwbMsg.MsgOK("Slew failed", "");
                                }
                        }

                        break;
                    case "mnuScopeSync":
                        // noObject marks "no valid slew target", set whenever a slew fails.
                        if (scopeTargetObject.LastObjectSlewedTo.objType == CatalogueType.noObject)
                        {
                            AwbMsg.MsgOK("You have not slewed to an object; slew to an object before syncing to its position.", "");
                        }
                        else
                        {
                            // Syncs the mount to the stored position of the last successful slew
                            // target.
                            scopeCtl.syncCoordinates(scopeTargetObject.LastObjectSlewedTo, false);
                        }

                        break;
                    case "mnuScopeSlewPlanet":
                        sTargetDesc = sBreakdown[1];
                        // The Tag holds the catalogue index written when the menu was built. A
                        // non-numeric Tag makes Convert.ToInt32 throw, and the catch reports it.
                        iIndex = Convert.ToInt32(sIndex);
                        sName = "Planet " + sTargetDesc;
                        // The message comes before the current object is set: while it is up the
                        // chart redraws, and each object drawn passes through currentDSOobject,
                        // which copyFromCurrentObject below reads.
                        MessageBox.Show("Slew to Planet " + sTargetDesc);
                        currentDSOobject.setValues(CatalogueType.Planet, iIndex, 0, 0);
                        bSlewOk = true;
                        break;
                    case "mnuScopeSlewAlignStar":
                        sTargetDesc = sBreakdown[1];
                        iIndex = Convert.ToInt32(sIndex);
                        sName = "Star " + sTargetDesc;
                        MessageBox.Show("Slew to Align Star " + sTargetDesc);
                        currentDSOobject.setValues(CatalogueType.Star, iIndex, 0, 0);
                        bSlewOk = true;
                        break;
                    case "mnuScopeSlewMessier":
                        sTargetDesc = sBreakdown[1];
                        iIndex = Convert.ToInt32(sIndex);
                        sName = "Messier " + sTargetDesc;
                        MessageBox.Show("Slew to Messier " + sTargetDesc);
                        currentDSOobject.setValues(CatalogueType.Messier, iIndex, 0, 0);
                        bSlewOk = true;
                        break;
                    case "mnuScopeSlewCaldwell":
                        sTargetDesc = sBreakdown[1];
                        iIndex = Convert.ToInt32(sIndex);
                        sName = "Caldwell " + sTargetDesc;
                        MessageBox.Show("Slew to Caldwell " + sTargetDesc);
                        currentDSOobject.setValues(CatalogueType.Caldwell, iIndex, 0, 0);
                        bSlewOk = true;
                        break;
                    case "mnuScopeSlewBestNGC":

                        sTargetDesc = sBreakdown[1];
                        iIndex = Convert.ToInt32(sIndex);
                        sName = "NGC " + sTargetDesc;
                        MessageBox.Show("Slew to NGC " + sTargetDesc);
                        currentDSOobject.setValues(CatalogueType.NGCFinest, iIndex, 0, 0);
                        bSlewOk = true;
                        break;

                    // An unrecognised prefix shows a message and returns, so the shared slew code
                    // below never runs with an unset target.
                    default:
                        MessageBox.Show("Unhandled menu option " + sBreakdown[0]);
                        bSlewOk = false;
                        return;
                }

                if (bSlewOk)
                {
                    // Copies whatever currentDSOobject now holds into LastObjectSelected, labelled
                    // with sName. This relies on the setValues call in the chosen case.
                    scopeTargetObject.LastObjectSelected.copyFromCurrentObject(sName);

                    if (scopeCtl.slewToRaDec(sName, scopeTargetObject.LastObjectSelected.raDouble, scopeTargetObject.LastObjectSelected.decDouble, calcDate.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture),
                            calcTime.ToString("HH:mm:ss", CultureInfo.InvariantCulture)))
                    {
                        scopeTargetObject.LastObjectSlewedTo.copyFromLastObject(scopeTargetObject.LastObjectSelected, sName);
                    }
                    else
                    {
                        scopeTargetObject.LastObjectSlewedTo.objType = CatalogueType.noObject;
                        AwbMsg.MsgOK("Slew aborted", "");
                    }
                }
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        /// <summary>
        /// Opens the shared telescope connection form as a modal dialog. Any exception is reported
        /// with a hint about the ASCOM platform.
        /// </summary>
        private void ConnectScope()
        {
            try
            {
                My.MyProject.Forms.frmScopeConnection.ShowDialog();
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal("An error has been encountered attempting to access ASCOM components. Have you installed the ASCOM platform?" + "\r\n\r\n" + ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
