/*
 * The connection dialog shown before a query window opens. It offers the database types that
 * frmMain opens a window for, each with the provider name ResultsetsNET.InitDataAccess takes, and
 * shows the panel that builds the connection string: ucSqlServerMdf for an MDF file, the plain
 * ucConnection, where the string is typed by hand, for the rest. OK is enabled only while the
 * panel IsValid. Connections made through the dialog are kept by description in
 * <ConfigPath>\CONNDefinitions\Connections.xml, so the recent list, and InitialConnection (the
 * description a .meta file holds), bring a connection back with its type and panel.
 */
using System;
using System.Collections;
using System.Data;
using System.IO;
using System.Windows.Forms;

namespace IxtaVik
{
    public class frmConnect : Form
    {
        /// <summary>
        /// The database types offered and their providers.
        /// </summary>
        private static readonly string[,] ConnectionTypes = {
            {"Microsoft SQL Server", "SqlClient"},
            {"Microsoft SQL Server MDF", "SqlClient"},
            {"Microsoft Access", "Odbc"},
            {"Oracle", "OracleClient"},
            {"MySQL", "Connector/Net 5.0"},
            {"IBM DB2", "IBM .NET Data Provider"},
            {"DBase", "Odbc"},
            {"Text", "Odbc"},
            {"Excel", "Odbc"},
            {"Active Directory", "OleDb"}};

        private ucConnection m_Panel;
        private MITARIXConnection m_Connection;
        private string m_InitialConnection = "";
        /// <summary>
        /// The saved connections: one row per part, with Description, Type, Name and Value (the
        /// value obscured with Program.EncryptString, since parts hold passwords).
        /// </summary>
        private DataSet m_Saved;

        public frmConnect()
        {
            InitializeComponent();
            for (int i = 0; i < ConnectionTypes.GetLength(0); i++)
                cbbType.Items.Add(ConnectionTypes[i, 0]);
        }

        /// <summary>
        /// The description of the connection to preselect, e.g. from a .meta file.
        /// </summary>
        public string InitialConnection
        {
            get { return m_InitialConnection; }
            set { m_InitialConnection = value; }
        }

        /// <summary>
        /// The connection made when the dialog closed with OK.
        /// </summary>
        public MITARIXConnection Connection
        {
            get { return m_Connection; }
        }

        private static string SavedFile
        {
            get { return Program.ConfigPath + @"\CONNDefinitions\Connections.xml"; }
        }

        /// <summary>
        /// Reads the saved connections and lists them, the most recent first; the initial one, when
        /// saved, is selected with its type and panel, otherwise the first type.
        /// </summary>
        private void frmConnect_Load(object sender, EventArgs e)
        {
            m_Saved = new DataSet("Connections");
            DataTable dt = m_Saved.Tables.Add("Connection");
            dt.Columns.Add("Description");
            dt.Columns.Add("Type");
            dt.Columns.Add("Name");
            dt.Columns.Add("Value");
            if (File.Exists(SavedFile))
                m_Saved.ReadXml(SavedFile);

            for (int i = dt.Rows.Count - 1; i >= 0; i--)
            {
                if (!cbbRecent.Items.Contains(dt.Rows[i]["Description"]))
                    cbbRecent.Items.Add(dt.Rows[i]["Description"]);
            }
            if (cbbRecent.Items.Contains(m_InitialConnection))
                cbbRecent.SelectedItem = m_InitialConnection;
            else
                cbbType.SelectedIndex = 0;
        }

        /// <summary>
        /// A new panel for the chosen type, with its provider and defaults.
        /// </summary>
        private void cbbType_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (m_Panel != null)
                m_Panel.Dispose();
            if (cbbType.Text == "Microsoft SQL Server MDF")
            {
                m_Panel = new ucSqlServerMdf();
                (m_Panel as ucSqlServerMdf).IsValidChanged += new EventHandler(m_Panel_Changed);
            }
            else
            {
                m_Panel = new ucConnection();
            }
            m_Panel.Provider = ConnectionTypes[cbbType.SelectedIndex, 1];
            m_Panel.TextChanged += new EventHandler(m_Panel_Changed);
            pnlConnection.Controls.Add(m_Panel);
            m_Panel.SetDefaults();
            btnOK.Enabled = m_Panel.IsValid;
        }

        /// <summary>
        /// Brings back a saved connection: its type's panel filled with its parts.
        /// </summary>
        private void cbbRecent_SelectedIndexChanged(object sender, EventArgs e)
        {
            DataRow[] rows = m_Saved.Tables["Connection"].Select("Description='" + cbbRecent.Text.Replace("'", "''") + "'");
            cbbType.SelectedItem = rows[0]["Type"];
            Hashtable parts = new Hashtable();
            foreach (DataRow row in rows)
                parts[row["Name"]] = Program.DecryptString(row["Value"].ToString());
            m_Panel.ConnectionParts = parts;
            btnOK.Enabled = m_Panel.IsValid;
        }

        private void m_Panel_Changed(object sender, EventArgs e)
        {
            btnOK.Enabled = m_Panel.IsValid;
        }

        /// <summary>
        /// Makes the connection and saves it in place of any saved one of the same description.
        /// </summary>
        private void btnOK_Click(object sender, EventArgs e)
        {
            m_Connection = new MITARIXConnection(cbbType.Text, m_Panel.ConnectionParts, m_Panel.ConnectionString, m_Panel.ConnectionDescription);

            DataTable dt = m_Saved.Tables["Connection"];
            foreach (DataRow row in dt.Select("Description='" + m_Connection.ConnectionDescription.Replace("'", "''") + "'"))
                row.Delete();
            foreach (DictionaryEntry part in m_Connection.Parts)
                dt.Rows.Add(m_Connection.ConnectionDescription, m_Connection.Type, part.Key, Program.EncryptString(part.Value.ToString()));
            m_Saved.WriteXml(SavedFile);

            DialogResult = DialogResult.OK;
        }

        #region Windows Form Designer generated code
        private System.Windows.Forms.Label lblType;
        private System.Windows.Forms.ComboBox cbbType;
        private System.Windows.Forms.Label lblRecent;
        private System.Windows.Forms.ComboBox cbbRecent;
        private System.Windows.Forms.Panel pnlConnection;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;

        private void InitializeComponent()
        {
            this.lblType = new System.Windows.Forms.Label();
            this.cbbType = new System.Windows.Forms.ComboBox();
            this.lblRecent = new System.Windows.Forms.Label();
            this.cbbRecent = new System.Windows.Forms.ComboBox();
            this.pnlConnection = new System.Windows.Forms.Panel();
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            // 
            // lblType
            // 
            this.lblType.AutoSize = true;
            this.lblType.Location = new System.Drawing.Point(12, 15);
            this.lblType.Name = "lblType";
            this.lblType.Size = new System.Drawing.Size(88, 13);
            this.lblType.TabIndex = 0;
            this.lblType.Text = "Connection type:";
            // 
            // cbbType
            // 
            this.cbbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbbType.Location = new System.Drawing.Point(130, 12);
            this.cbbType.Name = "cbbType";
            this.cbbType.Size = new System.Drawing.Size(222, 21);
            this.cbbType.TabIndex = 1;
            this.cbbType.SelectedIndexChanged += new System.EventHandler(this.cbbType_SelectedIndexChanged);
            // 
            // lblRecent
            // 
            this.lblRecent.AutoSize = true;
            this.lblRecent.Location = new System.Drawing.Point(12, 42);
            this.lblRecent.Name = "lblRecent";
            this.lblRecent.Size = new System.Drawing.Size(100, 13);
            this.lblRecent.TabIndex = 2;
            this.lblRecent.Text = "Recent connections:";
            // 
            // cbbRecent
            // 
            this.cbbRecent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbbRecent.Location = new System.Drawing.Point(130, 39);
            this.cbbRecent.Name = "cbbRecent";
            this.cbbRecent.Size = new System.Drawing.Size(222, 21);
            this.cbbRecent.TabIndex = 3;
            this.cbbRecent.SelectedIndexChanged += new System.EventHandler(this.cbbRecent_SelectedIndexChanged);
            // 
            // pnlConnection
            // 
            this.pnlConnection.Location = new System.Drawing.Point(12, 66);
            this.pnlConnection.Name = "pnlConnection";
            this.pnlConnection.Size = new System.Drawing.Size(340, 375);
            this.pnlConnection.TabIndex = 4;
            // 
            // btnOK
            // 
            this.btnOK.Enabled = false;
            this.btnOK.Location = new System.Drawing.Point(196, 450);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new System.Drawing.Size(75, 23);
            this.btnOK.TabIndex = 5;
            this.btnOK.Text = "OK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(277, 450);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(75, 23);
            this.btnCancel.TabIndex = 6;
            this.btnCancel.Text = "Cancel";
            this.btnCancel.UseVisualStyleBackColor = true;
            // 
            // frmConnect
            // 
            this.AcceptButton = this.btnOK;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.btnCancel;
            this.ClientSize = new System.Drawing.Size(364, 485);
            this.Controls.Add(this.lblType);
            this.Controls.Add(this.cbbType);
            this.Controls.Add(this.lblRecent);
            this.Controls.Add(this.cbbRecent);
            this.Controls.Add(this.pnlConnection);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.btnCancel);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmConnect";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Connect";
            this.Load += new System.EventHandler(this.frmConnect_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        #endregion
    }
}
