namespace IxtaVik.Options
{
    partial class ucPDFOptions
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
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.pdf = new IxtaVik.Defs.Pdf();
            this.docBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.txtDocMargins = new System.Windows.Forms.TextBox();
            this.cmbDocOrientation = new System.Windows.Forms.ComboBox();
            this.cmbDocPaperSize = new System.Windows.Forms.ComboBox();
            this.chkDocCompress = new System.Windows.Forms.CheckBox();
            this.chkDocSizeToContent = new System.Windows.Forms.CheckBox();
            this.headerBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.chkHeaderBold = new System.Windows.Forms.CheckBox();
            this.cmbHeaderDatetimeDisplay = new System.Windows.Forms.ComboBox();
            this.txtHeaderDateTimeFormat = new System.Windows.Forms.TextBox();
            this.cmbHeaderTextDisplay = new System.Windows.Forms.ComboBox();
            this.txtHeaderTextContent = new System.Windows.Forms.TextBox();
            this.cmbHeaderPageNumDisplay = new System.Windows.Forms.ComboBox();
            this.txtHeaderPageNumbersFormat = new System.Windows.Forms.TextBox();
            this.tabDocument = new System.Windows.Forms.TabControl();
            this.tpgDocument = new System.Windows.Forms.TabPage();
            this.paperLengthMaskedTextBox = new System.Windows.Forms.MaskedTextBox();
            this.paperWidthMaskedTextBox = new System.Windows.Forms.MaskedTextBox();
            this.tpgHeader = new System.Windows.Forms.TabPage();
            this.nudHeaderFontSize = new System.Windows.Forms.NumericUpDown();
            this.tpgFooter = new System.Windows.Forms.TabPage();
            this.nudFooterFontSize = new System.Windows.Forms.NumericUpDown();
            this.footerBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.chkFooterBold = new System.Windows.Forms.CheckBox();
            this.cmbFooterDatetimeDisplay = new System.Windows.Forms.ComboBox();
            this.txtFooterDatetimeFormat = new System.Windows.Forms.TextBox();
            this.cmbFooterTextDisplay = new System.Windows.Forms.ComboBox();
            this.txtFooterTextContent = new System.Windows.Forms.TextBox();
            this.cmbFooterPageNumDisplay = new System.Windows.Forms.ComboBox();
            this.txtFooterPageNumbersFormat = new System.Windows.Forms.TextBox();
            this.tabOutput = new System.Windows.Forms.TabControl();
            this.tpgTitle = new System.Windows.Forms.TabPage();
            this.chkTitleBold = new System.Windows.Forms.CheckBox();
            this.titleBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.nudTitleFontSize = new System.Windows.Forms.NumericUpDown();
            this.nudTitleBottomMargin = new System.Windows.Forms.NumericUpDown();
            this.tpgComments = new System.Windows.Forms.TabPage();
            this.chkCommentsBold = new System.Windows.Forms.CheckBox();
            this.commentsBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.nudCommentsFontSize = new System.Windows.Forms.NumericUpDown();
            this.nudCommentsBottomMargin = new System.Windows.Forms.NumericUpDown();
            this.tpgGrid = new System.Windows.Forms.TabPage();
            this.chkGridBold = new System.Windows.Forms.CheckBox();
            this.gridBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.chkGridHeaderBold = new System.Windows.Forms.CheckBox();
            this.nudGridFontSize = new System.Windows.Forms.NumericUpDown();
            this.nudGridBottomMargin = new System.Windows.Forms.NumericUpDown();
            this.chkGridRepeatHeader = new System.Windows.Forms.CheckBox();
            this.tpgFootnote = new System.Windows.Forms.TabPage();
            this.nudFootnoteFontSize = new System.Windows.Forms.NumericUpDown();
            this.footnoteBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.nudFootnoteBottomMargin = new System.Windows.Forms.NumericUpDown();
            this.chkFootnoteBold = new System.Windows.Forms.CheckBox();
            this.label1 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label marginsLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label orientationLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label paperSizeLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label compressLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label sizeToContentLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label boldLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label datetimeDisplayLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label datetimeFormatLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label textDisplayLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label textContentLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label pageNumbersDisplayLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label pageNumbersFormatLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label boldLabel1 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label datetimeDisplayLabel1 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label datetimeFormatLabel1 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label textDisplayLabel1 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label textContentLabel1 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label pageNumbersDisplayLabel1 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label pageNumbersFormatLabel1 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label boldLabel2 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label fontSizeLabel2 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label bottomMarginLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label boldLabel3 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label fontSizeLabel3 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label bottomMarginLabel1 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label boldLabel4 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label headerBoldLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label fontSizeLabel4 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label bottomMarginLabel2 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label repeatHeaderLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label fontSizeLabel5 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label bottomMarginLabel3 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label boldLabel5 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label fontSizeLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label fontSizeLabel1 = new System.Windows.Forms.Label();
            System.Windows.Forms.Label paperWidthLabel = new System.Windows.Forms.Label();
            System.Windows.Forms.Label paperLengthLabel = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.pdf)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.docBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerBindingSource)).BeginInit();
            this.tabDocument.SuspendLayout();
            this.tpgDocument.SuspendLayout();
            this.tpgHeader.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nudHeaderFontSize)).BeginInit();
            this.tpgFooter.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nudFooterFontSize)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.footerBindingSource)).BeginInit();
            this.tabOutput.SuspendLayout();
            this.tpgTitle.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.titleBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudTitleFontSize)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudTitleBottomMargin)).BeginInit();
            this.tpgComments.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.commentsBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudCommentsFontSize)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudCommentsBottomMargin)).BeginInit();
            this.tpgGrid.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudGridFontSize)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudGridBottomMargin)).BeginInit();
            this.tpgFootnote.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nudFootnoteFontSize)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.footnoteBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudFootnoteBottomMargin)).BeginInit();
            this.SuspendLayout();
            // 
            // marginsLabel
            // 
            marginsLabel.AutoSize = true;
            marginsLabel.Location = new System.Drawing.Point(24, 21);
            marginsLabel.Name = "marginsLabel";
            marginsLabel.Size = new System.Drawing.Size(47, 13);
            marginsLabel.TabIndex = 0;
            marginsLabel.Text = "Margins:";
            // 
            // orientationLabel
            // 
            orientationLabel.AutoSize = true;
            orientationLabel.Location = new System.Drawing.Point(24, 45);
            orientationLabel.Name = "orientationLabel";
            orientationLabel.Size = new System.Drawing.Size(61, 13);
            orientationLabel.TabIndex = 2;
            orientationLabel.Text = "Orientation:";
            // 
            // paperSizeLabel
            // 
            paperSizeLabel.AutoSize = true;
            paperSizeLabel.Location = new System.Drawing.Point(24, 72);
            paperSizeLabel.Name = "paperSizeLabel";
            paperSizeLabel.Size = new System.Drawing.Size(61, 13);
            paperSizeLabel.TabIndex = 4;
            paperSizeLabel.Text = "Paper Size:";
            // 
            // compressLabel
            // 
            compressLabel.AutoSize = true;
            compressLabel.Location = new System.Drawing.Point(24, 153);
            compressLabel.Name = "compressLabel";
            compressLabel.Size = new System.Drawing.Size(56, 13);
            compressLabel.TabIndex = 10;
            compressLabel.Text = "Compress:";
            // 
            // sizeToContentLabel
            // 
            sizeToContentLabel.AutoSize = true;
            sizeToContentLabel.Location = new System.Drawing.Point(24, 183);
            sizeToContentLabel.Name = "sizeToContentLabel";
            sizeToContentLabel.Size = new System.Drawing.Size(86, 13);
            sizeToContentLabel.TabIndex = 12;
            sizeToContentLabel.Text = "Size To Content:";
            // 
            // boldLabel
            // 
            boldLabel.AutoSize = true;
            boldLabel.Location = new System.Drawing.Point(24, 21);
            boldLabel.Name = "boldLabel";
            boldLabel.Size = new System.Drawing.Size(31, 13);
            boldLabel.TabIndex = 14;
            boldLabel.Text = "Bold:";
            // 
            // datetimeDisplayLabel
            // 
            datetimeDisplayLabel.AutoSize = true;
            datetimeDisplayLabel.Location = new System.Drawing.Point(24, 75);
            datetimeDisplayLabel.Name = "datetimeDisplayLabel";
            datetimeDisplayLabel.Size = new System.Drawing.Size(89, 13);
            datetimeDisplayLabel.TabIndex = 18;
            datetimeDisplayLabel.Text = "Datetime Display:";
            // 
            // datetimeFormatLabel
            // 
            datetimeFormatLabel.AutoSize = true;
            datetimeFormatLabel.Location = new System.Drawing.Point(24, 102);
            datetimeFormatLabel.Name = "datetimeFormatLabel";
            datetimeFormatLabel.Size = new System.Drawing.Size(87, 13);
            datetimeFormatLabel.TabIndex = 20;
            datetimeFormatLabel.Text = "Datetime Format:";
            // 
            // textDisplayLabel
            // 
            textDisplayLabel.AutoSize = true;
            textDisplayLabel.Location = new System.Drawing.Point(24, 128);
            textDisplayLabel.Name = "textDisplayLabel";
            textDisplayLabel.Size = new System.Drawing.Size(68, 13);
            textDisplayLabel.TabIndex = 22;
            textDisplayLabel.Text = "Text Display:";
            // 
            // textContentLabel
            // 
            textContentLabel.AutoSize = true;
            textContentLabel.Location = new System.Drawing.Point(24, 155);
            textContentLabel.Name = "textContentLabel";
            textContentLabel.Size = new System.Drawing.Size(71, 13);
            textContentLabel.TabIndex = 24;
            textContentLabel.Text = "Text Content:";
            // 
            // pageNumbersDisplayLabel
            // 
            pageNumbersDisplayLabel.AutoSize = true;
            pageNumbersDisplayLabel.Location = new System.Drawing.Point(24, 181);
            pageNumbersDisplayLabel.Name = "pageNumbersDisplayLabel";
            pageNumbersDisplayLabel.Size = new System.Drawing.Size(117, 13);
            pageNumbersDisplayLabel.TabIndex = 26;
            pageNumbersDisplayLabel.Text = "Page Numbers Display:";
            // 
            // pageNumbersFormatLabel
            // 
            pageNumbersFormatLabel.AutoSize = true;
            pageNumbersFormatLabel.Location = new System.Drawing.Point(24, 208);
            pageNumbersFormatLabel.Name = "pageNumbersFormatLabel";
            pageNumbersFormatLabel.Size = new System.Drawing.Size(115, 13);
            pageNumbersFormatLabel.TabIndex = 28;
            pageNumbersFormatLabel.Text = "Page Numbers Format:";
            // 
            // boldLabel1
            // 
            boldLabel1.AutoSize = true;
            boldLabel1.Location = new System.Drawing.Point(24, 21);
            boldLabel1.Name = "boldLabel1";
            boldLabel1.Size = new System.Drawing.Size(31, 13);
            boldLabel1.TabIndex = 0;
            boldLabel1.Text = "Bold:";
            // 
            // datetimeDisplayLabel1
            // 
            datetimeDisplayLabel1.AutoSize = true;
            datetimeDisplayLabel1.Location = new System.Drawing.Point(24, 75);
            datetimeDisplayLabel1.Name = "datetimeDisplayLabel1";
            datetimeDisplayLabel1.Size = new System.Drawing.Size(89, 13);
            datetimeDisplayLabel1.TabIndex = 4;
            datetimeDisplayLabel1.Text = "Datetime Display:";
            // 
            // datetimeFormatLabel1
            // 
            datetimeFormatLabel1.AutoSize = true;
            datetimeFormatLabel1.Location = new System.Drawing.Point(24, 102);
            datetimeFormatLabel1.Name = "datetimeFormatLabel1";
            datetimeFormatLabel1.Size = new System.Drawing.Size(87, 13);
            datetimeFormatLabel1.TabIndex = 6;
            datetimeFormatLabel1.Text = "Datetime Format:";
            // 
            // textDisplayLabel1
            // 
            textDisplayLabel1.AutoSize = true;
            textDisplayLabel1.Location = new System.Drawing.Point(24, 128);
            textDisplayLabel1.Name = "textDisplayLabel1";
            textDisplayLabel1.Size = new System.Drawing.Size(68, 13);
            textDisplayLabel1.TabIndex = 8;
            textDisplayLabel1.Text = "Text Display:";
            // 
            // textContentLabel1
            // 
            textContentLabel1.AutoSize = true;
            textContentLabel1.Location = new System.Drawing.Point(24, 155);
            textContentLabel1.Name = "textContentLabel1";
            textContentLabel1.Size = new System.Drawing.Size(71, 13);
            textContentLabel1.TabIndex = 10;
            textContentLabel1.Text = "Text Content:";
            // 
            // pageNumbersDisplayLabel1
            // 
            pageNumbersDisplayLabel1.AutoSize = true;
            pageNumbersDisplayLabel1.Location = new System.Drawing.Point(24, 181);
            pageNumbersDisplayLabel1.Name = "pageNumbersDisplayLabel1";
            pageNumbersDisplayLabel1.Size = new System.Drawing.Size(117, 13);
            pageNumbersDisplayLabel1.TabIndex = 12;
            pageNumbersDisplayLabel1.Text = "Page Numbers Display:";
            // 
            // pageNumbersFormatLabel1
            // 
            pageNumbersFormatLabel1.AutoSize = true;
            pageNumbersFormatLabel1.Location = new System.Drawing.Point(24, 208);
            pageNumbersFormatLabel1.Name = "pageNumbersFormatLabel1";
            pageNumbersFormatLabel1.Size = new System.Drawing.Size(115, 13);
            pageNumbersFormatLabel1.TabIndex = 14;
            pageNumbersFormatLabel1.Text = "Page Numbers Format:";
            // 
            // boldLabel2
            // 
            boldLabel2.AutoSize = true;
            boldLabel2.Location = new System.Drawing.Point(21, 25);
            boldLabel2.Name = "boldLabel2";
            boldLabel2.Size = new System.Drawing.Size(31, 13);
            boldLabel2.TabIndex = 0;
            boldLabel2.Text = "Bold:";
            // 
            // fontSizeLabel2
            // 
            fontSizeLabel2.AutoSize = true;
            fontSizeLabel2.Location = new System.Drawing.Point(21, 50);
            fontSizeLabel2.Name = "fontSizeLabel2";
            fontSizeLabel2.Size = new System.Drawing.Size(54, 13);
            fontSizeLabel2.TabIndex = 2;
            fontSizeLabel2.Text = "Font Size:";
            // 
            // bottomMarginLabel
            // 
            bottomMarginLabel.AutoSize = true;
            bottomMarginLabel.Location = new System.Drawing.Point(21, 75);
            bottomMarginLabel.Name = "bottomMarginLabel";
            bottomMarginLabel.Size = new System.Drawing.Size(78, 13);
            bottomMarginLabel.TabIndex = 4;
            bottomMarginLabel.Text = "Bottom Margin:";
            // 
            // boldLabel3
            // 
            boldLabel3.AutoSize = true;
            boldLabel3.Location = new System.Drawing.Point(21, 25);
            boldLabel3.Name = "boldLabel3";
            boldLabel3.Size = new System.Drawing.Size(31, 13);
            boldLabel3.TabIndex = 0;
            boldLabel3.Text = "Bold:";
            // 
            // fontSizeLabel3
            // 
            fontSizeLabel3.AutoSize = true;
            fontSizeLabel3.Location = new System.Drawing.Point(21, 50);
            fontSizeLabel3.Name = "fontSizeLabel3";
            fontSizeLabel3.Size = new System.Drawing.Size(54, 13);
            fontSizeLabel3.TabIndex = 2;
            fontSizeLabel3.Text = "Font Size:";
            // 
            // bottomMarginLabel1
            // 
            bottomMarginLabel1.AutoSize = true;
            bottomMarginLabel1.Location = new System.Drawing.Point(21, 75);
            bottomMarginLabel1.Name = "bottomMarginLabel1";
            bottomMarginLabel1.Size = new System.Drawing.Size(78, 13);
            bottomMarginLabel1.TabIndex = 4;
            bottomMarginLabel1.Text = "Bottom Margin:";
            // 
            // boldLabel4
            // 
            boldLabel4.AutoSize = true;
            boldLabel4.Location = new System.Drawing.Point(21, 25);
            boldLabel4.Name = "boldLabel4";
            boldLabel4.Size = new System.Drawing.Size(31, 13);
            boldLabel4.TabIndex = 0;
            boldLabel4.Text = "Bold:";
            // 
            // headerBoldLabel
            // 
            headerBoldLabel.AutoSize = true;
            headerBoldLabel.Location = new System.Drawing.Point(21, 52);
            headerBoldLabel.Name = "headerBoldLabel";
            headerBoldLabel.Size = new System.Drawing.Size(69, 13);
            headerBoldLabel.TabIndex = 2;
            headerBoldLabel.Text = "Header Bold:";
            // 
            // fontSizeLabel4
            // 
            fontSizeLabel4.AutoSize = true;
            fontSizeLabel4.Location = new System.Drawing.Point(21, 79);
            fontSizeLabel4.Name = "fontSizeLabel4";
            fontSizeLabel4.Size = new System.Drawing.Size(54, 13);
            fontSizeLabel4.TabIndex = 4;
            fontSizeLabel4.Text = "Font Size:";
            // 
            // bottomMarginLabel2
            // 
            bottomMarginLabel2.AutoSize = true;
            bottomMarginLabel2.Location = new System.Drawing.Point(21, 106);
            bottomMarginLabel2.Name = "bottomMarginLabel2";
            bottomMarginLabel2.Size = new System.Drawing.Size(78, 13);
            bottomMarginLabel2.TabIndex = 6;
            bottomMarginLabel2.Text = "Bottom Margin:";
            // 
            // repeatHeaderLabel
            // 
            repeatHeaderLabel.AutoSize = true;
            repeatHeaderLabel.Location = new System.Drawing.Point(21, 133);
            repeatHeaderLabel.Name = "repeatHeaderLabel";
            repeatHeaderLabel.Size = new System.Drawing.Size(83, 13);
            repeatHeaderLabel.TabIndex = 8;
            repeatHeaderLabel.Text = "Repeat Header:";
            // 
            // fontSizeLabel5
            // 
            fontSizeLabel5.AutoSize = true;
            fontSizeLabel5.Location = new System.Drawing.Point(21, 25);
            fontSizeLabel5.Name = "fontSizeLabel5";
            fontSizeLabel5.Size = new System.Drawing.Size(54, 13);
            fontSizeLabel5.TabIndex = 0;
            fontSizeLabel5.Text = "Font Size:";
            // 
            // bottomMarginLabel3
            // 
            bottomMarginLabel3.AutoSize = true;
            bottomMarginLabel3.Location = new System.Drawing.Point(21, 50);
            bottomMarginLabel3.Name = "bottomMarginLabel3";
            bottomMarginLabel3.Size = new System.Drawing.Size(78, 13);
            bottomMarginLabel3.TabIndex = 2;
            bottomMarginLabel3.Text = "Bottom Margin:";
            // 
            // boldLabel5
            // 
            boldLabel5.AutoSize = true;
            boldLabel5.Location = new System.Drawing.Point(21, 75);
            boldLabel5.Name = "boldLabel5";
            boldLabel5.Size = new System.Drawing.Size(31, 13);
            boldLabel5.TabIndex = 4;
            boldLabel5.Text = "Bold:";
            // 
            // fontSizeLabel
            // 
            fontSizeLabel.AutoSize = true;
            fontSizeLabel.Location = new System.Drawing.Point(24, 48);
            fontSizeLabel.Name = "fontSizeLabel";
            fontSizeLabel.Size = new System.Drawing.Size(54, 13);
            fontSizeLabel.TabIndex = 15;
            fontSizeLabel.Text = "Font Size:";
            // 
            // fontSizeLabel1
            // 
            fontSizeLabel1.AutoSize = true;
            fontSizeLabel1.Location = new System.Drawing.Point(24, 48);
            fontSizeLabel1.Name = "fontSizeLabel1";
            fontSizeLabel1.Size = new System.Drawing.Size(54, 13);
            fontSizeLabel1.TabIndex = 29;
            fontSizeLabel1.Text = "Font Size:";
            // 
            // paperWidthLabel
            // 
            paperWidthLabel.AutoSize = true;
            paperWidthLabel.Location = new System.Drawing.Point(24, 99);
            paperWidthLabel.Name = "paperWidthLabel";
            paperWidthLabel.Size = new System.Drawing.Size(69, 13);
            paperWidthLabel.TabIndex = 12;
            paperWidthLabel.Text = "Paper Width:";
            // 
            // paperLengthLabel
            // 
            paperLengthLabel.AutoSize = true;
            paperLengthLabel.Location = new System.Drawing.Point(24, 125);
            paperLengthLabel.Name = "paperLengthLabel";
            paperLengthLabel.Size = new System.Drawing.Size(74, 13);
            paperLengthLabel.TabIndex = 13;
            paperLengthLabel.Text = "Paper Length:";
            // 
            // pdf
            // 
            this.pdf.DataSetName = "Pdf";
            this.pdf.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // docBindingSource
            // 
            this.docBindingSource.DataMember = "Doc";
            this.docBindingSource.DataSource = this.pdf;
            // 
            // txtDocMargins
            // 
            this.txtDocMargins.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.docBindingSource, "Margins", true));
            this.txtDocMargins.Location = new System.Drawing.Point(145, 18);
            this.txtDocMargins.Name = "txtDocMargins";
            this.txtDocMargins.Size = new System.Drawing.Size(121, 20);
            this.txtDocMargins.TabIndex = 0;
            // 
            // cmbDocOrientation
            // 
            this.cmbDocOrientation.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.docBindingSource, "Orientation", true));
            this.cmbDocOrientation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbDocOrientation.FormattingEnabled = true;
            this.cmbDocOrientation.Items.AddRange(new object[] {
            "Portrait",
            "Landscape"});
            this.cmbDocOrientation.Location = new System.Drawing.Point(145, 44);
            this.cmbDocOrientation.Name = "cmbDocOrientation";
            this.cmbDocOrientation.Size = new System.Drawing.Size(121, 21);
            this.cmbDocOrientation.TabIndex = 1;
            // 
            // cmbDocPaperSize
            // 
            this.cmbDocPaperSize.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.docBindingSource, "PaperSize", true));
            this.cmbDocPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbDocPaperSize.FormattingEnabled = true;
            this.cmbDocPaperSize.Items.AddRange(new object[] {
            "Letter",
            "Legal",
            "Executive",
            "A4",
            "A5",
            "B5",
            "Folio",
            "A6"});
            this.cmbDocPaperSize.Location = new System.Drawing.Point(145, 71);
            this.cmbDocPaperSize.Name = "cmbDocPaperSize";
            this.cmbDocPaperSize.Size = new System.Drawing.Size(121, 21);
            this.cmbDocPaperSize.TabIndex = 2;
            // 
            // chkDocCompress
            // 
            this.chkDocCompress.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.docBindingSource, "Compress", true));
            this.chkDocCompress.Location = new System.Drawing.Point(145, 150);
            this.chkDocCompress.Name = "chkDocCompress";
            this.chkDocCompress.Size = new System.Drawing.Size(121, 24);
            this.chkDocCompress.TabIndex = 5;
            // 
            // chkDocSizeToContent
            // 
            this.chkDocSizeToContent.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.docBindingSource, "SizeToContent", true));
            this.chkDocSizeToContent.Location = new System.Drawing.Point(145, 180);
            this.chkDocSizeToContent.Name = "chkDocSizeToContent";
            this.chkDocSizeToContent.Size = new System.Drawing.Size(121, 24);
            this.chkDocSizeToContent.TabIndex = 6;
            // 
            // headerBindingSource
            // 
            this.headerBindingSource.DataMember = "Header";
            this.headerBindingSource.DataSource = this.pdf;
            // 
            // chkHeaderBold
            // 
            this.chkHeaderBold.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.headerBindingSource, "Bold", true));
            this.chkHeaderBold.Location = new System.Drawing.Point(147, 16);
            this.chkHeaderBold.Name = "chkHeaderBold";
            this.chkHeaderBold.Size = new System.Drawing.Size(121, 24);
            this.chkHeaderBold.TabIndex = 0;
            // 
            // cmbHeaderDatetimeDisplay
            // 
            this.cmbHeaderDatetimeDisplay.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.headerBindingSource, "DatetimeDisplay", true));
            this.cmbHeaderDatetimeDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbHeaderDatetimeDisplay.FormattingEnabled = true;
            this.cmbHeaderDatetimeDisplay.Items.AddRange(new object[] {
            "none",
            "left",
            "center",
            "right"});
            this.cmbHeaderDatetimeDisplay.Location = new System.Drawing.Point(147, 72);
            this.cmbHeaderDatetimeDisplay.Name = "cmbHeaderDatetimeDisplay";
            this.cmbHeaderDatetimeDisplay.Size = new System.Drawing.Size(121, 21);
            this.cmbHeaderDatetimeDisplay.TabIndex = 2;
            // 
            // txtHeaderDateTimeFormat
            // 
            this.txtHeaderDateTimeFormat.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.headerBindingSource, "DatetimeFormat", true));
            this.txtHeaderDateTimeFormat.Location = new System.Drawing.Point(147, 99);
            this.txtHeaderDateTimeFormat.Name = "txtHeaderDateTimeFormat";
            this.txtHeaderDateTimeFormat.Size = new System.Drawing.Size(121, 20);
            this.txtHeaderDateTimeFormat.TabIndex = 3;
            // 
            // cmbHeaderTextDisplay
            // 
            this.cmbHeaderTextDisplay.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.headerBindingSource, "TextDisplay", true));
            this.cmbHeaderTextDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbHeaderTextDisplay.FormattingEnabled = true;
            this.cmbHeaderTextDisplay.Items.AddRange(new object[] {
            "none",
            "left",
            "center",
            "right"});
            this.cmbHeaderTextDisplay.Location = new System.Drawing.Point(147, 125);
            this.cmbHeaderTextDisplay.Name = "cmbHeaderTextDisplay";
            this.cmbHeaderTextDisplay.Size = new System.Drawing.Size(121, 21);
            this.cmbHeaderTextDisplay.TabIndex = 4;
            // 
            // txtHeaderTextContent
            // 
            this.txtHeaderTextContent.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.headerBindingSource, "TextContent", true));
            this.txtHeaderTextContent.Location = new System.Drawing.Point(147, 152);
            this.txtHeaderTextContent.Name = "txtHeaderTextContent";
            this.txtHeaderTextContent.Size = new System.Drawing.Size(121, 20);
            this.txtHeaderTextContent.TabIndex = 5;
            // 
            // cmbHeaderPageNumDisplay
            // 
            this.cmbHeaderPageNumDisplay.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.headerBindingSource, "PageNumbersDisplay", true));
            this.cmbHeaderPageNumDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbHeaderPageNumDisplay.FormattingEnabled = true;
            this.cmbHeaderPageNumDisplay.Items.AddRange(new object[] {
            "none",
            "left",
            "center",
            "right"});
            this.cmbHeaderPageNumDisplay.Location = new System.Drawing.Point(147, 178);
            this.cmbHeaderPageNumDisplay.Name = "cmbHeaderPageNumDisplay";
            this.cmbHeaderPageNumDisplay.Size = new System.Drawing.Size(121, 21);
            this.cmbHeaderPageNumDisplay.TabIndex = 6;
            // 
            // txtHeaderPageNumbersFormat
            // 
            this.txtHeaderPageNumbersFormat.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.headerBindingSource, "PageNumbersFormat", true));
            this.txtHeaderPageNumbersFormat.Location = new System.Drawing.Point(147, 205);
            this.txtHeaderPageNumbersFormat.Name = "txtHeaderPageNumbersFormat";
            this.txtHeaderPageNumbersFormat.Size = new System.Drawing.Size(121, 20);
            this.txtHeaderPageNumbersFormat.TabIndex = 7;
            // 
            // tabDocument
            // 
            this.tabDocument.Controls.Add(this.tpgDocument);
            this.tabDocument.Controls.Add(this.tpgHeader);
            this.tabDocument.Controls.Add(this.tpgFooter);
            this.tabDocument.Location = new System.Drawing.Point(18, 300);
            this.tabDocument.Name = "tabDocument";
            this.tabDocument.SelectedIndex = 0;
            this.tabDocument.Size = new System.Drawing.Size(423, 272);
            this.tabDocument.TabIndex = 3;
            // 
            // tpgDocument
            // 
            this.tpgDocument.BackColor = System.Drawing.SystemColors.Control;
            this.tpgDocument.Controls.Add(paperLengthLabel);
            this.tpgDocument.Controls.Add(this.paperLengthMaskedTextBox);
            this.tpgDocument.Controls.Add(paperWidthLabel);
            this.tpgDocument.Controls.Add(this.paperWidthMaskedTextBox);
            this.tpgDocument.Controls.Add(marginsLabel);
            this.tpgDocument.Controls.Add(this.txtDocMargins);
            this.tpgDocument.Controls.Add(this.chkDocSizeToContent);
            this.tpgDocument.Controls.Add(orientationLabel);
            this.tpgDocument.Controls.Add(sizeToContentLabel);
            this.tpgDocument.Controls.Add(this.cmbDocOrientation);
            this.tpgDocument.Controls.Add(this.cmbDocPaperSize);
            this.tpgDocument.Controls.Add(this.chkDocCompress);
            this.tpgDocument.Controls.Add(compressLabel);
            this.tpgDocument.Controls.Add(paperSizeLabel);
            this.tpgDocument.Location = new System.Drawing.Point(4, 22);
            this.tpgDocument.Name = "tpgDocument";
            this.tpgDocument.Padding = new System.Windows.Forms.Padding(3);
            this.tpgDocument.Size = new System.Drawing.Size(415, 246);
            this.tpgDocument.TabIndex = 0;
            this.tpgDocument.Text = "Document";
            // 
            // paperLengthMaskedTextBox
            // 
            this.paperLengthMaskedTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.docBindingSource, "PaperLength", true));
            this.paperLengthMaskedTextBox.Location = new System.Drawing.Point(145, 124);
            this.paperLengthMaskedTextBox.Name = "paperLengthMaskedTextBox";
            this.paperLengthMaskedTextBox.Size = new System.Drawing.Size(121, 20);
            this.paperLengthMaskedTextBox.TabIndex = 4;
            // 
            // paperWidthMaskedTextBox
            // 
            this.paperWidthMaskedTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.docBindingSource, "PaperWidth", true));
            this.paperWidthMaskedTextBox.Location = new System.Drawing.Point(145, 98);
            this.paperWidthMaskedTextBox.Name = "paperWidthMaskedTextBox";
            this.paperWidthMaskedTextBox.Size = new System.Drawing.Size(121, 20);
            this.paperWidthMaskedTextBox.TabIndex = 3;
            // 
            // tpgHeader
            // 
            this.tpgHeader.BackColor = System.Drawing.SystemColors.Control;
            this.tpgHeader.Controls.Add(fontSizeLabel1);
            this.tpgHeader.Controls.Add(this.nudHeaderFontSize);
            this.tpgHeader.Controls.Add(boldLabel);
            this.tpgHeader.Controls.Add(this.cmbHeaderDatetimeDisplay);
            this.tpgHeader.Controls.Add(this.chkHeaderBold);
            this.tpgHeader.Controls.Add(this.cmbHeaderPageNumDisplay);
            this.tpgHeader.Controls.Add(this.cmbHeaderTextDisplay);
            this.tpgHeader.Controls.Add(pageNumbersFormatLabel);
            this.tpgHeader.Controls.Add(datetimeFormatLabel);
            this.tpgHeader.Controls.Add(textContentLabel);
            this.tpgHeader.Controls.Add(datetimeDisplayLabel);
            this.tpgHeader.Controls.Add(pageNumbersDisplayLabel);
            this.tpgHeader.Controls.Add(textDisplayLabel);
            this.tpgHeader.Controls.Add(this.txtHeaderPageNumbersFormat);
            this.tpgHeader.Controls.Add(this.txtHeaderDateTimeFormat);
            this.tpgHeader.Controls.Add(this.txtHeaderTextContent);
            this.tpgHeader.Location = new System.Drawing.Point(4, 22);
            this.tpgHeader.Name = "tpgHeader";
            this.tpgHeader.Padding = new System.Windows.Forms.Padding(3);
            this.tpgHeader.Size = new System.Drawing.Size(415, 246);
            this.tpgHeader.TabIndex = 1;
            this.tpgHeader.Text = "Header";
            // 
            // nudHeaderFontSize
            // 
            this.nudHeaderFontSize.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.headerBindingSource, "FontSize", true));
            this.nudHeaderFontSize.Location = new System.Drawing.Point(147, 46);
            this.nudHeaderFontSize.Name = "nudHeaderFontSize";
            this.nudHeaderFontSize.Size = new System.Drawing.Size(120, 20);
            this.nudHeaderFontSize.TabIndex = 1;
            // 
            // tpgFooter
            // 
            this.tpgFooter.AutoScroll = true;
            this.tpgFooter.BackColor = System.Drawing.SystemColors.Control;
            this.tpgFooter.Controls.Add(fontSizeLabel);
            this.tpgFooter.Controls.Add(this.nudFooterFontSize);
            this.tpgFooter.Controls.Add(boldLabel1);
            this.tpgFooter.Controls.Add(this.chkFooterBold);
            this.tpgFooter.Controls.Add(datetimeDisplayLabel1);
            this.tpgFooter.Controls.Add(this.cmbFooterDatetimeDisplay);
            this.tpgFooter.Controls.Add(datetimeFormatLabel1);
            this.tpgFooter.Controls.Add(this.txtFooterDatetimeFormat);
            this.tpgFooter.Controls.Add(textDisplayLabel1);
            this.tpgFooter.Controls.Add(this.cmbFooterTextDisplay);
            this.tpgFooter.Controls.Add(textContentLabel1);
            this.tpgFooter.Controls.Add(this.txtFooterTextContent);
            this.tpgFooter.Controls.Add(pageNumbersDisplayLabel1);
            this.tpgFooter.Controls.Add(this.cmbFooterPageNumDisplay);
            this.tpgFooter.Controls.Add(pageNumbersFormatLabel1);
            this.tpgFooter.Controls.Add(this.txtFooterPageNumbersFormat);
            this.tpgFooter.Location = new System.Drawing.Point(4, 22);
            this.tpgFooter.Name = "tpgFooter";
            this.tpgFooter.Size = new System.Drawing.Size(415, 246);
            this.tpgFooter.TabIndex = 2;
            this.tpgFooter.Text = "Footer";
            // 
            // nudFooterFontSize
            // 
            this.nudFooterFontSize.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.footerBindingSource, "FontSize", true));
            this.nudFooterFontSize.Location = new System.Drawing.Point(147, 46);
            this.nudFooterFontSize.Name = "nudFooterFontSize";
            this.nudFooterFontSize.Size = new System.Drawing.Size(120, 20);
            this.nudFooterFontSize.TabIndex = 1;
            // 
            // footerBindingSource
            // 
            this.footerBindingSource.DataMember = "Footer";
            this.footerBindingSource.DataSource = this.pdf;
            // 
            // chkFooterBold
            // 
            this.chkFooterBold.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.footerBindingSource, "Bold", true));
            this.chkFooterBold.Location = new System.Drawing.Point(147, 16);
            this.chkFooterBold.Name = "chkFooterBold";
            this.chkFooterBold.Size = new System.Drawing.Size(121, 24);
            this.chkFooterBold.TabIndex = 0;
            // 
            // cmbFooterDatetimeDisplay
            // 
            this.cmbFooterDatetimeDisplay.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.footerBindingSource, "DatetimeDisplay", true));
            this.cmbFooterDatetimeDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbFooterDatetimeDisplay.FormattingEnabled = true;
            this.cmbFooterDatetimeDisplay.Items.AddRange(new object[] {
            "none",
            "left",
            "center",
            "right"});
            this.cmbFooterDatetimeDisplay.Location = new System.Drawing.Point(147, 72);
            this.cmbFooterDatetimeDisplay.Name = "cmbFooterDatetimeDisplay";
            this.cmbFooterDatetimeDisplay.Size = new System.Drawing.Size(121, 21);
            this.cmbFooterDatetimeDisplay.TabIndex = 2;
            // 
            // txtFooterDatetimeFormat
            // 
            this.txtFooterDatetimeFormat.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.footerBindingSource, "DatetimeFormat", true));
            this.txtFooterDatetimeFormat.Location = new System.Drawing.Point(147, 99);
            this.txtFooterDatetimeFormat.Name = "txtFooterDatetimeFormat";
            this.txtFooterDatetimeFormat.Size = new System.Drawing.Size(121, 20);
            this.txtFooterDatetimeFormat.TabIndex = 3;
            // 
            // cmbFooterTextDisplay
            // 
            this.cmbFooterTextDisplay.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.footerBindingSource, "TextDisplay", true));
            this.cmbFooterTextDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbFooterTextDisplay.FormattingEnabled = true;
            this.cmbFooterTextDisplay.Items.AddRange(new object[] {
            "none",
            "left",
            "center",
            "right"});
            this.cmbFooterTextDisplay.Location = new System.Drawing.Point(147, 125);
            this.cmbFooterTextDisplay.Name = "cmbFooterTextDisplay";
            this.cmbFooterTextDisplay.Size = new System.Drawing.Size(121, 21);
            this.cmbFooterTextDisplay.TabIndex = 4;
            // 
            // txtFooterTextContent
            // 
            this.txtFooterTextContent.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.footerBindingSource, "TextContent", true));
            this.txtFooterTextContent.Location = new System.Drawing.Point(147, 152);
            this.txtFooterTextContent.Name = "txtFooterTextContent";
            this.txtFooterTextContent.Size = new System.Drawing.Size(121, 20);
            this.txtFooterTextContent.TabIndex = 5;
            // 
            // cmbFooterPageNumDisplay
            // 
            this.cmbFooterPageNumDisplay.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.footerBindingSource, "PageNumbersDisplay", true));
            this.cmbFooterPageNumDisplay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbFooterPageNumDisplay.FormattingEnabled = true;
            this.cmbFooterPageNumDisplay.Items.AddRange(new object[] {
            "none",
            "left",
            "center",
            "right"});
            this.cmbFooterPageNumDisplay.Location = new System.Drawing.Point(147, 178);
            this.cmbFooterPageNumDisplay.Name = "cmbFooterPageNumDisplay";
            this.cmbFooterPageNumDisplay.Size = new System.Drawing.Size(121, 21);
            this.cmbFooterPageNumDisplay.TabIndex = 6;
            // 
            // txtFooterPageNumbersFormat
            // 
            this.txtFooterPageNumbersFormat.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.footerBindingSource, "PageNumbersFormat", true));
            this.txtFooterPageNumbersFormat.Location = new System.Drawing.Point(147, 205);
            this.txtFooterPageNumbersFormat.Name = "txtFooterPageNumbersFormat";
            this.txtFooterPageNumbersFormat.Size = new System.Drawing.Size(121, 20);
            this.txtFooterPageNumbersFormat.TabIndex = 7;
            // 
            // tabOutput
            // 
            this.tabOutput.Controls.Add(this.tpgTitle);
            this.tabOutput.Controls.Add(this.tpgComments);
            this.tabOutput.Controls.Add(this.tpgGrid);
            this.tabOutput.Controls.Add(this.tpgFootnote);
            this.tabOutput.Location = new System.Drawing.Point(22, 47);
            this.tabOutput.Name = "tabOutput";
            this.tabOutput.SelectedIndex = 0;
            this.tabOutput.Size = new System.Drawing.Size(419, 194);
            this.tabOutput.TabIndex = 1;
            // 
            // tpgTitle
            // 
            this.tpgTitle.AutoScroll = true;
            this.tpgTitle.BackColor = System.Drawing.SystemColors.Control;
            this.tpgTitle.Controls.Add(boldLabel2);
            this.tpgTitle.Controls.Add(this.chkTitleBold);
            this.tpgTitle.Controls.Add(fontSizeLabel2);
            this.tpgTitle.Controls.Add(this.nudTitleFontSize);
            this.tpgTitle.Controls.Add(bottomMarginLabel);
            this.tpgTitle.Controls.Add(this.nudTitleBottomMargin);
            this.tpgTitle.Location = new System.Drawing.Point(4, 22);
            this.tpgTitle.Name = "tpgTitle";
            this.tpgTitle.Padding = new System.Windows.Forms.Padding(3);
            this.tpgTitle.Size = new System.Drawing.Size(411, 168);
            this.tpgTitle.TabIndex = 0;
            this.tpgTitle.Text = "Title";
            // 
            // chkTitleBold
            // 
            this.chkTitleBold.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.titleBindingSource, "Bold", true));
            this.chkTitleBold.Location = new System.Drawing.Point(142, 20);
            this.chkTitleBold.Name = "chkTitleBold";
            this.chkTitleBold.Size = new System.Drawing.Size(120, 24);
            this.chkTitleBold.TabIndex = 0;
            // 
            // titleBindingSource
            // 
            this.titleBindingSource.DataMember = "Title";
            this.titleBindingSource.DataSource = this.pdf;
            // 
            // nudTitleFontSize
            // 
            this.nudTitleFontSize.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.titleBindingSource, "FontSize", true));
            this.nudTitleFontSize.Location = new System.Drawing.Point(142, 50);
            this.nudTitleFontSize.Name = "nudTitleFontSize";
            this.nudTitleFontSize.Size = new System.Drawing.Size(120, 20);
            this.nudTitleFontSize.TabIndex = 1;
            // 
            // nudTitleBottomMargin
            // 
            this.nudTitleBottomMargin.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.titleBindingSource, "BottomMargin", true));
            this.nudTitleBottomMargin.Location = new System.Drawing.Point(142, 74);
            this.nudTitleBottomMargin.Name = "nudTitleBottomMargin";
            this.nudTitleBottomMargin.Size = new System.Drawing.Size(120, 20);
            this.nudTitleBottomMargin.TabIndex = 2;
            // 
            // tpgComments
            // 
            this.tpgComments.AutoScroll = true;
            this.tpgComments.BackColor = System.Drawing.SystemColors.Control;
            this.tpgComments.Controls.Add(boldLabel3);
            this.tpgComments.Controls.Add(this.chkCommentsBold);
            this.tpgComments.Controls.Add(fontSizeLabel3);
            this.tpgComments.Controls.Add(this.nudCommentsFontSize);
            this.tpgComments.Controls.Add(bottomMarginLabel1);
            this.tpgComments.Controls.Add(this.nudCommentsBottomMargin);
            this.tpgComments.Location = new System.Drawing.Point(4, 22);
            this.tpgComments.Name = "tpgComments";
            this.tpgComments.Padding = new System.Windows.Forms.Padding(3);
            this.tpgComments.Size = new System.Drawing.Size(411, 168);
            this.tpgComments.TabIndex = 1;
            this.tpgComments.Text = "Comments";
            // 
            // chkCommentsBold
            // 
            this.chkCommentsBold.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.commentsBindingSource, "Bold", true));
            this.chkCommentsBold.Location = new System.Drawing.Point(142, 20);
            this.chkCommentsBold.Name = "chkCommentsBold";
            this.chkCommentsBold.Size = new System.Drawing.Size(120, 24);
            this.chkCommentsBold.TabIndex = 0;
            // 
            // commentsBindingSource
            // 
            this.commentsBindingSource.DataMember = "Comments";
            this.commentsBindingSource.DataSource = this.pdf;
            // 
            // nudCommentsFontSize
            // 
            this.nudCommentsFontSize.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.commentsBindingSource, "FontSize", true));
            this.nudCommentsFontSize.Location = new System.Drawing.Point(142, 49);
            this.nudCommentsFontSize.Name = "nudCommentsFontSize";
            this.nudCommentsFontSize.Size = new System.Drawing.Size(120, 20);
            this.nudCommentsFontSize.TabIndex = 1;
            // 
            // nudCommentsBottomMargin
            // 
            this.nudCommentsBottomMargin.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.commentsBindingSource, "BottomMargin", true));
            this.nudCommentsBottomMargin.Location = new System.Drawing.Point(142, 74);
            this.nudCommentsBottomMargin.Name = "nudCommentsBottomMargin";
            this.nudCommentsBottomMargin.Size = new System.Drawing.Size(120, 20);
            this.nudCommentsBottomMargin.TabIndex = 2;
            // 
            // tpgGrid
            // 
            this.tpgGrid.AutoScroll = true;
            this.tpgGrid.BackColor = System.Drawing.SystemColors.Control;
            this.tpgGrid.Controls.Add(boldLabel4);
            this.tpgGrid.Controls.Add(this.chkGridBold);
            this.tpgGrid.Controls.Add(headerBoldLabel);
            this.tpgGrid.Controls.Add(this.chkGridHeaderBold);
            this.tpgGrid.Controls.Add(fontSizeLabel4);
            this.tpgGrid.Controls.Add(this.nudGridFontSize);
            this.tpgGrid.Controls.Add(bottomMarginLabel2);
            this.tpgGrid.Controls.Add(this.nudGridBottomMargin);
            this.tpgGrid.Controls.Add(repeatHeaderLabel);
            this.tpgGrid.Controls.Add(this.chkGridRepeatHeader);
            this.tpgGrid.Location = new System.Drawing.Point(4, 22);
            this.tpgGrid.Name = "tpgGrid";
            this.tpgGrid.Size = new System.Drawing.Size(411, 168);
            this.tpgGrid.TabIndex = 2;
            this.tpgGrid.Text = "Grid";
            // 
            // chkGridBold
            // 
            this.chkGridBold.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.gridBindingSource, "Bold", true));
            this.chkGridBold.Location = new System.Drawing.Point(142, 20);
            this.chkGridBold.Name = "chkGridBold";
            this.chkGridBold.Size = new System.Drawing.Size(120, 24);
            this.chkGridBold.TabIndex = 0;
            // 
            // gridBindingSource
            // 
            this.gridBindingSource.DataMember = "Grid";
            this.gridBindingSource.DataSource = this.pdf;
            // 
            // chkGridHeaderBold
            // 
            this.chkGridHeaderBold.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.gridBindingSource, "HeaderBold", true));
            this.chkGridHeaderBold.Location = new System.Drawing.Point(142, 49);
            this.chkGridHeaderBold.Name = "chkGridHeaderBold";
            this.chkGridHeaderBold.Size = new System.Drawing.Size(120, 24);
            this.chkGridHeaderBold.TabIndex = 1;
            // 
            // nudGridFontSize
            // 
            this.nudGridFontSize.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.gridBindingSource, "FontSize", true));
            this.nudGridFontSize.Location = new System.Drawing.Point(142, 78);
            this.nudGridFontSize.Name = "nudGridFontSize";
            this.nudGridFontSize.Size = new System.Drawing.Size(120, 20);
            this.nudGridFontSize.TabIndex = 2;
            // 
            // nudGridBottomMargin
            // 
            this.nudGridBottomMargin.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.gridBindingSource, "BottomMargin", true));
            this.nudGridBottomMargin.Location = new System.Drawing.Point(142, 103);
            this.nudGridBottomMargin.Name = "nudGridBottomMargin";
            this.nudGridBottomMargin.Size = new System.Drawing.Size(120, 20);
            this.nudGridBottomMargin.TabIndex = 3;
            // 
            // chkGridRepeatHeader
            // 
            this.chkGridRepeatHeader.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.gridBindingSource, "RepeatHeader", true));
            this.chkGridRepeatHeader.Location = new System.Drawing.Point(142, 128);
            this.chkGridRepeatHeader.Name = "chkGridRepeatHeader";
            this.chkGridRepeatHeader.Size = new System.Drawing.Size(120, 24);
            this.chkGridRepeatHeader.TabIndex = 4;
            // 
            // tpgFootnote
            // 
            this.tpgFootnote.BackColor = System.Drawing.SystemColors.Control;
            this.tpgFootnote.Controls.Add(fontSizeLabel5);
            this.tpgFootnote.Controls.Add(this.nudFootnoteFontSize);
            this.tpgFootnote.Controls.Add(bottomMarginLabel3);
            this.tpgFootnote.Controls.Add(this.nudFootnoteBottomMargin);
            this.tpgFootnote.Controls.Add(boldLabel5);
            this.tpgFootnote.Controls.Add(this.chkFootnoteBold);
            this.tpgFootnote.Location = new System.Drawing.Point(4, 22);
            this.tpgFootnote.Name = "tpgFootnote";
            this.tpgFootnote.Size = new System.Drawing.Size(411, 168);
            this.tpgFootnote.TabIndex = 3;
            this.tpgFootnote.Text = "Footnote";
            // 
            // nudFootnoteFontSize
            // 
            this.nudFootnoteFontSize.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.footnoteBindingSource, "FontSize", true));
            this.nudFootnoteFontSize.Location = new System.Drawing.Point(142, 20);
            this.nudFootnoteFontSize.Name = "nudFootnoteFontSize";
            this.nudFootnoteFontSize.Size = new System.Drawing.Size(120, 20);
            this.nudFootnoteFontSize.TabIndex = 0;
            // 
            // footnoteBindingSource
            // 
            this.footnoteBindingSource.DataMember = "Footnote";
            this.footnoteBindingSource.DataSource = this.pdf;
            // 
            // nudFootnoteBottomMargin
            // 
            this.nudFootnoteBottomMargin.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.footnoteBindingSource, "BottomMargin", true));
            this.nudFootnoteBottomMargin.Location = new System.Drawing.Point(142, 45);
            this.nudFootnoteBottomMargin.Name = "nudFootnoteBottomMargin";
            this.nudFootnoteBottomMargin.Size = new System.Drawing.Size(120, 20);
            this.nudFootnoteBottomMargin.TabIndex = 1;
            // 
            // chkFootnoteBold
            // 
            this.chkFootnoteBold.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.footnoteBindingSource, "Bold", true));
            this.chkFootnoteBold.Location = new System.Drawing.Point(142, 70);
            this.chkFootnoteBold.Name = "chkFootnoteBold";
            this.chkFootnoteBold.Size = new System.Drawing.Size(120, 24);
            this.chkFootnoteBold.TabIndex = 2;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label1.ForeColor = System.Drawing.Color.RoyalBlue;
            this.label1.Location = new System.Drawing.Point(23, 21);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(45, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Output";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label2.ForeColor = System.Drawing.Color.RoyalBlue;
            this.label2.Location = new System.Drawing.Point(23, 272);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(64, 13);
            this.label2.TabIndex = 2;
            this.label2.Text = "Document";
            // 
            // ucPDFOptions
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.tabOutput);
            this.Controls.Add(this.tabDocument);
            this.Name = "ucPDFOptions";
            this.Size = new System.Drawing.Size(467, 592);
            ((System.ComponentModel.ISupportInitialize)(this.pdf)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.docBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerBindingSource)).EndInit();
            this.tabDocument.ResumeLayout(false);
            this.tpgDocument.ResumeLayout(false);
            this.tpgDocument.PerformLayout();
            this.tpgHeader.ResumeLayout(false);
            this.tpgHeader.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nudHeaderFontSize)).EndInit();
            this.tpgFooter.ResumeLayout(false);
            this.tpgFooter.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nudFooterFontSize)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.footerBindingSource)).EndInit();
            this.tabOutput.ResumeLayout(false);
            this.tpgTitle.ResumeLayout(false);
            this.tpgTitle.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.titleBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudTitleFontSize)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudTitleBottomMargin)).EndInit();
            this.tpgComments.ResumeLayout(false);
            this.tpgComments.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.commentsBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudCommentsFontSize)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudCommentsBottomMargin)).EndInit();
            this.tpgGrid.ResumeLayout(false);
            this.tpgGrid.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudGridFontSize)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudGridBottomMargin)).EndInit();
            this.tpgFootnote.ResumeLayout(false);
            this.tpgFootnote.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.nudFootnoteFontSize)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.footnoteBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.nudFootnoteBottomMargin)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private IxtaVik.Defs.Pdf pdf;
        private System.Windows.Forms.TextBox txtDocMargins;
        private System.Windows.Forms.BindingSource docBindingSource;
        private System.Windows.Forms.ComboBox cmbDocOrientation;
        private System.Windows.Forms.ComboBox cmbDocPaperSize;
        private System.Windows.Forms.CheckBox chkDocCompress;
        private System.Windows.Forms.CheckBox chkDocSizeToContent;
        private System.Windows.Forms.BindingSource headerBindingSource;
        private System.Windows.Forms.CheckBox chkHeaderBold;
        private System.Windows.Forms.ComboBox cmbHeaderDatetimeDisplay;
        private System.Windows.Forms.TextBox txtHeaderDateTimeFormat;
        private System.Windows.Forms.ComboBox cmbHeaderTextDisplay;
        private System.Windows.Forms.TextBox txtHeaderTextContent;
        private System.Windows.Forms.ComboBox cmbHeaderPageNumDisplay;
        private System.Windows.Forms.TextBox txtHeaderPageNumbersFormat;
        private System.Windows.Forms.TabControl tabDocument;
        private System.Windows.Forms.TabPage tpgDocument;
        private System.Windows.Forms.TabPage tpgHeader;
        private System.Windows.Forms.TabPage tpgFooter;
        private System.Windows.Forms.CheckBox chkFooterBold;
        private System.Windows.Forms.BindingSource footerBindingSource;
        private System.Windows.Forms.ComboBox cmbFooterDatetimeDisplay;
        private System.Windows.Forms.TextBox txtFooterDatetimeFormat;
        private System.Windows.Forms.ComboBox cmbFooterTextDisplay;
        private System.Windows.Forms.TextBox txtFooterTextContent;
        private System.Windows.Forms.ComboBox cmbFooterPageNumDisplay;
        private System.Windows.Forms.TextBox txtFooterPageNumbersFormat;
        private System.Windows.Forms.TabControl tabOutput;
        private System.Windows.Forms.TabPage tpgTitle;
        private System.Windows.Forms.TabPage tpgComments;
        private System.Windows.Forms.CheckBox chkTitleBold;
        private System.Windows.Forms.BindingSource titleBindingSource;
        private System.Windows.Forms.NumericUpDown nudTitleFontSize;
        private System.Windows.Forms.NumericUpDown nudTitleBottomMargin;
        private System.Windows.Forms.CheckBox chkCommentsBold;
        private System.Windows.Forms.BindingSource commentsBindingSource;
        private System.Windows.Forms.NumericUpDown nudCommentsFontSize;
        private System.Windows.Forms.NumericUpDown nudCommentsBottomMargin;
        private System.Windows.Forms.TabPage tpgGrid;
        private System.Windows.Forms.CheckBox chkGridBold;
        private System.Windows.Forms.BindingSource gridBindingSource;
        private System.Windows.Forms.CheckBox chkGridHeaderBold;
        private System.Windows.Forms.NumericUpDown nudGridFontSize;
        private System.Windows.Forms.NumericUpDown nudGridBottomMargin;
        private System.Windows.Forms.CheckBox chkGridRepeatHeader;
        private System.Windows.Forms.TabPage tpgFootnote;
        private System.Windows.Forms.NumericUpDown nudFootnoteFontSize;
        private System.Windows.Forms.BindingSource footnoteBindingSource;
        private System.Windows.Forms.NumericUpDown nudFootnoteBottomMargin;
        private System.Windows.Forms.CheckBox chkFootnoteBold;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.NumericUpDown nudHeaderFontSize;
        private System.Windows.Forms.NumericUpDown nudFooterFontSize;
        private System.Windows.Forms.MaskedTextBox paperLengthMaskedTextBox;
        private System.Windows.Forms.MaskedTextBox paperWidthMaskedTextBox;
    }
}
