/*
 * Shows catalog object images fifteen at a time, each with its id in a read-only text box above
 * its picture. On load the form pairs the label and picture controls by slot, reads the image
 * dataset from the data access layer and numbers its rows in load order. It then keeps the
 * matching rows in gfoundRows. gfoundRows and the 1-based page start gStartofImageDisplayIndex are
 * shared by all handlers: Show Images rebuilds the rows and resets the start, the page buttons
 * move the start by fifteen, and displayImageSet redraws from both. Every handler catches its own
 * exceptions and passes the message and method name to AwbMsg.MsgFatal.
 */
using System;
using System.Data;
using System.Reflection;
using System.Windows.Forms;
using EvroRio;
using Microsoft.VisualBasic;

namespace astro
{
    public partial class frmObjectImages
    {
        public frmObjectImages()
        {
            InitializeComponent();
            DataSetObjectImages = _DataSetObjectImages;
        }

        private void frmObjectImages_FormClosed(object sender, FormClosedEventArgs e)
        {
            try
            {
                // Calls RestablishMDILogo on the frmMDI instance from My.MyProject.Forms whenever
                // this form closes.
                astro.My.MyProject.Forms.frmMDI.RestablishMDILogo();
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void frmObjectImages_Load(object sender, EventArgs e)
        {
            try
            {
                // The control lists must be filled before displayImageSet runs, because it writes
                // to them by slot index.
                setUpFieldCollections();
                rbShowMessier.Checked = true;
                DataSetObjectImages = dal.GetXMLDSOImagesAsDataSet();
                // The added sortid column keeps each row's load position, so every later Select
                // sorted by "sortid ASC" returns rows in the order they were loaded; the third row
                // read gets sortid 2.
                DataSetObjectImages.Tables[0].Columns.Add("sortid", typeof(int));

                {
                    var withBlock = DataSetObjectImages.Tables[0];
                    for (int i = 0, loopTo = withBlock.Rows.Count - 1; i <= loopTo; i++)
                        withBlock.Rows[i]["sortid"] = i;
                }

                // rbShowMessier was checked just above, so the first page shows the rows whose id
                // starts with M.
                if (rbShowMessier.Checked)
                {
                    gfoundRows = DataSetObjectImages.Tables[0].Select("id Like 'M%'", "sortid ASC");
                }

                if (rbShowCaldwell.Checked)
                {
                    gfoundRows = DataSetObjectImages.Tables[0].Select("id Like 'C%'", "sortid ASC");
                }

                if (rbShowNGC.Checked)
                {
                    gfoundRows = DataSetObjectImages.Tables[0].Select("id Like 'NGC%'", "sortid ASC");
                }

                if (rbShowIC.Checked)
                {
                    gfoundRows = DataSetObjectImages.Tables[0].Select("id Like 'IC%'", "sortid ASC");
                }

                gStartofImageDisplayIndex = 1;
                displayImageSet();
                DataSetObjectImages.Dispose();
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void setUpFieldCollections()
        {
            try
            {
                {
                    // Clearing first keeps the lists at fifteen entries if this runs again; slot i
                    // of gimgLabels must belong to slot i of gimgs, since displayImageSet fills
                    // both with the same index.
                    var withBlock = gimgLabels;
                    withBlock.Clear();
                    withBlock.Add(txtImgLabel1);
                    withBlock.Add(txtImgLabel2);
                    withBlock.Add(txtImgLabel3);
                    withBlock.Add(txtImgLabel4);
                    withBlock.Add(txtImgLabel5);
                    withBlock.Add(txtImgLabel6);
                    withBlock.Add(txtImgLabel7);
                    withBlock.Add(txtImgLabel8);
                    withBlock.Add(txtImgLabel9);
                    withBlock.Add(txtImgLabel10);
                    withBlock.Add(txtImgLabel11);
                    withBlock.Add(txtImgLabel12);
                    withBlock.Add(txtImgLabel13);
                    withBlock.Add(txtImgLabel14);
                    withBlock.Add(txtImgLabel15);
                }

                {
                    var withBlock1 = gimgs;
                    withBlock1.Clear();
                    withBlock1.Add(Img1);
                    withBlock1.Add(Img2);
                    withBlock1.Add(Img3);
                    withBlock1.Add(Img4);
                    withBlock1.Add(Img5);
                    withBlock1.Add(Img6);
                    withBlock1.Add(Img7);
                    withBlock1.Add(Img8);
                    withBlock1.Add(Img9);
                    withBlock1.Add(Img10);
                    withBlock1.Add(Img11);
                    withBlock1.Add(Img12);
                    withBlock1.Add(Img13);
                    withBlock1.Add(Img14);
                    withBlock1.Add(Img15);
                }

                // Each label and picture gets its 1-based slot number as its Tag, from 1 for the
                // first control to 15 for the last.
                int ctlIdx = 1;
                foreach (TextBox fld in gimgLabels)
                {
                    fld.Tag = ctlIdx;
                    ctlIdx++;
                }

                ctlIdx = 1;
                foreach (PictureBox img in gimgs)
                {
                    img.Tag = ctlIdx;
                    ctlIdx++;
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void displayImageSet()
        {
            try
            {
                // Every slot is blanked first so a short last page leaves no text or picture from
                // the page shown before.
                foreach (TextBox fld in gimgLabels)
                    fld.Text = "";
                {
                    var withBlock = gimgs;
                    for (int i = 0, loopTo = gimgs.Count - 1; i <= loopTo; i++)
                        withBlock[i].Image = null;
                }

                string imgAsBase64 = default;
                int fldNbr = 0;
                int startIndex;
                int endIndex;
                startIndex = gStartofImageDisplayIndex;
                // startIndex is 1-based but endIndex is a 0-based row index, hence the minus 2:
                // with start 1, endIndex is 14 and rows 0 to 14 fill all fifteen slots.
                endIndex = gStartofImageDisplayIndex + gNbrOfImageControls - 2;
                // Clamping to the last row handles a short last page: with 20 rows and start 16,
                // endIndex 29 becomes 19 and rows 15 to 19 fill slots 0 to 4. With no rows
                // endIndex becomes -1 and the loop does not run.
                if (endIndex >= gfoundRows.Length)
                    endIndex = gfoundRows.Length - 1;
                int foundRowsIdx;
                var lastIndex = endIndex;
                for (foundRowsIdx = startIndex - 1; foundRowsIdx <= lastIndex; foundRowsIdx++)
                {
                    gimgLabels[fldNbr].Text = Convert.ToString(gfoundRows[foundRowsIdx]["id"]);
                    imgAsBase64 = Convert.ToString(gfoundRows[foundRowsIdx]["image"]);
                    // The image column holds Base64 text, which objectImages.Base64ToImage turns
                    // into the picture for this slot.
                    gimgs[fldNbr].Image = objectImages.Base64ToImage(imgAsBase64);
                    fldNbr += 1;
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnShowImages_Click(object sender, EventArgs e)
        {
            try
            {
                string messages = "";
                // Doubling single quotes keeps the typed text inside the quoted literal of the
                // DataTable filter expression.
                string objectNbr = txtQryObjectNbr.Text.Replace("'", "''");
                gStartofImageDisplayIndex = 1;
                if (rbShowMessier.Checked)
                {
                    // An empty number box selects the whole catalog by id prefix; otherwise the
                    // prefix and number must match the id exactly, so 31 under Messier looks for
                    // id 'M31'.
                    if (string.IsNullOrEmpty(txtQryObjectNbr.Text))
                    {
                        gfoundRows = DataSetObjectImages.Tables[0].Select("id Like 'M%'", "sortid ASC");
                    }
                    else
                    {
                        gfoundRows = DataSetObjectImages.Tables[0].Select("id = 'M" + objectNbr + "'", "sortid ASC");
                    }

                    // Only used in the "No records found" message, for example "Messier 31".
                    messages = "Messier " + txtQryObjectNbr.Text;
                }

                if (rbShowCaldwell.Checked)
                {
                    if (string.IsNullOrEmpty(txtQryObjectNbr.Text))
                    {
                        gfoundRows = DataSetObjectImages.Tables[0].Select("id Like 'C%'", "sortid ASC");
                    }
                    else
                    {
                        gfoundRows = DataSetObjectImages.Tables[0].Select("id = 'C" + objectNbr + "'", "sortid ASC");
                    }

                    messages = "Caldwell " + txtQryObjectNbr.Text;
                }

                if (rbShowNGC.Checked)
                {
                    if (string.IsNullOrEmpty(txtQryObjectNbr.Text))
                    {
                        gfoundRows = DataSetObjectImages.Tables[0].Select("id Like 'NGC%'", "sortid ASC");
                    }
                    else
                    {
                        gfoundRows = DataSetObjectImages.Tables[0].Select("id = 'NGC" + objectNbr + "'", "sortid ASC");
                    }

                    messages = "NGC " + txtQryObjectNbr.Text;
                }

                if (rbShowIC.Checked)
                {
                    if (string.IsNullOrEmpty(txtQryObjectNbr.Text))
                    {
                        gfoundRows = DataSetObjectImages.Tables[0].Select("id Like 'IC%'", "sortid ASC");
                    }
                    else
                    {
                        gfoundRows = DataSetObjectImages.Tables[0].Select("id = 'IC" + objectNbr + "'", "sortid ASC");
                    }

                    messages = "IC " + txtQryObjectNbr.Text;
                }

                // When nothing matches, the old thumbnails stay on screen but gfoundRows is now
                // empty, so the page buttons work on the empty result.
                if (gfoundRows.Length == 0)
                {
                    AwbMsg.MsgOK("No records found for " + messages, "");
                }
                else
                {
                    displayImageSet();
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnPreviousSet_Click(object sender, EventArgs e)
        {
            try
            {
                // Moves back one page of fifteen; clamping to 1 makes the first page the floor, so
                // from start 10 it goes to 1, not -5.
                gStartofImageDisplayIndex -= gNbrOfImageControls;
                if (gStartofImageDisplayIndex < 1)
                    gStartofImageDisplayIndex = 1;
                displayImageSet();
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void btnNextSet_Click(object sender, EventArgs e)
        {
            try
            {
                // Advances only if the next page would start at a row that exists: with 20 rows,
                // start 1 moves to 16, but with exactly 15 rows the start stays at 1.
                if (gStartofImageDisplayIndex + gNbrOfImageControls <= gfoundRows.Length)
                {
                    gStartofImageDisplayIndex += gNbrOfImageControls;
                    displayImageSet();
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void txtQryObjectNbr_TextChanged(object sender, EventArgs e)
        {
        }

        private void txtQryObjectNbr_KeyPress(object sender, KeyPressEventArgs e)
        {
            int KeyAscii = e.KeyChar;
            try
            {
                // A zero result from FieldValidation.UtlNumericOnly rejects the key by marking the
                // event handled; the designer also limits the box to four characters.
                if (FieldValidation.UtlNumericOnly((short)KeyAscii, false) == 0)
                {
                    e.Handled = true;
                }
                else
                {
                    e.Handled = false;
                }
            }

            catch (Exception ex)
            {
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
