/*
 * The Feature Licensing window (an MDI child, shown under a Community license). It lists the
 * features of AppFeatureXML twice: as buttons of barFeature, which the main window joins to its
 * toolbar panel, badged by Features.ShowUnlocked or ShowLocked after Features.HasAccess, and as rows
 * of lvFeatures with their state. Choosing a locked feature opens Program.ShowFeatureOptions; the
 * list is rebuilt after an unlock.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Xml;

namespace IxtaVik
{
    public class frmFeature : Form
    {
        internal ToolStrip barFeature;
        private ListView lvFeatures;
        private ColumnHeader colName;
        private ColumnHeader colDescription;
        private ColumnHeader colStatus;

        public frmFeature()
        {
            InitializeComponent();
            FillFeatures();
        }

        private void InitializeComponent()
        {
            this.barFeature = new System.Windows.Forms.ToolStrip();
            this.lvFeatures = new System.Windows.Forms.ListView();
            this.colName = new System.Windows.Forms.ColumnHeader();
            this.colDescription = new System.Windows.Forms.ColumnHeader();
            this.colStatus = new System.Windows.Forms.ColumnHeader();
            this.SuspendLayout();
            // 
            // barFeature
            // 
            this.barFeature.Location = new System.Drawing.Point(0, 0);
            this.barFeature.Name = "barFeature";
            this.barFeature.Size = new System.Drawing.Size(560, 25);
            this.barFeature.TabIndex = 0;
            // 
            // lvFeatures
            // 
            this.lvFeatures.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colName,
            this.colDescription,
            this.colStatus});
            this.lvFeatures.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lvFeatures.FullRowSelect = true;
            this.lvFeatures.MultiSelect = false;
            this.lvFeatures.Name = "lvFeatures";
            this.lvFeatures.TabIndex = 1;
            this.lvFeatures.View = System.Windows.Forms.View.Details;
            this.lvFeatures.ItemActivate += new System.EventHandler(this.lvFeatures_ItemActivate);
            // 
            // colName
            // 
            this.colName.Text = "Feature";
            this.colName.Width = 150;
            // 
            // colDescription
            // 
            this.colDescription.Text = "Description";
            this.colDescription.Width = 280;
            // 
            // colStatus
            // 
            this.colStatus.Text = "Status";
            this.colStatus.Width = 100;
            // 
            // frmFeature
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(560, 260);
            this.Controls.Add(this.lvFeatures);
            this.Controls.Add(this.barFeature);
            this.Name = "frmFeature";
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmFeature_FormClosed);
            this.Text = "Feature Licensing";
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        /// <summary>
        /// One button and one row per feature element (code, name, description); the item's Tag is
        /// the feature code.
        /// </summary>
        private void FillFeatures()
        {
            barFeature.Items.Clear();
            lvFeatures.Items.Clear();
            XmlDocument xml = new XmlDocument();
            xml.LoadXml(IxtaVik.Properties.Resources.AppFeatureXML);
            foreach (XmlElement el in xml.SelectNodes("/features/feature"))
            {
                string code = el.GetAttribute("code");
                bool access = Program.SAQFeatures.HasAccess(code);
                Image image = new Bitmap(16, 16);
                ToolStripButton tool = new ToolStripButton(el.GetAttribute("name"),
                    access ? Features.ShowUnlocked(image) : Features.ShowLocked(image),
                    new EventHandler(feature_Click));
                tool.Tag = code;
                tool.ToolTipText = el.GetAttribute("description");
                barFeature.Items.Add(tool);

                ListViewItem item = new ListViewItem(new string[] { el.GetAttribute("name"), el.GetAttribute("description"), access ? "Unlocked" : "Locked" });
                item.Tag = code;
                lvFeatures.Items.Add(item);
            }
        }

        private void feature_Click(object sender, EventArgs e)
        {
            OpenFeature((sender as ToolStripItem).Tag.ToString());
        }

        private void lvFeatures_ItemActivate(object sender, EventArgs e)
        {
            OpenFeature(lvFeatures.SelectedItems[0].Tag.ToString());
        }

        /// <summary>
        /// An unlocked feature needs nothing; for a locked one the unlock page is shown, and the
        /// web service's refusal is reported as an error.
        /// </summary>
        private void OpenFeature(string Code)
        {
            if (Program.SAQFeatures.HasAccess(Code))
                return;
            try
            {
                if (Program.ShowFeatureOptions(Code))
                    FillFeatures();
            }
            catch (Exception ex)
            {
                Program.ShowError(ex.Message);
            }
        }

        /// <summary>
        /// As a window of the main form closes, its toolbar leaves the main form's panel.
        /// </summary>
        private void frmFeature_FormClosed(object sender, FormClosedEventArgs e)
        {
            if (MdiParent is frmMain)
                (MdiParent as frmMain).CleanUpFeature(this);
        }
    }
}
