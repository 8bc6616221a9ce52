/*
 * A message box whose body is a web page: the prompt on top, the page in wbContent, and the
 * buttons that Buttons names at the bottom, each closing the dialog with its own result. The page
 * is given as HTML, or as XML with the XSL that turns it into HTML.
 */
using System;
using System.IO;
using System.Windows.Forms;
using System.Xml;
using System.Xml.Xsl;

namespace IxtaVik
{
    public class frmWebDialog : Form
    {
        private Label lblPrompt;
        private WebBrowser wbContent;
        private FlowLayoutPanel pnlButtons;

        public frmWebDialog(string Prompt, string Title, MessageBoxButtons Buttons)
        {
            InitializeComponent();
            lblPrompt.Text = Prompt;
            Text = Title;
            switch (Buttons)
            {
                case MessageBoxButtons.OK:
                    AddButtons(DialogResult.OK);
                    break;
                case MessageBoxButtons.OKCancel:
                    AddButtons(DialogResult.OK, DialogResult.Cancel);
                    break;
                case MessageBoxButtons.AbortRetryIgnore:
                    AddButtons(DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore);
                    break;
                case MessageBoxButtons.YesNoCancel:
                    AddButtons(DialogResult.Yes, DialogResult.No, DialogResult.Cancel);
                    break;
                case MessageBoxButtons.YesNo:
                    AddButtons(DialogResult.Yes, DialogResult.No);
                    break;
                case MessageBoxButtons.RetryCancel:
                    AddButtons(DialogResult.Retry, DialogResult.Cancel);
                    break;
            }
        }

        private void InitializeComponent()
        {
            this.lblPrompt = new System.Windows.Forms.Label();
            this.wbContent = new System.Windows.Forms.WebBrowser();
            this.pnlButtons = new System.Windows.Forms.FlowLayoutPanel();
            this.SuspendLayout();
            // 
            // lblPrompt
            // 
            this.lblPrompt.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblPrompt.Name = "lblPrompt";
            this.lblPrompt.Padding = new System.Windows.Forms.Padding(6);
            this.lblPrompt.Size = new System.Drawing.Size(460, 48);
            // 
            // wbContent
            // 
            this.wbContent.Dock = System.Windows.Forms.DockStyle.Fill;
            this.wbContent.Name = "wbContent";
            // 
            // pnlButtons
            // 
            this.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft;
            this.pnlButtons.Name = "pnlButtons";
            this.pnlButtons.Size = new System.Drawing.Size(460, 34);
            // 
            // frmWebDialog
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(460, 300);
            this.Controls.Add(this.wbContent);
            this.Controls.Add(this.pnlButtons);
            this.Controls.Add(this.lblPrompt);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmWebDialog";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.ResumeLayout(false);
        }

        /// <summary>
        /// One button per result, named after it (Yes, No, ...); the panel lays them out from the
        /// right, so they are added last first. The last one, the answer that declines (No, Cancel),
        /// is the default button, as the callers ask with No as default.
        /// </summary>
        private void AddButtons(params DialogResult[] Results)
        {
            for (int i = Results.Length - 1; i >= 0; i--)
            {
                Button btn = new Button();
                btn.Text = Results[i].ToString();
                btn.DialogResult = Results[i];
                pnlButtons.Controls.Add(btn);
                if (i == Results.Length - 1)
                    AcceptButton = btn;
            }
        }

        public void LoadWebContent(string WebContent)
        {
            wbContent.DocumentText = WebContent;
        }

        /// <summary>
        /// The XML is transformed by the XSL, and the resulting HTML is shown.
        /// </summary>
        public void LoadWebContent(string XML, string XSL)
        {
            XslCompiledTransform xslt = new XslCompiledTransform();
            xslt.Load(XmlReader.Create(new StringReader(XSL)));
            StringWriter html = new StringWriter();
            xslt.Transform(XmlReader.Create(new StringReader(XML)), null, html);
            LoadWebContent(html.ToString());
        }
    }
}
