/*
 * Maintains a fixed-column comet element file in which every line carries a 10-character prefix: a
 * zero-padded 9-digit record number and a one-character Y/N display flag.
 * addDisplayAndIDColumnsToCometFile has to run first, because it writes a prefixed copy to a temp
 * file. validateCometFile and the two update methods all parse or replace those first 10
 * characters, so they only work on that prefixed copy. Exceptions are reported through the message
 * helpers rather than passed back to the caller.
 */
using System;
using static EvroRio.AwbMsg;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using static Microsoft.VisualBasic.Information;
using System.IO;
using System.Linq;
using System.Reflection;

using EvroRio;

namespace RenroNex
{
    public class cometFileOperations
    {
        /// <summary>
        /// Create temporary file in order to be able to reinstate the original order in the file after it has been  processed
        /// </summary>
        /// <param name="pCometFilename"></param>
        /// <returns></returns>
        public string addDisplayAndIDColumnsToCometFile(string pCometFilename)
        {
            try
            {
                string aFilename = Path.GetTempFileName();

                string[] lines = File.ReadAllLines(pCometFilename);
                for (int lineid = 0;lineid  <= lines.Count() - 1; lineid++)
                {
                    // Numbering is 1-based and follows the line's position. The first line becomes
                    // "000000001Y" followed by its original text, and every line starts out
                    // flagged for display.
                    lines[lineid ] = (lineid + 1).ToString("000000000") + "Y" + lines[lineid ];
                }
                File.WriteAllLines(aFilename, lines);
                return aFilename;
            }
            catch (Exception e)
            {

                MsgFatal(e.Message, MethodBase.GetCurrentMethod().Name);
                // An empty string signals failure, so callers should test for it before they use
                // the path.
                return "";
            }
        }

        /// <summary>
        /// simple validation on the comet element file - just enough to avoid any absolutely unreasonable numbers being passed to the DLL
        /// </summary>
        /// <returns></returns>
        public bool validateCometFile(string pFilename)
        {
            int aLineNumber = 0;
            try
            {
                bool aValLine = true;

                string[] aFields = { "", "", "", "", "", "", "", "", "", "", "", "", "", "", "" };
                foreach (string aLine in File.ReadLines(pFilename))
                {
                    aLineNumber += 1;
                    int recnum = Convert.ToInt32(aLine.Substring(0, 9).Trim());

                    String aDisp = aLine.Substring(9, 1).Trim();
                    aFields[0] = aLine.Substring(10, 4).Trim();
                    String aMigrDir = aLine.Substring(14, 1).Trim(); // filler
                    aFields[1] = aLine.Substring(15, 7).Trim();
                    // A line is checked only when the field at offset 10 or the field at offset 15
                    // holds text. Lines with both fields blank are skipped. An empty file returns
                    // true.
                    if (aFields[0].Length > 0 |  aFields[1].Length > 0)
                    {
                        aFields[2] = aLine.Substring(24, 4).Trim();
                        aFields[3] = aLine.Substring(29, 2).Trim();
                        aFields[4] = aLine.Substring(32, 7).Trim();
                        aFields[5] = aLine.Substring(40, 9).Trim();
                        aFields[6] = aLine.Substring(51, 8).Trim();
                        aFields[7] = aLine.Substring(61, 8).Trim();
                        aFields[8] = aLine.Substring(71, 8).Trim();
                        aFields[9] = aLine.Substring(81, 8).Trim();
                        aFields[10] = aLine.Substring(91, 4).Trim();
                        aFields[11] = aLine.Substring(95, 2).Trim();
                        aFields[12] = aLine.Substring(97, 2).Trim();
                        aFields[13] = aLine.Substring(101, 4).Trim();
                        aFields[14] = aLine.Substring(106, 4).Trim();
                        // A checked line shorter than 169 characters throws from Substring. The
                        // catch below reports this as a format error at the current line number.
                        String aMag = aLine.Substring(112, 56).Trim(); // filler
                        String aDesc = aLine.Substring(169).Trim(); // filler

                        // The non-short-circuit | evaluates every IsNumeric call. The first
                        // failing line ends the loop and makes the method return false.
                        if (!IsNumeric(aFields[2]) | !IsNumeric(aFields[3]) | !IsNumeric(aFields[4]) | !IsNumeric(aFields[5]) | !IsNumeric(aFields[6]) | !IsNumeric(aFields[7]) | !IsNumeric(aFields[8]) | !IsNumeric(aFields[9]) | !IsNumeric(aFields[13]) | !IsNumeric(aFields[14]))
                        {
                            aValLine = false;
                            break;
                        }
                        else
                        {
                            // Fields 10 to 12 may be blank, but any of them that holds text must
                            // be numeric. Because & binds tighter than |, each length test pairs
                            // with its own IsNumeric check.
                            if (aFields[10].Length > 0 & !IsNumeric(aFields[10]) | aFields[11].Length > 0 & !IsNumeric(aFields[11]) | aFields[12].Length > 0 & !IsNumeric(aFields[12]))
                            {
                                aValLine = false;
                                break;
                            }
                        }
                    }
                }
                return aValLine;
            }
            catch (Exception e )
            {

                MsgOK("File format error at line " + aLineNumber.ToString() + ".", "");
                return false;
            }
        }

        public void setDisplayOnChartColumnInFile(String pCometFilename, Boolean pVal)
        {
            try
            {
                var aCharVal = Conversions.ToString(Interaction.IIf(pVal, "Y", "N"));

                string[] lines = File.ReadAllLines(pCometFilename);
                for (int lineid = 0; lineid <= lines.Count() - 1; lineid++)
                {
                    // Each ID is rebuilt from the current line position and the old 10-character
                    // prefix is replaced, so every line gets the same flag.
                    lines[lineid] = (lineid + 1).ToString("000000000") + aCharVal + lines[lineid].Substring(10);
                }
                File.WriteAllLines(pCometFilename, lines);
            }
            catch (Exception e)
            {

                MsgFatal(e.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        public void updateDisplayOnChartValues(String[,] pRows, String pCometFilename)
        {
            try
            {
                string[] lines = File.ReadAllLines(pCometFilename);
                String aStr;
                String aDisp;
                for (int lineid = 0; lineid <= lines.Count() - 1; lineid++)
                {
                    aStr = lines[lineid].Substring(0, 9).Trim();
                    aDisp = lines[lineid].Substring(9, 1).Trim();
                    for (int i = 0; i <= pRows.GetLength(0) - 1; i++)
                    {
                        // The ID is compared with the trimmed first 9 characters, so a match needs
                        // the zero-padded form, for example "000000003". A null ID compares as an
                        // empty string, and only the first matching row applies.
                        if ((pRows[i, 0] ?? "") == aStr)
                        {
                            // The ID and flag strings are written back exactly as supplied. A flag
                            // that is not one character long moves the columns after it. Lines
                            // with no matching row stay unchanged.
                            lines[lineid] = pRows[i, 0] + pRows[i, 1] + lines[lineid].Substring(10);
                            break;
                        }
                    }
                }
                File.WriteAllLines(pCometFilename, lines);
            }
            catch (Exception e)
            {

                MsgFatal(e.Message, MethodBase.GetCurrentMethod().Name);
            }
        }



    }
}
