namespace IxtaVik
{
    partial class frmOptions
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            if (disposing) DisposeTreePanes(trvSections.Nodes);
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.TreeNode treeNode1 = new System.Windows.Forms.TreeNode("HTML", 1, 1);
            System.Windows.Forms.TreeNode treeNode2 = new System.Windows.Forms.TreeNode("PDF", 2, 2);
            System.Windows.Forms.TreeNode treeNode3 = new System.Windows.Forms.TreeNode("RTF", 3, 3);
            System.Windows.Forms.TreeNode treeNode4 = new System.Windows.Forms.TreeNode("Excel", 4, 4);
            System.Windows.Forms.TreeNode treeNode5 = new System.Windows.Forms.TreeNode("CSV", 5, 5);
            System.Windows.Forms.TreeNode treeNode6 = new System.Windows.Forms.TreeNode("Output", new System.Windows.Forms.TreeNode[] {
            treeNode1,
            treeNode2,
            treeNode3,
            treeNode4,
            treeNode5});
            System.Windows.Forms.TreeNode treeNode7 = new System.Windows.Forms.TreeNode("Built-in Components");
            System.Windows.Forms.TreeNode treeNode8 = new System.Windows.Forms.TreeNode("External Applications");
            System.Windows.Forms.TreeNode treeNode9 = new System.Windows.Forms.TreeNode("Data Access");
            System.Windows.Forms.TreeNode treeNode10 = new System.Windows.Forms.TreeNode("Text Editor");
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmOptions));
            this.trvSections = new System.Windows.Forms.TreeView();
            this.ilTabs = new System.Windows.Forms.ImageList(this.components);
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlOptions = new System.Windows.Forms.Panel();
            this.pnlCommands = new System.Windows.Forms.Panel();
            this.btnSave = new System.Windows.Forms.Button();
            this.btnClose = new System.Windows.Forms.Button();
            this.panel1.SuspendLayout();
            this.pnlCommands.SuspendLayout();
            this.SuspendLayout();
            // 
            // trvSections
            // 
            this.trvSections.Dock = System.Windows.Forms.DockStyle.Left;
            this.trvSections.ImageIndex = 0;
            this.trvSections.ImageList = this.ilTabs;
            this.trvSections.Location = new System.Drawing.Point(0, 0);
            this.trvSections.Name = "trvSections";
            treeNode1.ImageIndex = 1;
            treeNode1.Name = "ndHTML";
            treeNode1.SelectedImageIndex = 1;
            treeNode1.Text = "HTML";
            treeNode2.ImageIndex = 2;
            treeNode2.Name = "ndPDF";
            treeNode2.SelectedImageIndex = 2;
            treeNode2.Text = "PDF";
            treeNode3.ImageIndex = 3;
            treeNode3.Name = "ndRTF";
            treeNode3.SelectedImageIndex = 3;
            treeNode3.Text = "RTF";
            treeNode4.ImageIndex = 4;
            treeNode4.Name = "ndExcel";
            treeNode4.SelectedImageIndex = 4;
            treeNode4.Text = "Excel";
            treeNode5.ImageIndex = 5;
            treeNode5.Name = "ndCSV";
            treeNode5.SelectedImageIndex = 5;
            treeNode5.Text = "CSV";
            treeNode6.ImageIndex = -2;
            treeNode6.Name = "ndOutput";
            treeNode6.Text = "Output";
            treeNode7.Name = "ndBuiltInComponents";
            treeNode7.Text = "Built-in Components";
            treeNode8.Name = "ndExternalApps";
            treeNode8.Text = "External Applications";
            treeNode9.Name = "ndConnection";
            treeNode9.Text = "Data Access";
            treeNode10.Name = "ndEditor";
            treeNode10.Text = "Text Editor";
            this.trvSections.Nodes.AddRange(new System.Windows.Forms.TreeNode[] {
            treeNode6,
            treeNode7,
            treeNode8,
            treeNode9,
            treeNode10});
            this.trvSections.SelectedImageIndex = 0;
            this.trvSections.Size = new System.Drawing.Size(196, 661);
            this.trvSections.TabIndex = 0;
            this.trvSections.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.trvSections_AfterSelect);
            // 
            // ilTabs
            // 
            this.ilTabs.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("ilTabs.ImageStream")));
            this.ilTabs.TransparentColor = System.Drawing.Color.Transparent;
            this.ilTabs.Images.SetKeyName(0, "FD388879DB446335_16x16_WithMargins.gif");
            this.ilTabs.Images.SetKeyName(1, "E4A31BF21059D857_16x16.gif");
            this.ilTabs.Images.SetKeyName(2, "7862D9AF2F147404_16x16.gif");
            this.ilTabs.Images.SetKeyName(3, "6B13FC6E114CC68C_16x16.gif");
            this.ilTabs.Images.SetKeyName(4, "5D922A638726CBA3_16x16.gif");
            this.ilTabs.Images.SetKeyName(5, "0E7C69A4892E5625_16x16_green.gif");
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.pnlOptions);
            this.panel1.Controls.Add(this.trvSections);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(680, 661);
            this.panel1.TabIndex = 2;
            // 
            // pnlOptions
            // 
            this.pnlOptions.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.pnlOptions.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlOptions.Location = new System.Drawing.Point(196, 0);
            this.pnlOptions.Name = "pnlOptions";
            this.pnlOptions.Size = new System.Drawing.Size(484, 661);
            this.pnlOptions.TabIndex = 1;
            // 
            // pnlCommands
            // 
            this.pnlCommands.Controls.Add(this.btnSave);
            this.pnlCommands.Controls.Add(this.btnClose);
            this.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlCommands.Location = new System.Drawing.Point(0, 661);
            this.pnlCommands.Name = "pnlCommands";
            this.pnlCommands.Size = new System.Drawing.Size(680, 45);
            this.pnlCommands.TabIndex = 2;
            // 
            // btnSave
            // 
            this.btnSave.Location = new System.Drawing.Point(12, 10);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(75, 23);
            this.btnSave.TabIndex = 1;
            this.btnSave.Text = "&Save";
            this.btnSave.UseVisualStyleBackColor = true;
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // btnClose
            // 
            this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClose.Location = new System.Drawing.Point(593, 10);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 23);
            this.btnClose.TabIndex = 0;
            this.btnClose.Text = "&Close";
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // frmOptions
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(680, 706);
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.pnlCommands);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmOptions";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Options";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmOptions_FormClosing);
            this.Load += new System.EventHandler(this.frmOptions_Load);
            this.panel1.ResumeLayout(false);
            this.pnlCommands.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.TreeView trvSections;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel pnlCommands;
        private System.Windows.Forms.Panel pnlOptions;
        private System.Windows.Forms.Button btnSave;
        private System.Windows.Forms.Button btnClose;
        private System.Windows.Forms.ImageList ilTabs;

    }
}
