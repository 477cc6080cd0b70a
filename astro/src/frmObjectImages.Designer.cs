using System.Diagnostics;

using Microsoft.VisualBasic.CompilerServices;

namespace astro
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class frmObjectImages : System.Windows.Forms.Form
    {
        private const int gNbrOfImageControls = 15;
        private int gStartofImageDisplayIndex = 1;
        private readonly System.Collections.Generic.List<System.Windows.Forms.TextBox> gimgLabels = new System.Collections.Generic.List<System.Windows.Forms.TextBox>();
        private readonly System.Collections.Generic.List<System.Windows.Forms.PictureBox> gimgs = new System.Collections.Generic.List<System.Windows.Forms.PictureBox>();
        private System.Data.DataRow[] gfoundRows;
        private readonly DataAccessLayer dal = new DataAccessLayer();
        private System.ComponentModel.IContainer components;
        
        // Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }
        
        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmObjectImages));
            GroupBox1 = new System.Windows.Forms.GroupBox();
            btnNextSet = new System.Windows.Forms.Button();
            btnNextSet.Click += new System.EventHandler(btnNextSet_Click);
            btnPreviousSet = new System.Windows.Forms.Button();
            btnPreviousSet.Click += new System.EventHandler(btnPreviousSet_Click);
            txtQryObjectNbr = new System.Windows.Forms.TextBox();
            txtQryObjectNbr.TextChanged += new System.EventHandler(txtQryObjectNbr_TextChanged);
            txtQryObjectNbr.KeyPress += new System.Windows.Forms.KeyPressEventHandler(txtQryObjectNbr_KeyPress);
            Label1 = new System.Windows.Forms.Label();
            btnShowImages = new System.Windows.Forms.Button();
            btnShowImages.Click += new System.EventHandler(btnShowImages_Click);
            rbShowNGC = new System.Windows.Forms.RadioButton();
            rbShowCaldwell = new System.Windows.Forms.RadioButton();
            rbShowMessier = new System.Windows.Forms.RadioButton();
            GroupBox2 = new System.Windows.Forms.GroupBox();
            txtImgLabel15 = new System.Windows.Forms.TextBox();
            Img15 = new System.Windows.Forms.PictureBox();
            txtImgLabel14 = new System.Windows.Forms.TextBox();
            Img14 = new System.Windows.Forms.PictureBox();
            txtImgLabel13 = new System.Windows.Forms.TextBox();
            Img13 = new System.Windows.Forms.PictureBox();
            txtImgLabel12 = new System.Windows.Forms.TextBox();
            Img12 = new System.Windows.Forms.PictureBox();
            txtImgLabel11 = new System.Windows.Forms.TextBox();
            Img11 = new System.Windows.Forms.PictureBox();
            txtImgLabel10 = new System.Windows.Forms.TextBox();
            Img10 = new System.Windows.Forms.PictureBox();
            txtImgLabel9 = new System.Windows.Forms.TextBox();
            Img9 = new System.Windows.Forms.PictureBox();
            txtImgLabel8 = new System.Windows.Forms.TextBox();
            Img8 = new System.Windows.Forms.PictureBox();
            txtImgLabel7 = new System.Windows.Forms.TextBox();
            Img7 = new System.Windows.Forms.PictureBox();
            txtImgLabel6 = new System.Windows.Forms.TextBox();
            Img6 = new System.Windows.Forms.PictureBox();
            txtImgLabel5 = new System.Windows.Forms.TextBox();
            Img5 = new System.Windows.Forms.PictureBox();
            txtImgLabel4 = new System.Windows.Forms.TextBox();
            Img4 = new System.Windows.Forms.PictureBox();
            txtImgLabel3 = new System.Windows.Forms.TextBox();
            Img3 = new System.Windows.Forms.PictureBox();
            txtImgLabel2 = new System.Windows.Forms.TextBox();
            Img2 = new System.Windows.Forms.PictureBox();
            txtImgLabel1 = new System.Windows.Forms.TextBox();
            Img1 = new System.Windows.Forms.PictureBox();
            _DataSetObjectImages = new System.Data.DataSet();
            rbShowIC = new System.Windows.Forms.RadioButton();
            GroupBox1.SuspendLayout();
            GroupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)Img15).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img14).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img13).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img12).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img11).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img10).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img9).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img8).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img7).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img6).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img5).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img4).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img3).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img2).BeginInit();
            ((System.ComponentModel.ISupportInitialize)Img1).BeginInit();
            ((System.ComponentModel.ISupportInitialize)_DataSetObjectImages).BeginInit();
            SuspendLayout();
            // 
            // GroupBox1
            // 
            GroupBox1.Controls.Add(rbShowIC);
            GroupBox1.Controls.Add(btnNextSet);
            GroupBox1.Controls.Add(btnPreviousSet);
            GroupBox1.Controls.Add(txtQryObjectNbr);
            GroupBox1.Controls.Add(Label1);
            GroupBox1.Controls.Add(btnShowImages);
            GroupBox1.Controls.Add(rbShowNGC);
            GroupBox1.Controls.Add(rbShowCaldwell);
            GroupBox1.Controls.Add(rbShowMessier);
            GroupBox1.Location = new System.Drawing.Point(12, 12);
            GroupBox1.Name = "GroupBox1";
            GroupBox1.Size = new System.Drawing.Size(790, 60);
            GroupBox1.TabIndex = 0;
            GroupBox1.TabStop = false;
            GroupBox1.Text = "Images to Show";
            // 
            // btnNextSet
            // 
            btnNextSet.Location = new System.Drawing.Point(669, 15);
            btnNextSet.Name = "btnNextSet";
            btnNextSet.Size = new System.Drawing.Size(106, 34);
            btnNextSet.TabIndex = 7;
            btnNextSet.Text = "Next Page ->";
            btnNextSet.UseVisualStyleBackColor = true;
            // 
            // btnPreviousSet
            // 
            btnPreviousSet.Location = new System.Drawing.Point(571, 14);
            btnPreviousSet.Name = "btnPreviousSet";
            btnPreviousSet.Size = new System.Drawing.Size(92, 34);
            btnPreviousSet.TabIndex = 6;
            btnPreviousSet.Text = "<- Prv Page";
            btnPreviousSet.UseVisualStyleBackColor = true;
            // 
            // txtQryObjectNbr
            // 
            txtQryObjectNbr.Location = new System.Drawing.Point(353, 21);
            txtQryObjectNbr.MaxLength = 4;
            txtQryObjectNbr.Name = "txtQryObjectNbr";
            txtQryObjectNbr.Size = new System.Drawing.Size(52, 22);
            txtQryObjectNbr.TabIndex = 5;
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Location = new System.Drawing.Point(297, 23);
            Label1.Name = "Label1";
            Label1.Size = new System.Drawing.Size(58, 16);
            Label1.TabIndex = 4;
            Label1.Text = "Number:";
            // 
            // btnShowImages
            // 
            btnShowImages.Location = new System.Drawing.Point(411, 15);
            btnShowImages.Name = "btnShowImages";
            btnShowImages.Size = new System.Drawing.Size(129, 34);
            btnShowImages.TabIndex = 3;
            btnShowImages.Text = "Show Images";
            btnShowImages.UseVisualStyleBackColor = true;
            // 
            // rbShowNGC
            // 
            rbShowNGC.AutoSize = true;
            rbShowNGC.Location = new System.Drawing.Point(181, 21);
            rbShowNGC.Name = "rbShowNGC";
            rbShowNGC.Size = new System.Drawing.Size(54, 20);
            rbShowNGC.TabIndex = 2;
            rbShowNGC.TabStop = true;
            rbShowNGC.Text = "NGC";
            rbShowNGC.UseVisualStyleBackColor = true;
            // 
            // rbShowCaldwell
            // 
            rbShowCaldwell.AutoSize = true;
            rbShowCaldwell.Location = new System.Drawing.Point(98, 21);
            rbShowCaldwell.Name = "rbShowCaldwell";
            rbShowCaldwell.Size = new System.Drawing.Size(76, 20);
            rbShowCaldwell.TabIndex = 1;
            rbShowCaldwell.TabStop = true;
            rbShowCaldwell.Text = "Caldwell";
            rbShowCaldwell.UseVisualStyleBackColor = true;
            // 
            // rbShowMessier
            // 
            rbShowMessier.AutoSize = true;
            rbShowMessier.Location = new System.Drawing.Point(18, 21);
            rbShowMessier.Name = "rbShowMessier";
            rbShowMessier.Size = new System.Drawing.Size(73, 20);
            rbShowMessier.TabIndex = 0;
            rbShowMessier.TabStop = true;
            rbShowMessier.Text = "Messier";
            rbShowMessier.UseVisualStyleBackColor = true;
            // 
            // GroupBox2
            // 
            GroupBox2.Controls.Add(txtImgLabel15);
            GroupBox2.Controls.Add(Img15);
            GroupBox2.Controls.Add(txtImgLabel14);
            GroupBox2.Controls.Add(Img14);
            GroupBox2.Controls.Add(txtImgLabel13);
            GroupBox2.Controls.Add(Img13);
            GroupBox2.Controls.Add(txtImgLabel12);
            GroupBox2.Controls.Add(Img12);
            GroupBox2.Controls.Add(txtImgLabel11);
            GroupBox2.Controls.Add(Img11);
            GroupBox2.Controls.Add(txtImgLabel10);
            GroupBox2.Controls.Add(Img10);
            GroupBox2.Controls.Add(txtImgLabel9);
            GroupBox2.Controls.Add(Img9);
            GroupBox2.Controls.Add(txtImgLabel8);
            GroupBox2.Controls.Add(Img8);
            GroupBox2.Controls.Add(txtImgLabel7);
            GroupBox2.Controls.Add(Img7);
            GroupBox2.Controls.Add(txtImgLabel6);
            GroupBox2.Controls.Add(Img6);
            GroupBox2.Controls.Add(txtImgLabel5);
            GroupBox2.Controls.Add(Img5);
            GroupBox2.Controls.Add(txtImgLabel4);
            GroupBox2.Controls.Add(Img4);
            GroupBox2.Controls.Add(txtImgLabel3);
            GroupBox2.Controls.Add(Img3);
            GroupBox2.Controls.Add(txtImgLabel2);
            GroupBox2.Controls.Add(Img2);
            GroupBox2.Controls.Add(txtImgLabel1);
            GroupBox2.Controls.Add(Img1);
            GroupBox2.Location = new System.Drawing.Point(17, 82);
            GroupBox2.Name = "GroupBox2";
            GroupBox2.Size = new System.Drawing.Size(785, 523);
            GroupBox2.TabIndex = 1;
            GroupBox2.TabStop = false;
            GroupBox2.Text = "Images";
            // 
            // txtImgLabel15
            // 
            txtImgLabel15.Location = new System.Drawing.Point(622, 358);
            txtImgLabel15.Name = "txtImgLabel15";
            txtImgLabel15.ReadOnly = true;
            txtImgLabel15.Size = new System.Drawing.Size(148, 22);
            txtImgLabel15.TabIndex = 103;
            // 
            // Img15
            // 
            Img15.BackColor = System.Drawing.SystemColors.Control;
            Img15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img15.Location = new System.Drawing.Point(622, 380);
            Img15.Name = "Img15";
            Img15.Size = new System.Drawing.Size(148, 131);
            Img15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img15.TabIndex = 102;
            Img15.TabStop = false;
            // 
            // txtImgLabel14
            // 
            txtImgLabel14.Location = new System.Drawing.Point(468, 358);
            txtImgLabel14.Name = "txtImgLabel14";
            txtImgLabel14.ReadOnly = true;
            txtImgLabel14.Size = new System.Drawing.Size(148, 22);
            txtImgLabel14.TabIndex = 101;
            // 
            // Img14
            // 
            Img14.BackColor = System.Drawing.SystemColors.Control;
            Img14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img14.Location = new System.Drawing.Point(468, 380);
            Img14.Name = "Img14";
            Img14.Size = new System.Drawing.Size(148, 131);
            Img14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img14.TabIndex = 100;
            Img14.TabStop = false;
            // 
            // txtImgLabel13
            // 
            txtImgLabel13.Location = new System.Drawing.Point(314, 358);
            txtImgLabel13.Name = "txtImgLabel13";
            txtImgLabel13.ReadOnly = true;
            txtImgLabel13.Size = new System.Drawing.Size(148, 22);
            txtImgLabel13.TabIndex = 99;
            // 
            // Img13
            // 
            Img13.BackColor = System.Drawing.SystemColors.Control;
            Img13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img13.Location = new System.Drawing.Point(314, 380);
            Img13.Name = "Img13";
            Img13.Size = new System.Drawing.Size(148, 131);
            Img13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img13.TabIndex = 98;
            Img13.TabStop = false;
            // 
            // txtImgLabel12
            // 
            txtImgLabel12.Location = new System.Drawing.Point(160, 358);
            txtImgLabel12.Name = "txtImgLabel12";
            txtImgLabel12.ReadOnly = true;
            txtImgLabel12.Size = new System.Drawing.Size(148, 22);
            txtImgLabel12.TabIndex = 97;
            // 
            // Img12
            // 
            Img12.BackColor = System.Drawing.SystemColors.Control;
            Img12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img12.Location = new System.Drawing.Point(160, 380);
            Img12.Name = "Img12";
            Img12.Size = new System.Drawing.Size(148, 131);
            Img12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img12.TabIndex = 96;
            Img12.TabStop = false;
            // 
            // txtImgLabel11
            // 
            txtImgLabel11.Location = new System.Drawing.Point(6, 358);
            txtImgLabel11.Name = "txtImgLabel11";
            txtImgLabel11.ReadOnly = true;
            txtImgLabel11.Size = new System.Drawing.Size(148, 22);
            txtImgLabel11.TabIndex = 95;
            // 
            // Img11
            // 
            Img11.BackColor = System.Drawing.SystemColors.Control;
            Img11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img11.Location = new System.Drawing.Point(6, 380);
            Img11.Name = "Img11";
            Img11.Size = new System.Drawing.Size(148, 131);
            Img11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img11.TabIndex = 94;
            Img11.TabStop = false;
            // 
            // txtImgLabel10
            // 
            txtImgLabel10.Location = new System.Drawing.Point(622, 187);
            txtImgLabel10.Name = "txtImgLabel10";
            txtImgLabel10.ReadOnly = true;
            txtImgLabel10.Size = new System.Drawing.Size(148, 22);
            txtImgLabel10.TabIndex = 93;
            // 
            // Img10
            // 
            Img10.BackColor = System.Drawing.SystemColors.Control;
            Img10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img10.Location = new System.Drawing.Point(622, 209);
            Img10.Name = "Img10";
            Img10.Size = new System.Drawing.Size(148, 131);
            Img10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img10.TabIndex = 92;
            Img10.TabStop = false;
            // 
            // txtImgLabel9
            // 
            txtImgLabel9.Location = new System.Drawing.Point(468, 187);
            txtImgLabel9.Name = "txtImgLabel9";
            txtImgLabel9.ReadOnly = true;
            txtImgLabel9.Size = new System.Drawing.Size(148, 22);
            txtImgLabel9.TabIndex = 91;
            // 
            // Img9
            // 
            Img9.BackColor = System.Drawing.SystemColors.Control;
            Img9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img9.Location = new System.Drawing.Point(468, 209);
            Img9.Name = "Img9";
            Img9.Size = new System.Drawing.Size(148, 131);
            Img9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img9.TabIndex = 90;
            Img9.TabStop = false;
            // 
            // txtImgLabel8
            // 
            txtImgLabel8.Location = new System.Drawing.Point(314, 187);
            txtImgLabel8.Name = "txtImgLabel8";
            txtImgLabel8.ReadOnly = true;
            txtImgLabel8.Size = new System.Drawing.Size(148, 22);
            txtImgLabel8.TabIndex = 89;
            // 
            // Img8
            // 
            Img8.BackColor = System.Drawing.SystemColors.Control;
            Img8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img8.Location = new System.Drawing.Point(314, 209);
            Img8.Name = "Img8";
            Img8.Size = new System.Drawing.Size(148, 131);
            Img8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img8.TabIndex = 88;
            Img8.TabStop = false;
            // 
            // txtImgLabel7
            // 
            txtImgLabel7.Location = new System.Drawing.Point(160, 187);
            txtImgLabel7.Name = "txtImgLabel7";
            txtImgLabel7.ReadOnly = true;
            txtImgLabel7.Size = new System.Drawing.Size(148, 22);
            txtImgLabel7.TabIndex = 87;
            // 
            // Img7
            // 
            Img7.BackColor = System.Drawing.SystemColors.Control;
            Img7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img7.Location = new System.Drawing.Point(160, 209);
            Img7.Name = "Img7";
            Img7.Size = new System.Drawing.Size(148, 131);
            Img7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img7.TabIndex = 86;
            Img7.TabStop = false;
            // 
            // txtImgLabel6
            // 
            txtImgLabel6.Location = new System.Drawing.Point(6, 187);
            txtImgLabel6.Name = "txtImgLabel6";
            txtImgLabel6.ReadOnly = true;
            txtImgLabel6.Size = new System.Drawing.Size(148, 22);
            txtImgLabel6.TabIndex = 85;
            // 
            // Img6
            // 
            Img6.BackColor = System.Drawing.SystemColors.Control;
            Img6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img6.Location = new System.Drawing.Point(6, 209);
            Img6.Name = "Img6";
            Img6.Size = new System.Drawing.Size(148, 131);
            Img6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img6.TabIndex = 84;
            Img6.TabStop = false;
            // 
            // txtImgLabel5
            // 
            txtImgLabel5.Location = new System.Drawing.Point(622, 21);
            txtImgLabel5.Name = "txtImgLabel5";
            txtImgLabel5.ReadOnly = true;
            txtImgLabel5.Size = new System.Drawing.Size(148, 22);
            txtImgLabel5.TabIndex = 83;
            // 
            // Img5
            // 
            Img5.BackColor = System.Drawing.SystemColors.Control;
            Img5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img5.Location = new System.Drawing.Point(622, 43);
            Img5.Name = "Img5";
            Img5.Size = new System.Drawing.Size(148, 131);
            Img5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img5.TabIndex = 82;
            Img5.TabStop = false;
            // 
            // txtImgLabel4
            // 
            txtImgLabel4.Location = new System.Drawing.Point(468, 21);
            txtImgLabel4.Name = "txtImgLabel4";
            txtImgLabel4.ReadOnly = true;
            txtImgLabel4.Size = new System.Drawing.Size(148, 22);
            txtImgLabel4.TabIndex = 81;
            // 
            // Img4
            // 
            Img4.BackColor = System.Drawing.SystemColors.Control;
            Img4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img4.Location = new System.Drawing.Point(468, 43);
            Img4.Name = "Img4";
            Img4.Size = new System.Drawing.Size(148, 131);
            Img4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img4.TabIndex = 80;
            Img4.TabStop = false;
            // 
            // txtImgLabel3
            // 
            txtImgLabel3.Location = new System.Drawing.Point(314, 21);
            txtImgLabel3.Name = "txtImgLabel3";
            txtImgLabel3.ReadOnly = true;
            txtImgLabel3.Size = new System.Drawing.Size(148, 22);
            txtImgLabel3.TabIndex = 79;
            // 
            // Img3
            // 
            Img3.BackColor = System.Drawing.SystemColors.Control;
            Img3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img3.Location = new System.Drawing.Point(314, 43);
            Img3.Name = "Img3";
            Img3.Size = new System.Drawing.Size(148, 131);
            Img3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img3.TabIndex = 78;
            Img3.TabStop = false;
            // 
            // txtImgLabel2
            // 
            txtImgLabel2.Location = new System.Drawing.Point(160, 21);
            txtImgLabel2.Name = "txtImgLabel2";
            txtImgLabel2.ReadOnly = true;
            txtImgLabel2.Size = new System.Drawing.Size(148, 22);
            txtImgLabel2.TabIndex = 77;
            // 
            // Img2
            // 
            Img2.BackColor = System.Drawing.SystemColors.Control;
            Img2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img2.Location = new System.Drawing.Point(160, 43);
            Img2.Name = "Img2";
            Img2.Size = new System.Drawing.Size(148, 131);
            Img2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img2.TabIndex = 76;
            Img2.TabStop = false;
            // 
            // txtImgLabel1
            // 
            txtImgLabel1.Location = new System.Drawing.Point(6, 21);
            txtImgLabel1.Name = "txtImgLabel1";
            txtImgLabel1.ReadOnly = true;
            txtImgLabel1.Size = new System.Drawing.Size(148, 22);
            txtImgLabel1.TabIndex = 75;
            // 
            // Img1
            // 
            Img1.BackColor = System.Drawing.SystemColors.Control;
            Img1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            Img1.Location = new System.Drawing.Point(6, 43);
            Img1.Name = "Img1";
            Img1.Size = new System.Drawing.Size(148, 131);
            Img1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
            Img1.TabIndex = 71;
            Img1.TabStop = false;
            // 
            // _DataSetObjectImages
            // 
            _DataSetObjectImages.DataSetName = "NewDataSet";
            // 
            // rbShowIC
            // 
            rbShowIC.AutoSize = true;
            rbShowIC.Location = new System.Drawing.Point(240, 21);
            rbShowIC.Name = "rbShowIC";
            rbShowIC.Size = new System.Drawing.Size(37, 20);
            rbShowIC.TabIndex = 8;
            rbShowIC.TabStop = true;
            rbShowIC.Text = "IC";
            rbShowIC.UseVisualStyleBackColor = true;
            // 
            // frmObjectImages
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(8.0f, 16.0f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            ClientSize = new System.Drawing.Size(816, 617);
            Controls.Add(GroupBox2);
            Controls.Add(GroupBox1);
            Font = new System.Drawing.Font("Microsoft Sans Serif", 9.75f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            Margin = new System.Windows.Forms.Padding(4);
            MaximizeBox = false;
            Name = "frmObjectImages";
            Text = "Object Images";
            GroupBox1.ResumeLayout(false);
            GroupBox1.PerformLayout();
            GroupBox2.ResumeLayout(false);
            GroupBox2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)Img15).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img14).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img13).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img12).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img11).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img10).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img9).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img8).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img7).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img6).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img5).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img4).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img3).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img2).EndInit();
            ((System.ComponentModel.ISupportInitialize)Img1).EndInit();
            ((System.ComponentModel.ISupportInitialize)_DataSetObjectImages).EndInit();
            FormClosed += new System.Windows.Forms.FormClosedEventHandler(frmObjectImages_FormClosed);
            Load += new System.EventHandler(frmObjectImages_Load);
            ResumeLayout(false);
        }
        internal System.Windows.Forms.GroupBox GroupBox1;
        internal System.Windows.Forms.Button btnShowImages;
        internal System.Windows.Forms.RadioButton rbShowNGC;
        internal System.Windows.Forms.RadioButton rbShowCaldwell;
        internal System.Windows.Forms.RadioButton rbShowMessier;
        internal System.Windows.Forms.GroupBox GroupBox2;
        private System.Data.DataSet _DataSetObjectImages;

        internal virtual System.Data.DataSet DataSetObjectImages
        {
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            get
            {
                return _DataSetObjectImages;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            [DebuggerNonUserCode()]
            set
            {
                _DataSetObjectImages = value;
            }
        }

        internal System.Windows.Forms.PictureBox Img1;
        internal System.Windows.Forms.TextBox txtImgLabel1;
        internal System.Windows.Forms.TextBox txtImgLabel15;
        internal System.Windows.Forms.PictureBox Img15;
        internal System.Windows.Forms.TextBox txtImgLabel14;
        internal System.Windows.Forms.PictureBox Img14;
        internal System.Windows.Forms.TextBox txtImgLabel13;
        internal System.Windows.Forms.PictureBox Img13;
        internal System.Windows.Forms.TextBox txtImgLabel12;
        internal System.Windows.Forms.PictureBox Img12;
        internal System.Windows.Forms.TextBox txtImgLabel11;
        internal System.Windows.Forms.PictureBox Img11;
        internal System.Windows.Forms.TextBox txtImgLabel10;
        internal System.Windows.Forms.PictureBox Img10;
        internal System.Windows.Forms.TextBox txtImgLabel9;
        internal System.Windows.Forms.PictureBox Img9;
        internal System.Windows.Forms.TextBox txtImgLabel8;
        internal System.Windows.Forms.PictureBox Img8;
        internal System.Windows.Forms.TextBox txtImgLabel7;
        internal System.Windows.Forms.PictureBox Img7;
        internal System.Windows.Forms.TextBox txtImgLabel6;
        internal System.Windows.Forms.PictureBox Img6;
        internal System.Windows.Forms.TextBox txtImgLabel5;
        internal System.Windows.Forms.PictureBox Img5;
        internal System.Windows.Forms.TextBox txtImgLabel4;
        internal System.Windows.Forms.PictureBox Img4;
        internal System.Windows.Forms.TextBox txtImgLabel3;
        internal System.Windows.Forms.PictureBox Img3;
        internal System.Windows.Forms.TextBox txtImgLabel2;
        internal System.Windows.Forms.PictureBox Img2;
        internal System.Windows.Forms.Button btnNextSet;
        internal System.Windows.Forms.Button btnPreviousSet;
        internal System.Windows.Forms.TextBox txtQryObjectNbr;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.RadioButton rbShowIC;
    }
}
