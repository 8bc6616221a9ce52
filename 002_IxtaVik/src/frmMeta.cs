/*
 * The window of a query where the title, comments and footnote of each result are edited, one row
 * per result numbered by QueryNum (1 for the first result table). dsMeta is the query's .meta
 * data: the query window saves it beside the .sql file and hands its ResultsetMeta table to
 * ResultsetsNET, whose outputs print them. Edits reach the table as the window closes and raise
 * MetaChanged.
 */
using System;
using System.Data;
using System.Linq;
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
                // The grid holds a copy of the rows while the window is open: bound to the table,
                // Mono's grid adds an empty row and loses the rows typed after the first.
                if (grdMeta.Columns.Count == 0)
                    foreach (DataColumn column in m_dsMeta.ResultsetMeta.Columns)
                        grdMeta.Columns[grdMeta.Columns.Add(column.ColumnName, column.ColumnName)].ValueType = column.DataType;
            }
        }

        /// <summary>
        /// The grid shows the table's rows each time the window opens.
        /// </summary>
        private void frmMeta_VisibleChanged(object sender, EventArgs e)
        {
            if (!Visible)
                return;
            grdMeta.Rows.Clear();
            foreach (DataRow row in m_dsMeta.ResultsetMeta.Select())
                grdMeta.Rows.Add(row.ItemArray);
        }

        /// <summary>
        /// The grid's rows, the one still being edited too, go back into the table as the window
        /// closes: a row changes only where its values differ, and rows taken out are deleted.
        /// </summary>
        private void frmMeta_FormClosing(object sender, FormClosingEventArgs e)
        {
            grdMeta.EndEdit();
            DataRow[] rows = m_dsMeta.ResultsetMeta.Select();
            int index = 0;
            foreach (DataGridViewRow gridRow in grdMeta.Rows)
            {
                if (gridRow.IsNewRow)
                    continue;
                object[] values = gridRow.Cells.Cast<DataGridViewCell>().Select(c => c.Value ?? DBNull.Value).ToArray();
                if (index >= rows.Length)
                    m_dsMeta.ResultsetMeta.Rows.Add(values);
                else if (string.Join("\t", values) != string.Join("\t", rows[index].ItemArray))
                    rows[index].ItemArray = values;
                index++;
            }
            for (; index < rows.Length; index++)
                rows[index].Delete();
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
            this.VisibleChanged += new System.EventHandler(this.frmMeta_VisibleChanged);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmMeta_FormClosing);
            ((System.ComponentModel.ISupportInitialize)(this.grdMeta)).EndInit();
            this.ResumeLayout(false);
        }
        #endregion
    }
}
