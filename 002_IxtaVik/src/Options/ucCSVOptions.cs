/*
 * Edits the CSV output definitions of defaultCSV.xml (CfgNET "CSV", element Doc): the separator,
 * the text qualifier and whether every value is qualified, as ResultsetsNET's CSV output reads
 * them. Setting CfgFile loads the file into the controls. HasChanges and SaveOptions first copy
 * the controls into the Doc row, so a row differs from the file only where the user edited.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace IxtaVik.Options
{
    /// <summary>
    /// Option pane for the CSV output.
    /// </summary>
    public class ucCSVOptions : UserControl, IOptionPane
    {
        private Label lblDefaultSep;
        private TextBox txtDefaultSep;
        private Label lblDefaultQualifier;
        private TextBox txtDefaultQualifier;
        private CheckBox chkQualifyAll;
        /// <summary>
        /// The definitions file as read; its Doc row holds the values last loaded or saved.
        /// </summary>
        private DataSet m_Cfg = new DataSet();
        private string m_File;

        public event EventHandler OptionsChanged;

        public ucCSVOptions()
        {
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            this.lblDefaultSep = new Label();
            this.txtDefaultSep = new TextBox();
            this.lblDefaultQualifier = new Label();
            this.txtDefaultQualifier = new TextBox();
            this.chkQualifyAll = new CheckBox();
            this.SuspendLayout();
            // 
            // lblDefaultSep
            // 
            this.lblDefaultSep.AutoSize = true;
            this.lblDefaultSep.Location = new Point(19, 21);
            this.lblDefaultSep.Name = "lblDefaultSep";
            this.lblDefaultSep.Text = "Separator:";
            // 
            // txtDefaultSep
            // 
            this.txtDefaultSep.Location = new Point(122, 18);
            this.txtDefaultSep.Name = "txtDefaultSep";
            this.txtDefaultSep.Size = new Size(60, 20);
            this.txtDefaultSep.TabIndex = 0;
            // 
            // lblDefaultQualifier
            // 
            this.lblDefaultQualifier.AutoSize = true;
            this.lblDefaultQualifier.Location = new Point(19, 47);
            this.lblDefaultQualifier.Name = "lblDefaultQualifier";
            this.lblDefaultQualifier.Text = "Text qualifier:";
            // 
            // txtDefaultQualifier
            // 
            this.txtDefaultQualifier.Location = new Point(122, 44);
            this.txtDefaultQualifier.Name = "txtDefaultQualifier";
            this.txtDefaultQualifier.Size = new Size(60, 20);
            this.txtDefaultQualifier.TabIndex = 1;
            // 
            // chkQualifyAll
            // 
            this.chkQualifyAll.AutoSize = true;
            this.chkQualifyAll.Location = new Point(122, 70);
            this.chkQualifyAll.Name = "chkQualifyAll";
            this.chkQualifyAll.TabIndex = 2;
            this.chkQualifyAll.Text = "Qualify all values";
            // 
            // ucCSVOptions
            // 
            this.Controls.Add(this.lblDefaultSep);
            this.Controls.Add(this.txtDefaultSep);
            this.Controls.Add(this.lblDefaultQualifier);
            this.Controls.Add(this.txtDefaultQualifier);
            this.Controls.Add(this.chkQualifyAll);
            this.Name = "ucCSVOptions";
            this.Size = new Size(497, 413);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        public string CfgFile
        {
            set
            {
                m_File = value;
                m_Cfg.ReadXml(m_File);
                DataRow row = m_Cfg.Tables["Doc"].Rows[0];
                txtDefaultSep.Text = row["DefaultSep"].ToString();
                txtDefaultQualifier.Text = row["DefaultQualifier"].ToString();
                chkQualifyAll.Checked = Convert.ToBoolean(row["QualifyAll"]);
                m_Cfg.AcceptChanges();
            }
        }

        /// <summary>
        /// Copies each control into the Doc row where it differs, so that only edits mark the row
        /// as changed.
        /// </summary>
        private void CommitEdit()
        {
            DataRow row = m_Cfg.Tables["Doc"].Rows[0];
            if (row["DefaultSep"].ToString() != txtDefaultSep.Text) row["DefaultSep"] = txtDefaultSep.Text;
            if (row["DefaultQualifier"].ToString() != txtDefaultQualifier.Text) row["DefaultQualifier"] = txtDefaultQualifier.Text;
            if (Convert.ToBoolean(row["QualifyAll"]) != chkQualifyAll.Checked) row["QualifyAll"] = chkQualifyAll.Checked ? "true" : "false";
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
