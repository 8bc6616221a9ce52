namespace IxtaVik
{
    partial class frmSplash
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.lnkPeldeLia = new System.Windows.Forms.LinkLabel();
            this.lblLicense = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnEnterKey = new System.Windows.Forms.Button();
            this.btnAction = new System.Windows.Forms.Button();
            this.btnPurchase = new System.Windows.Forms.Button();
            this.bg = new System.ComponentModel.BackgroundWorker();
            this.lblVersion = new System.Windows.Forms.Label();
            this.lblActions = new System.Windows.Forms.Label();
            this.ucLicensePrompt1 = new IxtaVik.ucLicensePrompt();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // lnkPeldeLia
            // 
            this.lnkPeldeLia.AutoSize = true;
            this.lnkPeldeLia.BackColor = System.Drawing.Color.Transparent;
            this.lnkPeldeLia.Location = new System.Drawing.Point(175, 82);
            this.lnkPeldeLia.Name = "lnkPeldeLia";
            this.lnkPeldeLia.Size = new System.Drawing.Size(109, 13);
            this.lnkPeldeLia.TabIndex = 1;
            this.lnkPeldeLia.TabStop = true;
            this.lnkPeldeLia.Text = "www.peldelia.com";
            this.lnkPeldeLia.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.lnkPeldeLia_LinkClicked);
            // 
            // lblLicense
            // 
            this.lblLicense.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.lblLicense.BackColor = System.Drawing.Color.Transparent;
            this.lblLicense.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblLicense.ForeColor = System.Drawing.Color.Black;
            this.lblLicense.Location = new System.Drawing.Point(-1, 106);
            this.lblLicense.Name = "lblLicense";
            this.lblLicense.Size = new System.Drawing.Size(463, 38);
            this.lblLicense.TabIndex = 2;
            this.lblLicense.Text = "###";
            this.lblLicense.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.SystemColors.Control;
            this.panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.panel1.Controls.Add(this.btnEnterKey);
            this.panel1.Controls.Add(this.btnAction);
            this.panel1.Controls.Add(this.btnPurchase);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel1.Location = new System.Drawing.Point(0, 159);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(461, 37);
            this.panel1.TabIndex = 3;
            // 
            // btnEnterKey
            // 
            this.btnEnterKey.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.btnEnterKey.Location = new System.Drawing.Point(10, 5);
            this.btnEnterKey.Name = "btnEnterKey";
            this.btnEnterKey.Size = new System.Drawing.Size(133, 23);
            this.btnEnterKey.TabIndex = 6;
            this.btnEnterKey.Text = "Enter License Key";
            this.btnEnterKey.UseVisualStyleBackColor = true;
            this.btnEnterKey.Click += new System.EventHandler(this.btnEnterKey_Click);
            // 
            // btnAction
            // 
            this.btnAction.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.btnAction.Location = new System.Drawing.Point(314, 5);
            this.btnAction.Name = "btnAction";
            this.btnAction.Size = new System.Drawing.Size(133, 23);
            this.btnAction.TabIndex = 5;
            this.btnAction.Text = "Continue Trial";
            this.btnAction.UseVisualStyleBackColor = true;
            this.btnAction.Click += new System.EventHandler(this.btnAction_Click);
            // 
            // btnPurchase
            // 
            this.btnPurchase.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.btnPurchase.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.btnPurchase.Location = new System.Drawing.Point(163, 5);
            this.btnPurchase.Name = "btnPurchase";
            this.btnPurchase.Size = new System.Drawing.Size(133, 23);
            this.btnPurchase.TabIndex = 4;
            this.btnPurchase.Text = "Purchase";
            this.btnPurchase.UseVisualStyleBackColor = true;
            this.btnPurchase.Visible = false;
            this.btnPurchase.Click += new System.EventHandler(this.btnPurchase_Click);
            // 
            // bg
            // 
            this.bg.DoWork += new System.ComponentModel.DoWorkEventHandler(this.bg_DoWork);
            this.bg.RunWorkerCompleted += new System.ComponentModel.RunWorkerCompletedEventHandler(this.bg_RunWorkerCompleted);
            // 
            // lblVersion
            // 
            this.lblVersion.BackColor = System.Drawing.Color.Transparent;
            this.lblVersion.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblVersion.Location = new System.Drawing.Point(349, 9);
            this.lblVersion.Name = "lblVersion";
            this.lblVersion.Size = new System.Drawing.Size(100, 23);
            this.lblVersion.TabIndex = 5;
            this.lblVersion.Text = "###";
            this.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblActions
            // 
            this.lblActions.BackColor = System.Drawing.Color.Transparent;
            this.lblActions.Font = new System.Drawing.Font("Microsoft Sans Serif", 7F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblActions.Location = new System.Drawing.Point(9, 9);
            this.lblActions.Name = "lblActions";
            this.lblActions.Size = new System.Drawing.Size(115, 86);
            this.lblActions.TabIndex = 6;
            // 
            // ucLicensePrompt1
            // 
            this.ucLicensePrompt1.BackColor = System.Drawing.SystemColors.Control;
            this.ucLicensePrompt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.ucLicensePrompt1.LicenseKey = "";
            this.ucLicensePrompt1.Location = new System.Drawing.Point(12, 98);
            this.ucLicensePrompt1.Name = "ucLicensePrompt1";
            this.ucLicensePrompt1.Size = new System.Drawing.Size(442, 55);
            this.ucLicensePrompt1.TabIndex = 4;
            this.ucLicensePrompt1.Visible = false;
            // 
            // frmSplash
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackgroundImage = global::IxtaVik.Properties.Resources.SplashBack;
            this.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.ClientSize = new System.Drawing.Size(461, 196);
            this.ControlBox = false;
            this.Controls.Add(this.lblActions);
            this.Controls.Add(this.lblVersion);
            this.Controls.Add(this.ucLicensePrompt1);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.lblLicense);
            this.Controls.Add(this.lnkPeldeLia);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
            this.KeyPreview = true;
            this.Name = "frmSplash";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "frmSplash";
            this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.frmSplash_KeyUp);
            this.Load += new System.EventHandler(this.frmSplash_Load);
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.LinkLabel lnkPeldeLia;
        private System.Windows.Forms.Label lblLicense;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Button btnAction;
        private System.Windows.Forms.Button btnPurchase;
        private System.Windows.Forms.Button btnEnterKey;
        private System.ComponentModel.BackgroundWorker bg;
        private ucLicensePrompt ucLicensePrompt1;
        private System.Windows.Forms.Label lblVersion;
        private System.Windows.Forms.Label lblActions;
    }
}
