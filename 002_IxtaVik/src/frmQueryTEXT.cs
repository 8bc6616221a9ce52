/*
 * A query window on a folder of text files (through Odbc), built on the shared query form; when
 * its Load event fires, it reads the embedded SQL language definition from resources and loads it
 * into the editor. All query behaviour and the connection object come from the base frmQuery.
 */
using System;
using System.Windows.Forms;
using System.IO;

namespace IxtaVik
{
    public class frmQueryTEXT : frmQuery
    {
        public frmQueryTEXT(MITARIXConnection ConnectionObject)
            : base(ConnectionObject)
        {
            InitializeComponent();
        }

        private void frmQueryTEXT_Load(object sender, EventArgs e)
        {
            // The resource is a string, so it is encoded with the system default code page to give
            // the XML language loader a stream to read.
            Stream payload = new MemoryStream(System.Text.Encoding.Default.GetBytes(Properties.Resources.ActiproSoftware_SQL));
            editor.Document.LoadLanguageFromXml(payload, 0);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private System.ComponentModel.IContainer components;

        private void InitializeComponent()
        {
            this.SuspendLayout();
            // 
            // frmQueryTEXT
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.ClientSize = new System.Drawing.Size(821, 703);
            this.Name = "frmQueryTEXT";
            this.Load += new System.EventHandler(this.frmQueryTEXT_Load);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
