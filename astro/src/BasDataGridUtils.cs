/*
 * Sets up a WinForms DataGridView as a read-only list where only whole rows can be selected, then
 * empties it so the caller can add its own columns. Any exception is reported through
 * AwbMsg.MsgFatal and not rethrown, so the grid may be left only partly set up.
 */
using System;
using System.Reflection;
using System.Windows.Forms;
using EvroRio;

namespace astro
{
    public class BasDataGridUtils
    {
        public void initReadOnlyDataViewGrid(DataGridView pGrd, bool pscroll = false)
        {
            try
            {
                pGrd.ReadOnly = true;
                // With AutoGenerateColumns off and the columns cleared below, binding a data
                // source shows nothing until the caller adds columns after this call.
                pGrd.AutoGenerateColumns = false;
                pGrd.AllowUserToAddRows = false;
                pGrd.AllowUserToDeleteRows = false;
                pGrd.AllowUserToOrderColumns = false;
                pGrd.AllowUserToResizeColumns = true;
                pGrd.AllowUserToResizeRows = false;
                pGrd.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
                pGrd.RowHeadersVisible = false;
                pGrd.BorderStyle = BorderStyle.Fixed3D;
                pGrd.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised;
                pGrd.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.Aquamarine;

                //no sorting and no selection of headers
                pGrd.MultiSelect = false;
                // Header visual styles must be off for the header selection colours to take
                // effect. Copying the normal back and fore colours makes a clicked header look
                // unselected.
                pGrd.EnableHeadersVisualStyles = false;
                pGrd.ColumnHeadersDefaultCellStyle.SelectionBackColor = pGrd.ColumnHeadersDefaultCellStyle.BackColor;
                pGrd.ColumnHeadersDefaultCellStyle.SelectionForeColor = pGrd.ColumnHeadersDefaultCellStyle.ForeColor;

                // With pscroll false both scroll bars are removed, so rows past the visible area
                // cannot be scrolled to. With true, only a vertical bar is shown.
                if (!pscroll)
                {
                    pGrd.ScrollBars = ScrollBars.None;
                }
                else
                {
                    pGrd.ScrollBars = ScrollBars.Vertical;
                }


                // Rows and columns from any earlier use are removed, so the same grid can be set
                // up again.
                pGrd.Rows.Clear();
                pGrd.Columns.Clear();
                // Keeps the current font family but sets it to 10 pt regular, then applies that
                // one Font to the default, row-header and row cell styles.
                var f = new System.Drawing.Font(pGrd.DefaultCellStyle.Font.FontFamily,
                                        10.0f,
                                        System.Drawing.FontStyle.Regular);
                pGrd.DefaultCellStyle.Font = f;
                pGrd.RowHeadersDefaultCellStyle.Font = f;
                pGrd.RowsDefaultCellStyle.Font = f;
            }
            catch (Exception e)
            {
                AwbMsg.MsgFatal(e.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
