/*
 * Checks an on-disk UCAC4 star catalogue and loads stars from it through the native AWBUCAC4.dll
 * GetStars entry point. validateInstallation runs a fixed chain of checks and records each outcome
 * in a caller-supplied array. getUCAC4stars parses the DLL's fixed-width text output into the
 * shared starsUCAC4 table. showUCAC4Form opens the view form with the chart centre and the
 * catalogue settings from globalSettings. All three read globalSettings.UCAC4DataPath, so that
 * path must be set before any of them is called.
 */
using System;
using System.Globalization;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using RalroMex;
using EvroRio;
using static RalroMex.ChartObjectsDataSets;

namespace astro
{
    public sealed class UCAC4Utils
    {
        /// <summary>
        /// Tells the star view form which screen opened it; showUCAC4Form copies it into
        /// mInvokedFrom.
        /// </summary>
        public enum invokeFrom
        {
            mainMenu,
            starChart
        }

        /// <summary>
        /// Each star record in the GetStars output buffer takes 40 characters. getUCAC4stars reads
        /// the first 39 of each record, so record i starts at i * 40.
        /// </summary>
        private const int gShortRecLen = 40;

        /// <summary>
        /// Native search over the catalogue folder named by path. The result text is written into
        /// the result buffer, and the return value is used as the record count. The RA is passed in
        /// degrees, as the ×15 conversion in getUCAC4stars shows.
        /// </summary>
        [DllImport("AWBUCAC4.dll")]
        static extern int GetStars(float ra, float dec, float searchHeight, float searchWidth,
            StringBuilder path, int format, StringBuilder result);


        /// <summary>
        /// Fills pResults[0..5] with "Pass", "Fail" or "Not Executed" and returns true only when
        /// every check passes. The array must have at least six slots; a shorter one throws inside
        /// the outer try, which reports the error and returns false. Each check runs only if all
        /// earlier ones passed, so slots after the first failure keep "Not Executed".
        /// </summary>
        public static bool validateInstallation(ref string[] pResults)
        {
            try
            {
                var returnResult = true;

                // Preset all six slots, so a check skipped after an earlier failure still shows a
                // result.
                for (var i = 0; i <= 5; i++)
                {
                    pResults[i] = "Not Executed";
                }

                //File check: folder
                if (Directory.Exists(globalSettings.UCAC4DataPath))
                {
                    pResults[0] = "Pass";
                }
                else
                {
                    pResults[0] = "Fail";
                    returnResult = false;
                }

                //File check: folder contents
                if (returnResult)
                {
                    // The folder must hold exactly 901 files. Together with the next two checks
                    // (900 "z???" files plus u4index.asc), this means there are no extra files.
                    if (Directory.GetFiles(globalSettings.UCAC4DataPath).Length != 901)
                    {
                        pResults[1] = "Fail";
                        returnResult = false;
                    }
                    else
                    {
                        pResults[1] = "Pass";
                    }
                }


                //File check: z files
                if (returnResult)
                {
                    if (Directory.GetFiles(globalSettings.UCAC4DataPath, "z???").Length != 900)
                    {
                        pResults[2] = "Fail";
                        returnResult = false;
                    }
                    else
                    {
                        pResults[2] = "Pass";
                    }
                }

                //File check: index file
                if (returnResult)
                {
                    if (!File.Exists(globalSettings.UCAC4DataPath + "/u4index.asc"))
                    {
                        pResults[3] = "Fail";
                        returnResult = false;
                    }
                    else
                    {
                        pResults[3] = "Pass";
                    }
                }


                //File access 
                var bFileAccesOK = true;
                var sFileError = "";
                // Opening each sample file for reading is the real access test. A missing or
                // locked file makes the FileStream constructor throw, and the catch turns that
                // into a failed access check.
                try
                {
                    if (returnResult)
                    {
                        // A spread of zone files across the numbered range, plus the index, stands
                        // in for opening all 901 files.
                        var sFileArray1 = new[] {"z001", "z010", "z100", "z200", "z300", "z400", "z500", "z600", "z700", "z800", "z900", "u4index.asc"};

                        foreach (var f in sFileArray1)
                        {
                            using (var fsInstance = new FileStream(globalSettings.UCAC4DataPath + "/" + f, FileMode.Open, FileAccess.Read))
                            {
                                if (!fsInstance.CanRead)
                                {
                                    bFileAccesOK = false;
                                }

                                fsInstance.Close();
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    bFileAccesOK = false;
                    sFileError = ex.Message;
                }

                // Whether or not an exception message was captured, a failed access check records
                // "Fail" and stops the later DLL test.
                if (returnResult)
                {
                    if (bFileAccesOK)
                    {
                        pResults[4] = "Pass";
                    }
                    else
                    {
                        if (sFileError.Length > 0)
                        {
                            pResults[4] = "Fail";
                        }
                        else
                        {
                            pResults[4] = "Fail";
                        }

                        returnResult = false;
                    }
                }

                //Get stars
                try
                {
                    if (returnResult)
                    {
                        // The output buffer is large enough for 50,000 records of 40 characters.
                        var sb = new StringBuilder(2000000);
                        float raDegrees = 15;
                        int retVal;
                        float decDegrees = 30;
                        var constSearchBoxX = 1;
                        var constSearchBoxY = 1;
                        var path = new StringBuilder(400);
                        var invokeCode = 0;
                        path.Append(globalSettings.UCAC4DataPath);
                        // Test search: a 1° × 1° box centred on RA 15°, Dec 30°, in output format
                        // 0. Width and height are both 1, so the argument order does not matter
                        // here.
                        retVal = GetStars(raDegrees, decDegrees, constSearchBoxX, constSearchBoxY, path, invokeCode, sb);
                        // The install passes only when the DLL returns exactly 837 for this fixed
                        // box. Any other value, negative error codes included, is shown in the
                        // result text.
                        if (retVal == 837)
                        {
                            pResults[5] = "Pass";
                        }
                        else
                        {
                            pResults[5] = "Fail (" + retVal.ToString(CultureInfo.InvariantCulture) + ")";
                            returnResult = false;
                        }
                    }
                }
                catch (Exception ex)
                {
                    AwbMsg.MsgOK("Error invoking AWBUCAC4.dll: " + ex.Message, "");
                    pResults[5] = "Fail";
                    returnResult = false;
                }

                return returnResult;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
                return false;
            }
        }


        /// <summary>
        /// Opens the UCAC4 star view without blocking, centred on pRACentre/pDecCentre. The field
        /// of view is the configured search-box width, and the CCD frame flags and sizes come from
        /// globalSettings.
        /// </summary>
        public static void showUCAC4Form(float pRACentre, float pDecCentre, DateTime pChartLocalDate, DateTime pChartLocalTime, bool pConstSpan0Hr, invokeFrom pInvokeFrom)
        {
            try
            {
                var frmInstance = new frmChartUCAC4StarsView
                {
                    mInvokedFrom = pInvokeFrom,
                    mConstSpan0Hrs = pConstSpan0Hr,
                    mRACentre = pRACentre,
                    mDecCentre = pDecCentre,
                    mFOVdegrees = globalSettings.UCAC4SearchBoxSizeXDegrees,
                    mUCAC4showCCDFOV = globalSettings.UCAC4showCCDFOV,
                    mUCAC4showCCDFOVX = globalSettings.UCAC4showCCDFOVX,
                    mUCAC4showCCDFOVY = globalSettings.UCAC4showCCDFOVY
                };
                frmInstance.Show();
            }
            catch (Exception ex)
            {
                FieldValidation.UtlChangeCursor(1);
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }
        }


        /// <summary>
        /// Searches a box around pRA (in hours) and pDec (in degrees) and replaces the shared
        /// starsUCAC4 table with the result. It returns the DLL's count, which is 0 or negative
        /// when nothing was found, and returns 0 if parsing throws. Callers should check
        /// StarsLoaded together with the count.
        /// </summary>
        public static int getUCAC4stars(float pRA, float pDec)
        {
            try
            {
                // Room for 200,000 records of 40 characters (8,000,000 / 40).
                var sb = new StringBuilder(8000000);
                int retVal;
                double searchHeight = globalSettings.UCAC4SearchBoxSizeYDegrees;
                double searchWidth = globalSettings.UCAC4SearchBoxSizeXDegrees;


                var path = new StringBuilder(400);
                var invokeCode = 0;
                path.Append(globalSettings.UCAC4DataPath);

                // Hours are converted to degrees for the DLL. For example, pRA = 2.5 h is passed
                // as 37.5°. The box height and width come from globalSettings.
                retVal = GetStars((float) (pRA * 15d), pDec, (float) searchHeight, (float) searchWidth, path, invokeCode, sb);

                // A zero or negative count clears the table flags. The negative value itself is
                // still returned to the caller.
                if (retVal <= 0)
                {
                    starsUCAC4.TotalStars = 0;
                    starsUCAC4.StarsLoaded = false;
                }
                else
                {
                    starsUCAC4.TotalStars = retVal;
                }

                if (retVal > 0)
                {
                    // The array is one element longer than the count; the loop fills indexes 0 to
                    // retVal − 1.
                    starsUCAC4.pos = new AllUCAC4StarPositions[retVal + 1];
                    for (var i = 0; i <= retVal - 1; i++)
                    {
                        // Record 2, for example, is read from characters 80–118. The columns are:
                        // RA in degrees at 0–11 (divided by 15 to store hours), Dec at 13–24,
                        // first magnitude at 26–31, second magnitude at 33–38. If the buffer holds
                        // fewer characters than retVal × 40 requires, ToString throws and the
                        // method returns 0.
                        var sTemp = sb.ToString(i * gShortRecLen, 39);
                        starsUCAC4.pos[i].RA = (float) (Convert.ToSingle(sTemp.Substring(0, 12).Trim(), CultureInfo.InvariantCulture) / 15d);
                        starsUCAC4.pos[i].Dec = Convert.ToSingle(sTemp.Substring(13, 12).Trim(), CultureInfo.InvariantCulture);
                        var sMag = sTemp.Substring(26, 6).Trim();
                        // When the first magnitude field is blank, the second is used. If both are
                        // blank, Convert.ToSingle("") throws, and the whole load returns 0 through
                        // the catch.
                        if (sMag.Length > 0)
                        {
                            starsUCAC4.pos[i].MagVisual = Convert.ToSingle(sMag, CultureInfo.InvariantCulture);
                        }
                        else
                        {
                            sMag = sTemp.Substring(33, 6).Trim();
                            starsUCAC4.pos[i].MagVisual = Convert.ToSingle(sMag, CultureInfo.InvariantCulture);
                        }
                    }

                    starsUCAC4.StarsLoaded = true;
                }

                return retVal;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
                return 0;
            }
        }



    }
}
