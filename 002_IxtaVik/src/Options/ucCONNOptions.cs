/*
 * Edits the data access definitions of defaultCONN.xml (CfgNET "CONN"): the command timeout of
 * the Doc element, which ResultsetsNET gives the commands of each new connection, and the batch
 * separator of the SqlServer element, which the SQL Server query window splits its SQL on.
 * Setting CfgFile loads the file into the controls. HasChanges and SaveOptions first copy the
 * controls into the rows, so a row differs from the file only where the user edited.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace IxtaVik.Options
{
    /// <summary>
    /// Option pane for the data access settings.
    /// </summary>
    public class ucCONNOptions : UserControl, IOptionPane
    {
        private Label lblCommandTimeout;
        private NumericUpDown nudCommandTimeout;
        private Label lblBatchSeparator;
        private TextBox txtBatchSeparator;
        /// <summary>
        /// The definitions file as read; its Doc and SqlServer rows hold the values last loaded or
        /// saved.
        /// </summary>
        private DataSet m_Cfg = new DataSet();
        private string m_File;

        public event EventHandler OptionsChanged;

        public ucCONNOptions()
        {
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            this.lblCommandTimeout = new Label();
            this.nudCommandTimeout = new NumericUpDown();
            this.lblBatchSeparator = new Label();
            this.txtBatchSeparator = new TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.nudCommandTimeout)).BeginInit();
            this.SuspendLayout();
            // 
            // lblCommandTimeout
            // 
            this.lblCommandTimeout.AutoSize = true;
            this.lblCommandTimeout.Location = new Point(19, 21);
            this.lblCommandTimeout.Name = "lblCommandTimeout";
            this.lblCommandTimeout.Text = "Command timeout (seconds, 0 = none):";
            // 
            // nudCommandTimeout
            // 
            this.nudCommandTimeout.Location = new Point(240, 18);
            this.nudCommandTimeout.Maximum = new decimal(new int[] { 86400, 0, 0, 0 });
            this.nudCommandTimeout.Name = "nudCommandTimeout";
            this.nudCommandTimeout.Size = new Size(80, 20);
            this.nudCommandTimeout.TabIndex = 0;
            // 
            // lblBatchSeparator
            // 
            this.lblBatchSeparator.AutoSize = true;
            this.lblBatchSeparator.Location = new Point(19, 47);
            this.lblBatchSeparator.Name = "lblBatchSeparator";
            this.lblBatchSeparator.Text = "SQL Server batch separator:";
            // 
            // txtBatchSeparator
            // 
            this.txtBatchSeparator.Location = new Point(240, 44);
            this.txtBatchSeparator.Name = "txtBatchSeparator";
            this.txtBatchSeparator.Size = new Size(80, 20);
            this.txtBatchSeparator.TabIndex = 1;
            // 
            // ucCONNOptions
            // 
            this.Controls.Add(this.lblCommandTimeout);
            this.Controls.Add(this.nudCommandTimeout);
            this.Controls.Add(this.lblBatchSeparator);
            this.Controls.Add(this.txtBatchSeparator);
            this.Name = "ucCONNOptions";
            this.Size = new Size(497, 413);
            ((System.ComponentModel.ISupportInitialize)(this.nudCommandTimeout)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        public string CfgFile
        {
            set
            {
                m_File = value;
                m_Cfg.ReadXml(m_File);
                nudCommandTimeout.Value = Convert.ToDecimal(m_Cfg.Tables["Doc"].Rows[0]["CommandTimeout"]);
                txtBatchSeparator.Text = m_Cfg.Tables["SqlServer"].Rows[0]["BatchSeparator"].ToString();
                m_Cfg.AcceptChanges();
            }
        }

        /// <summary>
        /// Copies each control into its row where it differs, so that only edits mark a row as
        /// changed.
        /// </summary>
        private void CommitEdit()
        {
            DataRow doc = m_Cfg.Tables["Doc"].Rows[0];
            DataRow sqlServer = m_Cfg.Tables["SqlServer"].Rows[0];
            if (Convert.ToDecimal(doc["CommandTimeout"]) != nudCommandTimeout.Value) doc["CommandTimeout"] = nudCommandTimeout.Value.ToString();
            if (sqlServer["BatchSeparator"].ToString() != txtBatchSeparator.Text) sqlServer["BatchSeparator"] = txtBatchSeparator.Text;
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
