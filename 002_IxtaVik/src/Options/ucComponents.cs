/*
 * Chooses whether Word and Excel output is shown inside the query window. The choices live in the
 * user settings Messages.Default.WordEmbed and ExcelEmbed rather than in a definitions file, so
 * CfgFile is never given; the query window reads them when it builds its output pages.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using IxtaVik.Properties;

namespace IxtaVik.Options
{
    /// <summary>
    /// Option pane for the built-in components.
    /// </summary>
    public class ucComponents : UserControl, IOptionPane
    {
        private CheckBox chkWordEmbed;
        private CheckBox chkExcelEmbed;

        public event EventHandler OptionsChanged;

        public ucComponents()
        {
            InitializeComponent();
            chkWordEmbed.Checked = Messages.Default.WordEmbed;
            chkExcelEmbed.Checked = Messages.Default.ExcelEmbed;
        }

        private void InitializeComponent()
        {
            this.chkWordEmbed = new CheckBox();
            this.chkExcelEmbed = new CheckBox();
            this.SuspendLayout();
            // 
            // chkWordEmbed
            // 
            this.chkWordEmbed.AutoSize = true;
            this.chkWordEmbed.Location = new Point(19, 18);
            this.chkWordEmbed.Name = "chkWordEmbed";
            this.chkWordEmbed.TabIndex = 0;
            this.chkWordEmbed.Text = "Show RTF (Word) output in the query window";
            // 
            // chkExcelEmbed
            // 
            this.chkExcelEmbed.AutoSize = true;
            this.chkExcelEmbed.Location = new Point(19, 44);
            this.chkExcelEmbed.Name = "chkExcelEmbed";
            this.chkExcelEmbed.TabIndex = 1;
            this.chkExcelEmbed.Text = "Show Excel output in the query window";
            // 
            // ucComponents
            // 
            this.Controls.Add(this.chkWordEmbed);
            this.Controls.Add(this.chkExcelEmbed);
            this.Name = "ucComponents";
            this.Size = new Size(497, 413);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// Not used: the settings are not kept in a file.
        /// </summary>
        public string CfgFile
        {
            set { }
        }

        public void SaveOptions()
        {
            Messages.Default.WordEmbed = chkWordEmbed.Checked;
            Messages.Default.ExcelEmbed = chkExcelEmbed.Checked;
            Messages.Default.Save();
            if (OptionsChanged != null)
            {
                OptionsChanged(this, EventArgs.Empty);
            }
        }

        public bool HasChanges()
        {
            return chkWordEmbed.Checked != Messages.Default.WordEmbed || chkExcelEmbed.Checked != Messages.Default.ExcelEmbed;
        }
    }
}
