/*
 * A window holding a web browser: barBrowser (back, forward, refresh, stop) on top, pnlWeb with the
 * browser m_WB, and pnlControls with btnAction at the bottom. As an MDI child its barBrowser is
 * joined to the main window's toolbar panel. A browser the main window puts into pnlWeb takes the
 * place of the form's own, so m_WB is always the browser shown.
 */
using System;
using System.Windows.Forms;

namespace IxtaVik
{
    /// <summary>
    /// Each toolbar button acts on whatever m_WB holds at click time, and pnlWeb_ControlAdded
    /// repoints that field when another browser joins pnlWeb, so navigation always follows the
    /// displayed browser. In this class btnAction only closes the form; subclasses can change its
    /// text and DialogResult through the protected fields. On close, a form whose MdiParent is a
    /// frmMain is passed to that parent's CleanUpBrowser.
    /// </summary>
    public class frmBrowser : Form
    {
        internal ToolStrip barBrowser;
        private ToolStripButton toolBack;
        private ToolStripButton toolForward;
        private ToolStripButton toolRefresh;
        private ToolStripButton toolStop;
        internal Panel pnlWeb;
        protected Panel pnlControls;
        protected Button btnAction;
        /// <summary>
        /// The browser shown and driven by the toolbar; it is protected so subclasses can navigate
        /// it.
        /// </summary>
        protected WebBrowser m_WB;

        public frmBrowser()
        {
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            this.barBrowser = new System.Windows.Forms.ToolStrip();
            this.toolBack = new System.Windows.Forms.ToolStripButton();
            this.toolForward = new System.Windows.Forms.ToolStripButton();
            this.toolRefresh = new System.Windows.Forms.ToolStripButton();
            this.toolStop = new System.Windows.Forms.ToolStripButton();
            this.pnlWeb = new System.Windows.Forms.Panel();
            this.m_WB = new System.Windows.Forms.WebBrowser();
            this.pnlControls = new System.Windows.Forms.Panel();
            this.btnAction = new System.Windows.Forms.Button();
            this.barBrowser.SuspendLayout();
            this.pnlWeb.SuspendLayout();
            this.pnlControls.SuspendLayout();
            this.SuspendLayout();
            // 
            // barBrowser
            // 
            this.barBrowser.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolBack,
            this.toolForward,
            this.toolRefresh,
            this.toolStop});
            this.barBrowser.Location = new System.Drawing.Point(0, 0);
            this.barBrowser.Name = "barBrowser";
            this.barBrowser.Size = new System.Drawing.Size(518, 25);
            this.barBrowser.TabIndex = 0;
            // 
            // toolBack
            // 
            this.toolBack.Name = "toolBack";
            this.toolBack.Text = "Back";
            this.toolBack.Click += new System.EventHandler(this.toolBack_Click);
            // 
            // toolForward
            // 
            this.toolForward.Name = "toolForward";
            this.toolForward.Text = "Forward";
            this.toolForward.Click += new System.EventHandler(this.toolForward_Click);
            // 
            // toolRefresh
            // 
            this.toolRefresh.Name = "toolRefresh";
            this.toolRefresh.Text = "Refresh";
            this.toolRefresh.Click += new System.EventHandler(this.toolRefresh_Click);
            // 
            // toolStop
            // 
            this.toolStop.Name = "toolStop";
            this.toolStop.Text = "Stop";
            this.toolStop.Click += new System.EventHandler(this.toolStop_Click);
            // 
            // pnlWeb
            // 
            this.pnlWeb.Controls.Add(this.m_WB);
            this.pnlWeb.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlWeb.Location = new System.Drawing.Point(0, 25);
            this.pnlWeb.Name = "pnlWeb";
            this.pnlWeb.Size = new System.Drawing.Size(518, 335);
            this.pnlWeb.TabIndex = 1;
            this.pnlWeb.ControlAdded += new System.Windows.Forms.ControlEventHandler(this.pnlWeb_ControlAdded);
            // 
            // m_WB
            // 
            this.m_WB.Dock = System.Windows.Forms.DockStyle.Fill;
            this.m_WB.Name = "m_WB";
            // 
            // pnlControls
            // 
            this.pnlControls.Controls.Add(this.btnAction);
            this.pnlControls.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlControls.Location = new System.Drawing.Point(0, 360);
            this.pnlControls.Name = "pnlControls";
            this.pnlControls.Size = new System.Drawing.Size(518, 34);
            this.pnlControls.TabIndex = 2;
            // 
            // btnAction
            // 
            this.btnAction.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnAction.Location = new System.Drawing.Point(430, 6);
            this.btnAction.Name = "btnAction";
            this.btnAction.Size = new System.Drawing.Size(75, 23);
            this.btnAction.TabIndex = 0;
            this.btnAction.Text = "Close";
            this.btnAction.Click += new System.EventHandler(this.btnAction_Click);
            // 
            // frmBrowser
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(518, 394);
            this.Controls.Add(this.pnlWeb);
            this.Controls.Add(this.pnlControls);
            this.Controls.Add(this.barBrowser);
            this.Name = "frmBrowser";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmBrowser_FormClosed);
            this.Text = "PeldeLia.com";
            this.barBrowser.ResumeLayout(false);
            this.barBrowser.PerformLayout();
            this.pnlWeb.ResumeLayout(false);
            this.pnlControls.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// A browser added by the main window (NewWebForm, or the web panel's browser moved here)
        /// replaces the form's own, which is removed.
        /// </summary>
        private void pnlWeb_ControlAdded(object sender, ControlEventArgs e)
        {
            // Re-adding the browser already held in m_WB changes nothing; only a different browser
            // replaces it.
            if (e.Control is WebBrowser && e.Control != m_WB)
            {
                pnlWeb.Controls.Remove(m_WB);
                // From here on, every toolbar button drives the added browser.
                m_WB = e.Control as WebBrowser;
            }
        }

        private void toolBack_Click(object sender, EventArgs e)
        {
            m_WB.GoBack();
        }

        private void toolForward_Click(object sender, EventArgs e)
        {
            m_WB.GoForward();
        }

        private void toolRefresh_Click(object sender, EventArgs e)
        {
            m_WB.Refresh();
        }

        private void toolStop_Click(object sender, EventArgs e)
        {
            m_WB.Stop();
        }

        private void btnAction_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// As a window of the main form closes, its toolbar leaves the main form's panel.
        /// </summary>
        private void frmBrowser_FormClosed(object sender, FormClosedEventArgs e)
        {
            // A form with no parent, or with a parent of another type, closes without this step.
            if (MdiParent is frmMain)
                (MdiParent as frmMain).CleanUpBrowser(this);
        }
    }
}
