/*
 * Runs the MDI main window of a query tool. A connection dialog comes first, then a query window
 * matched to the chosen database type, with file text and a sibling .meta file loaded when a path
 * is given. Every child activation, state change or disposal funnels into PrepareQuery and
 * UpdateFormsState, which swap the child's toolbar into the shared top panel and set menu states.
 * Recent files live in user settings, newest first, and the menu is rebuilt after each open or
 * save. Load runs settings upgrades and the license splash, then a one-shot startup timer; the
 * bottom web panel depends on license type and a saved choice.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Data;
using System.IO;
using Microsoft.Win32;
using System.Collections.Specialized;
using System.Configuration;
using IxtaVik.Properties;
using IxtaVik.Defs;

namespace IxtaVik
{
    public partial class frmMain : frmTemplate
    {
        #region Fields
        /// <summary>
        /// Height the bottom web panel gets once its page passes the title check; the panel is
        /// hidden by setting height 0 rather than removing it.
        /// </summary>
        const int WEBPANELHEIGHT = 72;
        /// <summary>
        /// True once the panel browser has been sent to its page; UpdateWebPanelStatus passes its
        /// negation as ReloadPanel, so re-checking the menu reuses a loaded page; cleared when the
        /// page fails its title check or the browser moves into a child window.
        /// </summary>
        bool m_WebLoaded;
        /// <summary>
        /// Browser hosted in pnlWeb; it stays null until ShowWebPanel first runs, which is why
        /// tmWebStatus_Tick checks for null before using it.
        /// </summary>
        WebBrowser m_WebPromo;
        #endregion

        #region Methods

        // c'tor
        public frmMain()
        {
            // Builds the controls and wires their events; tmWebStatus starts enabled with a 60000
            // ms interval, while tmNewFile stays off until Load enables it.
            InitializeComponent();
        }

        // creates a new empty query tab
        private void FileNew()
        {
            // An empty name makes NewQueryWindow skip the .meta lookup and the file read, so the
            // tab starts blank after the connection dialog.
            NewQueryWindow("");
        }

        // opens a connection window then opens the query window
        private void NewQueryWindow(String FileName)
        {
            // A file moved or deleted since it was listed is reported, and no window opens.
            if (FileName != "" && !File.Exists(FileName))
            {
                Program.ShowError("The file " + FileName + " was not found.");
                return;
            }
            // Created even for blank queries; it is handed to the query window only when a file is
            // loaded.
            dsMeta MetaData = new dsMeta();
            frmConnect frmConnect = new frmConnect();

            // if there meta data with a connection string
            if (FileName != "")
            {
                // The metadata file shares the query's folder and base name with a .meta
                // extension, e.g. C:\q\sales.sql gives C:\q\sales.meta.
                string MetaFile = Path.GetDirectoryName(FileName) + "\\" + Path.GetFileNameWithoutExtension(FileName)+".meta";
                if (File.Exists(MetaFile))
                {
                    MetaData.ReadXml(MetaFile);
                    // A stored ConnectionDescription preselects the connection in the dialog;
                    // without that row LoadMeta returns null and the dialog keeps its own default.
                    object Connection = LoadMeta(ref MetaData, "ConnectionDescription");
                    if(Connection!=null)
                        frmConnect.InitialConnection = Connection.ToString();
                }
                
            }

            // Cancelling opens nothing; the dialog is closed at the end either way.
            if (frmConnect.ShowDialog() == DialogResult.OK)
            {
                frmQuery frmQuery = null;
                string Type = "";
                // For DSN and UDL connections Type names the connection kind, not the database, so
                // the database name comes from the parsed Parts entry; e.g. a DSN whose
                // Parts["Type"] is "Oracle" opens frmQueryORACLE.
                if (frmConnect.Connection.Type == "File DSN" || frmConnect.Connection.Type == "DSN" || frmConnect.Connection.Type == "File UDL") {
                    Type = frmConnect.Connection.Parts["Type"].ToString();
                }else {
                    Type = frmConnect.Connection.Type;
                }
                // Each known database name maps to its own query window subclass; both SQL Server
                // names share one, and any unlisted name falls back to the base frmQuery.
                switch (Type)
                {
                    case "Microsoft SQL Server":
                    case "Microsoft SQL Server MDF":
                        frmQuery = new frmQueryMSSQL(frmConnect.Connection);
                        break;
                    case "Microsoft Access":
                        frmQuery = new frmQueryACCESS(frmConnect.Connection);
                        break;
                    case "Oracle":
                        frmQuery = new frmQueryORACLE(frmConnect.Connection);
                        break;
                    case "MySQL":
                        frmQuery = new frmQueryMYSQL(frmConnect.Connection);
                        break;
                    case "IBM DB2":
                        frmQuery = new frmQueryDB2(frmConnect.Connection);
                        break;
                    case "DBase":
                        frmQuery = new frmQueryDBASE(frmConnect.Connection);
                        break;
                    case "Text":
                        frmQuery = new frmQueryTEXT(frmConnect.Connection);
                        break;
                    case "Excel":
                        frmQuery = new frmQueryEXCEL(frmConnect.Connection);
                        break;
                    case "Active Directory":
                        frmQuery = new frmQueryAD(frmConnect.Connection);
                        break;                        
                    default:
                        frmQuery = new frmQuery(frmConnect.Connection);
                        break;
                }

                // As an MDI child its events keep the main form in step: Disposed removes its
                // toolbar, state and editor changes refresh the Save controls, and save completion
                // updates recent files.
                frmQuery.MdiParent = this;
                frmQuery.Disposed += new EventHandler(query_Disposed);
                frmQuery.OnStateChanged += new EventHandler(query_OnStateChanged);
                frmQuery.OnSaveComplete += new EventHandler(query_OnSaveComplete);
                frmQuery.OnEditorChanged += new EventHandler(query_OnEditorChanged);
                frmQuery.TextChanged += new EventHandler(query_TextChanged);

                // The whole file goes into the editor, and the full path and base name are
                // recorded for later saves; the .meta data read earlier goes to the window's meta
                // form.
                if (FileName != "")
                {
                    StreamReader sr = new StreamReader(FileName);
                    frmQuery.editor.Text = sr.ReadToEnd();
                    frmQuery.FullFilePath = FileName;
                    frmQuery.ShortFileName = Path.GetFileNameWithoutExtension(FileName);
                    frmQuery.m_MetaForm.dsMeta = MetaData;
                    sr.Close();
                }

                // Showing the child activates it, which raises MdiChildActivate and joins its
                // toolbar; RefreshMainForm then nudges the layout.
                frmQuery.Show();
                RefreshMainForm();
            }
            frmConnect.Close();
        }

        private void RefreshMainForm()
        {
            // Growing then shrinking the width by one pixel forces a resize and relayout of the
            // MDI area while leaving the final size unchanged.
            Width = Width + 1;
            Width = Width - 1;
        }

        /// <summary>
        /// Loads a specific meta data information and returns the object
        /// </summary>
        private object LoadMeta(ref dsMeta ds, string MetaName)
        {
            // The row filter picks OtherMeta rows whose MetaName equals the given name; only the
            // first match's MetaValue is returned, and null when nothing matches.
            DataView dv = new DataView(ds.OtherMeta, "MetaName='" + MetaName + "'", "", DataViewRowState.CurrentRows);
            if (dv.Count > 0)
            {
                return dv[0]["MetaValue"];
            }
            return null;
        }

        // allow saving if there are changes.
        void query_OnEditorChanged(object sender, EventArgs e)
        {
            // The Save menu item and toolbar button always change together, so both reflect
            // whether the active query has unsaved changes.
            frmQuery frmQuery = sender as frmQuery;
            if (frmQuery.HasChanges())
            {
                mnuFileSave.Enabled = true;
                toolSave.Enabled = true;
            }
            else
            {
                mnuFileSave.Enabled = false;
                toolSave.Enabled = false;
            }
        }

        // when a file is saved add it to the recently saved files and refresh recent saved
        void query_OnSaveComplete(object sender, EventArgs e)
        {
            // Moves the saved path to the head of the recent list and rebuilds the menu, so a Save
            // As target appears there too.
            frmQuery frmQuery = sender as frmQuery; 
            AddToRecentFiles(frmQuery.FullFilePath);
            RefreshRecentFiles();
        }

        /// <summary>
        /// PrepareQuery and UpdateFormsState run again after a query window's Text changes, as
        /// MdiChildActivate runs them.
        /// </summary>
        void query_TextChanged(object sender, EventArgs e)
        {
            // force a reset of the form state and visibility
            PrepareQuery();
            UpdateFormsState();
        }

        /// <summary>
        /// Adds a new file to the top of the recently saved file list
        /// </summary>
        private void AddToRecentFiles(string NewFile)
        {
            // A null setting starts a fresh list; the list is written back and saved so it
            // persists across sessions.
            StringCollection sc;
            if (global::IxtaVik.Properties.Settings.Default.RecentFiles == null)
                sc = new StringCollection();
            else
                sc = global::IxtaVik.Properties.Settings.Default.RecentFiles;

            // Removing before inserting keeps each path once: re-adding a listed path moves it to
            // the top, e.g. [b, a] plus a gives [a, b]; an unlisted path is just inserted.
            sc.Remove(NewFile);
            sc.Insert(0,NewFile);
            global::IxtaVik.Properties.Settings.Default.RecentFiles = sc;
            global::IxtaVik.Properties.Settings.Default.Save();
        }

        // repopulate the list of recently opened files
        private void RefreshRecentFiles()
        {
            StringCollection sc;
            if (global::IxtaVik.Properties.Settings.Default.RecentFiles == null)
                sc = new StringCollection();
            else
                sc = global::IxtaVik.Properties.Settings.Default.RecentFiles;
            
            // Clearing first avoids duplicate items; each item's text is the full path, which
            // OpenFromRecent passes to NewQueryWindow.
            menuRecentFiles.DropDownItems.Clear();

            foreach (string str in sc)
            {
                menuRecentFiles.DropDownItems.Add(str, null, OpenFromRecent);
            }

            // An empty list disables the menu; tmNewFile_Tick also reads this item count to decide
            // whether to show the startup dialog.
            if (menuRecentFiles.DropDownItems.Count == 0)
                menuRecentFiles.Enabled = false;
            else
                menuRecentFiles.Enabled = true;
        }

        private void OpenFromRecent(object sender, EventArgs e)
        {
            // The clicked item's text is the stored full path, used as the file to open.
            ToolStripMenuItem menu = sender as ToolStripMenuItem;
            NewQueryWindow(menu.Text);
        }

        /// <summary>
        /// Prompts the user for an existing SQL file to open
        /// </summary>
        private void FileOpen()
        {
            // set the dialog path to the last dir with an opened file
            string DefaultDir = global::IxtaVik.Program.GetDefaultDir();
            // Clearing the name lets an empty name after ShowDialog mean cancel, since the dialog
            // result itself is not checked.
            ofdQuery.FileName = "";
            // A stored folder that no longer exists is skipped, leaving the dialog's own starting
            // folder.
            if(Directory.Exists(DefaultDir))
                ofdQuery.InitialDirectory = DefaultDir;

            ofdQuery.ShowDialog();
            if (ofdQuery.FileName != "")
            {
                // set the default queries.dir for next time
                global::IxtaVik.Properties.Settings.Default.DefaultDir = Path.GetDirectoryName(ofdQuery.FileName);
                global::IxtaVik.Properties.Settings.Default.Save();

                // add to recent files list
                AddToRecentFiles(ofdQuery.FileName);
                RefreshRecentFiles();

                // The file is recorded as recent before the connection dialog, so it stays in the
                // list even if that dialog is cancelled.
                NewQueryWindow(ofdQuery.FileName);
            }
        }

        // saves the current active form
        private void FileSave()
        {
            // Only query windows can save; with a browser or feature window active this does
            // nothing.
            if (ActiveMdiChild is frmQuery)
            {
                frmQuery frmQuery = ActiveMdiChild as frmQuery;
                frmQuery.Save();
            }
        }

        // saves the active form as a new file
        private void FileSaveAs()
        {
            if (ActiveMdiChild is frmQuery)
            {
                frmQuery frmQuery = ActiveMdiChild as frmQuery;
                frmQuery.SaveAs();
            }
        }

        // closes the active form
        private void FileClose()
        {
            if (ActiveMdiChild != null)
            {
                // Closing a modeless child disposes it, which runs query_Disposed or form_Disposed
                // to remove its toolbar and refresh menus.
                ActiveMdiChild.Close();
            }
        }

        // show options form 
        private void ShowOptions()
        {
            // After the options dialog closes, only the active query rebuilds its tab pages and
            // open-in menu, so changed options show there at once.
            frmOptions frmOptions = new frmOptions();
            frmOptions.ShowDialog();

            if(ActiveMdiChild is frmQuery)
            {
                frmQuery query = ActiveMdiChild as frmQuery;
                query.InitTabPages();
                query.InitOpenInMenu();
            }
        }

        /// <summary>
        /// Create a new web form
        /// </summary>
        private void NewWebForm(string Page)
        {
            // A fresh browser fills the child's panel and loads the page through GetNewSessionURL;
            // the window opens maximised and refreshes menu state when disposed.
            frmBrowser frmWeb = new frmBrowser();
            WebBrowser web = new WebBrowser();

            frmWeb.pnlWeb.Controls.Add(web);
            web.Dock = DockStyle.Fill;

            web.Navigate(Program.GetNewSessionURL(Page));
            
            frmWeb.MdiParent = this;
            frmWeb.WindowState = FormWindowState.Maximized;
            frmWeb.Disposed += new EventHandler(form_Disposed);
            frmWeb.Show();
            RefreshMainForm();
        }

        /// <summary>
        /// Create a new features form
        /// </summary>
        private void NewFeatureForm()
        {
            // Opens as a non-maximised MDI child; its barFeature is joined to the top panel by
            // PrepareQuery on activation.
            frmFeature frmFeature = new frmFeature();
            frmFeature.MdiParent = this;
            frmFeature.Disposed += new EventHandler(form_Disposed);
            frmFeature.Show();
            RefreshMainForm();
        }


        /// <summary>
        /// Create a new splash form, which deals with capturing a license
        /// </summary>
        private void NewSplashForm()
        {
            // The splash dialog can change the license, so UpdateFormsState re-evaluates
            // mnuFeature visibility afterwards.
            frmSplash frmSplash = new frmSplash();
            frmSplash.StartPosition = FormStartPosition.CenterParent;
            frmSplash.ShowDialog();
            UpdateFormsState();
        }

        /// <summary>
        /// This closes all the windows in the container.
        /// </summary>
        private void CloseAll()
        {
            // Each Close fires that child's Disposed handler, which removes its toolbar and
            // updates menus.
            foreach (Form form in MdiChildren)
            {
                form.Close();
            }
        }
        #endregion

        #region events


        #region mainform region

        // show a new query
        private void mnuFileNew_Click(object sender, EventArgs e)
        {
            FileNew();
        }

        // show a new query
        private void toolNew_Click(object sender, EventArgs e)
        {
            FileNew();
        }

        private void mnuFileExit_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void query_OnStateChanged(object sender, EventArgs e)
        {
            UpdateFormsState();
        }

        /// <summary>
        /// Runs on every activation change, including when the last child closes; the toolbar swap
        /// happens before menu states are refreshed.
        /// </summary>
        private void frmMain_MdiChildActivate(object sender, EventArgs e)
        {
            PrepareQuery();
            UpdateFormsState();
        }

        /// <summary>
        /// Removes only this window's own toolbar before refreshing menus. The child left active
        /// gets its toolbar here too, as Mono raises no MdiChildActivate when a child closes.
        /// </summary>
        private void query_Disposed(object sender, EventArgs e)
        {
            CleanUpQuery(sender as frmQuery);
            PrepareQuery();
            UpdateFormsState();
        }

        private void form_Disposed(object sender, EventArgs e)
        {
            PrepareQuery();
            UpdateFormsState();
        }

        private void toolOpen_Click(object sender, EventArgs e)
        {
            FileOpen();
        }

        private void toolSave_Click(object sender, EventArgs e)
        {
            FileSave();
        }

        private void mnuFileOpen_Click(object sender, EventArgs e)
        {
            FileOpen();
        }
        private void mnuFileSave_Click(object sender, EventArgs e)
        {
            FileSave();
        }

        private void mnuFileSaveAs_Click(object sender, EventArgs e)
        {
            FileSaveAs();
        }

        private void mnuFileClose_Click(object sender, EventArgs e)
        {
            FileClose();
        }

        private void mnuOptions_Click(object sender, EventArgs e)
        {
            ShowOptions();
        }
        #endregion


        #region gui events

        /// <summary>
        /// Order matters: config folders and settings upgrades come before settings are read, the
        /// splash must return OK or the form closes, and tmNewFile starts only after recent files
        /// load, because its tick reads the recent menu.
        /// </summary>
        private void frmMain_Load(object sender, EventArgs e)
        {
            // create config folders if they don't exist
            Program.CheckConfigFiles();

            // some assemblies aren't upgraded in a rolling release
            if (!Messages.Default.AppUpgraded)
            {
                // Upgrade copies values from the previous version's settings; the flag, saved at
                // once, stops it repeating on later starts.
                Messages.Default.Upgrade();
                Messages.Default.AppUpgraded = true;
                Messages.Default.Save();
            }

            if (!global::IxtaVik.Properties.Settings.Default.AppUpgraded)
            {
                global::IxtaVik.Properties.Settings.Default.Upgrade();
                global::IxtaVik.Properties.Settings.Default.AppUpgraded = true;
                global::IxtaVik.Properties.Settings.Default.Save();
            }
 
            // check custom apps file is there and populated
            Defs.ConfiguredApps customApps = new ConfiguredApps();
            // If the apps definition file has no Application rows, defaults are filled in and
            // written back, so the next start finds it populated.
            customApps.ReadXml(Program.ConfigPath + @"\APPSDefinitions\defaultAPPS.xml");
            if (customApps.Application.Rows.Count == 0)
            {
                Program.InitExternalApps(ref customApps);
                customApps.WriteXml(Program.ConfigPath + @"\APPSDefinitions\defaultAPPS.xml");
            }

            
            frmSplash frmSplash = new frmSplash(true);

            // initialize features
            Program.SAQFeatures = new Features("SAQ");
            // initialize license
            if (frmSplash.ShowDialog() != DialogResult.OK)
            {
                // Closing during Load ends the app without showing the window; return skips the
                // remaining setup.
                Close();
                return;
            }
            UpdateFormsState();

            RefreshRecentFiles();

            // this works around an MDIParent issue.
            tmNewFile.Enabled = true;

            // Only a Professional license honours the saved ShowWebPanel choice; any other license
            // forces the panel on.
            if (Program.SAQLicense.Key.LicenseType != "Professional")
            {
                mnuWebPanel.Checked = true;
            }
            else
            {
                mnuWebPanel.Checked = Properties.Settings.Default.ShowWebPanel;
            }

            // Height starts at 0; DocumentCompleted raises it to WEBPANELHEIGHT only if the loaded
            // page passes HasWebConnector.
            pnlWeb.Height = 0;
            if (mnuWebPanel.Checked)
            {
                // Reload true starts navigation now; the background check may then replace the
                // page with the local offline page.
                ShowWebPanel(false, true);
                // is the web site online?
                // if not load a default page into the web panel
                bgOnlineCheck.RunWorkerAsync();
            }
            else
            {
                HideWebPanel(false);    
            }
        }

        private void bgwWeb_DoWork(object sender, DoWorkEventArgs e)
        {

        }
        #endregion

        #region private methods
        /// <summary>
        /// This method removes unknown toolStrips and joins the appropriate toolStrip to the parent form
        /// </summary>
        private void PrepareQuery()
        {
            // Child toolbars are removed before the point is measured, so the new one joins right
            // after the last remaining strip; e.g. barMain alone at Left 3 and width 87 gives
            // point (91, 0).
            CleanUpToolbar();
            Point point = GetLastToolStripPoint();
            // Any other active child, or none, leaves only barMain on the panel. A strip joins
            // undocked, at its own width: Mono puts one still docked across its window, and so
            // too wide for barMain's row, in a row of its own.
            if (ActiveMdiChild is frmQuery)
            {
                (ActiveMdiChild as frmQuery).barQuery.Dock = DockStyle.None;
                this.toolStripContainer1.TopToolStripPanel.Join((ActiveMdiChild as frmQuery).barQuery, point);
            }
            else if (ActiveMdiChild is frmBrowser)
            {
                (ActiveMdiChild as frmBrowser).barBrowser.Dock = DockStyle.None;
                this.toolStripContainer1.TopToolStripPanel.Join((ActiveMdiChild as frmBrowser).barBrowser, point);
            }
            else if (ActiveMdiChild is frmFeature)
            {
                (ActiveMdiChild as frmFeature).barFeature.Dock = DockStyle.None;
                this.toolStripContainer1.TopToolStripPanel.Join((ActiveMdiChild as frmFeature).barFeature, point);
            }


        }

        /// <summary>
        /// This removes all the toolStrips that are currently on the panel, but were not instantiated by the main form.
        /// </summary>
        private void CleanUpToolbar()
        {
            // Matches only the three child toolbar names, so barMain is never removed here.
            foreach (Control ctrl in this.toolStripContainer1.TopToolStripPanel.Controls)
            {
                if (ctrl is ToolStrip)
                {
                    if (ctrl.Name == "barQuery" || ctrl.Name=="barBrowser" || ctrl.Name=="barFeature")
                        this.toolStripContainer1.TopToolStripPanel.Controls.Remove(ctrl);
                }
            }
        }

        /// <summary>
        /// Unlike CleanUpToolbar, removes a barQuery only if it is this window's own strip, so
        /// another query's toolbar stays.
        /// </summary>
        private void CleanUpQuery(frmQuery query)
        {
            foreach (Control ctrl in this.toolStripContainer1.TopToolStripPanel.Controls)
            {
                if (ctrl is ToolStrip)
                {
                    if (ctrl.Name == "barQuery" && ctrl == query.barQuery)
                        this.toolStripContainer1.TopToolStripPanel.Controls.Remove(ctrl);
                }
            }
        }

        /// <summary>
        /// Same rule as CleanUpQuery, applied to a browser window's barBrowser.
        /// </summary>
        public void CleanUpBrowser(frmBrowser browser)
        {
            foreach (Control ctrl in this.toolStripContainer1.TopToolStripPanel.Controls)
            {
                if (ctrl is ToolStrip)
                {
                    if (ctrl.Name == "barBrowser" && ctrl == browser.barBrowser)
                        this.toolStripContainer1.TopToolStripPanel.Controls.Remove(ctrl);
                }
            }
        }

        /// <summary>
        /// Same rule as CleanUpQuery, applied to a feature window's barFeature.
        /// </summary>
        public void CleanUpFeature(frmFeature feature)
        {
            foreach (Control ctrl in this.toolStripContainer1.TopToolStripPanel.Controls)
            {
                if (ctrl is ToolStrip)
                {
                    if (ctrl.Name == "barFeature" && ctrl == feature.barFeature)
                        this.toolStripContainer1.TopToolStripPanel.Controls.Remove(ctrl);
                }
            }
        }

        /// <summary>
        /// This method updates the form
        /// </summary>
        private void UpdateFormsState()
        {
            // Feature menu shows only under a Community license; the Window menu and Close All
            // need at least one child.
            mnuFeature.Visible = global::IxtaVik.Program.SAQLicense.Key.LicenseType == "Community";
            mnuWindow.Visible = (MdiChildren.Length > 0);
            mnuFileCloseAll.Enabled = (MdiChildren.Length > 0);

            // Save As is enabled for any IAppForm; Save is left to query_OnEditorChanged, which
            // knows whether there are changes, while other children turn all save controls off.
            if (ActiveMdiChild is IAppForm)
            {
                mnuFileSaveAs.Enabled = true;
            }
            else
            {
                mnuFileSave.Enabled = false;
                mnuFileSaveAs.Enabled = false;
                toolSave.Enabled = false;
            }
        }

        // this returns the last point on the last toolbar
        private Point GetLastToolStripPoint()
        {
            // Takes the last control in the top panel; barMain is never removed by this class, so
            // the panel is never empty here.
            Control ctrl = this.toolStripContainer1.TopToolStripPanel.Controls[this.toolStripContainer1.TopToolStripPanel.Controls.Count - 1];
            // One pixel past the right edge of that strip, on the same row.
            return new Point(ctrl.Left + ctrl.Width + 1, ctrl.Top);
        }
        #endregion
        #endregion

        private void menuRecentFiles_Click(object sender, EventArgs e)
        {

        }

        private void mnuFileCloseAll_Click(object sender, EventArgs e)
        {
            CloseAll();
        }

        private void aboutToolStripMenuItem_Click(object sender, EventArgs e)
        {
            frmAbout frmAbout = new frmAbout();
            frmAbout.ShowDialog();
        }

        private void mnuLicensing_Click(object sender, EventArgs e)
        {
            NewSplashForm();
        }

        private void mnuWebPanel_Click(object sender, EventArgs e)
        {
            UpdateWebPanelStatus();
        }

        /// <summary>
        /// A browser already in pnlWeb is reused; otherwise a new one is created and wired, as
        /// happens after el_Click moves the old one into a child window.
        /// </summary>
        private void ShowWebPanel(bool PersistState,bool ReloadPanel)
        {
            // create web connection
            if (pnlWeb.Controls.Count != 0)
            {
                m_WebPromo = pnlWeb.Controls[0] as WebBrowser;
            }
            else
            {
                m_WebPromo = new WebBrowser();
                pnlWeb.Controls.Add(m_WebPromo);
                m_WebPromo.DocumentCompleted += new WebBrowserDocumentCompletedEventHandler(m_WebPromo_DocumentCompleted);
                m_WebPromo.Dock = DockStyle.Fill;         
                m_WebPromo.Visible = true;
            }

            // When reloading, the height is left for DocumentCompleted to set after the title
            // check; without a reload the page is already there, so the panel is shown at once.
            if (ReloadPanel)
            {
                m_WebPromo.Navigate(Program.GetNewSessionURL("panel.aspx"));
                m_WebLoaded = true;
            }
            else
            {
                pnlWeb.Height = WEBPANELHEIGHT;
            }
            
            // PersistState is true only from the menu toggle, so startup and page-driven changes
            // never overwrite the saved preference.
            if (PersistState)
            {
                Properties.Settings.Default.ShowWebPanel = true;
                Properties.Settings.Default.Save();
            }

        }

        private void HideWebPanel(bool PersistState)
        {
            // Also unchecks the menu, so after a failed title check the menu matches the hidden
            // panel.
            pnlWeb.Height = 0;
            mnuWebPanel.Checked = false;
            
            if (PersistState)
            {
                Properties.Settings.Default.ShowWebPanel = false;
                Properties.Settings.Default.Save();
            }
        }

        private void UpdateWebPanelStatus()
        {
            // Without a Professional license, unchecking is refused with an error and the check
            // restored, so the code below shows the panel again.
            if (Program.SAQLicense.Key.LicenseType != "Professional")
            {
                if (!mnuWebPanel.Checked)
                {
                    Program.ShowError("The web panel can only be hidden in a fully-licensed application.");
                    mnuWebPanel.Checked = true;
                }
            }

            // m_WebLoaded false means navigate again; true means only restore the height.
            if (mnuWebPanel.Checked)
                ShowWebPanel(true, !m_WebLoaded);
            else
                HideWebPanel(true);
        }

        private bool HasWebConnector()
        {
            // A missing document counts as no match; the title is lower-cased before the substring
            // test, so the check ignores case.
            if (m_WebPromo.Document == null) return false;

            return (m_WebPromo.Document.Title.ToLower().Contains("peldelia query"));
        }

        private void m_WebPromo_DocumentCompleted(object sender, WebBrowserDocumentCompletedEventArgs e)
        {
            // A page without the title marker hides the panel and clears m_WebLoaded, so the next
            // menu toggle reloads it.
            if (m_WebPromo.Document != null)
            {
                HtmlDocument doc = m_WebPromo.Document;
                if (!HasWebConnector()) 
                {
                    HideWebPanel(false);
                    m_WebLoaded = false;
                    return;
                }
                else
                {
                    pnlWeb.Height = WEBPANELHEIGHT;
                }

                // add an event handler for all 'a' elements starting with action
                foreach (HtmlElement el in doc.All)
                {
                    // Every element, not only links, whose Id contains "_act" at any position gets
                    // el_Click.
                    if (el.Id != null)
                    {
                        if (el.Id.IndexOf("_act") > -1)
                        {
                            el.Click += new HtmlElementEventHandler(el_Click);
                        }
                    }
                }
            }
        }

        private void el_Click(object sender, HtmlElementEventArgs e)
        {
            if (m_WebPromo.Document != null)
            {
                HtmlDocument doc = m_WebPromo.Document;

                // remove the click event handlers
                foreach (HtmlElement el in doc.All)
                {
                    // Handlers on elements whose Id contains "_act", the ones given el_Click, are
                    // detached before the browser moves.
                    if (el.Id != null)
                    {
                        if (el.Id.IndexOf("_act") > -1)
                        {
                            el.Click -= new HtmlElementEventHandler(el_Click);
                        }
                    }
                }
            }


            // remove doc complete event handler
            m_WebPromo.DocumentCompleted -= new WebBrowserDocumentCompletedEventHandler(m_WebPromo_DocumentCompleted);

            // DocumentCompleted is detached first, so later navigation in the child window no
            // longer resizes or hides the main panel; the browser is then taken out of pnlWeb and
            // rehosted in a maximised frmBrowser, where the clicked page continues.
            pnlWeb.Controls.RemoveAt(0);


            frmBrowser frmWeb = new frmBrowser();
            frmWeb.pnlWeb.Controls.Add(m_WebPromo);

            frmWeb.MdiParent = this;
            frmWeb.WindowState = FormWindowState.Maximized;
            frmWeb.Disposed += new EventHandler(form_Disposed);
            frmWeb.Show();

            // With m_WebLoaded cleared and the panel empty, ShowWebPanel creates a fresh browser
            // and loads the panel page again.
            m_WebLoaded = false;

            if (mnuWebPanel.Checked)
                ShowWebPanel(false, true);
        }

        private void frmMain_FormClosing(object sender, FormClosingEventArgs e)
        {
        }

        // every 60 seconds check back and keep the session alive
        private void tmWebStatus_Tick(object sender, EventArgs e)
        {
            // Skips when the panel is hidden, never created or has no document; otherwise calls
            // the page's CheckBack script function.
            if (!mnuWebPanel.Checked)
                return;

            if (m_WebPromo == null)
                return;

            HtmlDocument doc = m_WebPromo.Document;
            if (doc == null)
                return;
                       
            doc.InvokeScript("CheckBack");
                
        }

        private void mnuReportABug_Click(object sender, EventArgs e)
        {
            NewWebForm("ReportBug.aspx");
        }

        private void mnuFeatures_Click(object sender, EventArgs e)
        {
            NewFeatureForm();
        }

        private void bgOnlineCheck_DoWork(object sender, DoWorkEventArgs e)
        {
            // Runs on a worker thread; only the boolean result is passed back to the UI thread.
            e.Result = Web.IsPeldeLiaOnline;
        }

        private void bgOnlineCheck_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {

            // A false result points the panel browser at Offline.htm in the current working
            // directory.
            if (!(bool)e.Result)
            {
                m_WebPromo.Navigate(System.Environment.CurrentDirectory + @"\Offline.htm");
            }            
        }

        private void mnuResetDialogs_Click(object sender, EventArgs e)
        {
            // Only Yes proceeds; No and Cancel both leave the settings untouched.
            if (MessageBox.Show("Are you sure you want to reset all dialogs?",
                          "Confirm Reset",
                          MessageBoxButtons.YesNoCancel, 
                          MessageBoxIcon.Question) == DialogResult.Yes)
            {

                // Every value in the Messages settings is set to true, then all are saved
                // together.
                foreach (SettingsPropertyValue setting in Properties.Messages.Default.PropertyValues)
                {
                    setting.PropertyValue = true;
                }

                Properties.Messages.Default.Save();

                Program.ShowSuccess("All dialogs have been reset");
            }
        }

        private void tmNewFile_Tick(object sender, EventArgs e)
        {
            // Disabling first makes the tick run once, after Load has finished and the window is
            // up.
            tmNewFile.Enabled = false;

            // if there are no recent files, just create new
            if (menuRecentFiles.DropDownItems.Count == 0)
            {
                FileNew();
                return;
            }
                
            // if there are recent files, show the startup dialog
            frmStartup frmStartup = new frmStartup();

            // The startup list copies the recent menu texts in the same order, most recent first.
            foreach (ToolStripItem ts in menuRecentFiles.DropDownItems) 
            {
                frmStartup.lstRecentFiles.Items.Add(ts.Text);
            }

            // Cancel opens nothing, No opens the selected recent file, Yes opens a blank query.
            switch (frmStartup.ShowDialog())
            {
                case DialogResult.Cancel:
                    return;
                case DialogResult.No:
                    NewQueryWindow(frmStartup.lstRecentFiles.SelectedItem.ToString());
                    break;
                case DialogResult.Yes:
                    FileNew();
                    break;
            }
        }

        #region windows menu methods

        /// <summary>
        /// Layout acts on all MDI children; mnuWindow is the menu strip's MdiWindowListItem, so
        /// open windows are also listed in it.
        /// </summary>
        private void mnuTileHorizontally_Click(object sender, EventArgs e)
        {
            LayoutMdi(MdiLayout.TileHorizontal);
        }

        private void mnuTileVertically_Click(object sender, EventArgs e)
        {
            LayoutMdi(MdiLayout.TileVertical);
        }

        private void mnuCascadeWindows_Click(object sender, EventArgs e)
        {
            LayoutMdi(MdiLayout.Cascade);
        }

        private void mnuCloseAllWindows_Click(object sender, EventArgs e)
        {
            CloseAll();
        }

        #endregion

    }
}
