/*
 * Moves three lists through XML files and checks their records: a personal object list, a meteor
 * shower list and an NGC best list. Export methods write a caller's DataSet to a file picked in a
 * save dialog. Import methods read a picked file, require exactly one table, validate each row and
 * pass each valid row to an add method. Each add method loads the whole stored list through
 * DataAccessLayer, appends one row (building the table and its columns when none exists) and
 * writes the whole list back, so importing n rows costs n load-and-write cycles. The validators
 * share field checks for constellation code, RA, Dec, magnitude and size, all built on the
 * inclusive range test valNbrRange. Separately, the chart object in currentDSOobject can be stored
 * as a personal list record, and decimal RA and Dec can be formatted as colon-separated strings.
 */
using EvroRio;
using System;
using System.Data;
using System.Reflection;
using System.Windows.Forms;

namespace astro
{
    /// <summary>
    /// Holds two helper objects as instance state and no list data between calls. Most methods
    /// build their own DataAccessLayer, and two methods create further XMLHelper instances.
    /// </summary>
    public class XMLHelper
    {
        /// <summary>
        /// Shared calculation helper. isDecGood uses it to combine declination parts into one
        /// value, and setRADecStrValues uses it to split decimal RA and Dec into parts.
        /// </summary>
        EvroRio.Calculatiions calc = new EvroRio.Calculatiions();
        /// <summary>
        /// Shared data access object, read only by AddCurrentObjectToObsListXMLFile to refresh the
        /// observation list. The three add methods and checkNGCObjectNotPreset declare a local
        /// variable of the same name that hides it.
        /// </summary>
        DataAccessLayer dal = new DataAccessLayer();

        /// <summary>
        /// Writes the caller's dataset to an XML file the user picks. Nothing is written when the
        /// dataset has no tables or no file is chosen. Any exception is reported through
        /// AwbMsg.MsgFatal and not passed on, so the caller gets no signal of success or failure.
        /// </summary>
        public void exportMyObjectsToXML(DataSet pObjectsDS)
        {
            try
            {
                // Populate with data

                if (pObjectsDS.Tables.Count == 0)
                {
                    // A dataset without tables ends the export here, before any dialog opens. A
                    // dataset whose table has no rows still reaches the dialog and is written.
                    AwbMsg.MsgOK("There are no object records To export");
                    return;
                }

                // Save as a file
                SaveFileDialog saveFileDialog = new SaveFileDialog
                {
                    Filter = "XML|*.xml",
                    Title = "Save file"
                };
                // ShowDialog blocks until the dialog closes, and the chosen path is then read from
                // FileName.
                saveFileDialog.ShowDialog();

                // Cancelling the dialog leaves FileName empty. This check is what detects
                // cancellation, because the ShowDialog result is not read.
                if (saveFileDialog.FileName.Length > 0)
                {
                    // WriteXml writes the dataset with its table name as the element name per row.
                    // The import methods read those same column names back.
                    pObjectsDS.WriteXml(saveFileDialog.FileName);
                    // The message includes the full path that was written.
                    AwbMsg.MsgOK("Data saved to file " + saveFileDialog.FileName);
                }
                else
                {
                    AwbMsg.MsgOK("Data Not saved as no file was specified");
                }
                // Dispose is reached on both the saved and the not-saved branch.
                saveFileDialog.Dispose();
            }
            catch (Exception ex)
            {
                // The exception text and this method's name, found by reflection, are reported,
                // and control then returns to the caller normally.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }//try
        }//exportMyObjectsToXML


        /// <summary>
        /// Imports personal object records from a picked XML file. Each row is checked with
        /// isObservationRecordValid and then appended through addMyObjectsRectoXMLFile, so rows are
        /// stored one by one as the loop runs. The result is true only when a file was chosen, it
        /// held one table and every row was added. Any exception, including a missing column, gives
        /// false.
        /// </summary>
        public bool importMyObjects()
        {
            try
            {
                // Starts true and is cleared only on the no-table and no-file branches. An invalid
                // row returns false straight away instead.
                bool result = true;
                OpenFileDialog openFileDialog = new OpenFileDialog
                {
                    Filter = "XML|*.xml",
                    Title = "Load file"
                };
                // As in the export, an empty FileName after the dialog closes is read as no file
                // chosen.
                openFileDialog.ShowDialog();
                if (openFileDialog.FileName.Length > 0)
                {
                    // The using block disposes the loaded dataset on every exit, including the
                    // early return inside the loop.
                    using (DataSet ds = new DataSet())
                    {
                        // ReadXml infers the table and its columns from the element names in the
                        // file. If an expected element name appears in no row, that column does
                        // not exist, the first dr[...] lookup for it throws, and the outer catch
                        // turns that into false.
                        ds.ReadXml(openFileDialog.FileName);
                        // Exactly one table is expected. A file with no rows or with several
                        // element types gives zero or multiple tables and is rejected.
                        if (ds.Tables.Count == 1)
                        {
                            // Rows are handled in file order, and each iteration validates and
                            // stores one row before the next is read.
                            foreach (DataRow dr in ds.Tables[0].Rows)
                            {
                                // Convert.ToString turns a DBNull cell, where a row lacks that
                                // element, into an empty string, so the checks see empty text
                                // rather than null.
                                if (isObservationRecordValid(
                                    Convert.ToString(dr["name"]),
                                    Convert.ToString(dr["ConstCode"]),
                                    Convert.ToString(dr["type"]),
                                    Convert.ToString(dr["RAhrs"]),
                                    Convert.ToString(dr["RAmins"]),
                                    Convert.ToString(dr["RAsecs"]),
                                    Convert.ToString(dr["DecSign"]),
                                    Convert.ToString(dr["DecDegs"]),
                                    Convert.ToString(dr["DecMins"]),
                                    Convert.ToString(dr["DecSecs"]),
                                    Convert.ToString(dr["magV"]),
                                    Convert.ToString(dr["size"]),
                                    Convert.ToString(dr["dist"]),
                                    Convert.ToString(dr["ImagingNotes"]),
                                    Convert.ToString(dr["ObservationNotes"])
                                 ))
                                {
                                    // Each valid row is appended and the file is rewritten one row
                                    // at a time.
                                    addMyObjectsRectoXMLFile(
                                     Convert.ToString(dr["name"]),
                                     Convert.ToString(dr["ConstCode"]),
                                     Convert.ToString(dr["type"]),
                                     Convert.ToString(dr["RAhrs"]),
                                     Convert.ToString(dr["RAmins"]),
                                     Convert.ToString(dr["RAsecs"]),
                                     Convert.ToString(dr["DecSign"]),
                                     Convert.ToString(dr["DecDegs"]),
                                     Convert.ToString(dr["DecMins"]),
                                     Convert.ToString(dr["DecSecs"]),
                                     Convert.ToString(dr["magV"]),
                                     Convert.ToString(dr["size"]),
                                     Convert.ToString(dr["dist"]),
                                     Convert.ToString(dr["ImagingNotes"]),
                                     Convert.ToString(dr["ObservationNotes"])
                                     );
                                }
                                else
                                {
                                    AwbMsg.MsgOK("Data not loaded as XML data is in invalid format");
                                    // Import stops at the first invalid row. Rows already added
                                    // before it remain in the stored list.
                                    return false;
                                }
                            }
                        }
                        else
                        {
                            // Reached when ReadXml produced no table or more than one.
                            AwbMsg.MsgOK("Data not loaded as there is no XML data in the file");
                            result = false;
                        }
                    }
                }
                else
                {
                    result = false;
                    AwbMsg.MsgOK("Data not loaded as no file was specified");
                }
                // Disposal here covers the no-table, no-file and completed paths.
                openFileDialog.Dispose();
                return result;
            }
            catch (Exception ex)
            {
                // Any exception, such as malformed XML or a missing column, is reported here and
                // turned into a false result.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
                return false;
            }
        }

        /// <summary>
        /// Runs the field checks for one personal object record and returns true only if all pass.
        /// Name, constellation code, RA, Dec and type are required. Magnitude and size are
        /// optional, and the distance check accepts any value.
        /// </summary>
        public bool isObservationRecordValid(string pName, string pConstellationCode, string pType, string pRaHrs, string pRaMins, string pRASecs,
              string pDecSign, string pDecDegs, string pDecMins, string pDecSecs,
              string pMag, string pSize, string pDistance,
              string pImagingNotes, string pObservationNotes)
        {

            // The && chain stops at the first failing check, so the user sees only that check's
            // message. Later fields are not examined until that one is corrected. The type check
            // runs last.
            if (isMyObjectNameGood(ref pName) &&
            isConstCodeGood(pConstellationCode) &&
            isRAGood(pRaHrs, pRaMins, pRASecs) &&
            isDecGood(pDecDegs, pDecMins, pDecSecs) &&
            isMagGood(pMag) &&
            isDistanceGood(ref pDistance) &&
            isSizeGood(pSize) &&
            isMyObjectTypeGood(ref pType))
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Appends one personal object record to the stored list. It loads the list with
        /// getMyObjectsAsDataSet, adds the row to the first table or creates that table, and writes
        /// the whole dataset back with writeMyObjectsDStoXML. There is no catch here, so an
        /// exception reaches the caller; both callers in this class wrap the call in their own try.
        /// </summary>
        public void addMyObjectsRectoXMLFile(string pName, string pConstellationCode, string pType,
            string pRaHrs, string pRaMins, string pRASecs,
            string pDecSign, string pDecDegs, string pDecMins, string pDecSecs,
            string pMag, string pSize, string pDistance,
            string pImagingNotes, string pObservationNotes)
        {
            // This local instance hides the class field of the same name for the rest of the
            // method.
            DataAccessLayer dal = new DataAccessLayer();
            // The empty dataset made here is replaced by the one returned on the next line.
            DataSet observationDS = new DataSet();
            // Create the dataset
            observationDS = dal.getMyObjectsAsDataSet();

            // No tables means no stored list exists yet. A table is then built from scratch with
            // the same column names that the import reads back.
            if (observationDS.Tables.Count == 0)
            {
                // Create new Table and DataSet  with data    
                using (DataTable observation_table = new DataTable("row"))
                {
                    // Columns.Add with only a name creates string columns, so every field is held
                    // as text.
                    observation_table.Columns.Add("name");
                    observation_table.Columns.Add("ConstCode");
                    observation_table.Columns.Add("type");
                    observation_table.Columns.Add("RAhrs");
                    observation_table.Columns.Add("RAmins");
                    observation_table.Columns.Add("RAsecs");
                    observation_table.Columns.Add("DecSign");
                    observation_table.Columns.Add("DecDegs");
                    observation_table.Columns.Add("DecMins");
                    observation_table.Columns.Add("DecSecs");
                    observation_table.Columns.Add("magV");
                    // Here dist comes before size, while the import reads size before dist.
                    // Lookups go by column name, so the order only affects element order in the
                    // written XML.
                    observation_table.Columns.Add("dist");
                    observation_table.Columns.Add("size");
                    observation_table.Columns.Add("ImagingNotes");
                    observation_table.Columns.Add("ObservationNotes");

                    // NewRow gives a row shaped by the table's columns but not yet part of the
                    // table. It joins the table only at Rows.Add.
                    DataRow NewBRow = observation_table.NewRow();
                    // Parameters map one to one onto columns, with pMag going to magV and
                    // pDistance going to dist.
                    NewBRow["name"] = pName;
                    NewBRow["ConstCode"] = pConstellationCode;
                    NewBRow["type"] = pType;
                    NewBRow["RAhrs"] = pRaHrs;
                    NewBRow["RAmins"] = pRaMins;
                    NewBRow["RAsecs"] = pRASecs;
                    NewBRow["DecSign"] = pDecSign;
                    NewBRow["DecDegs"] = pDecDegs;
                    NewBRow["DecMins"] = pDecMins;
                    NewBRow["DecSecs"] = pDecSecs;
                    NewBRow["magV"] = pMag;
                    NewBRow["dist"] = pDistance;
                    NewBRow["size"] = pSize;
                    NewBRow["ImagingNotes"] = pImagingNotes;
                    NewBRow["ObservationNotes"] = pObservationNotes;

                    observation_table.Rows.Add(NewBRow);
                    // Adding the table to the dataset is what puts the new row into what the later
                    // write saves.
                    observationDS.Tables.Add(observation_table);

                }
                // The whole dataset, including the single new row, is written back through the
                // data access layer.
                dal.writeMyObjectsDStoXML(ref observationDS);
            }
            else
            {
                // There is an existing dataset

                DataRow NewRow = observationDS.Tables[0].NewRow();

                // Each assignment needs that column name in the stored first table. If the stored
                // list lacks one, the assignment throws and the exception goes to the caller.
                NewRow["name"] = pName;
                NewRow["ConstCode"] = pConstellationCode;
                NewRow["type"] = pType;
                NewRow["RAhrs"] = pRaHrs;
                NewRow["RAmins"] = pRaMins;
                NewRow["RAsecs"] = pRASecs;
                NewRow["DecSign"] = pDecSign;
                NewRow["DecDegs"] = pDecDegs;
                NewRow["DecMins"] = pDecMins;
                NewRow["DecSecs"] = pDecSecs;
                NewRow["magV"] = pMag;
                NewRow["dist"] = pDistance;
                NewRow["size"] = pSize;
                NewRow["ImagingNotes"] = pImagingNotes;
                NewRow["ObservationNotes"] = pObservationNotes;

                // The new row is appended to the first table, and the entire list is rewritten.
                observationDS.Tables[0].Rows.Add(NewRow);

                dal.writeMyObjectsDStoXML(ref observationDS);
            }

            // Dispose
            observationDS.Dispose();
        }
        /// <summary>
        /// Turns the chart object held in currentDSOobject into a personal list record and stores
        /// it. It builds a display name from a catalogue prefix, the object number and any common
        /// name, and splits the decimal RA and Dec into parts. It then calls
        /// addMyObjectsRectoXMLFile directly, without isObservationRecordValid. After storing, the
        /// observation list cache is reloaded through the shared dal field.
        /// </summary>
        public void AddCurrentObjectToObsListXMLFile()
        {
            try
            {
                // noObject means no chart object is selected. In that case nothing is added and no
                // message is shown.
                if (currentDSOobject.chartCatalogueType != RalroMex.ChartObjectsDataSets.CatalogueType.noObject)
                {
                    // The ref calls below need these variables assigned beforehand.
                    int raHr = 0;
                    int raMin = 0;
                    int raSec = 0;
                    int decDeg = 0;
                    int decMin = 0;
                    int decSec = 0;
                    string sign;
                    // A local calculator that hides the class field of the same name.
                    EvroRio.Calculatiions calc = new EvroRio.Calculatiions();
                    string name = "";

                    // A second XMLHelper instance performs the add, with its own separate fields.
                    XMLHelper xf = new XMLHelper();

                    // Only the prefix is chosen here. The number and common name are appended
                    // after the switch.
                    switch (currentDSOobject.chartCatalogueType)
                    {
                        case RalroMex.ChartObjectsDataSets.CatalogueType.Caldwell:// Caldwell catalogue
                            name = "C ";
                            break;
                        case RalroMex.ChartObjectsDataSets.CatalogueType.Messier:// Messier catalogue
                            name = "M ";
                            break;
                        case RalroMex.ChartObjectsDataSets.CatalogueType.NGC2021:// NGC catalogue and NGC best, IC objects included
                        case RalroMex.ChartObjectsDataSets.CatalogueType.NGCFinest:
                            // NGCorIC equal to "I" gives the IC prefix. Any other value, including
                            // an empty one, gives NGC.
                            name = currentDSOobject.NGCorIC == "I" ? "IC " : "NGC ";
                            break;
                        case RalroMex.ChartObjectsDataSets.CatalogueType.Planet:// Planets
                            name = "Planet ";
                            break;
                        case RalroMex.ChartObjectsDataSets.CatalogueType.Star:// Stars
                            name = "Star ";
                            break;
                        case RalroMex.ChartObjectsDataSets.CatalogueType.DoubleStar:// Double Stars
                            name = "Dbl Star ";
                            break;
                        // Both variable star catalogues share the same prefix, so the stored name
                        // does not show which catalogue the object came from.
                        case RalroMex.ChartObjectsDataSets.CatalogueType.GCVSVarStar:// Epsilon Stars
                            name = "Var Star ";
                            break;
                        case RalroMex.ChartObjectsDataSets.CatalogueType.VarStarBest:// Mira Stars
                            name = "Var Star ";
                            break;
                        case RalroMex.ChartObjectsDataSets.CatalogueType.G2Vstar:// G2V stars
                            name = "G2V star ";
                            break;
                        case RalroMex.ChartObjectsDataSets.CatalogueType.comet:// Comets
                            name = "Comet ";
                            break;
                        case RalroMex.ChartObjectsDataSets.CatalogueType.Quasar:// Quasars
                            name = "Quasar ";
                            break;
                        case RalroMex.ChartObjectsDataSets.CatalogueType.meteorShower:// Meteor shower
                            name = "Meteor shower ";
                            break;
                        default:
                            // An unlisted type is reported, the prefix stays empty and execution
                            // carries on, so the record is still stored under the bare number.
                            AwbMsg.MsgFatal("Invalid chartCatalogueType of " +
                                ((int)currentDSOobject.chartCatalogueType).ToString() +
                                "passed to AddCurrentObjectToList()",
                                "AddOCurrentbjectToList");
                            break;
                    }//switch
                    // The catalogue prefix is followed by the object's number, then by the common
                    // name only when one exists. For example, prefix "M " and number 31 give "M
                    // 31".
                    name = name + currentDSOobject.nbr;
                    // Without a common name, no trailing space is added. Prefix "NGC " with number
                    // 7000 stays "NGC 7000".
                    if (currentDSOobject.commonName.Length > 0)
                    {
                        name = name + " " + currentDSOobject.commonName;
                    }
                    // These receive the seconds parts, fraction included, from the two
                    // DecimalToHMS calls.
                    double hrsDbl = 0;
                    double degsDbl = 0;
                    // RA is split into hours, minutes and seconds. The same routine splits the
                    // declination into degrees, minutes and seconds on the next line.
                    calc.DecimalToHMS(currentDSOobject.raDouble, ref raHr, ref raMin, ref hrsDbl);
                    calc.DecimalToHMS(currentDSOobject.decDouble, ref decDeg, ref decMin, ref degsDbl);
                    // The fractional seconds are floored, not rounded, before storage. A value of
                    // 12.7 seconds is stored as 12.
                    raSec = (int)Math.Floor(hrsDbl);
                    decSec = (int)Math.Floor(degsDbl);
                    // The sign is kept separately in DecSign, so the degree field always holds a
                    // magnitude.
                    decDeg = Math.Abs(decDeg);
                    // The sign comes from the decimal value rather than from the degree part. This
                    // keeps declinations between 0 and -1° negative: -0.5° gives degree 0 with
                    // sign "-".
                    if (currentDSOobject.decDouble < 0)
                    {
                        sign = "-";
                    }
                    else
                    {
                        sign = "+";
                    }
                    // All numbers go over as text. Magnitude and size are passed as held on the
                    // chart object, distance and imaging notes as empty strings, and the full
                    // description becomes the observation notes.
                    xf.addMyObjectsRectoXMLFile(
                        name,//pName
                        currentDSOobject.constCode,
                        currentDSOobject.chartObjectType,
                        raHr.ToString(),
                        raMin.ToString(),
                        raSec.ToString(),
                        sign,
                        decDeg.ToString(),
                        decMin.ToString(),
                        decSec.ToString(),
                        currentDSOobject.mag,//pMag
                        currentDSOobject.size,//pSize
                        "",//Distance not available
                        "",//Imaging notes
                        currentDSOobject.fullDescription
                        );

                    // After addind a record to the Observation list cache, need to refresh it.
                    dal.getAllObservationList(true);
                }
            }
            catch (Exception ex)
            {
                // Any exception while building or storing the record is reported here, and nothing
                // is returned to signal it.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }//try
        }//AddCurrentObjectToObsListXMLFile

        /// <summary>
        /// Writes the meteor shower dataset to a picked XML file with the same steps and checks as
        /// exportMyObjectsToXML. Only the message texts differ.
        /// </summary>
        public void exportMeteorListToXML(DataSet pObjectsDS)
        {
            try
            {
                // Populate with data

                if (pObjectsDS.Tables.Count == 0)
                {
                    // As with objects, only a dataset without tables stops the export here.
                    AwbMsg.MsgOK("There are no meteor shower records To export");
                    return;
                }

                // Save as a file
                SaveFileDialog saveFileDialog = new SaveFileDialog
                {
                    Filter = "XML|*.xml",
                    Title = "Save file"
                };
                saveFileDialog.ShowDialog();

                // An empty FileName, as after cancelling, takes the not-saved branch.
                if (saveFileDialog.FileName.Length > 0)
                {
                    // WriteXml writes every table in the dataset, not only the first.
                    pObjectsDS.WriteXml(saveFileDialog.FileName);
                    AwbMsg.MsgOK("Data saved to file " + saveFileDialog.FileName);
                }
                else
                {
                    AwbMsg.MsgOK("Data Not saved as no file was specified", "No file specified");
                }
                // The dialog is disposed on both branches.
                saveFileDialog.Dispose();
            }
            catch (Exception ex)
            {
                // The exception is reported and not passed on, so the caller cannot tell the
                // export failed.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }//try
        }//exportMeteorListToXML


        /// <summary>
        /// Imports meteor shower records from a picked XML file. Each row of the single table is
        /// checked with isMeteorRecordValid and stored with addMeteorRectoXMLFile. An invalid row
        /// ends the import with false and leaves earlier rows stored. True means a file was chosen,
        /// it held one table and every row passed.
        /// </summary>
        public bool importMeteorShowers()
        {
            try
            {
                bool result = true;
                XMLHelper xf = new XMLHelper();
                OpenFileDialog openFileDialog = new OpenFileDialog
                {
                    Filter = "XML|*.xml",
                    Title = "Load file"
                };
                // The using block disposes the dialog when it ends, on every path including the
                // early return.
                using (openFileDialog)
                {
                    openFileDialog.ShowDialog();
                    if (openFileDialog.FileName.Length > 0)
                    {
                        using (DataSet ds = new DataSet())
                        {
                            // As in the object import, each of the nine element names must appear
                            // in the file, or the row lookup throws into the outer catch.
                            ds.ReadXml(openFileDialog.FileName);

                            // One table is required. Zero or several tables take the no-data
                            // branch.
                            if (ds.Tables.Count == 1)
                            {
                                foreach (DataRow dr in ds.Tables[0].Rows)
                                {
                                    // Unlike the object and NGC checks, isMeteorRecordValid sends
                                    // no field-specific message of its own, so a rejected row is
                                    // known only through the general message below.
                                    if (isMeteorRecordValid(
                                         Convert.ToString(dr["name"]),
                                         Convert.ToString(dr["dateOfMax"]),
                                         Convert.ToString(dr["ZHR"]),
                                         Convert.ToString(dr["radiantConstellation"]),
                                         Convert.ToString(dr["radiantRAHrs"]),
                                         Convert.ToString(dr["radiantRAMins"]),
                                         Convert.ToString(dr["radiantDecSign"]),
                                         Convert.ToString(dr["radiantDecDegs"]),
                                         Convert.ToString(dr["notes"])
                                        ))
                                    {
                                        // addMeteorRectoXMLFile catches its own exceptions. A row
                                        // that fails to store is reported there, and the loop
                                        // still moves on to the next row.
                                        addMeteorRectoXMLFile(
                                             Convert.ToString(dr["name"]),
                                             Convert.ToString(dr["dateOfMax"]),
                                             Convert.ToString(dr["ZHR"]),
                                             Convert.ToString(dr["radiantConstellation"]),
                                             Convert.ToString(dr["radiantRAHrs"]),
                                             Convert.ToString(dr["radiantRAMins"]),
                                             Convert.ToString(dr["radiantDecSign"]),
                                             Convert.ToString(dr["radiantDecDegs"]),
                                             Convert.ToString(dr["notes"])
                                             );
                                    }//if
                                    else
                                    {
                                        AwbMsg.MsgOK("Data not loaded as XML data is in invalid format");
                                        // Leaving here runs the disposal of both using blocks.
                                        return false;
                                    }//if                            
                                }//foreach
                            }//if
                            else
                            {
                                AwbMsg.MsgOK("Data not loaded as there is no XML data in the file");
                                result = false;
                            }//if
                        }//using
                    }//if
                    else
                    {
                        result = false;
                        AwbMsg.MsgOK("Data not loaded as no file was specified");
                    }//if
                    openFileDialog.Dispose();
                }//using
                return result;
            }
            catch (Exception ex)
            {
                // Reading or lookup failures end here as false.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
                return false;
            }//try
        }

        /// <summary>
        /// Appends one meteor shower record to the stored list. It loads the list with
        /// getMeteorShowerAsDataSet, adds the row to the first table or builds a "shower" table
        /// when none exists, and writes everything back with writeMeteorShowerDStoXML. Exceptions
        /// are reported here and not passed to the caller.
        /// </summary>
        public void addMeteorRectoXMLFile
               (string pName, string pDateOfMax, string pZHR,
                string pRadiantConstellation, string pRadiantRAHrs, string pRadiantRAMins, string pRadiantDecSign, string pRadiantDecDegs,
                 string pNotes)
        {
            try
            {
                // Replaced by the loaded dataset two lines below.
                DataSet meteorDS = new DataSet();
                DataAccessLayer dal = new DataAccessLayer();
                // Create the dataset
                meteorDS = dal.getMeteorShowerAsDataSet();

                // No tables means no stored shower list yet. The table is then built with the nine
                // column names the import reads.
                if (meteorDS.Tables.Count == 0)
                {
                    // Create new Table and DataSet  with data    
                    using (DataTable observation_table = new DataTable("shower"))
                    {
                        // All nine columns hold text, because Columns.Add with only a name creates
                        // string columns.
                        observation_table.Columns.Add("name");
                        observation_table.Columns.Add("dateOfMax");
                        observation_table.Columns.Add("ZHR");
                        observation_table.Columns.Add("radiantConstellation");
                        observation_table.Columns.Add("radiantRAHrs");
                        observation_table.Columns.Add("radiantRAMins");
                        observation_table.Columns.Add("radiantDecSign");
                        observation_table.Columns.Add("radiantDecDegs");
                        observation_table.Columns.Add("notes");

                        // The new row is filled before it is added to the table.
                        DataRow NewBRow = observation_table.NewRow();
                        NewBRow["name"] = pName;
                        NewBRow["dateOfMax"] = pDateOfMax;
                        NewBRow["ZHR"] = pZHR;
                        NewBRow["radiantConstellation"] = pRadiantConstellation;
                        NewBRow["radiantRAHrs"] = pRadiantRAHrs;
                        NewBRow["radiantRAMins"] = pRadiantRAMins;
                        NewBRow["radiantDecSign"] = pRadiantDecSign;
                        NewBRow["radiantDecDegs"] = pRadiantDecDegs;
                        NewBRow["notes"] = pNotes;


                        observation_table.Rows.Add(NewBRow);
                        meteorDS.Tables.Add(observation_table);

                    }
                    // The write saves the new single-row table as the whole list.
                    dal.writeMeteorShowerDStoXML(ref meteorDS);
                }
                else
                {
                    // There is an existing dataset

                    DataRow NewRow = meteorDS.Tables[0].NewRow();

                    // Each name must exist in the stored first table. An absent column throws into
                    // this method's catch.
                    NewRow["name"] = pName;
                    NewRow["dateOfMax"] = pDateOfMax;
                    NewRow["ZHR"] = pZHR;
                    NewRow["radiantConstellation"] = pRadiantConstellation;
                    NewRow["radiantRAHrs"] = pRadiantRAHrs;
                    NewRow["radiantRAMins"] = pRadiantRAMins;
                    NewRow["radiantDecSign"] = pRadiantDecSign;
                    NewRow["radiantDecDegs"] = pRadiantDecDegs;
                    NewRow["notes"] = pNotes;

                    meteorDS.Tables[0].Rows.Add(NewRow);
                    dal.writeMeteorShowerDStoXML(ref meteorDS);
                }

                // Dispose
                meteorDS.Dispose();
            }
            catch (Exception ex)
            {
                // Reported here, so the import loop that called this method carries on.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }//try
        }

        /// <summary>
        /// Checks one meteor shower row without reporting field errors itself. In order, it tests
        /// that required fields are present, the sign is + or -, the date of maximum parses, the
        /// four number fields are integers, and the radiant constellation code is known. The first
        /// failing test returns false.
        /// </summary>
        private bool isMeteorRecordValid(string pName, string pDateOfMax, string pZHR,
             string pRadiantConstellation, string pRadiantRAHrs, string pRadiantRAMins, string pRadiantDecSign, string pRadiantDecDegs,
              string pNotes)
        {
            try
            {
                // Stays true, because every failing test returns false directly.
                bool result = true;

                // The radiant and ZHR fields are mandatory, while notes may be empty. The sign
                // must then be exactly "+" or "-".
                if (pName.Length == 0 |
                    pZHR.Length == 0 |
                    pRadiantConstellation.Length == 0 |
                    pRadiantRAHrs.Length == 0 |
                    pRadiantRAMins.Length == 0 |
                    pRadiantDecSign.Length == 0 |
                    pRadiantDecDegs.Length == 0
                    )
                {
                    // Because | evaluates every comparison, all listed fields are looked at, and
                    // any one empty field rejects the record. Neither the date of maximum nor the
                    // notes is in this list.
                    return false;
                }
                // The comparison is exact, so "+" with a surrounding space fails.
                if (pRadiantDecSign != "+" && pRadiantDecSign != "-")
                {
                    return false;
                }
                // Convert.ToDateTime parses with the current culture, so how a day-and-month text
                // is read depends on the machine's regional settings.
                try
                {
                    // A fixed year is appended so that a day-and-month value such as "12-Aug"
                    // becomes a full date that can be parsed. Any text that still fails to convert
                    // rejects the record. Because 2021 is not a leap year, a 29 February maximum
                    // does not parse.
                    Convert.ToDateTime(pDateOfMax + "-2021");
                }
                catch (Exception)
                {
                    // Any parse failure, not only a format error, rejects the record without a
                    // message.
                    return false;
                }
                // Check data is valid
                try
                {
                    // An overflowing integer is not a FormatException. It falls to the outer
                    // catch, which reports it and rejects the record.
                    int.Parse(
                          pZHR,
                           System.Globalization.CultureInfo.InvariantCulture);
                    // These values only have to be integers. No range test is applied to them
                    // here.
                    int.Parse(
                        pRadiantRAHrs,
                        System.Globalization.CultureInfo.InvariantCulture);
                    int.Parse(
                        pRadiantRAMins,
                        System.Globalization.CultureInfo.InvariantCulture);
                    int.Parse(
                        pRadiantDecDegs,
                        System.Globalization.CultureInfo.InvariantCulture);
                }
                catch (FormatException)
                {
                    // A non-numeric value rejects the record without a message.
                    return false;
                }//try
                // descr receives the constellation description from the lookup and is not read
                // afterwards.
                string descr = "";
                // The radiant constellation must be a known constellation code. No message is
                // shown for it here.
                if (!validateCodes.validateConstCode(pRadiantConstellation, ref descr))
                {
                    return false;
                }
                return result;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
                return false;
            }//try
        }

        /// <summary>
        /// Appends one NGC best record to the stored list. Numbers arrive typed, as importNGCBest
        /// converts them after validation. The list is loaded with getNGCFinestAsDataSet, the row
        /// is added to the first table or to a new "row" table with seventeen columns, and the
        /// whole dataset is written back with writeNGCFinestDStoXML. Exceptions are reported here
        /// and not passed on.
        /// </summary>
        public void addNGCBestRectoXMLFile(
            string pmngcoric, int pID, string pmconstCode, string pmName, string pmtype,
                int pmraHrs, int pmraMins, double pmraSecs,
                string pmdecSign, int pmdecDegs, int pmdecMins, double pmdecSecs,
                string pmsize, string pmmagnitude, string pmCaldwellNbr, string pmMessierNbr, string pmNotes)
        {
            try
            {
                DataSet NGCBestDS = new DataSet();
                DataAccessLayer dal = new DataAccessLayer();
                // Create the dataset
                NGCBestDS = dal.getNGCFinestAsDataSet();

                // No tables means no stored NGC best list. The table is built with the same
                // seventeen column names that importNGCBest checks for.
                if (NGCBestDS.Tables.Count == 0)
                {
                    // Create new Table and DataSet  with data    
                    using (DataTable ngcfinest_table = new DataTable("row"))
                    {
                        // Column order sets element order in the written XML. Here magV comes
                        // before size, although the parameters list size first.
                        ngcfinest_table.Columns.Add("ngcoric");
                        ngcfinest_table.Columns.Add("nbr");
                        ngcfinest_table.Columns.Add("ConstCode");
                        ngcfinest_table.Columns.Add("name");
                        ngcfinest_table.Columns.Add("type");
                        ngcfinest_table.Columns.Add("RAhrs");
                        ngcfinest_table.Columns.Add("RAmins");
                        ngcfinest_table.Columns.Add("RAsecs");
                        ngcfinest_table.Columns.Add("DecSign");
                        ngcfinest_table.Columns.Add("DecDegs");
                        ngcfinest_table.Columns.Add("DecMins");
                        ngcfinest_table.Columns.Add("DecSecs");
                        ngcfinest_table.Columns.Add("magV");
                        ngcfinest_table.Columns.Add("size");
                        ngcfinest_table.Columns.Add("CaldwellNbr");
                        ngcfinest_table.Columns.Add("MsrNbr");
                        ngcfinest_table.Columns.Add("notes");

                        DataRow NewBRow = ngcfinest_table.NewRow();
                        NewBRow["ngcoric"] = pmngcoric;
                        // Numbers are stored in untyped columns, so they are written to XML as
                        // their text form.
                        NewBRow["nbr"] = pID;
                        NewBRow["ConstCode"] = pmconstCode;
                        NewBRow["name"] = pmName;
                        NewBRow["type"] = pmtype;
                        NewBRow["RAhrs"] = pmraHrs;
                        NewBRow["RAmins"] = pmraMins;
                        // RA seconds arrive as a double and keep their fraction, unlike the
                        // floored seconds in AddCurrentObjectToObsListXMLFile.
                        NewBRow["RAsecs"] = pmraSecs;
                        NewBRow["DecSign"] = pmdecSign;
                        NewBRow["DecDegs"] = pmdecDegs;
                        NewBRow["DecMins"] = pmdecMins;
                        NewBRow["DecSecs"] = pmdecSecs;
                        NewBRow["magV"] = pmmagnitude;
                        NewBRow["size"] = pmsize;
                        NewBRow["CaldwellNbr"] = pmCaldwellNbr;
                        NewBRow["MsrNbr"] = pmMessierNbr;
                        NewBRow["notes"] = pmNotes;

                        ngcfinest_table.Rows.Add(NewBRow);
                        NGCBestDS.Tables.Add(ngcfinest_table);

                    }
                    dal.writeNGCFinestDStoXML(ref NGCBestDS);
                }
                else
                {
                    // There is an existing dataset

                    DataRow NewRow = NGCBestDS.Tables[0].NewRow();

                    // Each assignment needs the column in the stored first table. A stored list
                    // without one throws into this method's catch.
                    NewRow["ngcoric"] = pmngcoric;
                    NewRow["nbr"] = pID;
                    NewRow["ConstCode"] = pmconstCode;
                    NewRow["name"] = pmName;
                    NewRow["type"] = pmtype;
                    NewRow["RAhrs"] = pmraHrs;
                    NewRow["RAmins"] = pmraMins;
                    NewRow["RAsecs"] = pmraSecs;
                    NewRow["DecSign"] = pmdecSign;
                    NewRow["DecDegs"] = pmdecDegs;
                    NewRow["DecMins"] = pmdecMins;
                    NewRow["DecSecs"] = pmdecSecs;
                    NewRow["magV"] = pmmagnitude;
                    NewRow["size"] = pmsize;
                    NewRow["CaldwellNbr"] = pmCaldwellNbr;
                    NewRow["MsrNbr"] = pmMessierNbr;
                    NewRow["notes"] = pmNotes;

                    NGCBestDS.Tables[0].Rows.Add(NewRow);

                    dal.writeNGCFinestDStoXML(ref NGCBestDS);
                }

                // Dispose
                NGCBestDS.Dispose();
            }
            catch (Exception ex)
            {
                // Reported here, and importNGCBest's loop then goes on to its next row.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }//try
        }

        /// <summary>
        /// Imports NGC best records from a picked XML file. Missing columns are first added empty.
        /// Each row is then validated with isNGCBestRecordValid, converted to typed values and
        /// stored with addNGCBestRectoXMLFile. The first invalid row ends the import with false.
        /// True means every row passed validation, including rows whose add reported its own error.
        /// </summary>
        public bool importNGCBest()
        {
            try
            {

                bool result = true;
                OpenFileDialog openFileDialog = new OpenFileDialog
                {
                    Filter = "XML|*.xml",
                    Title = "Load file"
                };
                // Disposes the dialog when the block ends, on every path.
                using (openFileDialog)
                {
                    openFileDialog.ShowDialog();
                    if (openFileDialog.FileName.Length > 0)
                    {
                        using (DataSet ds = new DataSet())
                        {
                            ds.ReadXml(openFileDialog.FileName);

                            // Exactly one table is required, as in the other imports.
                            if (ds.Tables.Count == 1)
                            {
                                DataTable table = ds.Tables[0];
                                // A column that no row of the file holds is added empty, so the
                                // checks below report the missing value.
                                foreach (string col in new[] { "ngcoric", "nbr", "ConstCode", "name", "type", "RAhrs", "RAmins", "RAsecs", "DecSign", "DecDegs", "DecMins", "DecSecs", "magV", "size", "CaldwellNbr", "MsrNbr", "notes" })
                                {
                                    // For example, a file whose rows have no MsrNbr element gets
                                    // an empty MsrNbr column, and every row then passes the
                                    // optional Messier check.
                                    if (!table.Columns.Contains(col))
                                        table.Columns.Add(col);
                                }
                                // The Convert calls for the add run in this loop before
                                // addNGCBestRectoXMLFile starts. A conversion error therefore ends
                                // the whole import through this method's catch, not the add
                                // method's.
                                foreach (DataRow dr in table.Rows)
                                {
                                    // Because isNGCBestRecordValid uses a single-& chain, one
                                    // invalid row can produce several field messages before the
                                    // general message below.
                                    if (isNGCBestRecordValid(
                                      Convert.ToString(dr["ngcoric"]),
                                      Convert.ToString(dr["nbr"]),
                                      Convert.ToString(dr["ConstCode"]),
                                      Convert.ToString(dr["name"]),
                                      Convert.ToString(dr["type"]),
                                      Convert.ToString(dr["RAhrs"]),
                                      Convert.ToString(dr["RAmins"]),
                                      Convert.ToString(dr["RAsecs"]),
                                      Convert.ToString(dr["DecSign"]),
                                      Convert.ToString(dr["DecDegs"]),
                                      Convert.ToString(dr["DecMins"]),
                                      Convert.ToString(dr["DecSecs"]),
                                      Convert.ToString(dr["magV"]),
                                      Convert.ToString(dr["size"]),
                                      Convert.ToString(dr["CaldwellNbr"]),
                                      Convert.ToString(dr["MsrNbr"]),
                                      Convert.ToString(dr["notes"])
                                    ))
                                    {
                                        // The numeric fields are converted to their typed form
                                        // only after validation has passed. Note that size is
                                        // passed before magnitude, matching the parameter order of
                                        // the add method.
                                        addNGCBestRectoXMLFile(
                                            Convert.ToString(dr["ngcoric"]),//anngcoric,
                                             Convert.ToInt32(dr["nbr"]),//anbr,
                                             Convert.ToString(dr["ConstCode"]),//  aconstCode,
                                             Convert.ToString(dr["name"]),//  aname,
                                             Convert.ToString(dr["type"]),//  atype,
                                             Convert.ToInt32(dr["RAhrs"]), //    araHrs, 
                                             Convert.ToInt32(dr["RAmins"]), //     araMins,
                                             Convert.ToDouble(dr["RAsecs"]), //     araSecs,
                                             Convert.ToString(dr["DecSign"]), //     adecSign, 
                                             Convert.ToInt32(dr["DecDegs"]), //     adecDegs, 
                                             Convert.ToInt32(dr["DecMins"]), //     adecMins,
                                             Convert.ToDouble(dr["DecSecs"]), //     adecSecs,
                                            Convert.ToString(dr["size"]), //     asize,
                                            Convert.ToString(dr["magV"]), //     amagnitude,                                         
                                            Convert.ToString(dr["CaldwellNbr"]), //     aCaldwellNbr,
                                            Convert.ToString(dr["MsrNbr"]), //     aMessierNbr,
                                            Convert.ToString(dr["notes"]) //      anotes
                                             );
                                    }//if
                                    else
                                    {
                                        AwbMsg.MsgOK("Data not loaded as XML data is in invalid format", "Invalid XML");
                                        return false;
                                    }//if                            
                                }//foreach
                            }//if
                            else
                            {
                                AwbMsg.MsgOK("Data not loaded as there is no XML data in the file");
                                result = false;
                            }//if
                        }//using
                    }//if
                    else
                    {
                        result = false;
                        AwbMsg.MsgOK("Data not loaded as no file was specified");
                    }//if
                    openFileDialog.Dispose();
                }//using
                return result;
            }
            catch (Exception ex)
            {
                // Any exception, including a conversion failure in the loop, is reported here and
                // gives false.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
                return false;
            }//try
        }//importNGCBest


        /// <summary>
        /// Runs every NGC best field check and returns true only when all pass. Besides format and
        /// range tests, it searches the stored list for an existing object with the same number and
        /// NGC/IC flag.
        /// </summary>
        private bool isNGCBestRecordValid(string pngcoric, string pid, string pconst_code, string pName, string ptype,
                string pra_hrs, string pra_mins, string pra_secs,
                string pdecSign, string pdec_degs, string pdec_mins, string pdec_secs,
                string pmagnitude, string psize, string pCaldwellNbr, string pMsrNbr, string premarks)
        {
            try
            {
                // The single & evaluates every check even after one fails. Each invalid field
                // therefore shows its own message in one pass, and the duplicate lookup always
                // runs.
                if (isNGCorICGood(pngcoric) &
                   isNGCNbrGood(pid) &
                      checkNGCObjectNotPreset(pngcoric, pid) &
                   isNGCNameGood(pName) &
                   isConstCodeGood(pconst_code) &
                   isDSOTypeGood(ptype) &
                   isRAGood(pra_hrs, pra_mins, pra_secs) &
                   isDecGood(pdec_degs, pdec_mins, pdec_secs) &
                   isMagGood(pmagnitude) &
                   isSizeGood(psize) &
                   isMsrNbrGood(pMsrNbr) &
                   IsCaldwellNbrGood(pCaldwellNbr))
                {
                    return true;
                }//if
                return false;
            }
            catch (Exception ex)
            {
                // Each check catches its own exceptions, so this handler is reached only by an
                // exception from outside them.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
                return false;
            }//try
        }//isNGCBestRecordValid


        /// <summary>
        /// Requires a non-empty name. Any text of at least one character, even a single space,
        /// passes, and the ref parameter is left unchanged.
        /// </summary>
        private bool isMyObjectNameGood(ref string pValue)
        {
            try
            {
                if (pValue.Length == 0)
                {
                    AwbMsg.MsgOK("Name is mandatory");
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }


        /// <summary>
        /// Accepts exactly "N" or "I", case-sensitive, and reports nothing on failure. "NGC"
        /// therefore fails here even though checkNGCObjectNotPreset accepts it, so a row using the
        /// long form is still rejected overall.
        /// </summary>
        public bool isNGCorICGood(string pngcoric)
        {
            try
            {
                if (pngcoric == "N" || pngcoric == "I")
                {
                    return true;
                }
                return false;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }


        /// <summary>
        /// Accepts any name, including an empty one.
        /// </summary>
        public bool isNGCNameGood(string pName)
        {
            try
            {
                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Validates an NGC or IC number: it is required, must be an integer in invariant format,
        /// and must lie from 0 to 99999. For example, "7000" passes, "70a" fails the parse with its
        /// own message, and "100000" fails the range. A number too large for int overflows, the
        /// outer catch reports it, and the result is false.
        /// </summary>
        public bool isNGCNbrGood(string pNGCnbr)
        {
            try
            {
                if (pNGCnbr.Length == 0)
                {
                    AwbMsg.MsgOK("NGC number is mandatory");
                    return false;

                }
                try { int.Parse(pNGCnbr, System.Globalization.CultureInfo.InvariantCulture); }
                catch (FormatException)
                {
                    AwbMsg.MsgOK("NGC number must be a valid number");
                    return false;
                }
                // NGC numbers from 0 to 99999 inclusive are accepted.
                if (!XMLHelper.valNbrRange(0, 99999, Convert.ToInt32(pNGCnbr)))
                {
                    AwbMsg.MsgOK("NGC number must be between 0 and 99999");
                    return false;
                }

                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Validates an optional magnitude. An empty value passes; otherwise it must parse as a
        /// double in invariant format and lie from -1 to 30, so "-1.5" fails the range and "4.2"
        /// passes.
        /// </summary>
        public bool isMagGood(string pMag)
        {
            try
            {
                // Magnitude is optional. An empty value passes without range checking.
                if (pMag.Length == 0)
                {
                    return true;
                }
                // Invariant format expects a dot as the decimal separator.
                try { double.Parse(pMag, System.Globalization.CultureInfo.InvariantCulture); }
                catch (FormatException)
                {
                    AwbMsg.MsgOK("Magnitude number must be a valid number");
                    return false;
                }
                // Magnitudes from -1 to 30 inclusive are accepted.
                if (!XMLHelper.valNbrRange(-1, 30, Convert.ToDouble(pMag)))
                {
                    AwbMsg.MsgOK("Magnitude must be between -1 and 30");
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Returns true when the given object is absent from the NGC best list. It normalises the
        /// NGC/IC flag, loads the list's chart data through a local DataAccessLayer, and scans the
        /// position array for a match. It returns false with a message on a match or on an
        /// unrecognised flag.
        /// </summary>
        public bool checkNGCObjectNotPreset(string pNGCorIc, string pNbr)
        {
            try
            {
                DataAccessLayer dal = new DataAccessLayer();
                string ngccic;
                // Both the long forms ("NGC", "IC") and the short forms ("N", "I") are accepted.
                // They are normalised to the short form stored in the NGC best list.
                switch (pNGCorIc)
                {
                    case "NGC":
                        ngccic = "N";
                        break;
                    case "IC":
                        ngccic = "I";
                        break;
                    case "I":
                        ngccic = "I";
                        break;
                    case "N":
                        ngccic = "N";
                        break;
                    default:
                        // A flag in any other form, such as lowercase "n", is reported and fails
                        // without the lookup.
                        AwbMsg.MsgOK("Invalid parameter sent to checkNGCObjectNotPreset(): " + pNGCorIc);
                        return false;
                }//switch


                // Get the NGCFinest chart data.
                dal.getAllNGCFinestAsChartData(false);
                // The position array is read from index 1 through Total inclusive, so the data is
                // treated as one-based.
                for (int cnt = 1; cnt <= RalroMex.ChartObjectsDataSets.NGCFinest.Total; cnt++)
                {
                    // An object counts as a duplicate only when both the number and the NGC/IC
                    // flag match. NGC 224 and IC 224 can coexist.
                    if (RalroMex.ChartObjectsDataSets.NGCFinest.pos[cnt].id == pNbr &&
                        RalroMex.ChartObjectsDataSets.NGCFinest.pos[cnt].ngcoric == ngccic)
                    {
                        // A duplicate produces a message and a false result, which makes the whole
                        // import stop at that row.
                        AwbMsg.MsgOK("An object with name " + (ngccic == "N" ? "NGC" : "IC") + pNbr + " already exixts in the NGC best list.");
                        return false;
                    }
                }//for

                // Reached when no entry matched, including when the list holds no entries.
                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        // Common functions

        public bool isConstCodeGood(string pConstCode, bool pMandatory = true)
        {
            try
            {
                // pMandatory defaults to true, and every call in this class uses that default.
                // result stays false unless the lookup below succeeds.
                bool result = false;
                // A missing code fails only when the code is mandatory. An optional, empty code
                // passes without lookup.
                if (pConstCode.Length == 0 & pMandatory == true)
                {
                    AwbMsg.MsgOK("Constellation code is mandatory");
                    return false;
                }
                if (pConstCode.Length == 0 & pMandatory == false)
                {
                    return true;//Not mandatory
                }

                // test code is valid
                if (pConstCode.Length > 0)
                {
                    // descr receives the description from validateConstCode and is not read
                    // afterwards.
                    string descr = "";
                    // Non-empty codes must match a known constellation code. The description
                    // output is not used here.
                    result = validateCodes.validateConstCode(pConstCode, ref descr);
                    if (result == false)
                    {
                        AwbMsg.MsgOK("Constellation code is invalid");
                    }
                }
                return result;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Requires a non-empty object type that validateCodes accepts for the observationList
        /// category, with a separate message for each failure. The NGC best checks use it.
        /// </summary>
        public bool isDSOTypeGood(string pDSOType)
        {
            try
            {
                if (pDSOType.Length == 0)
                {
                    AwbMsg.MsgOK("DSO object type is mandatory");
                    return false;
                }

                // The type must be one of the codes allowed for observation lists.
                bool result = validateCodes.validateDSOType(pDSOType, validateCodes.DSOtype.observationList);
                if (result == false)
                {
                    AwbMsg.MsgOK("Object type is invalid - correct or use the List Of Values button");
                }
                return result;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        public bool isRAGood(string pRAhrs, string pRAMins, string pRAsecs)
        {
            try
            {
                // The single | makes all three lengths be read, and any empty part fails with one
                // shared message.
                if (pRAhrs.Length == 0 | pRAMins.Length == 0 | pRAsecs.Length == 0)
                {
                    AwbMsg.MsgOK("RA Hours, mins and secs are mandatory");
                    return false;
                }

                // Test RA is numeric
                try
                {
                    // Parsing uses the invariant culture, so a decimal point is required
                    // regardless of the user's regional settings. An out-of-range integer raises
                    // OverflowException rather than FormatException, so it reaches the outer
                    // catch.
                    int.Parse(pRAhrs, System.Globalization.CultureInfo.InvariantCulture);
                    int.Parse(pRAMins, System.Globalization.CultureInfo.InvariantCulture);
                    // Only seconds may have a decimal part. Hours and minutes must be whole
                    // numbers.
                    double.Parse(pRAsecs, System.Globalization.CultureInfo.InvariantCulture);
                }
                catch (FormatException)
                {
                    // A non-integer hour or minute, or non-numeric seconds, all give this one
                    // message.
                    AwbMsg.MsgOK("RA must be a number");
                    return false;
                }

                // Each component is checked on its own range. Hours run 0–23, minutes 0–59 and
                // seconds 0–59.9.
                if (!XMLHelper.valNbrRange(0, 23, Convert.ToDouble(pRAhrs)))
                {
                    // Parts are tested in the order hours, minutes, seconds, and the first
                    // out-of-range part stops the check. For example, hours "24" fail here.
                    AwbMsg.MsgOK("RA Hours must be between 0 and 23");
                    return false;
                }
                if (!XMLHelper.valNbrRange(0, 59, Convert.ToDouble(pRAMins)))
                {
                    AwbMsg.MsgOK("RA Mins must be between 0 and 59");
                    return false;
                }
                // Seconds of 60 fail here, while 59.5 passes.
                if (!XMLHelper.valNbrRange(0, 59.9, Convert.ToDouble(pRAsecs)))
                {
                    AwbMsg.MsgOK("RA secs must be between 0 and 59.9");
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Validates declination parts given without their sign. All three parts are required,
        /// degrees and minutes must be integers, seconds must be numeric, and each part must be
        /// within range. The combined value from calc.HmsToDecimal must then lie from -90 to 90.
        /// Each failure reports its own message.
        /// </summary>
        public bool isDecGood(string pDecDegs, string pDecMins, string pDecsecs)
        {
            try
            {
                if (pDecDegs.Length == 0 | pDecMins.Length == 0 | pDecsecs.Length == 0)
                {
                    AwbMsg.MsgOK("Dec is mandatory");
                    return false;
                }

                // Test Dec is numeric
                try
                {
                    int.Parse(pDecDegs, System.Globalization.CultureInfo.InvariantCulture);
                    int.Parse(pDecMins, System.Globalization.CultureInfo.InvariantCulture);
                    double.Parse(pDecsecs, System.Globalization.CultureInfo.InvariantCulture);
                }
                catch (FormatException)
                {
                    AwbMsg.MsgOK("Dec must be a number");
                    return false;
                }

                // Test Dec is valid
                if (!XMLHelper.valNbrRange(-90, 90, Math.Abs(Convert.ToDouble(pDecDegs))))
                {
                    // The absolute value is compared, so degree texts such as "-45" and "45" both
                    // pass, and the effective range is 0 to 90, as the message says.
                    AwbMsg.MsgOK("Dec degrees must be between 0 and 90");
                    return false;
                }
                if (!XMLHelper.valNbrRange(0, 59, Convert.ToDouble(pDecMins)))
                {
                    AwbMsg.MsgOK("Dec mins must be between 0 and 59");
                    return false;
                }
                // Uses the same 0 to 59.9 seconds range as RA.
                if (!XMLHelper.valNbrRange(0, 59.9, Convert.ToDouble(pDecsecs)))
                {
                    AwbMsg.MsgOK("Dec secs must be between 0 and 59.9");
                    return false;
                }

                // Test overall converted dec is not > 90.
                double val = calc.HmsToDecimal(Convert.ToInt32(pDecDegs), Convert.ToInt32(pDecMins), Convert.ToDouble(pDecsecs));
                if (val < -90 || val > 90)
                {
                    // The value is shown with a sign and five decimals, so 90.5 appears as
                    // "+90.50000".
                    AwbMsg.MsgOK("Dec must be between -90 and +90 (value is " + val.ToString("+00.00000;-00.00000") + ")");
                    return false;
                }

                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;

        }



        /// <summary>
        /// Validates an optional size and reports one message for any non-empty value it rejects.
        /// </summary>
        public bool isSizeGood(string pSize)
        {
            try
            {
                bool result = false;
                // Surrounding spaces are removed first, so a size made only of blanks counts as
                // unspecified and is accepted.
                pSize = pSize.Trim();

                if (pSize.Length == 0)
                {
                    result = true;
                }
                else
                {
                    // The "x" separator is matched in either case. "12x5" and "12X5" both pass.
                    // "12x5x3" splits into three parts and fails, and so does a decimal such as
                    // "12.5x5", because each part must be an integer.
                    if (pSize.Trim().ToUpper().Contains("X"))
                    {
                        string[] aPSize = pSize.Trim().ToUpper().Split('X');
                        int one;
                        int two;
                        // Both parts are trimmed before parsing, so "12 x 5" also passes.
                        if (aPSize.Length == 2 && int.TryParse(aPSize[0].Trim(), out one) && int.TryParse(aPSize[1].Trim(), out two))
                        {
                            result = true;
                        }
                        else
                        {
                            result = false;
                        }//if
                    }
                    else
                    {
                        // Without a separator, the size must be a single integer, such as "12".
                        int one;
                        if (int.TryParse(pSize.Trim(), out one))
                        {
                            result = true;
                        }
                        else
                        {
                            result = false;
                        }//if
                    }//if
                    if (result == false)
                    {
                        AwbMsg.MsgOK("If size is specified it must be a single number or of format NxN e.g. 12x5");
                    }
                    return result;
                }
                // Reached only for an empty or blank size, because the non-empty branch returns
                // above.
                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Accepts any distance text and neither checks nor changes it.
        /// </summary>
        private bool isDistanceGood(ref string pValue)
        {
            try
            {
                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Validates an optional Messier number. Empty passes; "0" and "111" fail the range, and
        /// "45" passes.
        /// </summary>
        public bool isMsrNbrGood(string pMsrNumber)
        {
            try
            {
                if (pMsrNumber.Length == 0)
                {
                    return true;

                }
                // A non-integer such as "45.5" fails here with its own message.
                try { int.Parse(pMsrNumber, System.Globalization.CultureInfo.InvariantCulture); }
                catch (FormatException)
                {
                    AwbMsg.MsgOK("Messier number must be a valid number");
                    return false;
                }
                // Messier numbers are optional. When given, they must be whole numbers from 1 to
                // 110.
                if (!XMLHelper.valNbrRange(1, 110, Convert.ToDouble(pMsrNumber)))
                {
                    AwbMsg.MsgOK("Messier number must be between 1 and 110");
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Applies the Messier rule to a Caldwell number, with its own messages. For example, "109"
        /// passes and "0" fails.
        /// </summary>
        public bool IsCaldwellNbrGood(string pCaldwellNbr)
        {
            try
            {
                try
                {
                    if (pCaldwellNbr.Length == 0)
                    {
                        return true;

                    }
                    try { int.Parse(pCaldwellNbr, System.Globalization.CultureInfo.InvariantCulture); }
                    catch (FormatException)
                    {
                        AwbMsg.MsgOK("Caldwell number must be a valid number");
                        return false;
                    }
                    // Caldwell numbers follow the same rule: optional, and when given, whole
                    // numbers from 1 to 110.
                    if (!XMLHelper.valNbrRange(1, 110, Convert.ToDouble(pCaldwellNbr)))
                    {
                        AwbMsg.MsgOK("Caldwell number must be between 1 and 110");
                        return false;
                    }
                    return true;
                }
                catch (Exception ex)
                {
                    AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
                }
                return true;

            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Requires a non-empty type accepted by validateCodes for the observationList category,
        /// the same lookup isDSOTypeGood uses. Here the rejected code is echoed, so "XYZ" gives
        /// "Invalid object type code of 'XYZ'".
        /// </summary>
        private bool isMyObjectTypeGood(ref string pValue)
        {
            try
            {
                if (pValue.Length == 0)
                {
                    AwbMsg.MsgOK("Object type is mandatory");
                    return false;
                }
                if (!validateCodes.validateDSOType(pValue, validateCodes.DSOtype.observationList))
                {
                    AwbMsg.MsgOK("Invalid object type code of '" + pValue + "'", "Error");
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
            return false;
        }

        /// <summary>
        /// Both bounds are inclusive. With 0 and 59.9, 59.9 passes and 59.95 fails. With 0 and 23,
        /// 23 passes and 24 fails.
        /// </summary>
        public static bool valNbrRange(double pLow, double pHigh, double pVal)
        {
            // Every caller passes whole-number bounds except the seconds checks, whose upper bound
            // is 59.9. Integer arguments widen to double.
            try
            {
                // This tests the val is within a range.

                if (pVal < pLow | pVal > pHigh)
                {
                    return false;
                }//if
                return true;
            }
            catch (Exception ex) { AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name); }
            return false;

        }//valNbrRange 

        /// <summary>
        /// Formats decimal RA and Dec as colon-separated strings through the ref outputs. RA
        /// becomes hh:mm:ss, and Dec becomes a sign followed by dd:mm:ss, with each part padded to
        /// two digits and seconds floored. For example, a negative input split into 12, 30 and 0
        /// gives "-12:30:00".
        /// </summary>
        public void setRADecStrValues(double pRA, double pDec, ref string pRAStr, ref string pDecStr)
        {
            try
            {
                int raHrs = 0;
                int raMins = 0;
                double raSecs = 0;
                // calc.DecimalToHMS fills the three RA parts through ref arguments.
                calc.DecimalToHMS(pRA, ref raHrs, ref raMins, ref raSecs);
                // The "00" format pads each part to two digits. Seconds are cut to whole
                // numbers, so 5 hours, 3 minutes and 7.4 seconds reads "05:03:07", and 59.9
                // seconds "59", never "60".
                pRAStr = raHrs.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + raMins.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + Math.Floor(raSecs).ToString("00", System.Globalization.CultureInfo.InvariantCulture);

                int decDeg = 0;
                int decMin = 0;
                double decSecs = 0;
                string sign;
                // The same routine splits the declination into degrees, minutes and seconds.
                calc.DecimalToHMS(pDec, ref decDeg, ref decMin, ref decSecs);
                if (pDec < 0)
                {
                    sign = "-";
                }
                else
                {
                    sign = "+";
                }
                // The sign is taken from the original value and the degrees are made positive, so
                // -0.5° is shown with a leading "-" and degree "00".
                pDecStr = sign + Math.Abs(decDeg).ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + decMin.ToString("00", System.Globalization.CultureInfo.InvariantCulture) + ":" + Math.Floor(decSecs).ToString("00", System.Globalization.CultureInfo.InvariantCulture);

            }
            catch (Exception ex)
            {
                // On failure, both outputs are cleared so that callers never display partial
                // strings.
                pRAStr = "";
                pDecStr = "";
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }


    }//XMLHelper
}//astro
