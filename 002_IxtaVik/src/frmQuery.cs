/*
 * The query window: an MDI child that runs the editor's SQL on one connection through RenreVan's
 * ResultsetsNET (mitarix) and shows what comes back. The constructor opens the connection on a
 * worker thread; every result of mitarix arrives through BeginInvoke on this form, so its handle
 * is made at once. A run (F5, Ctrl+E or Run) executes the text batch by batch and renders the
 * chosen output type: the result tables go to the Grid page, messages, errors and text output to
 * the Messages page, and the output to a file in the working folder, shown in its own page (HTML,
 * PDF, Word, Excel) when that is embedded. Open in renders the last run again in the chosen type
 * and opens the file in a configured application, or the shell's Open With chooser. The window
 * saves the editor text as a .sql file and its meta data (connection, titles, comments,
 * footnotes) as a sibling .meta file. The editor's font comes from defaultEDITOR.xml; when the
 * options are saved, the window reads its definitions again.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using IxtaVik.Defs;
using IxtaVik.GlobalTypes;
using IxtaVik.Properties;
using RenreVan;

namespace IxtaVik
{
    public partial class frmQuery : Form, IAppForm
    {
        #region Fields
        /// <summary>
        /// Numbers the windows, so an unsaved query is called Query1, Query2 and so on.
        /// </summary>
        private static int m_QueryCount;
        /// <summary>
        /// Runs the SQL and renders its output; it reports back on this form's thread.
        /// </summary>
        protected internal ResultsetsNET mitarix;
        protected MITARIXConnection m_Connection;
        /// <summary>
        /// The window where titles, comments and footnotes are edited; it holds the .meta data.
        /// </summary>
        internal frmMeta m_MetaForm;
        private string m_FullFilePath = "";
        private string m_ShortFileName;
        /// <summary>
        /// The editor text as last loaded or saved; HasChanges compares the editor with it.
        /// </summary>
        private string m_SavedText = "";
        /// <summary>
        /// Set by a run, so the grid is refilled once the run has ended.
        /// </summary>
        private bool m_Executing;
        /// <summary>
        /// Set by Open in until the output it asked for arrives; m_OpenIn is the application, null
        /// for the shell's Open With chooser.
        /// </summary>
        private bool m_OpenInPending;
        private ExternalApp m_OpenIn;
        /// <summary>
        /// The last file written for each output type, e.g. "PDF" gives ...\Query1.pdf.
        /// </summary>
        private Dictionary<string, string> m_OutputFiles = new Dictionary<string, string>();
        #endregion

        public event EventHandler OnStateChanged;
        public event EventHandler OnSaveComplete;
        public event EventHandler OnEditorChanged;

        public frmQuery(MITARIXConnection ConnectionObject)
        {
            InitializeComponent();
            m_Connection = ConnectionObject;
            m_QueryCount++;
            m_ShortFileName = "Query" + m_QueryCount;
            UpdateTitle();
            m_MetaForm = new frmMeta();
            m_MetaForm.MetaChanged += new EventHandler(m_MetaForm_MetaChanged);
            cbbOutput.SelectedIndex = 0;

            mitarix = new ResultsetsNET();
            mitarix.ConfigManager = new CfgsNET(Program.ConfigPath);
            mitarix.StatusChanged += mitarix_StateChanged;
            mitarix.ActionChanged += mitarix_StateChanged;
            mitarix.IsBusyChanged += mitarix_StateChanged;
            mitarix.IsConnectedChanged += mitarix_StateChanged;
            mitarix.LastActionDurationChanged += mitarix_StateChanged;
            mitarix.DBMessageChanged += mitarix_DBMessageChanged;
            mitarix.DBErrorChanged += mitarix_ErrorChanged;
            mitarix.LastErrorChanged += mitarix_ErrorChanged;
            mitarix.OutputGenerated += mitarix_OutputGenerated;
            mitarix.WorkingFolder = Application.LocalUserAppDataPath;
            // A line holding only GO ends a batch; frmQueryMSSQL reads its own from the options.
            mitarix.BatchSeparator = "GO";
            mitarix.InitCaller(this);
            Synchronization.Changed += new EventHandler(Synchronization_Changed);

            InitTabPages();
            InitOpenInMenu();
            LoadEditorFont();

            // The worker threads call BeginInvoke on this form, which needs a handle for it.
            CreateHandle();
            try
            {
                // A provider that cannot be loaded, or a string it refuses, leaves the window open
                // with the error in its messages.
                mitarix.InitDataAccess(m_Connection.Parts["Provider"].ToString());
                mitarix.ConnectionString = m_Connection.ConnectionString;
                mitarix.BeginOpen();
            }
            catch (Exception ex)
            {
                ShowError(ex.Message);
            }
        }

        #region Properties
        /// <summary>
        /// The path of the .sql file. Setting it takes the editor's text as saved, since frmMain
        /// sets it right after loading the file.
        /// </summary>
        public string FullFilePath
        {
            get { return m_FullFilePath; }
            set
            {
                m_FullFilePath = value;
                m_SavedText = editor.Text;
                if (OnEditorChanged != null)
                    OnEditorChanged(this, EventArgs.Empty);
            }
        }

        /// <summary>
        /// The file name without folder and extension, shown in the title.
        /// </summary>
        public string ShortFileName
        {
            get { return m_ShortFileName; }
            set
            {
                m_ShortFileName = value;
                UpdateTitle();
            }
        }

        /// <summary>
        /// The output file's extension for each output type.
        /// </summary>
        private static string GetExtension(string GridType)
        {
            switch (GridType)
            {
                case "HTML": return ".html";
                case "PDF": return ".pdf";
                case "Word": return ".rtf";
                case "Excel": return ".xls";
                case "CSV": return ".csv";
                default: return ".txt";
            }
        }
        #endregion

        #region IAppForm Members
        /// <summary>
        /// True when the editor text differs from the saved text or a title, comment or footnote
        /// was edited since the last load or save.
        /// </summary>
        public bool HasChanges()
        {
            return editor.Text != m_SavedText || m_MetaForm.dsMeta.ResultsetMeta.GetChanges() != null;
        }
        #endregion

        #region Methods
        private void UpdateTitle()
        {
            Text = m_ShortFileName + " - " + m_Connection.ConnectionDescription;
        }

        /// <summary>
        /// Runs the editor's text and renders the chosen output type.
        /// </summary>
        public void DoRunCommand()
        {
            txtText.Clear();
            mitarix.ResultsetMeta = m_MetaForm.dsMeta.ResultsetMeta;
            m_Executing = true;
            try
            {
                mitarix.BeginExecute(editor.Text, cbbOutput.Text);
            }
            catch (Exception ex)
            {
                m_Executing = false;
                ShowError(ex.Message);
            }
        }

        /// <summary>
        /// Renders the last run again in the chosen output type.
        /// </summary>
        private void GenerateOutput()
        {
            mitarix.ResultsetMeta = m_MetaForm.dsMeta.ResultsetMeta;
            try
            {
                mitarix.BeginGenerateOutput(cbbOutput.Text);
            }
            catch (Exception ex)
            {
                m_OpenInPending = false;
                ShowError(ex.Message);
            }
        }

        /// <summary>
        /// Builds the output pages: HTML always shows its output; PDF when a program for .pdf
        /// files is registered, Word and Excel when the options embed them; otherwise the page
        /// tells where the output went. frmMain runs it again after the options dialog.
        /// </summary>
        public void InitTabPages()
        {
            InitOutputPage("tpgHTML", "HTML", true, null);
            if (Reg.GetAppBasedOnExtension("pdf") != null)
                InitOutputPage("tpgPDF", "PDF", true, null);
            else
                InitOutputPage("tpgPDF", "PDF", false, Web.AcrobatNotEmbeddedURL);
            InitOutputPage("tpgWord", "Word", Messages.Default.WordEmbed, Messages.Default.WordEmbed ? null : Web.WordNotEmbeddedURL);
            InitOutputPage("tpgExcel", "Excel", Messages.Default.ExcelEmbed, Messages.Default.ExcelEmbed ? null : Web.ExcelNotEmbeddedURL);
        }

        /// <summary>
        /// Adds the page with its browser if it is missing, and records in its Tag whether the
        /// output is embedded.
        /// </summary>
        private void InitOutputPage(string Key, string GridType, bool Embedded, string NotEmbeddedURL)
        {
            if (!tabOutput.TabPages.ContainsKey(Key))
            {
                tabOutput.TabPages.Add(Key, GridType);
                WebBrowser web = new WebBrowser();
                web.Dock = DockStyle.Fill;
                tabOutput.TabPages[Key].Controls.Add(web);
            }
            TabPage page = tabOutput.TabPages[Key];
            page.Tag = Embedded;
            if (!Embedded)
                Navigate(page, NotEmbeddedURL);
            else if (m_OutputFiles.ContainsKey(GridType))
                Navigate(page, m_OutputFiles[GridType]);
        }

        /// <summary>
        /// Shows the address in the page's browser; the page's ToolTipText keeps it.
        /// </summary>
        private void Navigate(TabPage Page, string Address)
        {
            Page.ToolTipText = Address;
            (Page.Controls[0] as WebBrowser).Navigate(Address);
        }

        /// <summary>
        /// Lists the applications of defaultAPPS.xml, with their icons, and Other for the shell's
        /// Open With chooser. frmMain runs it again after the options dialog.
        /// </summary>
        public void InitOpenInMenu()
        {
            ddOpenIn.DropDownItems.Clear();
            ConfiguredApps apps = new ConfiguredApps();
            apps.ReadXml(Program.ConfigPath + @"\APPSDefinitions\defaultAPPS.xml");
            foreach (DataRow row in apps.Application.Rows)
            {
                ExternalApp app = new ExternalApp(row["Name"].ToString(), row["Executable"].ToString());
                ToolStripItem item = ddOpenIn.DropDownItems.Add(app.Name, File.Exists(app.Executable) ? Program.GetImageFromFile(app.Executable) : null, mnuOpenIn_Click);
                item.Tag = app;
            }
            if (ddOpenIn.DropDownItems.Count > 0)
                ddOpenIn.DropDownItems.Add(new ToolStripSeparator());
            ddOpenIn.DropDownItems.Add("Other...", null, mnuOpenIn_Click);
        }

        /// <summary>
        /// Writes the output of the last rendering to the working folder, e.g. Query1.pdf, and
        /// returns the file's path.
        /// </summary>
        private string WriteOutput()
        {
            string GridType = mitarix.GridType;
            string file = Path.Combine(mitarix.WorkingFolder, m_ShortFileName + GetExtension(GridType));
            // Excel output is the workbook's bytes; the others are text, written byte for byte.
            if (GridType == "Excel")
                File.WriteAllBytes(file, (byte[])mitarix.Output);
            else
                File.WriteAllText(file, mitarix.OutputString, Encoding.Default);
            m_OutputFiles[GridType] = file;
            return file;
        }

        /// <summary>
        /// Opens the file in the application chosen in Open in, or in the shell's chooser.
        /// </summary>
        private void OpenOutput(string File)
        {
            try
            {
                if (m_OpenIn == null)
                    Program.ShowOpenWith(File);
                else
                    Process.Start(m_OpenIn.Executable, "\"" + File + "\"");
            }
            catch (Exception ex)
            {
                ShowError(ex.Message);
            }
        }

        /// <summary>
        /// One read-only grid per result table, the first on top.
        /// </summary>
        private void ShowResults()
        {
            while (pnlGrid.Controls.Count > 0)
                pnlGrid.Controls[0].Dispose();
            // Controls docked to the top stack in reverse order of adding.
            for (int i = mitarix.Tables.Count - 1; i >= 0; i--)
            {
                DataGridView grid = new DataGridView();
                grid.Dock = DockStyle.Top;
                grid.Height = 200;
                grid.ReadOnly = true;
                grid.AllowUserToAddRows = false;
                grid.DataSource = mitarix.Tables[i];
                pnlGrid.Controls.Add(grid);
            }
            lblRows.Text = mitarix.TotalRows + " row(s)";
            if (mitarix.Tables.Count > 0)
                tabOutput.SelectedTab = tpgGrid;
        }

        private void ShowMessage(string Message)
        {
            txtText.AppendText(Message + Environment.NewLine);
        }

        /// <summary>
        /// Errors go to the messages, which are brought to the front.
        /// </summary>
        private void ShowError(string Message)
        {
            ShowMessage(Message);
            tabOutput.SelectedTab = tpgText;
        }

        /// <summary>
        /// The MetaValue of the OtherMeta row named MetaName, or null when there is none.
        /// </summary>
        protected object LoadMeta(string MetaName)
        {
            DataRow[] rows = m_MetaForm.dsMeta.OtherMeta.Select("MetaName='" + MetaName.Replace("'", "''") + "'");
            if (rows.Length > 0)
                return rows[0]["MetaValue"];
            return null;
        }

        /// <summary>
        /// Sets the OtherMeta row named MetaName, adding it when there is none.
        /// </summary>
        protected void SaveMeta(string MetaName, string MetaValue)
        {
            DataRow[] rows = m_MetaForm.dsMeta.OtherMeta.Select("MetaName='" + MetaName.Replace("'", "''") + "'");
            if (rows.Length > 0)
                rows[0]["MetaValue"] = MetaValue;
            else
                m_MetaForm.dsMeta.OtherMeta.Rows.Add(MetaName, MetaValue);
        }

        /// <summary>
        /// Saves to FullFilePath, or asks for a file when the query has none yet.
        /// </summary>
        public void Save()
        {
            if (m_FullFilePath == "")
            {
                SaveAs();
                return;
            }
            // The .meta file shares the folder and base name, e.g. C:\q\sales.sql gives
            // C:\q\sales.meta, which frmMain reads when the file is opened again.
            StreamWriter sw = new StreamWriter(m_FullFilePath);
            sw.Write(editor.Text);
            sw.Close();
            SaveMeta("ConnectionDescription", m_Connection.ConnectionDescription);
            m_MetaForm.dsMeta.WriteXml(Path.Combine(Path.GetDirectoryName(m_FullFilePath), Path.GetFileNameWithoutExtension(m_FullFilePath) + ".meta"));
            m_MetaForm.dsMeta.AcceptChanges();
            m_SavedText = editor.Text;
            if (OnSaveComplete != null)
                OnSaveComplete(this, EventArgs.Empty);
            if (OnEditorChanged != null)
                OnEditorChanged(this, EventArgs.Empty);
        }

        /// <summary>
        /// Asks for a file name and saves there; Cancel saves nothing.
        /// </summary>
        public void SaveAs()
        {
            sfdQuery.InitialDirectory = Program.GetDefaultDir();
            sfdQuery.FileName = m_ShortFileName;
            if (sfdQuery.ShowDialog() == DialogResult.OK)
            {
                FullFilePath = sfdQuery.FileName;
                ShortFileName = Path.GetFileNameWithoutExtension(sfdQuery.FileName);
                Save();
            }
        }

        /// <summary>
        /// F5 and Ctrl+E run the query from anywhere in the window.
        /// </summary>
        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            if (keyData == Keys.F5 || keyData == (Keys.Control | Keys.E))
            {
                DoRunCommand();
                return true;
            }
            return base.ProcessCmdKey(ref msg, keyData);
        }

        /// <summary>
        /// Sets the editor's font from the Font element (Name, Size) of defaultEDITOR.xml.
        /// </summary>
        private void LoadEditorFont()
        {
            DataSet cfg = new DataSet();
            cfg.ReadXml(Program.ConfigPath + @"\EDITORDefinitions\defaultEDITOR.xml");
            DataRow font = cfg.Tables["Font"].Rows[0];
            editor.Font = new Font(font["Name"].ToString(), Convert.ToSingle(font["Size"], CultureInfo.InvariantCulture));
        }

        /// <summary>
        /// A running worker reports to this form, so it is cancelled and waited for before the
        /// form goes, while its handle still takes the worker's messages; then the connection is
        /// closed. Runs when the form closes, and when it is disposed without closing.
        /// </summary>
        private void CloseConnection()
        {
            // Without a handle, as when the main window is disposed first, nothing can arrive.
            if (!IsHandleCreated)
                return;
            if (mitarix.IsBusy)
            {
                mitarix.Cancel();
                while (mitarix.IsBusy)
                {
                    Application.DoEvents();
                    Thread.Sleep(20);
                }
            }
            if (mitarix.IsConnected)
                mitarix.CloseConnection();
        }

        /// <summary>
        /// Re-reads what the window takes from the options when they change; the base reads
        /// nothing beyond the definitions that every output reads afresh.
        /// </summary>
        protected virtual void ReadOptions()
        {
        }
        #endregion

        #region Events
        /// <summary>
        /// Status, action, busy, connection and duration changes all refresh the status strip and
        /// the commands, and tell frmMain; when a run has ended its results are shown.
        /// </summary>
        private void mitarix_StateChanged()
        {
            // Results queued before the window closed can still arrive after it is gone.
            if (IsDisposed) return;
            lblStatus.Text = string.IsNullOrEmpty(mitarix.Action) ? mitarix.Status : mitarix.Action;
            lblDuration.Text = mitarix.LastActionDuration.ToString();
            btnRun.Enabled = mnuRun.Enabled = mitarix.IsConnected && !mitarix.IsBusy;
            btnCancel.Enabled = mnuCancel.Enabled = mitarix.IsBusy;
            if (!mitarix.IsBusy)
            {
                if (m_Executing)
                {
                    m_Executing = false;
                    ShowResults();
                }
                m_OpenInPending = false;
            }
            if (OnStateChanged != null)
                OnStateChanged(this, EventArgs.Empty);
        }

        private void mitarix_DBMessageChanged()
        {
            if (IsDisposed) return;
            ShowMessage(mitarix.DBMessage);
        }

        private void mitarix_ErrorChanged()
        {
            if (IsDisposed) return;
            ShowError(mitarix.LastError);
        }

        /// <summary>
        /// Writes the output to its file and shows it: in its page when embedded, text and CSV in
        /// the messages; then opens it when Open in asked for it.
        /// </summary>
        private void mitarix_OutputGenerated()
        {
            if (IsDisposed) return;
            string file = WriteOutput();
            if (mitarix.GridType == "CSV" || mitarix.GridType == "Text")
                ShowMessage(mitarix.OutputString);
            else if ((bool)tabOutput.TabPages["tpg" + mitarix.GridType].Tag)
                Navigate(tabOutput.TabPages["tpg" + mitarix.GridType], file);
            if (m_OpenInPending)
            {
                m_OpenInPending = false;
                OpenOutput(file);
            }
        }

        private void btnRun_Click(object sender, EventArgs e)
        {
            DoRunCommand();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            mitarix.Cancel();
        }

        private void mnuOpenIn_Click(object sender, EventArgs e)
        {
            m_OpenIn = (sender as ToolStripItem).Tag as ExternalApp;
            m_OpenInPending = true;
            GenerateOutput();
        }

        private void btnMeta_Click(object sender, EventArgs e)
        {
            m_MetaForm.ShowDialog(this);
        }

        private void mnuShowHideResults_Click(object sender, EventArgs e)
        {
            scQuery.Panel2Collapsed = !scQuery.Panel2Collapsed;
        }

        private void editor_TextChanged(object sender, EventArgs e)
        {
            if (OnEditorChanged != null)
                OnEditorChanged(this, EventArgs.Empty);
        }

        private void m_MetaForm_MetaChanged(object sender, EventArgs e)
        {
            if (OnEditorChanged != null)
                OnEditorChanged(this, EventArgs.Empty);
        }

        /// <summary>
        /// The next run and output read the saved definitions, and the editor takes its font.
        /// </summary>
        private void Synchronization_Changed(object sender, EventArgs e)
        {
            mitarix.ConfigManager = new CfgsNET(Program.ConfigPath);
            LoadEditorFont();
            ReadOptions();
        }

        private void frmQuery_FormClosing(object sender, FormClosingEventArgs e)
        {
            CloseConnection();
        }
        #endregion
    }
}
