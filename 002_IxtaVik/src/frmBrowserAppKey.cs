/*
 * Shows a local waiting page in the inherited browser, then loads the online registration page,
 * passing the encrypted machine name, key type, assembly version and Reg.MITARIXContactID in the query
 * string. Every time a page finishes loading, its elements are scanned. A non-empty element whose
 * id ends in txtKey supplies LicenseKey, refreshes Reg.MITARIXContactID from lblMITARIXContactID and
 * closes the dialog with OK. An element whose id ends in btnCancel gets a click handler that
 * closes it with Cancel.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Web;
using System.Reflection;
using System.Security.Principal;

namespace IxtaVik
{
    public class frmBrowserAppKey : frmBrowser
    {
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Sent unchanged as the t parameter of the registration URL, without URL encoding.
        /// </summary>
        private string m_Type;
        private string m_LicenseKey;


        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.pnlControls.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlWeb
            // 
            this.pnlWeb.Size = new System.Drawing.Size(518, 421);
            // 
            // pnlControls
            // 
            this.pnlControls.Location = new System.Drawing.Point(0, 446);
            this.pnlControls.Size = new System.Drawing.Size(518, 34);
            // 
            // btnAction
            // 
            this.btnAction.Location = new System.Drawing.Point(366, 6);
            // 
            // frmBrowserAppKey
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(518, 480);
            this.Name = "frmBrowserAppKey";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Application Key Generator";
            this.Load += new System.EventHandler(this.frmBrowserAppKey_Load);
            this.pnlControls.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        public frmBrowserAppKey(string Type)
        {
            m_Type = Type;
            InitializeComponent();
        }

        /// <summary>
        /// The application license key submitted by the community user
        /// </summary>
        public string LicenseKey
        {
            get { return m_LicenseKey; }
            set { m_LicenseKey = value; }
        }

        private void frmBrowserAppKey_Load(object sender, EventArgs e)
        {
            // The web page's own buttons drive the flow, so the inherited button panel is hidden.
            pnlControls.Visible = false;

            m_WB.Navigate(Environment.CurrentDirectory + "\\PleaseWaitKeyGeneration.htm");
            m_WB.DocumentCompleted += new WebBrowserDocumentCompletedEventHandler(m_WB_DocumentCompleted);
            // Only the machine name and version are URL-encoded, because they may contain
            // characters that would break the query string.
            this.m_WB.Navigate(String.Format("{0}/Software/Registration/Default.aspx?m={1}&t={2}&v={3}&s={4}&a=SAQ",
                IxtaVik.Properties.Settings.Default.PeldeLiaComOrg,
                HttpUtility.UrlEncode(Program.EncryptString(Environment.MachineName)),
                m_Type,
                HttpUtility.UrlEncode(Assembly.GetExecutingAssembly().GetName().Version.ToString()),
                Reg.MITARIXContactID.ToString()));

            this.Width = 750;
            this.Height = this.Height + 120;
            this.StartPosition = FormStartPosition.CenterScreen;
        }

        void m_WB_DocumentCompleted(object sender, WebBrowserDocumentCompletedEventArgs e)
        {
            if (m_WB.Document == null)
                return;

            foreach (HtmlElement el in m_WB.Document.All)
            {
                // Matching on the end of the id also finds ids with a prefix added, for example
                // ctl00_Main_txtKey.
                if (el.Id != null)
                {
                    //Just grab the submited key and post back to our code and let the software do
                    //the actualy submit and verification
                    if (el.Id.EndsWith("txtKey") && el.GetAttribute("value") != "")
                    {
                        m_LicenseKey = el.GetAttribute("value");
                        HtmlElement elSCID = m_WB.Document.GetElementById("lblMITARIXContactID");
                        // The page may return a different contact id, and this replaces the stored
                        // one.
                        Reg.MITARIXContactID = int.Parse(elSCID.InnerText);
                        this.DialogResult = DialogResult.OK;
                        this.Close();
                        // Stops the scan once the dialog is closing, so no later elements are
                        // processed.
                        break;
                    }
                    else if (el.Id.EndsWith("btnCancel"))
                    {
                        el.Click += new HtmlElementEventHandler(elCancel_Click);
                    }
                }
            }
        }

        private void elCancel_Click(object sender, HtmlElementEventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }
    }
}
