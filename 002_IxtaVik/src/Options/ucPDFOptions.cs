/*
 * Holds the PDF export settings in one dataset, pdf. Its tables Doc, Header, Footer, Title,
 * Comments, Grid and Footnote each feed a binding source, and the controls are bound to that
 * table's current row. Setting CfgFile loads the settings and marks the page clean. HasChanges and
 * SaveOptions first commit pending edits, and SaveOptions writes back to the same path.
 */
using System;
using System.Windows.Forms;
using IxtaVik.Defs;

namespace IxtaVik.Options
{
    public partial class ucPDFOptions : UserControl, IOptionPane
    {
        public event System.EventHandler OptionsChanged;
        /// <summary>
        /// Path that SaveOptions writes to; stays empty until CfgFile is set.
        /// </summary>
        private string m_File = "";
        public ucPDFOptions()
        {
            this.InitializeComponent();
        }

        public string CfgFile
        {
            set
            {
                m_File = value;
                if (System.IO.File.Exists(m_File))
                {
                    this.pdf.ReadXml(m_File);
                }
                // Only Doc is checked: when no file or no rows were read, every table gets one
                // blank row so the bound controls have a row.
                if (this.docBindingSource.Count == 0)
                {
                    this.docBindingSource.AddNew();
                    this.headerBindingSource.AddNew();
                    this.footerBindingSource.AddNew();
                    this.titleBindingSource.AddNew();
                    this.commentsBindingSource.AddNew();
                    this.gridBindingSource.AddNew();
                    this.footnoteBindingSource.AddNew();
                }
                CommitEndEdit();
                // Marks loaded or seeded rows unchanged so HasChanges starts out false.
                pdf.AcceptChanges();
            }
        }

        public void SaveOptions()
        {
            // Pushes values still held by the controls into the rows; without it WriteXml and
            // HasChanges miss the latest edit.
            CommitEndEdit();
            pdf.WriteXml(m_File);
            pdf.AcceptChanges();
            if (OptionsChanged != null)
                OptionsChanged(this, EventArgs.Empty);
        }

        public bool HasChanges()
        {
            CommitEndEdit();
            return pdf.HasChanges();
        }

        private void CommitEndEdit()
        {
            docBindingSource.EndEdit();
            headerBindingSource.EndEdit();
            footerBindingSource.EndEdit();
            titleBindingSource.EndEdit();
            commentsBindingSource.EndEdit();
            gridBindingSource.EndEdit();
            footnoteBindingSource.EndEdit();
        }

        private void button1_Click(object sender, EventArgs e)
        {

        }
    }
}
