/*
 * Help > About: the program's name, its version (Program.VersionString), the license type and a
 * link to PeldeLia.com.
 */
using System;
using System.Windows.Forms;

namespace IxtaVik
{
    /// <summary>
    /// A fixed-size dialog centred on its parent. The version and license labels are filled from
    /// Program only after InitializeComponent has created them. btnOK is both the accept button and
    /// the source of DialogResult.OK.
    /// </summary>
    public class frmAbout : Form
    {
        private Label lblProduct;
        private Label lblVersion;
        private Label lblLicense;
        private LinkLabel lnkPeldeLia;
        private Button btnOK;

        public frmAbout()
        {
            InitializeComponent();
            lblVersion.Text = "Version " + Program.VersionString;
            // Reads Program.SAQLicense.Key, so the license must be loaded before this dialog is
            // built.
            lblLicense.Text = Program.SAQLicense.Key.LicenseType + " License";
        }

        private void InitializeComponent()
        {
            this.lblProduct = new System.Windows.Forms.Label();
            this.lblVersion = new System.Windows.Forms.Label();
            this.lblLicense = new System.Windows.Forms.Label();
            this.lnkPeldeLia = new System.Windows.Forms.LinkLabel();
            this.btnOK = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // lblProduct
            // 
            this.lblProduct.AutoSize = true;
            this.lblProduct.Font = new System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Bold);
            this.lblProduct.Location = new System.Drawing.Point(12, 12);
            this.lblProduct.Name = "lblProduct";
            this.lblProduct.Text = "PeldeLia Query";
            // 
            // lblVersion
            // 
            this.lblVersion.AutoSize = true;
            this.lblVersion.Location = new System.Drawing.Point(12, 44);
            this.lblVersion.Name = "lblVersion";
            // 
            // lblLicense
            // 
            this.lblLicense.AutoSize = true;
            this.lblLicense.Location = new System.Drawing.Point(12, 64);
            this.lblLicense.Name = "lblLicense";
            // 
            // lnkPeldeLia
            // 
            this.lnkPeldeLia.AutoSize = true;
            this.lnkPeldeLia.Location = new System.Drawing.Point(12, 84);
            this.lnkPeldeLia.Name = "lnkPeldeLia";
            this.lnkPeldeLia.Text = "www.peldelia.com";
            this.lnkPeldeLia.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.lnkPeldeLia_LinkClicked);
            // 
            // btnOK
            // 
            this.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.btnOK.Location = new System.Drawing.Point(217, 110);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(75, 23);
            this.btnOK.Text = "OK";
            // 
            // frmAbout
            // 
            this.AcceptButton = this.btnOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(304, 145);
            this.Controls.Add(this.lblProduct);
            this.Controls.Add(this.lblVersion);
            this.Controls.Add(this.lblLicense);
            this.Controls.Add(this.lnkPeldeLia);
            this.Controls.Add(this.btnOK);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmAbout";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "About PeldeLia Query";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private void lnkPeldeLia_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            // Opens the address in the PeldeLiaCom setting, not the link's shown text.
            Program.GoToURL(IxtaVik.Properties.Settings.Default.PeldeLiaCom);
        }
    }
}
