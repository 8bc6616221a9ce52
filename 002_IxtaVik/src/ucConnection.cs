/*
 * The panel of the connection dialog where a connection string is typed by hand. Panels that build
 * the string from fields of their own (ucSqlServerMdf) derive from it: they keep the real string
 * in m_ConnString, show it in txtConnectionString with HiddenPassword in place of m_Password, and
 * leave the box read-only until chkEnterManually is checked. In manual mode the typed text is the
 * string, with HiddenPassword turned back into the password. ConnectionParts saves and restores
 * the panel as a Hashtable of strings, whose "Provider" entry is the name ResultsetsNET takes.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace IxtaVik
{
    public class ucConnection : UserControl
    {
        protected System.Windows.Forms.CheckBox chkEnterManually;
        protected System.Windows.Forms.TextBox txtConnectionString;

        /// <summary>
        /// The password the panel's fields hold; it goes into m_ConnString but never into the box.
        /// </summary>
        protected string m_Password = "";
        /// <summary>
        /// The connection string the panel gives, with the real password.
        /// </summary>
        protected string m_ConnString = "";
        /// <summary>
        /// The provider name of the chosen connection type, set by the dialog.
        /// </summary>
        public string Provider = "";

        public ucConnection()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Shown in the box in place of the password.
        /// </summary>
        protected string HiddenPassword
        {
            get { return "********"; }
        }

        /// <summary>
        /// The connection string, with the password.
        /// </summary>
        public string ConnectionString
        {
            get { return m_ConnString; }
        }

        /// <summary>
        /// On its own the panel has no fields to build a string from, so it starts in manual
        /// entry; derived panels start building the string from their fields.
        /// </summary>
        public virtual void SetDefaults()
        {
            chkEnterManually.Checked = (GetType() == typeof(ucConnection));
            chkEnterManually.Enabled = !chkEnterManually.Checked;
            if (chkEnterManually.Checked)
                txtConnectionString.Focus();
        }

        public virtual Hashtable ConnectionParts
        {
            get
            {
                Hashtable ht = new Hashtable();
                ht.Add("ConnectionString", m_ConnString);
                ht.Add("EnterManually", chkEnterManually.Checked.ToString());
                ht.Add("Provider", Provider);
                return ht;
            }
            set
            {
                this.chkEnterManually.Checked = Convert.ToBoolean(value["EnterManually"]);
                this.txtConnectionString.Text = value["ConnectionString"].ToString();
            }
        }

        /// <summary>
        /// A typed string is all the panel needs.
        /// </summary>
        public virtual bool IsValid
        {
            get { return m_ConnString.Trim() != ""; }
        }

        /// <summary>
        /// The connection string without its password, e.g. "Server=h;Uid=u" for
        /// "Server=h;Uid=u;Pwd=p".
        /// </summary>
        public virtual string ConnectionDescription
        {
            get { return Regex.Replace(m_ConnString, @"(^|;)\s*(password|pwd)\s*=[^;]*", "", RegexOptions.IgnoreCase).Trim(';', ' '); }
        }

        /// <summary>
        /// Runs after the manual entry box is toggled; derived panels re-check their validity.
        /// </summary>
        protected virtual void OnManualToggle()
        {
        }

        private void chkEnterManually_CheckedChanged(object sender, EventArgs e)
        {
            txtConnectionString.ReadOnly = !chkEnterManually.Checked;
            OnManualToggle();
        }

        private void txtConnectionString_TextChanged(object sender, EventArgs e)
        {
            // Only typed text is the string; a derived panel writes m_ConnString itself.
            if (chkEnterManually.Checked)
                m_ConnString = txtConnectionString.Text.Replace(HiddenPassword, m_Password);
            // The dialog re-checks IsValid when the panel's text changes.
            OnTextChanged(EventArgs.Empty);
        }

        #region Component Designer generated code
        private void InitializeComponent()
        {
            this.chkEnterManually = new System.Windows.Forms.CheckBox();
            this.txtConnectionString = new System.Windows.Forms.TextBox();
            this.SuspendLayout();
            // 
            // chkEnterManually
            // 
            this.chkEnterManually.AutoSize = true;
            this.chkEnterManually.Location = new System.Drawing.Point(25, 270);
            this.chkEnterManually.Name = "chkEnterManually";
            this.chkEnterManually.Size = new System.Drawing.Size(190, 17);
            this.chkEnterManually.TabIndex = 0;
            this.chkEnterManually.Text = "Enter connection string manually";
            this.chkEnterManually.UseVisualStyleBackColor = true;
            this.chkEnterManually.CheckedChanged += new System.EventHandler(this.chkEnterManually_CheckedChanged);
            // 
            // txtConnectionString
            // 
            this.txtConnectionString.Location = new System.Drawing.Point(25, 293);
            this.txtConnectionString.Multiline = true;
            this.txtConnectionString.Name = "txtConnectionString";
            this.txtConnectionString.ReadOnly = true;
            this.txtConnectionString.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtConnectionString.Size = new System.Drawing.Size(288, 70);
            this.txtConnectionString.TabIndex = 1;
            this.txtConnectionString.TextChanged += new System.EventHandler(this.txtConnectionString_TextChanged);
            // 
            // ucConnection
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.txtConnectionString);
            this.Controls.Add(this.chkEnterManually);
            this.Name = "ucConnection";
            this.Size = new System.Drawing.Size(340, 375);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        #endregion
    }
}
