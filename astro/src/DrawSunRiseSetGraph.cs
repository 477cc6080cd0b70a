/*
 * Draws a month's daily sunrise and sunset times as vertical bars on a bitmap, and then answers
 * mouse-position queries against that chart. SetGraphicsObject must be called first. It binds both
 * the local Graphics, used for clearing, and the DrawGraphics helper to the same bitmap.
 * drawSunRiseSetGraph lays out the axes, gets each day's rise and set from Sun for the user's
 * saved location, stores them in mSunRiseSetTimes and draws the bars. getMousePosSunRiseSet reads
 * those stored times and the pixel spacing from the last draw, so it depends on a chart having
 * been drawn.
 */
using System;
using System.Reflection;
using System.Drawing;
using System.Drawing.Drawing2D;
using ObneFen;
using EvroRio;

namespace astro
{
    public class DrawSunRiseSetGraph
    {
        #region Variables ---------------------------------------------------------------------------------------------

        private readonly DrawGraphics drawSun = new DrawGraphics();

        private Graphics mGraphicsSun;

        // ReSharper disable once InconsistentNaming
        private readonly Calculatiions calc = new Calculatiions();

        /// <summary>
        /// Rows are days of the month (1 to 31, row 0 unused). Column 0 holds the rise value and
        /// column 1 the set value. Column 2 is not used here.
        /// </summary>
        private double[,] mSunRiseSetTimes = new double[33,3];

        private readonly Sun sun = new Sun();

        /// <summary>
        /// The pixel margin used on all four sides. The plot area is the bitmap size minus twice
        /// this value.
        /// </summary>
        private readonly int mMargin = 30;
        /// <summary>
        /// drawSunGraph handles its own exceptions, so this flag becomes true as soon as that call
        /// returns.
        /// </summary>
        private bool mSunChartDrawn;
        private int mLastDay;
        private int mSunDayXAxisSpacing;
        private int mSunHrYAxisSpacing;

        #endregion
        #region Position -------------------------------------------------------------------------------

        public void SetGraphicsObject(Bitmap pSunbmp)
        {
            try
            {
                // The drawing methods target whichever bitmap was passed last, so call this again
                // whenever the bitmap is replaced.
                mGraphicsSun = Graphics.FromImage(pSunbmp);
                mGraphicsSun.CompositingQuality = CompositingQuality.HighSpeed;
                mGraphicsSun.InterpolationMode = InterpolationMode.Low;
                mGraphicsSun.SmoothingMode = SmoothingMode.HighSpeed;
                mGraphicsSun.PixelOffsetMode = PixelOffsetMode.HighSpeed;

                drawSun.SetGraphicsObject(pSunbmp);//use the resolved bitmap only - no margins for the sun chart
            }
            catch (Exception e)
            {
                AwbMsg.MsgFatal(e.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        #endregion
        public void drawSunRiseSetGraph( int pBmpWidth, int pBmpHeight, DateTime pDate)
        {
            try
            {
                drawSunGraph( pBmpWidth, pBmpHeight, pDate);
                mSunChartDrawn = true;
            }
            catch (Exception e)
            {
                AwbMsg.MsgFatal(e.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        private void drawSunGraph(int pBmpWidth, int pBmpHeight, DateTime pDate)
        {
            try
            {
                mGraphicsSun.Clear(Color.Black);
                

                // Frames the plot area. Its right edge is at pBmpWidth - mMargin, and the hour
                // lines below end at the same x.
                drawSun.ValrilinEmptyRectangle(mMargin, mMargin, 
                                           pBmpWidth - 2 * mMargin, pBmpHeight - 2 * mMargin, 
                                           Color.White, 2);

                mLastDay = DateTime.DaysInMonth(pDate.Year,pDate.Month);
                // Example: a width of 680 gives a plot width of 620. For a 31-day month, 620 / 30
                // = 20.67, which rounds to 21 px, so day 1 is at x = 30 and day 31 at 30 + 30*21 =
                // 660.
                mSunDayXAxisSpacing = (int)Math.Round((pBmpWidth - 2 * mMargin) / (double)(mLastDay - 1));
                // Example: a height of 520 gives a plot height of 460, and 460 / 24 = 19.17 rounds
                // to 19 px per hour. Hour h is drawn at y = 520 - (30 + 19h), so hour 0 is at the
                // bottom.
                mSunHrYAxisSpacing = (int)Math.Round((pBmpHeight - 2 * mMargin) / 24.0);

                //draw column labels
                for(var i = 1; i <= mLastDay; i++)
                {
                    // Each day number is shifted 5 px left to sit roughly under its bar, on the
                    // bottom margin line.
                    drawSun.ValrilinPrintText(i.ToString(), mMargin + (i-1)*mSunDayXAxisSpacing - 5, pBmpHeight - mMargin, 
                                    Color.White, null);
                }

                //draw row labels and lines
                for (var i = 0; i <= 24; i += 2)
                {
                    // Every second hour gets a label on both sides and a dotted line across. The
                    // labels are raised 8 px so the text sits centred on its line.
                    var hr = pBmpHeight - (mMargin + i * mSunHrYAxisSpacing);
                    drawSun.ValrilinPrintText(i.ToString("00"),2, hr - 8,  Color.White, null);
                    drawSun.ValrilinPrintText(i.ToString("00"),pBmpWidth - mMargin + 5, hr - 8, Color.White, null);
                    drawSun.ValrilinDrawLine(mMargin, hr, pBmpWidth-mMargin, hr, Color.White, 1, DashStyle.Dot, null);
                }
               

                //calculate rise and set times for a month
                for (var day = 1; day <= mLastDay; day++)
                {
                    var datetime = new DateTime(pDate.Year, pDate.Month, day);
                    // The location data is fetched for each day because it carries that date's
                    // daylight-saving flag. datetime has no time part, so daylight saving is
                    // tested at midnight.
                    var DateTimeLatLong = GetDateTimeLocation.GetCurrentDateTimeLatLong(datetime, datetime);
                    sun.SunRiseSet(DateTimeLatLong.localDate, DateTimeLatLong.daylightSaving,
                             DateTimeLatLong.timeZone, DateTimeLatLong.longitudeDegrees, DateTimeLatLong.latitudeDegrees);

                    // The y mapping below treats these values as hours from 0 to 24.
                    mSunRiseSetTimes[day, 0] = sun.RiseDblHorizon;
                    mSunRiseSetTimes[day, 1] = sun.SetDblHorizon;
                }
                
            
                //draw in the yellow lines (not worrying about crossovers)
                for (var day = 1; day <= mLastDay; day++)
                {
                    var x1 = mMargin + (day-1) * mSunDayXAxisSpacing;
                    // Uses the same hour-to-pixel rule as the hour lines. A larger time gives a
                    // smaller y, so later hours appear higher on the chart.
                    var y1 = (int)Math.Round((pBmpHeight - (mMargin + mSunRiseSetTimes[day, 0]*mSunHrYAxisSpacing)));
                    var y2 = (int)Math.Round((pBmpHeight - (mMargin + mSunRiseSetTimes[day, 1] * mSunHrYAxisSpacing)));
                    drawSun.ValrilinDrawLine(x1, y1, x1, y2, Color.Yellow, 6, DashStyle.Solid, null);
                }
            }
            catch (Exception e)
            {
                AwbMsg.MsgFatal(e.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
        public string getMousePosSunRiseSet(int pX, int pY, DateTime pDate)
        {
            try
            {
                // Returns a message instead of times until a chart has been drawn.
                if (!mSunChartDrawn)
                {
                    return "No sun rise and set chart has been constructed";
                }

                // mMargin is taken off pX before dividing, so the day found is the nearest bar;
                // the result is then clamped to 1..mLastDay.
                var day = (int)Math.Round((double)(pX - mMargin) / mSunDayXAxisSpacing) + 1;
                // Example with a spacing of 21: pX 75 gives (75-30)/21 = 2.14, which rounds to 2,
                // so day 3. A pX left of the margin gives 0 or less and is clamped to 1.
                day = day < 1 ? 1 : day;
                day = day > mLastDay ? mLastDay : day;
                // Only the year and month of pDate are used. The times come from the stored array,
                // so pDate should be in the month that was drawn.
                var datetime = new DateTime(pDate.Year, pDate.Month, day);

                var hr1 = 0; var min1 = 0; double secs1 = 0;
                var hr2 = 0; var min2 = 0; double secs2 = 0;

                // The stored times are split into hour, minute and seconds parts. The output shows
                // only hours and minutes, so the seconds are dropped.
                calc.DecimalToHMS(mSunRiseSetTimes[day, 0], ref hr1, ref min1, ref secs1);
                calc.DecimalToHMS(mSunRiseSetTimes[day, 1], ref hr2, ref min2, ref secs2);

                return datetime.ToLongDateString()+"    Rise: " + hr1.ToString("00")+":"+min1.ToString("00") + "    Set: " + hr2.ToString("00")+":"+min2.ToString("00");
                
            }
            catch (Exception e)
            {
                AwbMsg.MsgFatal(e.Message, MethodBase.GetCurrentMethod().Name);
            }

            // Reached only after an exception has been reported.
            return null;
        }
    }
}
