/*
 * Shows a fixed list of UCAC4 installation checks in a read-only grid and fills in their outcomes
 * on request. On load it builds a notes column and a result column with six rows marked "Not
 * executed"; the button then passes a result array to UCAC4Utils.validateInstallation and copies
 * its first six entries into the result column. An exception in either step is reported through
 * AwbMsg.MsgFatal with the current method's name.
 */
#pragma warning disable
using EvroRio;
using System.Reflection;
using System.Windows.Forms;

namespace astro
{
    public partial class frmValidateUCAC4
    {
        readonly BasDataGridUtils dataGrid = new BasDataGridUtils();

        public frmValidateUCAC4()
        {
            InitializeComponent();
        }

        private void btnExecuteTests_Click(object sender, System.EventArgs e)
        {
            try
            {
                var vResults = new string[6 + 1];

                FieldValidation.UtlChangeCursor(0);
                UCAC4Utils.validateInstallation(ref vResults);
                // Row v receives vResults[v], so the rows added on load must stay in the same
                // order as the results the validator writes; the rows must already exist or
                // Rows[v] throws and the catch reports it.
                for (int v = 0; v <= 5; v++)
                    dgvTests.Rows[v].Cells[1].Value = vResults[v];
                FieldValidation.UtlChangeCursor(1);
            }
            catch (System.Exception excep)
            {
                AwbMsg.MsgFatal(excep.Message, MethodBase.GetCurrentMethod().Name);
            }
        }

        private void frmValidateUCAC4_Load(object sender, System.EventArgs e)
        {
            try
            {
                int v;
                dataGrid.initReadOnlyDataViewGrid(dgvTests, false);
                // Columns.Add returns the new column's index, which is then used to set that
                // column's width.
                v = dgvTests.Columns.Add("colTestDescription", "Notes");
                dgvTests.Columns[v].Width = 500;
                v = dgvTests.Columns.Add("colTestResult", "Result");
                dgvTests.Columns[v].Width = 100;
                // The data path is read once, here, when the form loads, so the text shows the
                // value in effect at that moment.
                dgvTests.Rows.Add(new[] { $"Validate path {globalSettings.UCAC4DataPath}", "Not executed" });
                dgvTests.Rows.Add(new[] { "Expect to find a total of 901 files at specified path", "Not executed" });
                dgvTests.Rows.Add(new[] { "Expect to find 900 data files (z000 to z900) at specified path", "Not executed" });
                dgvTests.Rows.Add(new[] { "Expect to find index file u4index.asc at specified path", "Not executed" });
                dgvTests.Rows.Add(new[] { "Sample of files checked for read access", "Not executed" });
                dgvTests.Rows.Add(new[] { "API invocation for RA 1, Dec 30, 1 degree area, expect to find 837 stars,", "Not executed" });
            }
            catch (System.Exception excep)
            {
                AwbMsg.MsgFatal(excep.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
