namespace IxtaVik.Options
{
    partial class ucHTMLOptions
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            ActiproSoftware.SyntaxEditor.Document document1 = new ActiproSoftware.SyntaxEditor.Document();
            this.EditorCSS = new ActiproSoftware.SyntaxEditor.SyntaxEditor();
            this.panel1 = new System.Windows.Forms.Panel();
            this.includeStylesheetCheckBox = new System.Windows.Forms.CheckBox();
            this.encodeHTMLCheckBox = new System.Windows.Forms.CheckBox();
            this.definitionsBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.css = new IxtaVik.Defs.Css();
            this.embedImagesCheckBox = new System.Windows.Forms.CheckBox();
            System.Windows.Forms.Label includeStylesheetLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label encodeHTMLLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label embedImagesLabel = new System.Windows.Forms.Label();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.definitionsBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.css)).BeginInit();
            this.SuspendLayout();
            // 
            // EditorCSS
            // 
            this.EditorCSS.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.definitionsBindingSource, "Stylesheet", true));
            this.EditorCSS.Dock = System.Windows.Forms.DockStyle.Fill;
            this.EditorCSS.Document = document1;
            this.EditorCSS.Location = new System.Drawing.Point(0, 65);
            this.EditorCSS.Name = "EditorCSS";
            this.EditorCSS.Size = new System.Drawing.Size(497, 348);
            this.EditorCSS.TabIndex = 0;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(embedImagesLabel);
            this.panel1.Controls.Add(this.embedImagesCheckBox);
            this.panel1.Controls.Add(encodeHTMLLabel);
            this.panel1.Controls.Add(this.encodeHTMLCheckBox);
            this.panel1.Controls.Add(includeStylesheetLabel);
            this.panel1.Controls.Add(this.includeStylesheetCheckBox);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(497, 65);
            this.panel1.TabIndex = 1;
            // 
            // includeStylesheetLabel
            // 
            includeStylesheetLabel.AutoSize = true;
            includeStylesheetLabel.Location = new System.Drawing.Point(19, 10);
            includeStylesheetLabel.Name = "includeStylesheetLabel";
            includeStylesheetLabel.Size = new System.Drawing.Size(97, 13);
            includeStylesheetLabel.TabIndex = 0;
            includeStylesheetLabel.Text = "Include Stylesheet:";
            // 
            // includeStylesheetCheckBox
            // 
            this.includeStylesheetCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.definitionsBindingSource, "IncludeStylesheet", true));
            this.includeStylesheetCheckBox.Location = new System.Drawing.Point(122, 5);
            this.includeStylesheetCheckBox.Name = "includeStylesheetCheckBox";
            this.includeStylesheetCheckBox.Size = new System.Drawing.Size(104, 24);
            this.includeStylesheetCheckBox.TabIndex = 1;
            // 
            // encodeHTMLLabel
            // 
            encodeHTMLLabel.AutoSize = true;
            encodeHTMLLabel.Location = new System.Drawing.Point(19, 32);
            encodeHTMLLabel.Name = "encodeHTMLLabel";
            encodeHTMLLabel.Size = new System.Drawing.Size(80, 13);
            encodeHTMLLabel.TabIndex = 2;
            encodeHTMLLabel.Text = "Encode HTML:";
            // 
            // encodeHTMLCheckBox
            // 
            this.encodeHTMLCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.definitionsBindingSource, "EncodeHTML", true));
            this.encodeHTMLCheckBox.Location = new System.Drawing.Point(122, 27);
            this.encodeHTMLCheckBox.Name = "encodeHTMLCheckBox";
            this.encodeHTMLCheckBox.Size = new System.Drawing.Size(104, 24);
            this.encodeHTMLCheckBox.TabIndex = 3;
            // 
            // definitionsBindingSource
            // 
            this.definitionsBindingSource.DataMember = "Definitions";
            this.definitionsBindingSource.DataSource = this.css;
            // 
            // css
            // 
            this.css.DataSetName = "Css";
            this.css.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // embedImagesLabel
            // 
            embedImagesLabel.AutoSize = true;
            embedImagesLabel.Location = new System.Drawing.Point(166, 10);
            embedImagesLabel.Name = "embedImagesLabel";
            embedImagesLabel.Size = new System.Drawing.Size(80, 13);
            embedImagesLabel.TabIndex = 4;
            embedImagesLabel.Text = "Embed Images:";
            // 
            // embedImagesCheckBox
            // 
            this.embedImagesCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.definitionsBindingSource, "EmbedImages", true));
            this.embedImagesCheckBox.Location = new System.Drawing.Point(252, 5);
            this.embedImagesCheckBox.Name = "embedImagesCheckBox";
            this.embedImagesCheckBox.Size = new System.Drawing.Size(104, 24);
            this.embedImagesCheckBox.TabIndex = 5;
            // 
            // ucHTMLOptions
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.EditorCSS);
            this.Controls.Add(this.panel1);
            this.Name = "ucHTMLOptions";
            this.Size = new System.Drawing.Size(497, 413);
            this.Load += new System.EventHandler(this.ucHTMLOptions_Load);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.definitionsBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.css)).EndInit();
            this.ResumeLayout(false);
        }

        private ActiproSoftware.SyntaxEditor.SyntaxEditor EditorCSS;
        private System.Windows.Forms.BindingSource definitionsBindingSource;
        private IxtaVik.Defs.Css css;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.CheckBox encodeHTMLCheckBox;
        private System.Windows.Forms.CheckBox includeStylesheetCheckBox;
        private System.Windows.Forms.CheckBox embedImagesCheckBox;
    }
}
