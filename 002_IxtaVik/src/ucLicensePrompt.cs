/*
 * The inline prompt of the licence splash where a key is typed. StartEntry clears and focuses the
 * box; Save hides the prompt and raises SaveForm, whose handler reads LicenseKey; Cancel only hides
 * it.
 */
using System;
using System.Windows.Forms;

namespace IxtaVik
{
    public class ucLicensePrompt : UserControl
    {
        private Label lblKey;
        private TextBox txtKey;
        private Button btnSave;
        private Button btnCancel;

        /// <summary>
        /// Raised by Save once the prompt is hidden.
        /// </summary>
        public event EventHandler SaveForm;

        public ucLicensePrompt()
        {
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            this.lblKey = new System.Windows.Forms.Label();
            this.txtKey = new System.Windows.Forms.TextBox();
            this.btnSave = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // lblKey
            // 
            this.lblKey.AutoSize = true;
            this.lblKey.Location = new System.Drawing.Point(8, 8);
            this.lblKey.Name = "lblKey";
            this.lblKey.Text = "License key:";
            // 
            // txtKey
            // 
            this.txtKey.Location = new System.Drawing.Point(8, 24);
            this.txtKey.MaxLength = 16;
            this.txtKey.Name = "txtKey";
            this.txtKey.Size = new System.Drawing.Size(262, 20);
            this.txtKey.TabIndex = 0;
            // 
            // btnSave
            // 
            this.btnSave.Location = new System.Drawing.Point(280, 22);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(75, 23);
            this.btnSave.TabIndex = 1;
            this.btnSave.Text = "Save";
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.Location = new System.Drawing.Point(360, 22);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 23);
            this.btnCancel.TabIndex = 2;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // ucLicensePrompt
            // 
            this.Controls.Add(this.lblKey);
            this.Controls.Add(this.txtKey);
            this.Controls.Add(this.btnSave);
            this.Controls.Add(this.btnCancel);
            this.Name = "ucLicensePrompt";
            this.Size = new System.Drawing.Size(442, 55);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// The key as typed, without surrounding spaces.
        /// </summary>
        public string LicenseKey
        {
            // Trimming makes a key with spaces around it read the same. Typing and pasting into
            // the box stop at 16 characters (MaxLength).
            get { return txtKey.Text.Trim(); }
            set { txtKey.Text = value; }
        }

        public void StartEntry()
        {
            txtKey.Text = "";
            txtKey.Focus();
        }

        /// <summary>
        /// The prompt is hidden before SaveForm is raised, so a handler that rejects the key has to
        /// show it again; StartEntry then clears and focuses the box. With no handler attached,
        /// nothing reads the key.
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            this.Visible = false;
            if (SaveForm != null)
                SaveForm(this, EventArgs.Empty);
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.Visible = false;
        }
    }
}
