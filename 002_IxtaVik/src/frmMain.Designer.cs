namespace IxtaVik
{
    partial class frmMain
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmMain));
            this.msMain = new System.Windows.Forms.MenuStrip();
            this.mnuFile = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileNew = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileOpen = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileClose = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileCloseAll = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripMenuItem1 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuFileSave = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileSaveAs = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.menuRecentFiles = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFileExit = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTools = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuWebPanel = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReportABug = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuResetDialogs = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOptions = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuWindow = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTileHorizontally = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuTileVertically = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCascadeWindows = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCloseAllWindows = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOpenWindowsSep = new System.Windows.Forms.ToolStripSeparator();
            this.mnuHelp = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuLicensing = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuFeature = new System.Windows.Forms.ToolStripMenuItem();
            this.aboutToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.pnlWeb = new System.Windows.Forms.Panel();
            this.barMain = new System.Windows.Forms.ToolStrip();
            this.toolNew = new System.Windows.Forms.ToolStripButton();
            this.toolOpen = new System.Windows.Forms.ToolStripButton();
            this.toolSave = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripContainer1 = new System.Windows.Forms.ToolStripContainer();
            this.ofdQuery = new System.Windows.Forms.OpenFileDialog();
            this.tmWebStatus = new System.Windows.Forms.Timer(this.components);
            this.bgOnlineCheck = new System.ComponentModel.BackgroundWorker();
            this.tmNewFile = new System.Windows.Forms.Timer(this.components);
            this.msMain.SuspendLayout();
            this.barMain.SuspendLayout();
            this.toolStripContainer1.TopToolStripPanel.SuspendLayout();
            this.toolStripContainer1.SuspendLayout();
            this.SuspendLayout();
            // 
            // msMain
            // 
            this.msMain.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuFile,
            this.mnuTools,
            this.mnuWindow,
            this.mnuHelp});
            this.msMain.Location = new System.Drawing.Point(0, 0);
            this.msMain.MdiWindowListItem = this.mnuWindow;
            this.msMain.Name = "msMain";
            this.msMain.Size = new System.Drawing.Size(841, 24);
            this.msMain.TabIndex = 1;
            this.msMain.Text = "menuStrip1";
            // 
            // mnuFile
            // 
            this.mnuFile.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuFileNew,
            this.mnuFileOpen,
            this.mnuFileClose,
            this.mnuFileCloseAll,
            this.toolStripMenuItem1,
            this.mnuFileSave,
            this.mnuFileSaveAs,
            this.toolStripSeparator1,
            this.menuRecentFiles,
            this.mnuFileExit});
            this.mnuFile.MergeIndex = 0;
            this.mnuFile.Name = "mnuFile";
            this.mnuFile.Size = new System.Drawing.Size(35, 20);
            this.mnuFile.Text = "&File";
            // 
            // mnuFileNew
            // 
            this.mnuFileNew.Image = global::IxtaVik.Properties.Resources.NewDocumentHS1;
            this.mnuFileNew.Name = "mnuFileNew";
            this.mnuFileNew.Size = new System.Drawing.Size(151, 22);
            this.mnuFileNew.Text = "&New";
            this.mnuFileNew.ToolTipText = "Create a new query";
            this.mnuFileNew.Click += new System.EventHandler(this.mnuFileNew_Click);
            // 
            // mnuFileOpen
            // 
            this.mnuFileOpen.Image = global::IxtaVik.Properties.Resources.openHS;
            this.mnuFileOpen.Name = "mnuFileOpen";
            this.mnuFileOpen.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.O)));
            this.mnuFileOpen.Size = new System.Drawing.Size(151, 22);
            this.mnuFileOpen.Text = "&Open";
            this.mnuFileOpen.ToolTipText = "Open an existing query";
            this.mnuFileOpen.Click += new System.EventHandler(this.mnuFileOpen_Click);
            // 
            // mnuFileClose
            // 
            this.mnuFileClose.Name = "mnuFileClose";
            this.mnuFileClose.Size = new System.Drawing.Size(151, 22);
            this.mnuFileClose.Text = "&Close";
            this.mnuFileClose.ToolTipText = "Close the current query window";
            this.mnuFileClose.Click += new System.EventHandler(this.mnuFileClose_Click);
            // 
            // mnuFileCloseAll
            // 
            this.mnuFileCloseAll.Name = "mnuFileCloseAll";
            this.mnuFileCloseAll.Size = new System.Drawing.Size(151, 22);
            this.mnuFileCloseAll.Text = "C&lose All";
            this.mnuFileCloseAll.ToolTipText = "Close all windows";
            this.mnuFileCloseAll.Click += new System.EventHandler(this.mnuFileCloseAll_Click);
            // 
            // toolStripMenuItem1
            // 
            this.toolStripMenuItem1.Name = "toolStripMenuItem1";
            this.toolStripMenuItem1.Size = new System.Drawing.Size(148, 6);
            // 
            // mnuFileSave
            // 
            this.mnuFileSave.Image = global::IxtaVik.Properties.Resources.saveHS;
            this.mnuFileSave.Name = "mnuFileSave";
            this.mnuFileSave.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.S)));
            this.mnuFileSave.Size = new System.Drawing.Size(151, 22);
            this.mnuFileSave.Text = "&Save";
            this.mnuFileSave.ToolTipText = "Save changes";
            this.mnuFileSave.Click += new System.EventHandler(this.mnuFileSave_Click);
            // 
            // mnuFileSaveAs
            // 
            this.mnuFileSaveAs.Name = "mnuFileSaveAs";
            this.mnuFileSaveAs.Size = new System.Drawing.Size(151, 22);
            this.mnuFileSaveAs.Text = "Save &As";
            this.mnuFileSaveAs.ToolTipText = "Save changes as a new file";
            this.mnuFileSaveAs.Click += new System.EventHandler(this.mnuFileSaveAs_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(148, 6);
            // 
            // menuRecentFiles
            // 
            this.menuRecentFiles.Enabled = false;
            this.menuRecentFiles.Name = "menuRecentFiles";
            this.menuRecentFiles.Size = new System.Drawing.Size(151, 22);
            this.menuRecentFiles.Text = "Recent &Files";
            this.menuRecentFiles.Click += new System.EventHandler(this.menuRecentFiles_Click);
            // 
            // mnuFileExit
            // 
            this.mnuFileExit.Name = "mnuFileExit";
            this.mnuFileExit.Size = new System.Drawing.Size(151, 22);
            this.mnuFileExit.Text = "E&xit";
            this.mnuFileExit.ToolTipText = "Exit the application";
            this.mnuFileExit.Click += new System.EventHandler(this.mnuFileExit_Click);
            // 
            // mnuTools
            // 
            this.mnuTools.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuWebPanel,
            this.mnuReportABug,
            this.mnuResetDialogs,
            this.mnuOptions});
            this.mnuTools.MergeIndex = 7;
            this.mnuTools.Name = "mnuTools";
            this.mnuTools.Size = new System.Drawing.Size(44, 20);
            this.mnuTools.Text = "&Tools";
            // 
            // mnuWebPanel
            // 
            this.mnuWebPanel.Checked = true;
            this.mnuWebPanel.CheckOnClick = true;
            this.mnuWebPanel.CheckState = System.Windows.Forms.CheckState.Checked;
            this.mnuWebPanel.Name = "mnuWebPanel";
            this.mnuWebPanel.Size = new System.Drawing.Size(165, 22);
            this.mnuWebPanel.Text = "Show Web Panel";
            this.mnuWebPanel.ToolTipText = "A gateway to PeldeLia.com";
            this.mnuWebPanel.Click += new System.EventHandler(this.mnuWebPanel_Click);
            // 
            // mnuReportABug
            // 
            this.mnuReportABug.Name = "mnuReportABug";
            this.mnuReportABug.Size = new System.Drawing.Size(165, 22);
            this.mnuReportABug.Text = "Report a Bug";
            this.mnuReportABug.ToolTipText = "A web interface to report a bug with PeldeLia Query";
            this.mnuReportABug.Click += new System.EventHandler(this.mnuReportABug_Click);
            // 
            // mnuResetDialogs
            // 
            this.mnuResetDialogs.Name = "mnuResetDialogs";
            this.mnuResetDialogs.Size = new System.Drawing.Size(165, 22);
            this.mnuResetDialogs.Text = "Reset All Dialogs";
            this.mnuResetDialogs.Visible = false;
            this.mnuResetDialogs.Click += new System.EventHandler(this.mnuResetDialogs_Click);
            // 
            // mnuOptions
            // 
            this.mnuOptions.Name = "mnuOptions";
            this.mnuOptions.Size = new System.Drawing.Size(165, 22);
            this.mnuOptions.Text = "&Options";
            this.mnuOptions.ToolTipText = "Formatting options";
            this.mnuOptions.Click += new System.EventHandler(this.mnuOptions_Click);
            // 
            // mnuWindow
            // 
            this.mnuWindow.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuTileHorizontally,
            this.mnuTileVertically,
            this.mnuCascadeWindows,
            this.mnuCloseAllWindows,
            this.mnuOpenWindowsSep});
            this.mnuWindow.MergeIndex = 8;
            this.mnuWindow.Name = "mnuWindow";
            this.mnuWindow.Size = new System.Drawing.Size(57, 20);
            this.mnuWindow.Text = "&Window";
            // 
            // mnuTileHorizontally
            // 
            this.mnuTileHorizontally.Name = "mnuTileHorizontally";
            this.mnuTileHorizontally.Size = new System.Drawing.Size(172, 22);
            this.mnuTileHorizontally.Text = "Tile &Horizontally";
            this.mnuTileHorizontally.Click += new System.EventHandler(this.mnuTileHorizontally_Click);
            // 
            // mnuTileVertically
            // 
            this.mnuTileVertically.Name = "mnuTileVertically";
            this.mnuTileVertically.Size = new System.Drawing.Size(172, 22);
            this.mnuTileVertically.Text = "Tile &Vertically";
            this.mnuTileVertically.Click += new System.EventHandler(this.mnuTileVertically_Click);
            // 
            // mnuCascadeWindows
            // 
            this.mnuCascadeWindows.Name = "mnuCascadeWindows";
            this.mnuCascadeWindows.Size = new System.Drawing.Size(172, 22);
            this.mnuCascadeWindows.Text = "&Cascade Windows";
            this.mnuCascadeWindows.Click += new System.EventHandler(this.mnuCascadeWindows_Click);
            // 
            // mnuCloseAllWindows
            // 
            this.mnuCloseAllWindows.Name = "mnuCloseAllWindows";
            this.mnuCloseAllWindows.Size = new System.Drawing.Size(172, 22);
            this.mnuCloseAllWindows.Text = "Close &All Windows";
            this.mnuCloseAllWindows.Click += new System.EventHandler(this.mnuCloseAllWindows_Click);
            // 
            // mnuOpenWindowsSep
            // 
            this.mnuOpenWindowsSep.Name = "mnuOpenWindowsSep";
            this.mnuOpenWindowsSep.Size = new System.Drawing.Size(169, 6);
            // 
            // mnuHelp
            // 
            this.mnuHelp.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuLicensing,
            this.mnuFeature,
            this.aboutToolStripMenuItem});
            this.mnuHelp.MergeIndex = 9;
            this.mnuHelp.Name = "mnuHelp";
            this.mnuHelp.Size = new System.Drawing.Size(40, 20);
            this.mnuHelp.Text = "&Help";
            // 
            // mnuLicensing
            // 
            this.mnuLicensing.Name = "mnuLicensing";
            this.mnuLicensing.Size = new System.Drawing.Size(183, 22);
            this.mnuLicensing.Text = "Application &Licensing";
            this.mnuLicensing.ToolTipText = "Application licensing options";
            this.mnuLicensing.Click += new System.EventHandler(this.mnuLicensing_Click);
            // 
            // mnuFeature
            // 
            this.mnuFeature.Name = "mnuFeature";
            this.mnuFeature.Size = new System.Drawing.Size(183, 22);
            this.mnuFeature.Text = "&Feature Licensing";
            this.mnuFeature.ToolTipText = "Feature licensing options";
            this.mnuFeature.Click += new System.EventHandler(this.mnuFeatures_Click);
            // 
            // aboutToolStripMenuItem
            // 
            this.aboutToolStripMenuItem.Name = "aboutToolStripMenuItem";
            this.aboutToolStripMenuItem.Size = new System.Drawing.Size(183, 22);
            this.aboutToolStripMenuItem.Text = "&About IxtaVik";
            this.aboutToolStripMenuItem.ToolTipText = "About PeldeLia Query";
            this.aboutToolStripMenuItem.Click += new System.EventHandler(this.aboutToolStripMenuItem_Click);
            // 
            // pnlWeb
            // 
            this.pnlWeb.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlWeb.Location = new System.Drawing.Point(0, 554);
            this.pnlWeb.Name = "pnlWeb";
            this.pnlWeb.Size = new System.Drawing.Size(841, 72);
            this.pnlWeb.TabIndex = 2;
            // 
            // barMain
            // 
            this.barMain.Dock = System.Windows.Forms.DockStyle.None;
            this.barMain.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolNew,
            this.toolOpen,
            this.toolSave,
            this.toolStripSeparator2});
            this.barMain.Location = new System.Drawing.Point(3, 0);
            this.barMain.Name = "barMain";
            this.barMain.Size = new System.Drawing.Size(87, 25);
            this.barMain.TabIndex = 3;
            this.barMain.Text = "toolStrip1";
            // 
            // toolNew
            // 
            this.toolNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolNew.Image = global::IxtaVik.Properties.Resources.NewDocumentHS1;
            this.toolNew.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolNew.Name = "toolNew";
            this.toolNew.Size = new System.Drawing.Size(23, 22);
            this.toolNew.ToolTipText = "Create a new query";
            this.toolNew.Click += new System.EventHandler(this.toolNew_Click);
            // 
            // toolOpen
            // 
            this.toolOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolOpen.Image = global::IxtaVik.Properties.Resources.openHS;
            this.toolOpen.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolOpen.Name = "toolOpen";
            this.toolOpen.Size = new System.Drawing.Size(23, 22);
            this.toolOpen.ToolTipText = "Open an existing query";
            this.toolOpen.Click += new System.EventHandler(this.toolOpen_Click);
            // 
            // toolSave
            // 
            this.toolSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolSave.Image = global::IxtaVik.Properties.Resources.saveHS;
            this.toolSave.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolSave.Name = "toolSave";
            this.toolSave.Size = new System.Drawing.Size(23, 22);
            this.toolSave.ToolTipText = "Save changes";
            this.toolSave.Click += new System.EventHandler(this.toolSave_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(6, 25);
            // 
            // toolStripContainer1
            // 
            this.toolStripContainer1.BottomToolStripPanelVisible = false;
            this.toolStripContainer1.ContentPanel.Size = new System.Drawing.Size(841, 0);
            this.toolStripContainer1.Dock = System.Windows.Forms.DockStyle.Top;
            this.toolStripContainer1.LeftToolStripPanelVisible = false;
            this.toolStripContainer1.Location = new System.Drawing.Point(0, 24);
            this.toolStripContainer1.Name = "toolStripContainer1";
            this.toolStripContainer1.RightToolStripPanelVisible = false;
            this.toolStripContainer1.Size = new System.Drawing.Size(841, 25);
            this.toolStripContainer1.TabIndex = 5;
            this.toolStripContainer1.Text = "toolStripContainer1";
            this.toolStripContainer1.TopToolStripPanel.Controls.Add(this.barMain);
            // 
            // ofdQuery
            // 
            this.ofdQuery.DefaultExt = "sql";
            this.ofdQuery.Filter = "SQL Files (*.sql)|*.sql|All files (*.*)|*.*";
            // 
            // tmWebStatus
            // 
            this.tmWebStatus.Enabled = true;
            this.tmWebStatus.Interval = 60000;
            this.tmWebStatus.Tick += new System.EventHandler(this.tmWebStatus_Tick);
            // 
            // bgOnlineCheck
            // 
            this.bgOnlineCheck.DoWork += new System.ComponentModel.DoWorkEventHandler(this.bgOnlineCheck_DoWork);
            this.bgOnlineCheck.RunWorkerCompleted += new System.ComponentModel.RunWorkerCompletedEventHandler(this.bgOnlineCheck_RunWorkerCompleted);
            // 
            // tmNewFile
            // 
            this.tmNewFile.Tick += new System.EventHandler(this.tmNewFile_Tick);
            // 
            // frmMain
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(841, 626);
            this.Controls.Add(this.toolStripContainer1);
            this.Controls.Add(this.msMain);
            this.Controls.Add(this.pnlWeb);
            this.DoubleBuffered = true;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.IsMdiContainer = true;
            this.MainMenuStrip = this.msMain;
            this.Name = "frmMain";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "PeldeLia Query";
            this.MdiChildActivate += new System.EventHandler(this.frmMain_MdiChildActivate);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmMain_FormClosing);
            this.Load += new System.EventHandler(this.frmMain_Load);
            this.msMain.ResumeLayout(false);
            this.msMain.PerformLayout();
            this.barMain.ResumeLayout(false);
            this.barMain.PerformLayout();
            this.toolStripContainer1.TopToolStripPanel.ResumeLayout(false);
            this.toolStripContainer1.TopToolStripPanel.PerformLayout();
            this.toolStripContainer1.ResumeLayout(false);
            this.toolStripContainer1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.MenuStrip msMain;
        private System.Windows.Forms.ToolStripMenuItem mnuFile;
        private System.Windows.Forms.ToolStripMenuItem mnuFileNew;
        private System.Windows.Forms.ToolStripMenuItem mnuFileOpen;
        private System.Windows.Forms.ToolStripMenuItem mnuFileSave;
        private System.Windows.Forms.ToolStripMenuItem mnuFileSaveAs;
        private System.Windows.Forms.ToolStripMenuItem mnuFileClose;
        private System.Windows.Forms.ToolStripMenuItem mnuFileCloseAll;
        private System.Windows.Forms.ToolStripSeparator toolStripMenuItem1;
        private System.Windows.Forms.ToolStripMenuItem mnuFileExit;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.Panel pnlWeb;
        private System.Windows.Forms.ToolStripMenuItem mnuHelp;
        private System.Windows.Forms.ToolStripMenuItem aboutToolStripMenuItem;
        private System.Windows.Forms.ToolStrip barMain;
        private System.Windows.Forms.ToolStripButton toolNew;
        private System.Windows.Forms.ToolStripButton toolOpen;
        private System.Windows.Forms.ToolStripButton toolSave;
        private System.Windows.Forms.ToolStripMenuItem mnuWindow;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        internal System.Windows.Forms.ToolStripContainer toolStripContainer1;
        private System.Windows.Forms.OpenFileDialog ofdQuery;
        private System.Windows.Forms.ToolStripMenuItem menuRecentFiles;
        private System.Windows.Forms.ToolStripMenuItem mnuTools;
        private System.Windows.Forms.ToolStripMenuItem mnuOptions;
        private System.Windows.Forms.ToolStripMenuItem mnuWebPanel;
        private System.Windows.Forms.Timer tmWebStatus;
        private System.Windows.Forms.ToolStripMenuItem mnuReportABug;
        private System.Windows.Forms.ToolStripMenuItem mnuLicensing;
        private System.Windows.Forms.ToolStripMenuItem mnuFeature;
        private System.ComponentModel.BackgroundWorker bgOnlineCheck;
        private System.Windows.Forms.ToolStripMenuItem mnuResetDialogs;
        private System.Windows.Forms.Timer tmNewFile;
        private System.Windows.Forms.ToolStripMenuItem mnuTileHorizontally;
        private System.Windows.Forms.ToolStripMenuItem mnuTileVertically;
        private System.Windows.Forms.ToolStripMenuItem mnuCascadeWindows;
        private System.Windows.Forms.ToolStripMenuItem mnuCloseAllWindows;
        private System.Windows.Forms.ToolStripSeparator mnuOpenWindowsSep;
    }
}
