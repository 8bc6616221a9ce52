/*
 * The page of PeldeLia.com that tells how a locked feature is unlocked (Program.ShowFeatureOptions).
 * Unlock closes the dialog with OK, upon which the caller asks the web service for the unlock;
 * closing the window otherwise gives Cancel.
 */
using System;
using System.Web;
using System.Windows.Forms;

namespace IxtaVik
{
    public class frmBrowserFeature : frmBrowser
    {
        /// <summary>
        /// The code of the feature, sent to the page as its code parameter.
        /// </summary>
        private string m_Code;

        public frmBrowserFeature(string Code)
        {
            m_Code = Code;
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            this.pnlControls.SuspendLayout();
            this.SuspendLayout();
            // 
            // btnAction
            // 
            this.btnAction.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.btnAction.Text = "Unlock";
            // 
            // frmBrowserFeature
            // 
            this.Name = "frmBrowserFeature";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Feature Licensing";
            this.Load += new System.EventHandler(this.frmBrowserFeature_Load);
            this.pnlControls.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private void frmBrowserFeature_Load(object sender, EventArgs e)
        {
            m_WB.Navigate(Program.GetNewSessionURL("Feature.aspx", "code=" + HttpUtility.UrlEncode(m_Code)));
        }
    }
}
