/*
 * Extends the base query window for SQL Server sessions. The constructor subscribes to connection
 * events, sets a metadata query and reads the batch separator from configuration. The Load handler
 * builds the database dropdown and status labels, which must exist before any metadata arrives.
 * Each metadata result updates the SPID and user labels and moves the dropdown to the current
 * database. A user's pick in the dropdown switches the server database and re-runs the metadata
 * query. The change handler is detached during code-driven selections so they cause no switch.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Data;
using System.IO;
using System.Text;
using IxtaVik.Properties;
using Microsoft.Win32;
using Microsoft.VisualBasic;
using System.Xml.Serialization;
using System.Xml.XPath;



namespace IxtaVik
{
    public class frmQueryMSSQL : IxtaVik.frmQuery
    {
        private ToolStripComboBox m_cbbDB;
        private ToolStripStatusLabel m_toolSPID;
        private ToolStripStatusLabel m_toolUser;
        public frmQueryMSSQL(MITARIXConnection ConnectionObject) : base(ConnectionObject)
        {
            //This call is required by the Windows Form Designer.
            InitializeComponent();

            //Set connection event handlers:
            mitarix.MetaDataGenerated += mitarix_MetaDataGenerated;
            // The single result row is read by column name in mitarix_MetaDataGenerated, so these
            // aliases must stay SPID, CurrentDB and CurrentUser.
            mitarix.MetaSQL = "select @@SPID as SPID,  db_name() as CurrentDB, USER as CurrentUser";
            mitarix.IsConnectedChanged += mitarix_IsConnectedChanged;

            ReadOptions();
        }

        /// <summary>
        /// Reads the batch separator of the SqlServer element of the connection options; run
        /// again when the options change.
        /// </summary>
        protected override void ReadOptions()
        {
            // Set batch separator
            bool decrypt = false;
            string attributeName = "BatchSeparator";
            string defaultValue = "";
            string path = "SqlServer";
            try {
                // The three strings are passed by ref, which is why they are locals and not
                // literals.
                mitarix.BatchSeparator = mitarix.ConfigManager.Conn.GetAttributeString(ref attributeName, ref defaultValue, ref path, ref decrypt);
            } catch (Exception ex) {
                // Only a missing configuration element falls back to GO, detected by the message
                // prefix; any other failure is rethrown and aborts construction.
                if (ex.Message.StartsWith("Configuration element not found")) {
                    mitarix.BatchSeparator = "GO";
                }else {
                    throw;
                }
            }
        }

        //Need to load databases dropdown in Onload because 
        // runtime controls must be inserted into the controls collection (I think that's why):
        private void frmQueryMSSQL_Load(object sender, System.EventArgs e)
        {
            //initialize database dropdown in toolbar
            m_cbbDB = new ToolStripComboBox();
            // DropDownList limits picks to names loaded from the server, so every selection is a
            // real database name.
            m_cbbDB.DropDownStyle = ComboBoxStyle.DropDownList;
            m_cbbDB.SelectedIndexChanged += m_cbbDB_SelectedIndexChanged;

            // The dropdown is added after the existing toolbar items, so it appears at the end of
            // the toolbar.
            barQuery.Items.Add(m_cbbDB);

            //Add SPID and userstatus label to status strip
            m_toolSPID = new ToolStripStatusLabel();
            m_toolSPID.BackColor = Color.Transparent;
            m_toolSPID.ToolTipText = "SQL Server SPID";
            m_toolSPID.BorderSides = ToolStripStatusLabelBorderSides.Right;

            ssQuery.Items.Add(m_toolSPID);


            m_toolUser = new ToolStripStatusLabel();
            m_toolUser.BackColor = Color.Transparent;
            m_toolUser.ToolTipText = "SQL Server user";

            ssQuery.Items.Add(m_toolUser);


            // Attach event handler to base class state change (base being frmQuery, this.OnStateChanged)
            OnStateChanged += frmQueryMSSQL_OnStateChanged;

            //Set language file for the editor (the sql syntax highlighting code)
            System.IO.Stream myStream = new MemoryStream( System.Text.Encoding.Default.GetBytes(Properties.Resources.ActiproSoftware_SQL));
            // The syntax definition is a resource string turned into bytes with the system default
            // encoding before the editor parses it.
            this.editor.Document.LoadLanguageFromXml(myStream, 0);

            this.mnuShowHideResults.ShortcutKeys = System.Windows.Forms.Keys.R|System.Windows.Forms.Keys.Control;
            this.mnuShowHideResults.ShowShortcutKeys = true;
        }

        private void mitarix_IsConnectedChanged()
        {
            if (mitarix.IsConnected) {
                // On connect the dropdown is still unselected, so a found index changes the
                // selection with the change handler attached, which issues the USE and a metadata
                // refresh.
                int IndexCurrentDB = GetCurrentDBIndex(LoadMeta("CurrentDB"));
                if (IndexCurrentDB >= 0) {
                    this.m_cbbDB.SelectedIndex = IndexCurrentDB;
                }

                // Unsubscribing after the first connect means this initial selection happens once
                // per form.
                mitarix.IsConnectedChanged -= mitarix_IsConnectedChanged;
            }
        }

        // When new metadata values are generated from a SQL statement, 
        //  this function runs:
        private void mitarix_MetaDataGenerated()
        {
            // Assumes the metadata query returned at least one row; an empty table throws here.
            DataRow metadr = mitarix.MetaData.Rows[0];

            // Indentifying stuff:
            m_toolSPID.Text = "SPID: " + metadr["SPID"];
            m_toolUser.Text = "User: " + metadr["CurrentUser"];


            // Set database dropdown:
            m_cbbDB.SelectedIndexChanged -= m_cbbDB_SelectedIndexChanged;
            // A database that is null or absent even after a refresh yields -1, which clears the
            // selection.
            m_cbbDB.SelectedIndex = GetCurrentDBIndex(metadr["CurrentDB"]);
            m_cbbDB.SelectedIndexChanged += m_cbbDB_SelectedIndexChanged;
            // The current database is saved so the connect handler can read it back through
            // LoadMeta.
            SaveMeta("CurrentDB", metadr["CurrentDB"].ToString());
        }

        // Get index for a database in the database dropdown
        private int GetCurrentDBIndex(object CurrentDB)
        {
            // No lookup or server query is made for a missing value.
            if (CurrentDB == null || CurrentDB == DBNull.Value) {
                return -1;
            }

            // Return it.  If we can't find it, refresh the dropdown and try again
            int dex = m_cbbDB.FindStringExact(CurrentDB.ToString());
            // A miss reloads the list from the server, which picks up databases created after the
            // list was filled; the second lookup can still return -1.
            if (dex < 0) {
                RefreshDBDropdown();
                dex = m_cbbDB.FindStringExact(CurrentDB.ToString());
            }

            return dex;
        }

        //When form state changes, this functions runs:
        private void frmQueryMSSQL_OnStateChanged(object sender, System.EventArgs e)
        {
            // Enable database chooser dropdown:
            this.m_cbbDB.Enabled = (mitarix.IsConnected && !mitarix.IsBusy);
        }

        // When the database dropdown value changes, this functions runs
        private void m_cbbDB_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            //change database on server:
            string dbName = this.m_cbbDB.SelectedItem.ToString();
            // The name is escaped twice for two contexts: quotes doubled inside the db_id literal,
            // closing brackets doubled inside the bracketed identifier. For O'B] this gives
            // db_id('O''B]') and use [O'B]]]. The db_id check skips the switch if the database no
            // longer exists.
            mitarix.ExecuteAdHoc(string.Format("if db_id('{0}') is not null use [{1}]", dbName.Replace("'", "''"), dbName.Replace("]", "]]")));

            //get metadata and change form title to have database:
            mitarix.ExecuteMetaSQL();

        }

        // Populate database dropdown
        private void RefreshDBDropdown()
        {
            // Clearing and refilling the items drops any current selection, so callers look the
            // index up again afterwards.
            DataTable dt = mitarix.ExecuteAdHoc("select name from master..sysdatabases order by name");

            this.m_cbbDB.Items.Clear();

            foreach (DataRow ldr in dt.Rows) {
                this.m_cbbDB.Items.Add(ldr[0].ToString());
            }
        }

        private void frmQueryMSSQL_KeyDown(object sender, KeyEventArgs e)
        {
            // F5 runs the query whatever modifier keys are held.
            if (e.KeyCode == Keys.F5) {
                DoRunCommand();
                return;
            }

            // Modifiers must be exactly Control, so Ctrl+Shift+E and similar combinations do
            // nothing.
            if (e.Modifiers == Keys.Control) {
                switch (e.KeyCode){
                    case Keys.E:
                        DoRunCommand();
                        return; 

                    case Keys.T:
                        // The tab is looked up by key and switched only if present, so a layout
                        // without it is left unchanged.
                        if (tabOutput.TabPages.ContainsKey("tpgText")) {
                            this.tabOutput.SelectedTab = tabOutput.TabPages["tpgText"] ;
                        }
                        return;

                    case Keys.D:
                        if (tabOutput.TabPages.ContainsKey("tpgGrid")) {
                            this.tabOutput.SelectedTab = tabOutput.TabPages["tpgGrid"];
                        }
                        break;
                }
            }
        }

        #region Windows Form Designer generated code

        //Form overrides dispose to clean up the component list.
        protected override void Dispose(bool disposing)
        {
            // The base form is always disposed, even when the component container is null.
            if (disposing) {
                if ((components != null)) {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.

        private void InitializeComponent()
        {
			this.SuspendLayout();
			//
			//editor
			//
			this.editor.Size = new System.Drawing.Size(821, 315);
			//
			//frmQueryMSSQL
			//
			this.AutoScaleDimensions = new System.Drawing.SizeF(6, 13);
			this.ClientSize = new System.Drawing.Size(821, 703);
			this.KeyPreview = true;
			this.Name = "frmQueryMSSQL";
			this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmQueryMSSQL_KeyDown);
			this.Load += new System.EventHandler(this.frmQueryMSSQL_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        #endregion
    }
}
