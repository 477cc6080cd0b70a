/*
 * Validates user-entered codes against reference tables loaded through a shared DataAccessLayer.
 * validateConstCode checks constellation codes, and validateDSOType checks deep-sky object type
 * codes against the catalogue the code is being used for. Each call reloads its table from the
 * data layer before scanning it, and comparisons ignore case.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using RalroMex;
using EvroRio;
using static RalroMex.ChartObjectsDataSets;

namespace astro
{
    public sealed class validateCodes
    {
        /// <summary>
        /// One data-access instance shared by every call. Each call refills the shared
        /// constellation or object-type arrays through it.
        /// </summary>
        private static readonly DataAccessLayer dal = new DataAccessLayer();


        public enum DSOtype
        {
            messier,
            caldwell,
            NGC,
            observationList
        }


        /// <summary>
        /// Returns true on a case-insensitive code match and puts that constellation's Name in
        /// pConstName. pConstName is cleared first, so a miss or an exception leaves it empty.
        /// Scanning stops at the first match.
        /// </summary>
        public static bool validateConstCode(string pCode, [Optional, DefaultParameterValue("")] ref string pConstName)
        {
            try
            {
                var returnResult = false;
                pConstName = "";
                dal.getAllConstellationsAsChartData();
                for (int i = 1, loopTo = totalConst; i <= loopTo; i++)
                {
                    if ((constellations[i].code.ToUpper() ?? "") == (pCode.ToUpper() ?? ""))
                    {
                        returnResult = true;
                        pConstName = constellations[i].Name;
                        break;
                    }
                }

                return returnResult;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }

            return false;
        }


        /// <summary>
        /// A code is valid only if it matches a row's code, ignoring case, and that row's flag for
        /// the requested catalogue (caldwellType, messierType, ngcType or ObsListType) is "Y". The
        /// same code on a row not flagged for pType does not count. An exception is reported and
        /// gives false.
        /// </summary>
        public static bool validateDSOType(string pCode, DSOtype pType)
        {
            int i;
            var returnResult = false;

            try
            {
                dal.getAllDeepSkyObjectTypes();
                int loopTo = deepSkyObjectTypeNbr;
                for (i = 1; i <= loopTo; i++)
                {
                    if ((deepSkyObjectTypes[i].code.ToUpper() ?? "") == (pCode.ToUpper() ?? "") && ((deepSkyObjectTypes[i].caldwellType == "Y" && pType == DSOtype.caldwell) || (deepSkyObjectTypes[i].messierType == "Y" && pType == DSOtype.messier) || (deepSkyObjectTypes[i].ngcType == "Y" && pType == DSOtype.NGC) || (deepSkyObjectTypes[i].ObsListType == "Y" && pType == DSOtype.observationList)))
                    {
                        returnResult = true;
                    }
                }

                return returnResult;
            }
            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, System.Reflection.MethodBase.GetCurrentMethod().Name);
            }

            return false;
        }
    }
}
