/*
 * Edits the external applications of defaultAPPS.xml, the Application rows (Name, Executable)
 * that the query window offers in its Open in menu. The grid shows the rows and edits them in
 * place; Add puts the name and executable typed below (or picked with Browse) in a new row, and
 * Remove takes out the selected row. HasChanges and SaveOptions first commit the grid's edit.
 */
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using IxtaVik.Defs;

namespace IxtaVik.Options
{
    /// <summary>
    /// Option pane for the external applications.
    /// </summary>
    public class ucCONGAPPOptions : UserControl, IOptionPane
    {
        private System.ComponentModel.IContainer components;
        private DataGridView dgvApps;
        private BindingSource applicationBindingSource;
        /// <summary>
        /// The dataset the grid edits through applicationBindingSource; CfgFile fills it, and
        /// SaveOptions writes it back to m_File.
        /// </summary>
        private ConfiguredApps apps;
        private Panel pnlCommands;
        private Label lblName;
        private TextBox txtName;
        private Label lblExecutable;
        private TextBox txtExecutable;
        private Button btnBrowse;
        private Button btnAdd;
        private Button btnRemove;
        private string m_File;

        public event EventHandler OptionsChanged;

        public ucCONGAPPOptions()
        {
            InitializeComponent();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.dgvApps = new DataGridView();
            this.applicationBindingSource = new BindingSource(this.components);
            this.apps = new ConfiguredApps();
            this.pnlCommands = new Panel();
            this.lblName = new Label();
            this.txtName = new TextBox();
            this.lblExecutable = new Label();
            this.txtExecutable = new TextBox();
            this.btnBrowse = new Button();
            this.btnAdd = new Button();
            this.btnRemove = new Button();
            ((System.ComponentModel.ISupportInitialize)(this.dgvApps)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.applicationBindingSource)).BeginInit();
            this.pnlCommands.SuspendLayout();
            this.SuspendLayout();
            // 
            // applicationBindingSource
            // 
            this.applicationBindingSource.DataMember = "Application";
            this.applicationBindingSource.DataSource = this.apps;
            // 
            // dgvApps
            // 
            this.dgvApps.AllowUserToAddRows = false;
            this.dgvApps.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
            this.dgvApps.DataSource = this.applicationBindingSource;
            this.dgvApps.Dock = DockStyle.Fill;
            this.dgvApps.Name = "dgvApps";
            this.dgvApps.TabIndex = 0;
            // 
            // pnlCommands
            // 
            this.pnlCommands.Controls.Add(this.lblName);
            this.pnlCommands.Controls.Add(this.txtName);
            this.pnlCommands.Controls.Add(this.lblExecutable);
            this.pnlCommands.Controls.Add(this.txtExecutable);
            this.pnlCommands.Controls.Add(this.btnBrowse);
            this.pnlCommands.Controls.Add(this.btnAdd);
            this.pnlCommands.Controls.Add(this.btnRemove);
            this.pnlCommands.Dock = DockStyle.Bottom;
            this.pnlCommands.Name = "pnlCommands";
            this.pnlCommands.Size = new Size(497, 70);
            // 
            // lblName
            // 
            this.lblName.AutoSize = true;
            this.lblName.Location = new Point(6, 10);
            this.lblName.Name = "lblName";
            this.lblName.Text = "Name:";
            // 
            // txtName
            // 
            this.txtName.Location = new Point(80, 7);
            this.txtName.Name = "txtName";
            this.txtName.Size = new Size(150, 20);
            this.txtName.TabIndex = 1;
            // 
            // lblExecutable
            // 
            this.lblExecutable.AutoSize = true;
            this.lblExecutable.Location = new Point(6, 39);
            this.lblExecutable.Name = "lblExecutable";
            this.lblExecutable.Text = "Executable:";
            // 
            // txtExecutable
            // 
            this.txtExecutable.Location = new Point(80, 36);
            this.txtExecutable.Name = "txtExecutable";
            this.txtExecutable.Size = new Size(290, 20);
            this.txtExecutable.TabIndex = 2;
            // 
            // btnBrowse
            // 
            this.btnBrowse.Location = new Point(376, 34);
            this.btnBrowse.Name = "btnBrowse";
            this.btnBrowse.Size = new Size(30, 23);
            this.btnBrowse.TabIndex = 3;
            this.btnBrowse.Text = "...";
            this.btnBrowse.UseVisualStyleBackColor = true;
            this.btnBrowse.Click += new EventHandler(this.btnBrowse_Click);
            // 
            // btnAdd
            // 
            this.btnAdd.Location = new Point(412, 5);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new Size(75, 23);
            this.btnAdd.TabIndex = 4;
            this.btnAdd.Text = "&Add";
            this.btnAdd.UseVisualStyleBackColor = true;
            this.btnAdd.Click += new EventHandler(this.btnAdd_Click);
            // 
            // btnRemove
            // 
            this.btnRemove.Location = new Point(412, 34);
            this.btnRemove.Name = "btnRemove";
            this.btnRemove.Size = new Size(75, 23);
            this.btnRemove.TabIndex = 5;
            this.btnRemove.Text = "&Remove";
            this.btnRemove.UseVisualStyleBackColor = true;
            this.btnRemove.Click += new EventHandler(this.btnRemove_Click);
            // 
            // ucCONGAPPOptions
            // 
            this.Controls.Add(this.dgvApps);
            this.Controls.Add(this.pnlCommands);
            this.Name = "ucCONGAPPOptions";
            this.Size = new Size(497, 413);
            ((System.ComponentModel.ISupportInitialize)(this.dgvApps)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.applicationBindingSource)).EndInit();
            this.pnlCommands.ResumeLayout(false);
            this.pnlCommands.PerformLayout();
            this.ResumeLayout(false);
        }

        public string CfgFile
        {
            set
            {
                m_File = value;
                // When the file does not exist, the table stays empty, so the pane starts with no
                // applications and the first save creates the file.
                if (File.Exists(m_File))
                {
                    apps.ReadXml(m_File);
                }
                // Marks the loaded rows as unchanged, so HasChanges reports only edits made after
                // loading.
                apps.AcceptChanges();
            }
        }

        /// <summary>
        /// Ends both the grid's cell edit and the binding source's row edit, so a value still being
        /// typed reaches the DataTable before it is counted, written or shifted by Add or Remove.
        /// </summary>
        private void CommitEndEdit()
        {
            dgvApps.EndEdit();
            applicationBindingSource.EndEdit();
        }

        public void SaveOptions()
        {
            CommitEndEdit();
            apps.WriteXml(m_File);
            // After writing, the rows count as unchanged again, so HasChanges stays false until
            // the next edit.
            apps.AcceptChanges();
            if (OptionsChanged != null)
            {
                OptionsChanged(this, EventArgs.Empty);
            }
        }

        public bool HasChanges()
        {
            CommitEndEdit();
            return apps.HasChanges();
        }

        private void btnBrowse_Click(object sender, EventArgs e)
        {
            using (OpenFileDialog dlg = new OpenFileDialog())
            {
                dlg.Filter = "Programs (*.exe)|*.exe|All files (*.*)|*.*";
                if (dlg.ShowDialog(this) != DialogResult.OK) return;
                txtExecutable.Text = dlg.FileName;
                // A typed name is kept; only an empty one is filled from the file, so
                // C:\Tools\notepad.exe gives "notepad".
                if (txtName.Text == "") txtName.Text = Path.GetFileNameWithoutExtension(dlg.FileName);
            }
        }

        /// <summary>
        /// Adds the typed application; both its name and its executable are needed.
        /// </summary>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            // No check for an existing name, so adding the same name twice gives two rows.
            if (txtName.Text == "" || txtExecutable.Text == "") return;
            CommitEndEdit();
            apps.Application.AddApplicationRow(txtName.Text, txtExecutable.Text);
            txtName.Text = "";
            txtExecutable.Text = "";
        }

        private void btnRemove_Click(object sender, EventArgs e)
        {
            CommitEndEdit();
            // Current is null when the grid has no rows, so Remove then does nothing; a removed
            // row drops out of the file at the next save.
            if (applicationBindingSource.Current != null) applicationBindingSource.RemoveCurrent();
        }
    }
}
