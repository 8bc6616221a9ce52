/*
 * Asked at start when there are recent files: Yes starts a new query, No opens the file selected
 * in lstRecentFiles (double-clicking a file does the same), Cancel opens nothing. The first
 * file is selected when the dialog shows, and Open needs a selection.
 */
using System;
using System.Windows.Forms;

namespace IxtaVik
{
    public class frmStartup : Form
    {
        private Label lblPrompt;
        internal ListBox lstRecentFiles;
        private Button btnNew;
        private Button btnOpen;
        private Button btnCancel;

        public frmStartup()
        {
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            this.lblPrompt = new System.Windows.Forms.Label();
            this.lstRecentFiles = new System.Windows.Forms.ListBox();
            this.btnNew = new System.Windows.Forms.Button();
            this.btnOpen = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // lblPrompt
            // 
            this.lblPrompt.AutoSize = true;
            this.lblPrompt.Location = new System.Drawing.Point(12, 9);
            this.lblPrompt.Name = "lblPrompt";
            this.lblPrompt.Text = "Open a recent query or start a new one:";
            // 
            // lstRecentFiles
            // 
            this.lstRecentFiles.Location = new System.Drawing.Point(12, 28);
            this.lstRecentFiles.Name = "lstRecentFiles";
            this.lstRecentFiles.Size = new System.Drawing.Size(420, 160);
            this.lstRecentFiles.TabIndex = 0;
            this.lstRecentFiles.SelectedIndexChanged += new System.EventHandler(this.lstRecentFiles_SelectedIndexChanged);
            this.lstRecentFiles.DoubleClick += new System.EventHandler(this.lstRecentFiles_DoubleClick);
            // 
            // btnNew
            // 
            this.btnNew.DialogResult = System.Windows.Forms.DialogResult.Yes;
            this.btnNew.Location = new System.Drawing.Point(195, 198);
            this.btnNew.Name = "btnNew";
            this.btnNew.Size = new System.Drawing.Size(75, 23);
            this.btnNew.TabIndex = 2;
            this.btnNew.Text = "&New Query";
            // 
            // btnOpen
            // 
            this.btnOpen.DialogResult = System.Windows.Forms.DialogResult.No;
            this.btnOpen.Location = new System.Drawing.Point(276, 198);
            this.btnOpen.Name = "btnOpen";
            this.btnOpen.Size = new System.Drawing.Size(75, 23);
            this.btnOpen.TabIndex = 1;
            this.btnOpen.Text = "&Open";
            // 
            // btnCancel
            // 
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(357, 198);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 23);
            this.btnCancel.TabIndex = 3;
            this.btnCancel.Text = "Cancel";
            // 
            // frmStartup
            // 
            this.AcceptButton = this.btnOpen;
            this.CancelButton = this.btnCancel;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(444, 233);
            this.Controls.Add(this.lblPrompt);
            this.Controls.Add(this.lstRecentFiles);
            this.Controls.Add(this.btnNew);
            this.Controls.Add(this.btnOpen);
            this.Controls.Add(this.btnCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmStartup";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "PeldeLia Query";
            this.Load += new System.EventHandler(this.frmStartup_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// Runs once before the dialog is first shown, after any items have been added. If the list
        /// is empty, nothing is selected and Open stays disabled, so only New Query and Cancel can
        /// answer.
        /// </summary>
        private void frmStartup_Load(object sender, EventArgs e)
        {
            if (lstRecentFiles.Items.Count > 0 && lstRecentFiles.SelectedIndex < 0)
                lstRecentFiles.SelectedIndex = 0;
            btnOpen.Enabled = lstRecentFiles.SelectedIndex >= 0;
        }

        private void lstRecentFiles_SelectedIndexChanged(object sender, EventArgs e)
        {
            btnOpen.Enabled = lstRecentFiles.SelectedIndex >= 0;
        }

        /// <summary>
        /// A double-click with no selection, e.g. on an empty list, is ignored. Otherwise the
        /// dialog closes with No, the same result as the Open button, and the double-clicked item
        /// stays selected.
        /// </summary>
        private void lstRecentFiles_DoubleClick(object sender, EventArgs e)
        {
            if (lstRecentFiles.SelectedIndex < 0)
                return;
            DialogResult = DialogResult.No;
            Close();
        }
    }
}
