/*
 * The window of a query where the title, comments and footnote of each result are edited, one row
 * per result numbered by QueryNum (1 for the first result table). dsMeta is the query's .meta
 * data: the query window saves it beside the .sql file and hands its ResultsetMeta table to
 * ResultsetsNET, whose outputs print them. Edits raise MetaChanged.
 */
using System;
using System.Data;
using System.Windows.Forms;

namespace IxtaVik
{
    public class frmMeta : Form
    {
        private Defs.dsMeta m_dsMeta;

        /// <summary>
        /// Raised when a row of the result meta table is changed, added or deleted.
        /// </summary>
        public event EventHandler MetaChanged;

        public frmMeta()
        {
            InitializeComponent();
            dsMeta = new Defs.dsMeta();
        }

        /// <summary>
        /// The meta data edited here. The data set given is taken as saved, so its changes are
        /// accepted.
        /// </summary>
        public Defs.dsMeta dsMeta
        {
            get { return m_dsMeta; }
            set
            {
                if (m_dsMeta != null)
                {
                    m_dsMeta.ResultsetMeta.RowChanged -= new DataRowChangeEventHandler(ResultsetMeta_Changed);
                    m_dsMeta.ResultsetMeta.RowDeleted -= new DataRowChangeEventHandler(ResultsetMeta_Changed);
                }
                m_dsMeta = value;
                m_dsMeta.AcceptChanges();
                m_dsMeta.ResultsetMeta.RowChanged += new DataRowChangeEventHandler(ResultsetMeta_Changed);
                m_dsMeta.ResultsetMeta.RowDeleted += new DataRowChangeEventHandler(ResultsetMeta_Changed);
                grdMeta.DataSource = m_dsMeta.ResultsetMeta;
            }
        }

        private void ResultsetMeta_Changed(object sender, DataRowChangeEventArgs e)
        {
            if (MetaChanged != null)
                MetaChanged(this, EventArgs.Empty);
        }

        #region Windows Form Designer generated code
        private System.Windows.Forms.DataGridView grdMeta;

        private void InitializeComponent()
        {
            this.grdMeta = new System.Windows.Forms.DataGridView();
            ((System.ComponentModel.ISupportInitialize)(this.grdMeta)).BeginInit();
            this.SuspendLayout();
            // 
            // grdMeta
            // 
            this.grdMeta.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill;
            this.grdMeta.Dock = System.Windows.Forms.DockStyle.Fill;
            this.grdMeta.Location = new System.Drawing.Point(0, 0);
            this.grdMeta.Name = "grdMeta";
            this.grdMeta.Size = new System.Drawing.Size(592, 266);
            this.grdMeta.TabIndex = 0;
            // 
            // frmMeta
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(592, 266);
            this.Controls.Add(this.grdMeta);
            this.MinimizeBox = false;
            this.Name = "frmMeta";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Titles, Comments and Footnotes";
            ((System.ComponentModel.ISupportInitialize)(this.grdMeta)).EndInit();
            this.ResumeLayout(false);
        }
        #endregion
    }
}
