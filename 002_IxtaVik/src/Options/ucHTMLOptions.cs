/*
 * Edits a stylesheet in a syntax-highlighting editor plus three checkboxes, all bound to the first
 * row of the Css dataset's Definitions table. CfgFile must be set first: it loads the XML file and
 * makes sure that row exists. HasChanges and SaveOptions first copy the editor text into the row,
 * then either compare it or write it back to the same file and raise OptionsChanged.
 */
using System;
using System.Data;
using System.Text;
using System.Windows.Forms;
using Microsoft.Practices.EnterpriseLibrary.ExceptionHandling;

using ActiproSoftware.SyntaxEditor;

namespace IxtaVik.Options
{
    public partial class ucHTMLOptions : UserControl, IOptionPane
    {
        /// <summary>
        /// Set through CfgFile and reused by SaveOptions as the file to write.
        /// </summary>
        private string m_File = null;


        public ucHTMLOptions()
        {
            InitializeComponent();
        }

        public string CfgFile
        {
            set
            {
                m_File = value;
                if (System.IO.File.Exists(m_File))
                {
                    css.ReadXml(m_File);

                    css.AcceptChanges();
                }
                // Without a definitions row (no file, or a file with none) the bound controls get a
                // blank row, accepted so that only edits count as changes and a save writes it.
                if (definitionsBindingSource.Count == 0)
                {
                    definitionsBindingSource.AddNew();
                    definitionsBindingSource.EndEdit();
                    css.AcceptChanges();
                }
            }
        }

        private void CommitEndEdit()
        {
            // Copies the editor text only when it differs, then ends the binding edit so checkbox
            // edits also reach the row.
            if (css.Definitions.Rows[0]["Stylesheet"].ToString() != EditorCSS.Text)
            {
                css.Definitions.Rows[0]["Stylesheet"] = EditorCSS.Text;
            }

            definitionsBindingSource.EndEdit();
        }

        public void SaveOptions()
        {
            CommitEndEdit();
            css.WriteXml(m_File);
            // Accepting after writing makes HasChanges false until the next edit.
            css.AcceptChanges();
            if (OptionsChanged != null)
            {
                OptionsChanged(this, EventArgs.Empty);
            }
        }

        public bool HasChanges()
        {
            CommitEndEdit();
            return css.HasChanges();
        }

        public event EventHandler OptionsChanged;

        private void ucHTMLOptions_Load(object sender, EventArgs e)
        {
            // Loads the CSS language definition from a resource string so the editor can highlight
            // the stylesheet.
            System.IO.Stream str = new System.IO.MemoryStream(System.Text.Encoding.Default.GetBytes(IxtaVik.Properties.Resources.ActiproSoftware_CSS));
            EditorCSS.Document.LoadLanguageFromXml(str, 0);
            str.Close();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            CommitEndEdit();
        }
    }
}
