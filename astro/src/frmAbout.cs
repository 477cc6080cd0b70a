/*
 * Lays out a fixed About dialog in code, then fills its labels from the assembly's attributes when
 * the form loads, with a fallback for each missing attribute.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using EvroRio;

namespace astro
{
    /// <summary>
    /// Help > About: the program's name, version and copyright, read from the assembly's
    /// attributes.
    /// </summary>
    public partial class frmAbout : Form
    {
        private Label lblProductName;
        private Label lblVersion;
        private Label lblCopyright;
        private Button btnOK;

        public frmAbout()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The OK button is both AcceptButton and CancelButton, so Enter and Esc each close the
        /// dialog with DialogResult.OK.
        /// </summary>
        private void InitializeComponent()
        {
            lblProductName = new Label();
            lblVersion = new Label();
            lblCopyright = new Label();
            btnOK = new Button();
            SuspendLayout();
            // 
            // lblProductName
            // 
            lblProductName.Font = new Font("Microsoft Sans Serif", 12F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            lblProductName.Location = new Point(12, 12);
            lblProductName.Name = "lblProductName";
            lblProductName.Size = new Size(330, 24);
            lblProductName.TabIndex = 0;
            // 
            // lblVersion
            // 
            lblVersion.Location = new Point(12, 44);
            lblVersion.Name = "lblVersion";
            lblVersion.Size = new Size(330, 20);
            lblVersion.TabIndex = 1;
            // 
            // lblCopyright
            // 
            lblCopyright.Location = new Point(12, 68);
            lblCopyright.Name = "lblCopyright";
            lblCopyright.Size = new Size(330, 20);
            lblCopyright.TabIndex = 2;
            // 
            // btnOK
            // 
            btnOK.DialogResult = DialogResult.OK;
            btnOK.Location = new Point(267, 100);
            btnOK.Name = "btnOK";
            btnOK.Size = new Size(75, 25);
            btnOK.TabIndex = 3;
            btnOK.Text = "OK";
            // 
            // frmAbout
            // 
            AcceptButton = btnOK;
            CancelButton = btnOK;
            ClientSize = new Size(354, 137);
            Controls.Add(lblProductName);
            Controls.Add(lblVersion);
            Controls.Add(lblCopyright);
            Controls.Add(btnOK);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "frmAbout";
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Load += new EventHandler(frmAbout_Load);
            ResumeLayout(false);
        }

        private void frmAbout_Load(object sender, EventArgs e)
        {
            try
            {
                Assembly asm = typeof(frmAbout).Assembly;
                string title = asm.GetCustomAttribute<AssemblyTitleAttribute>()?.Title ?? asm.GetName().Name;
                Text = "About " + title;
                lblProductName.Text = asm.GetCustomAttribute<AssemblyProductAttribute>()?.Product ?? title;
                lblVersion.Text = "Version " + asm.GetName().Version;
                lblCopyright.Text = asm.GetCustomAttribute<AssemblyCopyrightAttribute>()?.Copyright ?? "";
            }
            catch (Exception ex)
            {
                // The current method's name is passed along with the error message.
                AwbMsg.MsgFatal(ex.Message, MethodBase.GetCurrentMethod().Name);
            }
        }
    }
}
