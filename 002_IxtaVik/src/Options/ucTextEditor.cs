/*
 * Edits the text editor definitions of defaultEDITOR.xml: the name and size of the font of the
 * SQL editor (element Font). Setting CfgFile loads the file into the controls. HasChanges and
 * SaveOptions first copy the controls into the Font row, so the row differs from the file only
 * where the user edited.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace IxtaVik.Options
{
    /// <summary>
    /// Option pane for the text editor.
    /// </summary>
    public class ucTextEditor : UserControl, IOptionPane
    {
        private Label lblFontName;
        private ComboBox cmbFontName;
        private Label lblFontSize;
        private NumericUpDown nudFontSize;
        /// <summary>
        /// The definitions file as read; its Font row holds the values last loaded or saved.
        /// </summary>
        private DataSet m_Cfg = new DataSet();
        private string m_File;

        public event EventHandler OptionsChanged;

        public ucTextEditor()
        {
            InitializeComponent();
            // The list offers the installed fonts, and the box still takes a name typed in.
            cmbFontName.DisplayMember = "Name";
            cmbFontName.DataSource = new ComputerFonts().InstalledFonts;
        }

        private void InitializeComponent()
        {
            this.lblFontName = new Label();
            this.cmbFontName = new ComboBox();
            this.lblFontSize = new Label();
            this.nudFontSize = new NumericUpDown();
            ((System.ComponentModel.ISupportInitialize)(this.nudFontSize)).BeginInit();
            this.SuspendLayout();
            // 
            // lblFontName
            // 
            this.lblFontName.AutoSize = true;
            this.lblFontName.Location = new Point(19, 21);
            this.lblFontName.Name = "lblFontName";
            this.lblFontName.Text = "Font Name:";
            // 
            // cmbFontName
            // 
            this.cmbFontName.Location = new Point(122, 18);
            this.cmbFontName.Name = "cmbFontName";
            this.cmbFontName.Size = new Size(200, 21);
            this.cmbFontName.TabIndex = 0;
            // 
            // lblFontSize
            // 
            this.lblFontSize.AutoSize = true;
            this.lblFontSize.Location = new Point(19, 47);
            this.lblFontSize.Name = "lblFontSize";
            this.lblFontSize.Text = "Font Size:";
            // 
            // nudFontSize
            // 
            this.nudFontSize.Location = new Point(122, 45);
            this.nudFontSize.Minimum = new decimal(new int[] { 6, 0, 0, 0 });
            this.nudFontSize.Maximum = new decimal(new int[] { 72, 0, 0, 0 });
            this.nudFontSize.Name = "nudFontSize";
            this.nudFontSize.Size = new Size(60, 20);
            this.nudFontSize.TabIndex = 1;
            this.nudFontSize.Value = new decimal(new int[] { 10, 0, 0, 0 });
            // 
            // ucTextEditor
            // 
            this.Controls.Add(this.lblFontName);
            this.Controls.Add(this.cmbFontName);
            this.Controls.Add(this.lblFontSize);
            this.Controls.Add(this.nudFontSize);
            this.Name = "ucTextEditor";
            this.Size = new Size(497, 413);
            ((System.ComponentModel.ISupportInitialize)(this.nudFontSize)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        public string CfgFile
        {
            set
            {
                m_File = value;
                m_Cfg.ReadXml(m_File);
                DataRow row = m_Cfg.Tables["Font"].Rows[0];
                cmbFontName.Text = row["Name"].ToString();
                nudFontSize.Value = Convert.ToDecimal(row["Size"]);
                m_Cfg.AcceptChanges();
            }
        }

        /// <summary>
        /// Copies each control into the Font row where it differs, so that only edits mark the
        /// row as changed.
        /// </summary>
        private void CommitEdit()
        {
            DataRow row = m_Cfg.Tables["Font"].Rows[0];
            if (row["Name"].ToString() != cmbFontName.Text) row["Name"] = cmbFontName.Text;
            if (Convert.ToDecimal(row["Size"]) != nudFontSize.Value) row["Size"] = nudFontSize.Value.ToString();
        }

        public void SaveOptions()
        {
            CommitEdit();
            m_Cfg.WriteXml(m_File);
            m_Cfg.AcceptChanges();
            if (OptionsChanged != null)
            {
                OptionsChanged(this, EventArgs.Empty);
            }
        }

        public bool HasChanges()
        {
            CommitEdit();
            return m_Cfg.HasChanges();
        }
    }
}
