// Stand-in for ActiproSoftware.SyntaxEditor (a commercial code editor control), not the real library:
// a plain multiline text box with Text and a Document that reads the language definition it is
// given (<SyntaxLanguage Key="..."><Keywords>word word ...</Keywords></SyntaxLanguage>); it does
// no highlighting.
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using System.Xml;

namespace ActiproSoftware.SyntaxEditor
{
    /// <summary>
    /// The editor control: a text box filling the control, whose text is the control's Text.
    /// </summary>
    public class SyntaxEditor : UserControl
    {
        private TextBox m_TextBox;
        private Document m_Document = new Document();

        public SyntaxEditor()
        {
            m_TextBox = new TextBox();
            m_TextBox.Multiline = true;
            m_TextBox.AcceptsTab = true;
            m_TextBox.AcceptsReturn = true;
            m_TextBox.WordWrap = false;
            m_TextBox.ScrollBars = ScrollBars.Both;
            m_TextBox.Dock = DockStyle.Fill;
            // The control reports the box's edits as its own, so bindings and handlers of Text see them.
            m_TextBox.TextChanged += delegate(object sender, EventArgs e) { OnTextChanged(e); };
            Controls.Add(m_TextBox);
            // The box takes the control's font.
            Font = new System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9F);
        }

        /// <summary>
        /// The edited text.
        /// </summary>
        [System.ComponentModel.Browsable(true)]
        public override string Text
        {
            get { return m_TextBox.Text; }
            set { m_TextBox.Text = value; }
        }

        /// <summary>
        /// The document: the language loaded into the editor.
        /// </summary>
        public Document Document
        {
            get { return m_Document; }
            set { m_Document = value; }
        }
    }

    /// <summary>
    /// Holds the language of an editor, read from an XML language definition.
    /// </summary>
    public class Document
    {
        private string m_LanguageKey = "";
        private List<string> m_Keywords = new List<string>();

        /// <summary>
        /// The Key attribute of the loaded definition, e.g. SQL; empty before one is loaded.
        /// </summary>
        public string LanguageKey
        {
            get { return m_LanguageKey; }
        }

        /// <summary>
        /// The words of the definition's Keywords elements, upper-cased.
        /// </summary>
        public List<string> Keywords
        {
            get { return m_Keywords; }
        }

        /// <summary>
        /// Reads a language definition from the stream. Only plain (unencrypted) definitions are
        /// read, so EncryptionKey must be 0.
        /// </summary>
        public void LoadLanguageFromXml(Stream Stream, int EncryptionKey)
        {
            if (EncryptionKey != 0)
                throw new NotSupportedException("Encrypted language definitions are not supported.");
            XmlDocument xml = new XmlDocument();
            xml.Load(Stream);
            m_LanguageKey = xml.DocumentElement.GetAttribute("Key");
            m_Keywords.Clear();
            foreach (XmlNode node in xml.GetElementsByTagName("Keywords"))
            {
                foreach (string word in node.InnerText.Split(new char[] { ' ', '\t', '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries))
                    m_Keywords.Add(word.ToUpperInvariant());
            }
        }
    }
}
