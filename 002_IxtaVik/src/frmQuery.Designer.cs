namespace IxtaVik
{
    partial class frmQuery
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used; the window closes its connection and stops
        /// listening for changed options.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                CloseConnection();
                IxtaVik.GlobalTypes.Synchronization.Changed -= new System.EventHandler(Synchronization_Changed);
                if (components != null)
                    components.Dispose();
                m_MetaForm.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.barQuery = new System.Windows.Forms.ToolStrip();
            this.btnRun = new System.Windows.Forms.ToolStripButton();
            this.btnCancel = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.lblOutput = new System.Windows.Forms.ToolStripLabel();
            this.cbbOutput = new System.Windows.Forms.ToolStripComboBox();
            this.ddOpenIn = new System.Windows.Forms.ToolStripDropDownButton();
            this.btnMeta = new System.Windows.Forms.ToolStripButton();
            this.scQuery = new System.Windows.Forms.SplitContainer();
            this.editor = new ActiproSoftware.SyntaxEditor.SyntaxEditor();
            this.cmsEditor = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuRun = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCancel = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuShowHideResults = new System.Windows.Forms.ToolStripMenuItem();
            this.tabOutput = new System.Windows.Forms.TabControl();
            this.tpgGrid = new System.Windows.Forms.TabPage();
            this.pnlGrid = new System.Windows.Forms.Panel();
            this.tpgText = new System.Windows.Forms.TabPage();
            this.txtText = new System.Windows.Forms.TextBox();
            this.ssQuery = new System.Windows.Forms.StatusStrip();
            this.lblStatus = new System.Windows.Forms.ToolStripStatusLabel();
            this.lblRows = new System.Windows.Forms.ToolStripStatusLabel();
            this.lblDuration = new System.Windows.Forms.ToolStripStatusLabel();
            this.sfdQuery = new System.Windows.Forms.SaveFileDialog();
            this.barQuery.SuspendLayout();
            this.scQuery.Panel1.SuspendLayout();
            this.scQuery.Panel2.SuspendLayout();
            this.scQuery.SuspendLayout();
            this.cmsEditor.SuspendLayout();
            this.tabOutput.SuspendLayout();
            this.tpgGrid.SuspendLayout();
            this.tpgText.SuspendLayout();
            this.ssQuery.SuspendLayout();
            this.SuspendLayout();
            // 
            // barQuery
            // 
            this.barQuery.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.btnRun,
            this.btnCancel,
            this.toolStripSeparator1,
            this.lblOutput,
            this.cbbOutput,
            this.ddOpenIn,
            this.btnMeta});
            this.barQuery.Location = new System.Drawing.Point(0, 0);
            this.barQuery.Name = "barQuery";
            this.barQuery.Size = new System.Drawing.Size(821, 25);
            this.barQuery.TabIndex = 0;
            this.barQuery.Text = "Query";
            // 
            // btnRun
            // 
            this.btnRun.Enabled = false;
            this.btnRun.Name = "btnRun";
            this.btnRun.Size = new System.Drawing.Size(32, 22);
            this.btnRun.Text = "Run";
            this.btnRun.ToolTipText = "Run the query (F5, Ctrl+E)";
            this.btnRun.Click += new System.EventHandler(this.btnRun_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.Enabled = false;
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(47, 22);
            this.btnCancel.Text = "Cancel";
            this.btnCancel.ToolTipText = "Cancel the running query";
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
            // 
            // lblOutput
            // 
            this.lblOutput.Name = "lblOutput";
            this.lblOutput.Size = new System.Drawing.Size(48, 22);
            this.lblOutput.Text = "Output:";
            // 
            // cbbOutput
            // 
            this.cbbOutput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cbbOutput.Items.AddRange(new object[] {
            "HTML",
            "PDF",
            "Word",
            "Excel",
            "CSV",
            "Text"});
            this.cbbOutput.Name = "cbbOutput";
            this.cbbOutput.Size = new System.Drawing.Size(80, 25);
            this.cbbOutput.ToolTipText = "Output type";
            // 
            // ddOpenIn
            // 
            this.ddOpenIn.Name = "ddOpenIn";
            this.ddOpenIn.Size = new System.Drawing.Size(62, 22);
            this.ddOpenIn.Text = "Open in";
            this.ddOpenIn.ToolTipText = "Open the output of the last run in an application";
            // 
            // btnMeta
            // 
            this.btnMeta.Name = "btnMeta";
            this.btnMeta.Size = new System.Drawing.Size(40, 22);
            this.btnMeta.Text = "Titles";
            this.btnMeta.ToolTipText = "Titles, comments and footnotes of the results";
            this.btnMeta.Click += new System.EventHandler(this.btnMeta_Click);
            // 
            // scQuery
            // 
            this.scQuery.Dock = System.Windows.Forms.DockStyle.Fill;
            this.scQuery.Location = new System.Drawing.Point(0, 25);
            this.scQuery.Name = "scQuery";
            this.scQuery.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // scQuery.Panel1
            // 
            this.scQuery.Panel1.Controls.Add(this.editor);
            // 
            // scQuery.Panel2
            // 
            this.scQuery.Panel2.Controls.Add(this.tabOutput);
            this.scQuery.Size = new System.Drawing.Size(821, 656);
            this.scQuery.SplitterDistance = 315;
            this.scQuery.TabIndex = 1;
            // 
            // editor
            // 
            this.editor.ContextMenuStrip = this.cmsEditor;
            this.editor.Dock = System.Windows.Forms.DockStyle.Fill;
            this.editor.Location = new System.Drawing.Point(0, 0);
            this.editor.Name = "editor";
            this.editor.Size = new System.Drawing.Size(821, 315);
            this.editor.TabIndex = 0;
            this.editor.TextChanged += new System.EventHandler(this.editor_TextChanged);
            // 
            // cmsEditor
            // 
            this.cmsEditor.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuRun,
            this.mnuCancel,
            this.mnuShowHideResults});
            this.cmsEditor.Name = "cmsEditor";
            this.cmsEditor.Size = new System.Drawing.Size(180, 70);
            // 
            // mnuRun
            // 
            this.mnuRun.Enabled = false;
            this.mnuRun.Name = "mnuRun";
            this.mnuRun.ShortcutKeyDisplayString = "F5";
            this.mnuRun.Size = new System.Drawing.Size(179, 22);
            this.mnuRun.Text = "&Run";
            this.mnuRun.Click += new System.EventHandler(this.btnRun_Click);
            // 
            // mnuCancel
            // 
            this.mnuCancel.Enabled = false;
            this.mnuCancel.Name = "mnuCancel";
            this.mnuCancel.Size = new System.Drawing.Size(179, 22);
            this.mnuCancel.Text = "&Cancel";
            this.mnuCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // mnuShowHideResults
            // 
            this.mnuShowHideResults.Name = "mnuShowHideResults";
            this.mnuShowHideResults.Size = new System.Drawing.Size(179, 22);
            this.mnuShowHideResults.Text = "Show/Hide &Results";
            this.mnuShowHideResults.Click += new System.EventHandler(this.mnuShowHideResults_Click);
            // 
            // tabOutput
            // 
            this.tabOutput.Controls.Add(this.tpgGrid);
            this.tabOutput.Controls.Add(this.tpgText);
            this.tabOutput.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tabOutput.Location = new System.Drawing.Point(0, 0);
            this.tabOutput.Name = "tabOutput";
            this.tabOutput.SelectedIndex = 0;
            this.tabOutput.Size = new System.Drawing.Size(821, 337);
            this.tabOutput.TabIndex = 0;
            // 
            // tpgGrid
            // 
            this.tpgGrid.Controls.Add(this.pnlGrid);
            this.tpgGrid.Location = new System.Drawing.Point(4, 22);
            this.tpgGrid.Name = "tpgGrid";
            this.tpgGrid.Size = new System.Drawing.Size(813, 311);
            this.tpgGrid.TabIndex = 0;
            this.tpgGrid.Text = "Grid";
            this.tpgGrid.UseVisualStyleBackColor = true;
            // 
            // pnlGrid
            // 
            this.pnlGrid.AutoScroll = true;
            this.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGrid.Location = new System.Drawing.Point(0, 0);
            this.pnlGrid.Name = "pnlGrid";
            this.pnlGrid.Size = new System.Drawing.Size(813, 311);
            this.pnlGrid.TabIndex = 0;
            // 
            // tpgText
            // 
            this.tpgText.Controls.Add(this.txtText);
            this.tpgText.Location = new System.Drawing.Point(4, 22);
            this.tpgText.Name = "tpgText";
            this.tpgText.Size = new System.Drawing.Size(813, 311);
            this.tpgText.TabIndex = 1;
            this.tpgText.Text = "Messages";
            this.tpgText.UseVisualStyleBackColor = true;
            // 
            // txtText
            // 
            this.txtText.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtText.Font = new System.Drawing.Font("Courier New", 8.25F);
            this.txtText.Location = new System.Drawing.Point(0, 0);
            this.txtText.Multiline = true;
            this.txtText.Name = "txtText";
            this.txtText.ReadOnly = true;
            this.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.txtText.Size = new System.Drawing.Size(813, 311);
            this.txtText.TabIndex = 0;
            this.txtText.WordWrap = false;
            // 
            // ssQuery
            // 
            this.ssQuery.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.lblStatus,
            this.lblRows,
            this.lblDuration});
            this.ssQuery.Location = new System.Drawing.Point(0, 681);
            this.ssQuery.Name = "ssQuery";
            this.ssQuery.Size = new System.Drawing.Size(821, 22);
            this.ssQuery.TabIndex = 2;
            // 
            // lblStatus
            // 
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new System.Drawing.Size(660, 17);
            this.lblStatus.Spring = true;
            this.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblStatus.ToolTipText = "Status";
            // 
            // lblRows
            // 
            this.lblRows.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left;
            this.lblRows.Name = "lblRows";
            this.lblRows.Size = new System.Drawing.Size(50, 17);
            this.lblRows.ToolTipText = "Rows returned";
            // 
            // lblDuration
            // 
            this.lblDuration.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left;
            this.lblDuration.Name = "lblDuration";
            this.lblDuration.Size = new System.Drawing.Size(80, 17);
            this.lblDuration.ToolTipText = "Duration of the last action";
            // 
            // sfdQuery
            // 
            this.sfdQuery.DefaultExt = "sql";
            this.sfdQuery.Filter = "SQL Files (*.sql)|*.sql|All Files (*.*)|*.*";
            // 
            // frmQuery
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(821, 703);
            this.Controls.Add(this.scQuery);
            this.Controls.Add(this.ssQuery);
            this.Controls.Add(this.barQuery);
            this.Name = "frmQuery";
            this.Text = "Query";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmQuery_FormClosing);
            this.barQuery.ResumeLayout(false);
            this.barQuery.PerformLayout();
            this.scQuery.Panel1.ResumeLayout(false);
            this.scQuery.Panel2.ResumeLayout(false);
            this.scQuery.ResumeLayout(false);
            this.cmsEditor.ResumeLayout(false);
            this.tabOutput.ResumeLayout(false);
            this.tpgGrid.ResumeLayout(false);
            this.tpgText.ResumeLayout(false);
            this.tpgText.PerformLayout();
            this.ssQuery.ResumeLayout(false);
            this.ssQuery.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        #endregion

        public System.Windows.Forms.ToolStrip barQuery;
        private System.Windows.Forms.ToolStripButton btnRun;
        private System.Windows.Forms.ToolStripButton btnCancel;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripLabel lblOutput;
        protected internal System.Windows.Forms.ToolStripComboBox cbbOutput;
        protected internal System.Windows.Forms.ToolStripDropDownButton ddOpenIn;
        private System.Windows.Forms.ToolStripButton btnMeta;
        private System.Windows.Forms.SplitContainer scQuery;
        public ActiproSoftware.SyntaxEditor.SyntaxEditor editor;
        private System.Windows.Forms.ContextMenuStrip cmsEditor;
        private System.Windows.Forms.ToolStripMenuItem mnuRun;
        private System.Windows.Forms.ToolStripMenuItem mnuCancel;
        protected System.Windows.Forms.ToolStripMenuItem mnuShowHideResults;
        protected internal System.Windows.Forms.TabControl tabOutput;
        private System.Windows.Forms.TabPage tpgGrid;
        protected internal System.Windows.Forms.Panel pnlGrid;
        private System.Windows.Forms.TabPage tpgText;
        protected internal System.Windows.Forms.TextBox txtText;
        protected internal System.Windows.Forms.StatusStrip ssQuery;
        protected internal System.Windows.Forms.ToolStripStatusLabel lblStatus;
        private System.Windows.Forms.ToolStripStatusLabel lblRows;
        private System.Windows.Forms.ToolStripStatusLabel lblDuration;
        private System.Windows.Forms.SaveFileDialog sfdQuery;
    }
}
