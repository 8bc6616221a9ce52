/*
 * Query window that loads a SQL syntax-highlighting language into the inherited editor when the
 * form loads. All query behaviour and the connection object come from the base frmQuery.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.IO;

namespace IxtaVik
{
    /// <summary>
    /// Summary description for frmQueryMYSQL
    /// </summary>
    public class frmQueryMYSQL : frmQuery
    {
        /// <summary> 
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components;

        private void frmQueryMYSQL_Load(object sender, System.EventArgs e)
        {
            // The language definition is a string resource. It is turned into bytes with the
            // system default code page and wrapped in a stream, because LoadLanguageFromXml reads
            // from a stream.
            Stream s = new MemoryStream(System.Text.Encoding.Default.GetBytes(Properties.Resources.ActiproSoftware_SQL));
            this.editor.Document.LoadLanguageFromXml(s, 0);
        }

        /// <summary>
        /// The connection is handed to the base query form; this class adds only the language
        /// setup.
        /// </summary>
        public frmQueryMYSQL(MITARIXConnection ConnectionObject) : base(ConnectionObject)
        {
            InitializeComponent();
        }
        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                if (components != null) 
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        #region Windows Form Designer generated code
        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // frmQueryMYSQL
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.ClientSize = new System.Drawing.Size(821, 703);
            this.Name = "frmQueryMYSQL";
            this.Load += new System.EventHandler(this.frmQueryMYSQL_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion
    }
}
