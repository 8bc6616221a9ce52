/*
 * Builds a connection string for a database file attached to the local SQL Server Express
 * instance, using the file path and either Windows (trusted) login or a user name and password.
 * Every edit to the path, user name, password or login choice runs GenerateConnectionString. That
 * method raises IsValidChanged and then, unless the inherited manual-entry box is checked,
 * rewrites the inherited connection string and its display box. ConnectionParts saves and restores
 * the panel's state as a Hashtable of strings. IsValid tells callers whether the fields are enough
 * to connect.
 */
using System;
using System.Drawing;
using System.IO;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;


using Microsoft.Practices.EnterpriseLibrary.ExceptionHandling;


namespace IxtaVik
{
	/// <summary>
	/// Summary description for ucSqlServerMdf.
	/// </summary>
	public class ucSqlServerMdf : ucConnection
	{
        /// <summary>
        /// Backing delegate for IsValidChanged. GenerateConnectionString and OnManualToggle raise
        /// it whenever a field that IsValid reads may have changed.
        /// </summary>
        private event EventHandler isValidChanged;
        public event EventHandler IsValidChanged
        {
            add { isValidChanged += value; }
            remove { isValidChanged -= value; }
        }

        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.RadioButton radTrusted;
        private System.Windows.Forms.RadioButton radSQL;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox txtPassword;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.TextBox txtUsername;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TextBox txtMDFPath;
        private System.Windows.Forms.Button btnBrowse;
        private System.Windows.Forms.OpenFileDialog openFileDialog1;
        private IContainer components;

		public ucSqlServerMdf() : base()
		{
			InitializeComponent();
        }

        /// <summary>
        /// Wired to the radio button's Click event, so it runs when the user clicks it, not when
        /// Checked is set from code. Trusted login needs no credentials, so both credential boxes
        /// are disabled.
        /// </summary>
        private void radTrusted_Click(object sender, System.EventArgs e)
        {
            txtUsername.Enabled = false;
            txtPassword.Enabled = false;
            GenerateConnectionString();
        }

        private void radSQL_Click(object sender, System.EventArgs e)
        {
            txtUsername.Enabled = true;
            txtPassword.Enabled = true;
            GenerateConnectionString();
        }

        /// <summary>
        /// The path box gets focus first, then the base class applies its own defaults.
        /// </summary>
        public override void SetDefaults()
        {
            if(this.txtMDFPath.Enabled)
            {
                this.txtMDFPath.Focus();
            }
            base.SetDefaults ();
        }

        public override Hashtable ConnectionParts
        {
            get
            {
                // Every value is stored as a string, so the setter parses "True"/"False" back with
                // Convert.ToBoolean.
                Hashtable ht = new Hashtable();
                ht.Add("MdfPath", this.txtMDFPath.Text);
                ht.Add("Trusted", this.radTrusted.Checked.ToString());
                ht.Add("EnterManually", this.chkEnterManually.Checked.ToString());
                ht.Add("Username", this.txtUsername.Text);
                // The password comes from the inherited m_Password rather than the text box; the
                // setter puts it back in the box, which copies it into m_Password.
                ht.Add("Password", m_Password);
                ht.Add("Provider","SqlClient");
                return ht;
            }
            set
            {
                // Manual mode is restored first. The text assignments that follow fire
                // TextChanged, and each one rebuilds the string under that mode. A missing
                // "MdfPath", "Username" or "Password" key makes ToString throw, while a missing
                // "Trusted" key converts to false and selects SQL login. Checked set from code
                // raises no Click, so the credential boxes are enabled here.
                this.chkEnterManually.Checked = Convert.ToBoolean(value["EnterManually"]);
                this.txtMDFPath.Text = value["MdfPath"].ToString();
                this.radTrusted.Checked = Convert.ToBoolean(value["Trusted"]);
                this.radSQL.Checked = !Convert.ToBoolean(value["Trusted"]);
                this.txtUsername.Enabled = this.txtPassword.Enabled = this.radSQL.Checked;
                this.txtUsername.Text = value["Username"].ToString();
                this.txtPassword.Text = value["Password"].ToString();
                GenerateConnectionString();
            }
        }

        public override bool IsValid
        {
            get
            {
                // Manual entry is always valid. Otherwise a path is required, and SQL login also
                // needs a user name; an empty password is accepted.
                if(chkEnterManually.Checked)return true;
                if(this.txtMDFPath.Text == "")return false;
                if(radSQL.Checked && txtUsername.Text == "")return false;
                return true;
            }
        }


        public override string ConnectionDescription
        {
            get
            {
                // For example, C:\data\a.mdf gives "a.mdf - trusted" with trusted login, or "a.mdf
                // - sa" for user sa.
                return Path.GetFileName(txtMDFPath.Text) + " - " + (radTrusted.Checked?"trusted":txtUsername.Text);
            }
        }

        private void txtPassword_TextChanged(object sender, System.EventArgs e)
        {
            // The password is copied out before the rebuild, because GenerateConnectionString
            // reads m_Password, not the box.
            m_Password = txtPassword.Text;
            GenerateConnectionString();
        }

        private void txtUsername_TextChanged(object sender, System.EventArgs e)
        {
            GenerateConnectionString();
        }

        private void txtMDFPath_TextChanged(object sender, System.EventArgs e)
        {
            GenerateConnectionString();
        }

        private void GenerateConnectionString()
        {
            // The event is raised before the string is rebuilt, so a handler reading the
            // connection string at this point still sees the previous value.
            if(isValidChanged!=null)isValidChanged(this,new System.EventArgs());
            // In manual mode the typed connection string is left untouched.
            if(chkEnterManually.Checked)return;
            if(radTrusted.Checked)
            {
                // With path C:\data\a.mdf this gives "Data
                // Source=.\SQLEXPRESS;AttachDbFilename=C:\data\a.mdf;Integrated Security=True".
                m_ConnString = string.Format(@"Data Source=.\SQLEXPRESS;AttachDbFilename={0};Integrated Security=True",this.txtMDFPath.Text);
                txtConnectionString.Text = m_ConnString;
            }
            else
            {
                m_ConnString = string.Format(@"Password={0};User ID={1};Data Source=.\SQLEXPRESS;AttachDbFilename={2}",m_Password,this.txtUsername.Text,this.txtMDFPath.Text);
                // The real password goes only into m_ConnString. The visible box gets the same
                // layout with HiddenPassword in its place.
                txtConnectionString.Text = string.Format(@"Password={0};User ID={1};Data Source=.\SQLEXPRESS;AttachDbFilename={2}",HiddenPassword,this.txtUsername.Text,this.txtMDFPath.Text);
            }
        }

        private void btnBrowse_Click(object sender, System.EventArgs e)
        {
            // The directory saved from the last browse is tried first. If it no longer exists,
            // GetDefaultDir falls back through its usual chain.
            this.openFileDialog1.InitialDirectory = Program.GetDefaultDir(IxtaVik.Properties.Settings.Default.MdfFileLastDir);
            if(this.openFileDialog1.ShowDialog() == DialogResult.OK)
            {
                this.txtMDFPath.Text = this.openFileDialog1.FileName;
                // The directory is remembered only when the chosen file exists.
                if(File.Exists(this.txtMDFPath.Text))
                {
                    IxtaVik.Properties.Settings.Default.MdfFileLastDir = Path.GetDirectoryName(this.txtMDFPath.Text);
                    IxtaVik.Properties.Settings.Default.Save();
                }
            }
        }

        /// <summary>
        /// Toggling manual entry changes what IsValid returns, so listeners are told to re-check.
        /// </summary>
        protected override void OnManualToggle()
        {
            if(isValidChanged!=null)isValidChanged(this, System.EventArgs.Empty);
        }

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                if(components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.radTrusted = new System.Windows.Forms.RadioButton();
            this.radSQL = new System.Windows.Forms.RadioButton();
            this.label3 = new System.Windows.Forms.Label();
            this.txtPassword = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.txtUsername = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.txtMDFPath = new System.Windows.Forms.TextBox();
            this.btnBrowse = new System.Windows.Forms.Button();
            this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            this.groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // txtConnectionString
            // 
            this.txtConnectionString.TabIndex = 4;
            // 
            // chkEnterManually
            // 
            this.chkEnterManually.TabIndex = 3;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.radTrusted);
            this.groupBox1.Controls.Add(this.radSQL);
            this.groupBox1.Controls.Add(this.label3);
            this.groupBox1.Controls.Add(this.txtPassword);
            this.groupBox1.Controls.Add(this.label4);
            this.groupBox1.Controls.Add(this.txtUsername);
            this.groupBox1.Location = new System.Drawing.Point(25, 106);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(288, 151);
            this.groupBox1.TabIndex = 2;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Authentication";
            // 
            // radTrusted
            // 
            this.radTrusted.AutoSize = true;
            this.radTrusted.Checked = true;
            this.radTrusted.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.radTrusted.Location = new System.Drawing.Point(21, 30);
            this.radTrusted.Name = "radTrusted";
            this.radTrusted.Size = new System.Drawing.Size(136, 17);
            this.radTrusted.TabIndex = 3;
            this.radTrusted.TabStop = true;
            this.radTrusted.Text = "Trusted Connection";
            this.radTrusted.UseVisualStyleBackColor = true;
            this.radTrusted.Click += new System.EventHandler(this.radTrusted_Click);
            // 
            // radSQL
            // 
            this.radSQL.AutoSize = true;
            this.radSQL.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.radSQL.Location = new System.Drawing.Point(21, 53);
            this.radSQL.Name = "radSQL";
            this.radSQL.Size = new System.Drawing.Size(116, 17);
            this.radSQL.TabIndex = 4;
            this.radSQL.Text = "SQL Credentials";
            this.radSQL.UseVisualStyleBackColor = true;
            this.radSQL.Click += new System.EventHandler(this.radSQL_Click);
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label3.Location = new System.Drawing.Point(18, 79);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(63, 13);
            this.label3.TabIndex = 6;
            this.label3.Text = "Username";
            // 
            // txtPassword
            // 
            this.txtPassword.Enabled = false;
            this.txtPassword.Location = new System.Drawing.Point(95, 103);
            this.txtPassword.Name = "txtPassword";
            this.txtPassword.PasswordChar = '*';
            this.txtPassword.Size = new System.Drawing.Size(175, 20);
            this.txtPassword.TabIndex = 6;
            this.txtPassword.TextChanged += new System.EventHandler(this.txtPassword_TextChanged);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label4.Location = new System.Drawing.Point(18, 106);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(61, 13);
            this.label4.TabIndex = 7;
            this.label4.Text = "Password";
            // 
            // txtUsername
            // 
            this.txtUsername.Enabled = false;
            this.txtUsername.Location = new System.Drawing.Point(95, 76);
            this.txtUsername.Name = "txtUsername";
            this.txtUsername.Size = new System.Drawing.Size(175, 20);
            this.txtUsername.TabIndex = 5;
            this.txtUsername.TextChanged += new System.EventHandler(this.txtUsername_TextChanged);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label1.Location = new System.Drawing.Point(22, 31);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(57, 13);
            this.label1.TabIndex = 15;
            this.label1.Text = "File Path";
            // 
            // txtMDFPath
            // 
            this.txtMDFPath.Location = new System.Drawing.Point(25, 47);
            this.txtMDFPath.Name = "txtMDFPath";
            this.txtMDFPath.Size = new System.Drawing.Size(254, 20);
            this.txtMDFPath.TabIndex = 0;
            this.txtMDFPath.TextChanged += new System.EventHandler(this.txtMDFPath_TextChanged);
            // 
            // btnBrowse
            // 
            this.btnBrowse.Image = global::IxtaVik.Properties.Resources.SearchFolderHS;
            this.btnBrowse.Location = new System.Drawing.Point(285, 47);
            this.btnBrowse.Name = "btnBrowse";
            this.btnBrowse.Size = new System.Drawing.Size(28, 20);
            this.btnBrowse.TabIndex = 1;
            this.btnBrowse.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            this.btnBrowse.UseVisualStyleBackColor = true;
            this.btnBrowse.Click += new System.EventHandler(this.btnBrowse_Click);
            // 
            // openFileDialog1
            // 
            this.openFileDialog1.Filter = "MS SQL Database (*.mdf) |*.mdf| All Files (*.*) |*.*";
            // 
            // ucSqlServerMdf
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.btnBrowse);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.txtMDFPath);
            this.Controls.Add(this.groupBox1);
            this.Name = "ucSqlServerMdf";
            this.Controls.SetChildIndex(this.groupBox1, 0);
            this.Controls.SetChildIndex(this.txtConnectionString, 0);
            this.Controls.SetChildIndex(this.chkEnterManually, 0);
            this.Controls.SetChildIndex(this.txtMDFPath, 0);
            this.Controls.SetChildIndex(this.label1, 0);
            this.Controls.SetChildIndex(this.btnBrowse, 0);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
		#endregion
	}
}
