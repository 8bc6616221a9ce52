/*
 * A query window built on the shared query form; when its Load event fires, it reads an embedded
 * SQL language definition from resources and loads it into the editor for syntax highlighting.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.IO;

namespace IxtaVik
{
    #region frmQueryORACLE

    public class frmQueryORACLE : frmQuery
    {

        #region Constructors

        public frmQueryORACLE(MITARIXConnection ConnectionObject)
            : base(ConnectionObject)
        { InitializeComponent(); }

        #endregion

        #region Syntax Highlighting

        private void frmQueryORACLE_Load(object sender, EventArgs e)
        {
            // The resource arrives as a string, so it is encoded with the system default code page
            // to give the XML language loader a stream to read.
            Stream payload = new MemoryStream(System.Text.Encoding.Default.GetBytes(Properties.Resources.ActiproSoftware_SQL));
            editor.Document.LoadLanguageFromXml(payload, 0);
        }

        #endregion

        protected override void Dispose(bool disposing)
        {
            // Child components are released only on an explicit Dispose call, not during
            // finalization.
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
            // frmQueryORACLE
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.ClientSize = new System.Drawing.Size(821, 703);
            this.Name = "frmQueryORACLE";
            this.Load += new System.EventHandler(this.frmQueryORACLE_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }

    #endregion
}
