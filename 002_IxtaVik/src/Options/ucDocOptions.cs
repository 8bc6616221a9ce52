/*
 * Edits one row of the doc DataSet's "Format" table through Windows Forms data binding: every
 * font, colour, margin and paper control is bound through formatBindingSource to a column of that
 * row. The font combo boxes get their lists in the constructor from one ComputerFonts instance.
 * Setting CfgFile loads the XML file, or adds a blank row when there is none, and marks the data
 * as unchanged. HasChanges and SaveOptions both push pending control edits into the row first.
 * SaveOptions writes to the path that CfgFile stored, so CfgFile must be set before it.
 */
#pragma warning disable 1591

using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

namespace IxtaVik.Options {

    /// <summary>
    ///Option pane for the formatting of document output.
    ///</summary>
    public class ucDOCOptions : UserControl, IOptionPane {
        private IContainer components;
        private TabControl tabControl1;
        private TabPage tabPage1;
        private TabPage tabPage2;
        private NumericUpDown titleFontSizeNumericUpDown;
        private ComboBox titleFontNameComboBox;
        private CheckBox titleBoldCheckBox;
        private CheckBox titleItalicCheckBox;
        private TabPage tabPage3;
        private TabPage tabPage4;
        private Label label1;
        private NumericUpDown commentsFontSizeNumericUpDown;
        private ComboBox commentsFontNameComboBox;
        private CheckBox commentsBoldCheckBox;
        private CheckBox commentsItalicCheckBox;
        private NumericUpDown gridHeaderFontSizeNumericUpDown;
        private ComboBox gridHeaderFontNameComboBox;
        private CheckBox gridHeaderBoldCheckBox;
        private CheckBox gridHeaderItalicCheckBox;
        private NumericUpDown gridDetailFontSizeNumericUpDown;
        private ComboBox gridDetailFontNameComboBox;
        private CheckBox gridDetailBoldCheckBox;
        private CheckBox gridDetailItalicCheckBox;
        private NumericUpDown footnoteFontSizeNumericUpDown;
        private ComboBox footnoteFontNameComboBox;
        private CheckBox footnoteBoldCheckBox;
        private CheckBox footnoteItalicCheckBox;
        private ucColorPicker ucColorPicker4;
        private ucColorPicker ucColorPicker3;
        private ucColorPicker ucColorPicker5;
        private ucColorPicker ucColorPicker8;
        private ucColorPicker ucColorPicker7;
        private ucColorPicker ucColorPicker6;
        private ucColorPicker ucColorPicker10;
        private ucColorPicker ucColorPicker9;
        private ucColorPicker ucColorPicker1;
        private ucColorPicker ucColorPicker2;
        private BindingSource formatBindingSource;
        /// <summary>
        /// Typed DataSet behind every binding on this pane; its single Format row holds all the
        /// options shown here.
        /// </summary>
        private IxtaVik.Defs.Doc doc;
        private BindingSource installedFontsBindingSource1;
        private BindingSource installedFontsBindingSource;
        private BindingSource installedFontsBindingSource2;
        private BindingSource installedFontsBindingSource3;
        private BindingSource installedFontsBindingSource4;
        private Label label2;
        private TextBox paperHeightTextBox;
        private TextBox paperWidthTextBox;
        private TextBox marginBottomTextBox;
        private TextBox marginTopTextBox;
        private TextBox marginRightTextBox;
        private TextBox marginLeftTextBox;
        private ComboBox cmbDocOrientation;
        private GroupBox groupBox1;
        /// <summary>
        /// Path stored by CfgFile and reused by SaveOptions; it stays null until CfgFile is set.
        /// </summary>
        private string m_File;

        public event EventHandler OptionsChanged;

        public ucDOCOptions() {
            InitializeComponent();
            ComputerFonts fonts = new ComputerFonts();
            // Each combo box has its own BindingSource over the same font list. With one shared
            // source they would share a currency position, so picking a font in one box would
            // change the others.
            installedFontsBindingSource.DataSource = fonts.InstalledFonts;
            installedFontsBindingSource1.DataSource = fonts.InstalledFonts;
            installedFontsBindingSource2.DataSource = fonts.InstalledFonts;
            installedFontsBindingSource3.DataSource = fonts.InstalledFonts;
            installedFontsBindingSource4.DataSource = fonts.InstalledFonts;
        }

        protected override void Dispose(bool disposing) {
            if (disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent() {
            components = new Container();
            tabControl1 = new TabControl();
            tabPage1 = new TabPage();
            ucColorPicker2 = new ucColorPicker();
            formatBindingSource = new BindingSource(components);
            doc = new IxtaVik.Defs.Doc();
            ucColorPicker1 = new ucColorPicker();
            titleFontSizeNumericUpDown = new NumericUpDown();
            titleFontNameComboBox = new ComboBox();
            installedFontsBindingSource1 = new BindingSource(components);
            titleBoldCheckBox = new CheckBox();
            titleItalicCheckBox = new CheckBox();
            tabPage2 = new TabPage();
            ucColorPicker4 = new ucColorPicker();
            ucColorPicker3 = new ucColorPicker();
            commentsFontSizeNumericUpDown = new NumericUpDown();
            commentsFontNameComboBox = new ComboBox();
            installedFontsBindingSource = new BindingSource(components);
            commentsBoldCheckBox = new CheckBox();
            commentsItalicCheckBox = new CheckBox();
            tabPage3 = new TabPage();
            ucColorPicker8 = new ucColorPicker();
            ucColorPicker7 = new ucColorPicker();
            ucColorPicker6 = new ucColorPicker();
            ucColorPicker5 = new ucColorPicker();
            gridHeaderFontSizeNumericUpDown = new NumericUpDown();
            gridHeaderFontNameComboBox = new ComboBox();
            installedFontsBindingSource2 = new BindingSource(components);
            gridHeaderBoldCheckBox = new CheckBox();
            gridHeaderItalicCheckBox = new CheckBox();
            gridDetailFontSizeNumericUpDown = new NumericUpDown();
            gridDetailFontNameComboBox = new ComboBox();
            installedFontsBindingSource3 = new BindingSource(components);
            gridDetailBoldCheckBox = new CheckBox();
            gridDetailItalicCheckBox = new CheckBox();
            tabPage4 = new TabPage();
            ucColorPicker10 = new ucColorPicker();
            ucColorPicker9 = new ucColorPicker();
            footnoteFontSizeNumericUpDown = new NumericUpDown();
            footnoteFontNameComboBox = new ComboBox();
            installedFontsBindingSource4 = new BindingSource(components);
            footnoteBoldCheckBox = new CheckBox();
            footnoteItalicCheckBox = new CheckBox();
            label1 = new Label();
            label2 = new Label();
            cmbDocOrientation = new ComboBox();
            paperHeightTextBox = new TextBox();
            paperWidthTextBox = new TextBox();
            marginBottomTextBox = new TextBox();
            marginTopTextBox = new TextBox();
            marginRightTextBox = new TextBox();
            marginLeftTextBox = new TextBox();
            groupBox1 = new GroupBox();
            Label titleFontSizeLabel = new Label();
            Label titleFontNameLabel = new Label();
            Label titleBoldLabel = new Label();
            Label titleItalicLabel = new Label();
            Label titleColorLabel = new Label();
            Label titleBackgroundColorLabel = new Label();
            Label commentsFontSizeLabel = new Label();
            Label commentsFontNameLabel = new Label();
            Label commentsBoldLabel = new Label();
            Label commentsItalicLabel = new Label();
            Label commentsColorLabel = new Label();
            Label commentsBackgroundColorLabel = new Label();
            Label gridHeaderFontSizeLabel = new Label();
            Label gridHeaderFontNameLabel = new Label();
            Label gridHeaderBoldLabel = new Label();
            Label gridHeaderItalicLabel = new Label();
            Label gridHeaderColorLabel = new Label();
            Label gridHeaderBackgroundColorLabel = new Label();
            Label gridDetailFontSizeLabel = new Label();
            Label gridDetailFontNameLabel = new Label();
            Label gridDetailBoldLabel = new Label();
            Label gridDetailItalicLabel = new Label();
            Label gridDetailColorLabel = new Label();
            Label gridDetailBackgroundColorLabel = new Label();
            Label marginLeftLabel = new Label();
            Label marginRightLabel = new Label();
            Label marginTopLabel = new Label();
            Label marginBottomLabel = new Label();
            Label paperWidthLabel = new Label();
            Label paperHeightLabel = new Label();
            Label orientationLabel = new Label();
            Label footnoteFontSizeLabel = new Label();
            Label footnoteFontNameLabel = new Label();
            Label footnoteBoldLabel = new Label();
            Label footnoteItalicLabel = new Label();
            Label footnoteColorLabel = new Label();
            Label footnoteBackgroundColorLabel = new Label();
            tabControl1.SuspendLayout();
            tabPage1.SuspendLayout();
            ((ISupportInitialize)formatBindingSource).BeginInit();
            ((ISupportInitialize)doc).BeginInit();
            ((ISupportInitialize)titleFontSizeNumericUpDown).BeginInit();
            ((ISupportInitialize)installedFontsBindingSource1).BeginInit();
            tabPage2.SuspendLayout();
            ((ISupportInitialize)commentsFontSizeNumericUpDown).BeginInit();
            ((ISupportInitialize)installedFontsBindingSource).BeginInit();
            tabPage3.SuspendLayout();
            ((ISupportInitialize)gridHeaderFontSizeNumericUpDown).BeginInit();
            ((ISupportInitialize)installedFontsBindingSource2).BeginInit();
            ((ISupportInitialize)gridDetailFontSizeNumericUpDown).BeginInit();
            ((ISupportInitialize)installedFontsBindingSource3).BeginInit();
            tabPage4.SuspendLayout();
            ((ISupportInitialize)footnoteFontSizeNumericUpDown).BeginInit();
            ((ISupportInitialize)installedFontsBindingSource4).BeginInit();
            groupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // titleFontSizeLabel
            // 
            titleFontSizeLabel.AutoSize = true;
            titleFontSizeLabel.Location = new Point(26, 24);
            titleFontSizeLabel.Name = "titleFontSizeLabel";
            titleFontSizeLabel.Size = new Size(54, 13);
            titleFontSizeLabel.TabIndex = 0;
            titleFontSizeLabel.Text = "Font Size:";
            // 
            // titleFontNameLabel
            // 
            titleFontNameLabel.AutoSize = true;
            titleFontNameLabel.Location = new Point(26, 52);
            titleFontNameLabel.Name = "titleFontNameLabel";
            titleFontNameLabel.Size = new Size(62, 13);
            titleFontNameLabel.TabIndex = 2;
            titleFontNameLabel.Text = "Font Name:";
            // 
            // titleBoldLabel
            // 
            titleBoldLabel.AutoSize = true;
            titleBoldLabel.Location = new Point(26, 80);
            titleBoldLabel.Name = "titleBoldLabel";
            titleBoldLabel.Size = new Size(31, 13);
            titleBoldLabel.TabIndex = 4;
            titleBoldLabel.Text = "Bold:";
            // 
            // titleItalicLabel
            // 
            titleItalicLabel.AutoSize = true;
            titleItalicLabel.Location = new Point(26, 108);
            titleItalicLabel.Name = "titleItalicLabel";
            titleItalicLabel.Size = new Size(32, 13);
            titleItalicLabel.TabIndex = 6;
            titleItalicLabel.Text = "Italic:";
            // 
            // titleColorLabel
            // 
            titleColorLabel.AutoSize = true;
            titleColorLabel.Location = new Point(26, 136);
            titleColorLabel.Name = "titleColorLabel";
            titleColorLabel.Size = new Size(34, 13);
            titleColorLabel.TabIndex = 8;
            titleColorLabel.Text = "Color:";
            // 
            // titleBackgroundColorLabel
            // 
            titleBackgroundColorLabel.AutoSize = true;
            titleBackgroundColorLabel.Location = new Point(26, 164);
            titleBackgroundColorLabel.Name = "titleBackgroundColorLabel";
            titleBackgroundColorLabel.Size = new Size(95, 13);
            titleBackgroundColorLabel.TabIndex = 10;
            titleBackgroundColorLabel.Text = "Background Color:";
            // 
            // commentsFontSizeLabel
            // 
            commentsFontSizeLabel.AutoSize = true;
            commentsFontSizeLabel.Location = new Point(26, 24);
            commentsFontSizeLabel.Name = "commentsFontSizeLabel";
            commentsFontSizeLabel.Size = new Size(54, 13);
            commentsFontSizeLabel.TabIndex = 24;
            commentsFontSizeLabel.Text = "Font Size:";
            // 
            // commentsFontNameLabel
            // 
            commentsFontNameLabel.AutoSize = true;
            commentsFontNameLabel.Location = new Point(26, 52);
            commentsFontNameLabel.Name = "commentsFontNameLabel";
            commentsFontNameLabel.Size = new Size(62, 13);
            commentsFontNameLabel.TabIndex = 26;
            commentsFontNameLabel.Text = "Font Name:";
            // 
            // commentsBoldLabel
            // 
            commentsBoldLabel.AutoSize = true;
            commentsBoldLabel.Location = new Point(26, 80);
            commentsBoldLabel.Name = "commentsBoldLabel";
            commentsBoldLabel.Size = new Size(31, 13);
            commentsBoldLabel.TabIndex = 28;
            commentsBoldLabel.Text = "Bold:";
            // 
            // commentsItalicLabel
            // 
            commentsItalicLabel.AutoSize = true;
            commentsItalicLabel.Location = new Point(26, 108);
            commentsItalicLabel.Name = "commentsItalicLabel";
            commentsItalicLabel.Size = new Size(32, 13);
            commentsItalicLabel.TabIndex = 30;
            commentsItalicLabel.Text = "Italic:";
            // 
            // commentsColorLabel
            // 
            commentsColorLabel.AutoSize = true;
            commentsColorLabel.Location = new Point(26, 136);
            commentsColorLabel.Name = "commentsColorLabel";
            commentsColorLabel.Size = new Size(34, 13);
            commentsColorLabel.TabIndex = 32;
            commentsColorLabel.Text = "Color:";
            // 
            // commentsBackgroundColorLabel
            // 
            commentsBackgroundColorLabel.AutoSize = true;
            commentsBackgroundColorLabel.Location = new Point(26, 164);
            commentsBackgroundColorLabel.Name = "commentsBackgroundColorLabel";
            commentsBackgroundColorLabel.Size = new Size(95, 13);
            commentsBackgroundColorLabel.TabIndex = 34;
            commentsBackgroundColorLabel.Text = "Background Color:";
            // 
            // gridHeaderFontSizeLabel
            // 
            gridHeaderFontSizeLabel.AutoSize = true;
            gridHeaderFontSizeLabel.Location = new Point(26, 24);
            gridHeaderFontSizeLabel.Name = "gridHeaderFontSizeLabel";
            gridHeaderFontSizeLabel.Size = new Size(92, 13);
            gridHeaderFontSizeLabel.TabIndex = 48;
            gridHeaderFontSizeLabel.Text = "Header Font Size:";
            // 
            // gridHeaderFontNameLabel
            // 
            gridHeaderFontNameLabel.AutoSize = true;
            gridHeaderFontNameLabel.Location = new Point(26, 52);
            gridHeaderFontNameLabel.Name = "gridHeaderFontNameLabel";
            gridHeaderFontNameLabel.Size = new Size(100, 13);
            gridHeaderFontNameLabel.TabIndex = 50;
            gridHeaderFontNameLabel.Text = "Header Font Name:";
            // 
            // gridHeaderBoldLabel
            // 
            gridHeaderBoldLabel.AutoSize = true;
            gridHeaderBoldLabel.Location = new Point(26, 80);
            gridHeaderBoldLabel.Name = "gridHeaderBoldLabel";
            gridHeaderBoldLabel.Size = new Size(69, 13);
            gridHeaderBoldLabel.TabIndex = 52;
            gridHeaderBoldLabel.Text = "Header Bold:";
            // 
            // gridHeaderItalicLabel
            // 
            gridHeaderItalicLabel.AutoSize = true;
            gridHeaderItalicLabel.Location = new Point(26, 108);
            gridHeaderItalicLabel.Name = "gridHeaderItalicLabel";
            gridHeaderItalicLabel.Size = new Size(70, 13);
            gridHeaderItalicLabel.TabIndex = 54;
            gridHeaderItalicLabel.Text = "Header Italic:";
            // 
            // gridHeaderColorLabel
            // 
            gridHeaderColorLabel.AutoSize = true;
            gridHeaderColorLabel.Location = new Point(26, 136);
            gridHeaderColorLabel.Name = "gridHeaderColorLabel";
            gridHeaderColorLabel.Size = new Size(72, 13);
            gridHeaderColorLabel.TabIndex = 56;
            gridHeaderColorLabel.Text = "Header Color:";
            // 
            // gridHeaderBackgroundColorLabel
            // 
            gridHeaderBackgroundColorLabel.AutoSize = true;
            gridHeaderBackgroundColorLabel.Location = new Point(26, 164);
            gridHeaderBackgroundColorLabel.Name = "gridHeaderBackgroundColorLabel";
            gridHeaderBackgroundColorLabel.Size = new Size(133, 13);
            gridHeaderBackgroundColorLabel.TabIndex = 58;
            gridHeaderBackgroundColorLabel.Text = "Header Background Color:";
            // 
            // gridDetailFontSizeLabel
            // 
            gridDetailFontSizeLabel.AutoSize = true;
            gridDetailFontSizeLabel.Location = new Point(26, 192);
            gridDetailFontSizeLabel.Name = "gridDetailFontSizeLabel";
            gridDetailFontSizeLabel.Size = new Size(84, 13);
            gridDetailFontSizeLabel.TabIndex = 60;
            gridDetailFontSizeLabel.Text = "Detail Font Size:";
            // 
            // gridDetailFontNameLabel
            // 
            gridDetailFontNameLabel.AutoSize = true;
            gridDetailFontNameLabel.Location = new Point(26, 220);
            gridDetailFontNameLabel.Name = "gridDetailFontNameLabel";
            gridDetailFontNameLabel.Size = new Size(92, 13);
            gridDetailFontNameLabel.TabIndex = 62;
            gridDetailFontNameLabel.Text = "Detail Font Name:";
            // 
            // gridDetailBoldLabel
            // 
            gridDetailBoldLabel.AutoSize = true;
            gridDetailBoldLabel.Location = new Point(26, 248);
            gridDetailBoldLabel.Name = "gridDetailBoldLabel";
            gridDetailBoldLabel.Size = new Size(61, 13);
            gridDetailBoldLabel.TabIndex = 64;
            gridDetailBoldLabel.Text = "Detail Bold:";
            // 
            // gridDetailItalicLabel
            // 
            gridDetailItalicLabel.AutoSize = true;
            gridDetailItalicLabel.Location = new Point(26, 276);
            gridDetailItalicLabel.Name = "gridDetailItalicLabel";
            gridDetailItalicLabel.Size = new Size(62, 13);
            gridDetailItalicLabel.TabIndex = 66;
            gridDetailItalicLabel.Text = "Detail Italic:";
            // 
            // gridDetailColorLabel
            // 
            gridDetailColorLabel.AutoSize = true;
            gridDetailColorLabel.Location = new Point(26, 304);
            gridDetailColorLabel.Name = "gridDetailColorLabel";
            gridDetailColorLabel.Size = new Size(64, 13);
            gridDetailColorLabel.TabIndex = 68;
            gridDetailColorLabel.Text = "Detail Color:";
            // 
            // gridDetailBackgroundColorLabel
            // 
            gridDetailBackgroundColorLabel.AutoSize = true;
            gridDetailBackgroundColorLabel.Location = new Point(26, 332);
            gridDetailBackgroundColorLabel.Name = "gridDetailBackgroundColorLabel";
            gridDetailBackgroundColorLabel.Size = new Size(125, 13);
            gridDetailBackgroundColorLabel.TabIndex = 70;
            gridDetailBackgroundColorLabel.Text = "Detail Background Color:";
            // 
            // marginLeftLabel
            // 
            marginLeftLabel.AutoSize = true;
            marginLeftLabel.Location = new Point(15, 22);
            marginLeftLabel.Name = "marginLeftLabel";
            marginLeftLabel.Size = new Size(63, 13);
            marginLeftLabel.TabIndex = 0;
            marginLeftLabel.Text = "Margin Left:";
            // 
            // marginRightLabel
            // 
            marginRightLabel.AutoSize = true;
            marginRightLabel.Location = new Point(15, 48);
            marginRightLabel.Name = "marginRightLabel";
            marginRightLabel.Size = new Size(70, 13);
            marginRightLabel.TabIndex = 2;
            marginRightLabel.Text = "Margin Right:";
            // 
            // marginTopLabel
            // 
            marginTopLabel.AutoSize = true;
            marginTopLabel.Location = new Point(15, 74);
            marginTopLabel.Name = "marginTopLabel";
            marginTopLabel.Size = new Size(64, 13);
            marginTopLabel.TabIndex = 4;
            marginTopLabel.Text = "Margin Top:";
            // 
            // marginBottomLabel
            // 
            marginBottomLabel.AutoSize = true;
            marginBottomLabel.Location = new Point(15, 100);
            marginBottomLabel.Name = "marginBottomLabel";
            marginBottomLabel.Size = new Size(78, 13);
            marginBottomLabel.TabIndex = 6;
            marginBottomLabel.Text = "Margin Bottom:";
            // 
            // paperWidthLabel
            // 
            paperWidthLabel.AutoSize = true;
            paperWidthLabel.Location = new Point(221, 25);
            paperWidthLabel.Name = "paperWidthLabel";
            paperWidthLabel.Size = new Size(69, 13);
            paperWidthLabel.TabIndex = 8;
            paperWidthLabel.Text = "Paper Width:";
            // 
            // paperHeightLabel
            // 
            paperHeightLabel.AutoSize = true;
            paperHeightLabel.Location = new Point(221, 51);
            paperHeightLabel.Name = "paperHeightLabel";
            paperHeightLabel.Size = new Size(72, 13);
            paperHeightLabel.TabIndex = 10;
            paperHeightLabel.Text = "Paper Height:";
            // 
            // orientationLabel
            // 
            orientationLabel.AutoSize = true;
            orientationLabel.Location = new Point(221, 78);
            orientationLabel.Name = "orientationLabel";
            orientationLabel.Size = new Size(61, 13);
            orientationLabel.TabIndex = 12;
            orientationLabel.Text = "Orientation:";
            // 
            // tabControl1
            // 
            tabControl1.Controls.Add(tabPage1);
            tabControl1.Controls.Add(tabPage2);
            tabControl1.Controls.Add(tabPage3);
            tabControl1.Controls.Add(tabPage4);
            tabControl1.Location = new Point(19, 49);
            tabControl1.Name = "tabControl1";
            tabControl1.SelectedIndex = 0;
            tabControl1.Size = new Size(428, 390);
            tabControl1.TabIndex = 0;
            // 
            // tabPage1
            // 
            tabPage1.AutoScroll = true;
            tabPage1.BackColor = SystemColors.Control;
            tabPage1.Controls.Add(ucColorPicker2);
            tabPage1.Controls.Add(ucColorPicker1);
            tabPage1.Controls.Add(titleFontSizeLabel);
            tabPage1.Controls.Add(titleFontSizeNumericUpDown);
            tabPage1.Controls.Add(titleFontNameLabel);
            tabPage1.Controls.Add(titleFontNameComboBox);
            tabPage1.Controls.Add(titleBoldLabel);
            tabPage1.Controls.Add(titleBoldCheckBox);
            tabPage1.Controls.Add(titleItalicLabel);
            tabPage1.Controls.Add(titleItalicCheckBox);
            tabPage1.Controls.Add(titleColorLabel);
            tabPage1.Controls.Add(titleBackgroundColorLabel);
            tabPage1.Location = new Point(4, 22);
            tabPage1.Name = "tabPage1";
            tabPage1.Padding = new Padding(3);
            tabPage1.Size = new Size(420, 364);
            tabPage1.TabIndex = 0;
            tabPage1.Text = "Title";
            // 
            // ucColorPicker2
            // 
            ucColorPicker2.Color = "\\red0\\green0\\blue0";
            ucColorPicker2.DataBindings.Add(new Binding("Color", formatBindingSource, "TitleBackgroundColor", true));
            ucColorPicker2.Location = new Point(187, 162);
            ucColorPicker2.Name = "ucColorPicker2";
            ucColorPicker2.Size = new Size(153, 21);
            ucColorPicker2.TabIndex = 12;
            // 
            // formatBindingSource
            // 
            formatBindingSource.DataMember = "Format";
            formatBindingSource.DataSource = doc;
            // 
            // doc
            // 
            doc.DataSetName = "Doc";
            doc.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema;
            // 
            // ucColorPicker1
            // 
            ucColorPicker1.Color = "\\red0\\green0\\blue0";
            ucColorPicker1.DataBindings.Add(new Binding("Color", formatBindingSource, "TitleColor", true));
            ucColorPicker1.Location = new Point(187, 135);
            ucColorPicker1.Name = "ucColorPicker1";
            ucColorPicker1.Size = new Size(153, 21);
            ucColorPicker1.TabIndex = 11;
            // 
            // titleFontSizeNumericUpDown
            // 
            titleFontSizeNumericUpDown.DataBindings.Add(new Binding("Value", formatBindingSource, "TitleFontSize", true));
            titleFontSizeNumericUpDown.Location = new Point(187, 22);
            titleFontSizeNumericUpDown.Name = "titleFontSizeNumericUpDown";
            titleFontSizeNumericUpDown.Size = new Size(121, 20);
            titleFontSizeNumericUpDown.TabIndex = 1;
            // 
            // titleFontNameComboBox
            // 
            titleFontNameComboBox.DataBindings.Add(new Binding("SelectedValue", formatBindingSource, "TitleFontName", true));
            titleFontNameComboBox.DataSource = installedFontsBindingSource1;
            titleFontNameComboBox.DisplayMember = "Name";
            titleFontNameComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            titleFontNameComboBox.FormattingEnabled = true;
            titleFontNameComboBox.Location = new Point(187, 48);
            titleFontNameComboBox.Name = "titleFontNameComboBox";
            titleFontNameComboBox.Size = new Size(121, 21);
            titleFontNameComboBox.TabIndex = 3;
            titleFontNameComboBox.ValueMember = "Name";
            // 
            // installedFontsBindingSource1
            // 
            installedFontsBindingSource1.DataSource = typeof(FontFamily);
            // 
            // titleBoldCheckBox
            // 
            titleBoldCheckBox.DataBindings.Add(new Binding("Checked", formatBindingSource, "TitleBold", true));
            titleBoldCheckBox.Location = new Point(187, 75);
            titleBoldCheckBox.Name = "titleBoldCheckBox";
            titleBoldCheckBox.Size = new Size(121, 24);
            titleBoldCheckBox.TabIndex = 5;
            // 
            // titleItalicCheckBox
            // 
            titleItalicCheckBox.DataBindings.Add(new Binding("Checked", formatBindingSource, "TitleItalic", true));
            titleItalicCheckBox.Location = new Point(187, 105);
            titleItalicCheckBox.Name = "titleItalicCheckBox";
            titleItalicCheckBox.Size = new Size(121, 24);
            titleItalicCheckBox.TabIndex = 7;
            // 
            // tabPage2
            // 
            tabPage2.BackColor = SystemColors.Control;
            tabPage2.Controls.Add(ucColorPicker4);
            tabPage2.Controls.Add(ucColorPicker3);
            tabPage2.Controls.Add(commentsFontSizeLabel);
            tabPage2.Controls.Add(commentsFontSizeNumericUpDown);
            tabPage2.Controls.Add(commentsFontNameLabel);
            tabPage2.Controls.Add(commentsFontNameComboBox);
            tabPage2.Controls.Add(commentsBoldLabel);
            tabPage2.Controls.Add(commentsBoldCheckBox);
            tabPage2.Controls.Add(commentsItalicLabel);
            tabPage2.Controls.Add(commentsItalicCheckBox);
            tabPage2.Controls.Add(commentsColorLabel);
            tabPage2.Controls.Add(commentsBackgroundColorLabel);
            tabPage2.Location = new Point(4, 22);
            tabPage2.Name = "tabPage2";
            tabPage2.Padding = new Padding(3);
            tabPage2.Size = new Size(420, 364);
            tabPage2.TabIndex = 1;
            tabPage2.Text = "Comments";
            // 
            // ucColorPicker4
            // 
            ucColorPicker4.Color = "\\red0\\green0\\blue0";
            ucColorPicker4.DataBindings.Add(new Binding("Color", formatBindingSource, "CommentsBackgroundColor", true));
            ucColorPicker4.Location = new Point(187, 162);
            ucColorPicker4.Name = "ucColorPicker4";
            ucColorPicker4.Size = new Size(153, 21);
            ucColorPicker4.TabIndex = 6;
            // 
            // ucColorPicker3
            // 
            ucColorPicker3.Color = "\\red0\\green0\\blue0";
            ucColorPicker3.DataBindings.Add(new Binding("Color", formatBindingSource, "CommentsColor", true));
            ucColorPicker3.Location = new Point(187, 135);
            ucColorPicker3.Name = "ucColorPicker3";
            ucColorPicker3.Size = new Size(153, 21);
            ucColorPicker3.TabIndex = 5;
            // 
            // commentsFontSizeNumericUpDown
            // 
            commentsFontSizeNumericUpDown.DataBindings.Add(new Binding("Value", formatBindingSource, "CommentsFontSize", true));
            commentsFontSizeNumericUpDown.Location = new Point(187, 22);
            commentsFontSizeNumericUpDown.Name = "commentsFontSizeNumericUpDown";
            commentsFontSizeNumericUpDown.Size = new Size(121, 20);
            commentsFontSizeNumericUpDown.TabIndex = 1;
            // 
            // commentsFontNameComboBox
            // 
            commentsFontNameComboBox.DataBindings.Add(new Binding("SelectedValue", formatBindingSource, "CommentsFontName", true));
            commentsFontNameComboBox.DataSource = installedFontsBindingSource;
            commentsFontNameComboBox.DisplayMember = "Name";
            commentsFontNameComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            commentsFontNameComboBox.FormattingEnabled = true;
            commentsFontNameComboBox.Location = new Point(187, 48);
            commentsFontNameComboBox.Name = "commentsFontNameComboBox";
            commentsFontNameComboBox.Size = new Size(121, 21);
            commentsFontNameComboBox.TabIndex = 2;
            commentsFontNameComboBox.ValueMember = "Name";
            // 
            // commentsBoldCheckBox
            // 
            commentsBoldCheckBox.DataBindings.Add(new Binding("Checked", formatBindingSource, "CommentsBold", true));
            commentsBoldCheckBox.Location = new Point(187, 75);
            commentsBoldCheckBox.Name = "commentsBoldCheckBox";
            commentsBoldCheckBox.Size = new Size(121, 24);
            commentsBoldCheckBox.TabIndex = 3;
            // 
            // commentsItalicCheckBox
            // 
            commentsItalicCheckBox.DataBindings.Add(new Binding("Checked", formatBindingSource, "CommentsItalic", true));
            commentsItalicCheckBox.Location = new Point(187, 105);
            commentsItalicCheckBox.Name = "commentsItalicCheckBox";
            commentsItalicCheckBox.Size = new Size(121, 24);
            commentsItalicCheckBox.TabIndex = 4;
            // 
            // tabPage3
            // 
            tabPage3.BackColor = SystemColors.Control;
            tabPage3.Controls.Add(ucColorPicker8);
            tabPage3.Controls.Add(ucColorPicker7);
            tabPage3.Controls.Add(ucColorPicker6);
            tabPage3.Controls.Add(ucColorPicker5);
            tabPage3.Controls.Add(gridHeaderFontSizeLabel);
            tabPage3.Controls.Add(gridHeaderFontSizeNumericUpDown);
            tabPage3.Controls.Add(gridHeaderFontNameLabel);
            tabPage3.Controls.Add(gridHeaderFontNameComboBox);
            tabPage3.Controls.Add(gridHeaderBoldLabel);
            tabPage3.Controls.Add(gridHeaderBoldCheckBox);
            tabPage3.Controls.Add(gridHeaderItalicLabel);
            tabPage3.Controls.Add(gridHeaderItalicCheckBox);
            tabPage3.Controls.Add(gridHeaderColorLabel);
            tabPage3.Controls.Add(gridHeaderBackgroundColorLabel);
            tabPage3.Controls.Add(gridDetailFontSizeLabel);
            tabPage3.Controls.Add(gridDetailFontSizeNumericUpDown);
            tabPage3.Controls.Add(gridDetailFontNameLabel);
            tabPage3.Controls.Add(gridDetailFontNameComboBox);
            tabPage3.Controls.Add(gridDetailBoldLabel);
            tabPage3.Controls.Add(gridDetailBoldCheckBox);
            tabPage3.Controls.Add(gridDetailItalicLabel);
            tabPage3.Controls.Add(gridDetailItalicCheckBox);
            tabPage3.Controls.Add(gridDetailColorLabel);
            tabPage3.Controls.Add(gridDetailBackgroundColorLabel);
            tabPage3.Location = new Point(4, 22);
            tabPage3.Name = "tabPage3";
            tabPage3.Size = new Size(420, 364);
            tabPage3.TabIndex = 2;
            tabPage3.Text = "Grid";
            // 
            // ucColorPicker8
            // 
            ucColorPicker8.Color = "\\red0\\green0\\blue0";
            ucColorPicker8.DataBindings.Add(new Binding("Color", formatBindingSource, "GridDetailBackgroundColor", true));
            ucColorPicker8.Location = new Point(187, 329);
            ucColorPicker8.Name = "ucColorPicker8";
            ucColorPicker8.Size = new Size(153, 21);
            ucColorPicker8.TabIndex = 11;
            // 
            // ucColorPicker7
            // 
            ucColorPicker7.Color = "\\red0\\green0\\blue0";
            ucColorPicker7.DataBindings.Add(new Binding("Color", formatBindingSource, "GridDetailColor", true));
            ucColorPicker7.Location = new Point(187, 302);
            ucColorPicker7.Name = "ucColorPicker7";
            ucColorPicker7.Size = new Size(153, 21);
            ucColorPicker7.TabIndex = 10;
            // 
            // ucColorPicker6
            // 
            ucColorPicker6.Color = "\\red0\\green0\\blue0";
            ucColorPicker6.DataBindings.Add(new Binding("Color", formatBindingSource, "GridHeaderBackgroundColor", true));
            ucColorPicker6.Location = new Point(187, 162);
            ucColorPicker6.Name = "ucColorPicker6";
            ucColorPicker6.Size = new Size(153, 21);
            ucColorPicker6.TabIndex = 5;
            // 
            // ucColorPicker5
            // 
            ucColorPicker5.Color = "\\red0\\green0\\blue0";
            ucColorPicker5.DataBindings.Add(new Binding("Color", formatBindingSource, "GridHeaderColor", true));
            ucColorPicker5.Location = new Point(187, 135);
            ucColorPicker5.Name = "ucColorPicker5";
            ucColorPicker5.Size = new Size(153, 21);
            ucColorPicker5.TabIndex = 4;
            // 
            // gridHeaderFontSizeNumericUpDown
            // 
            gridHeaderFontSizeNumericUpDown.DataBindings.Add(new Binding("Value", formatBindingSource, "GridHeaderFontSize", true));
            gridHeaderFontSizeNumericUpDown.Location = new Point(187, 22);
            gridHeaderFontSizeNumericUpDown.Name = "gridHeaderFontSizeNumericUpDown";
            gridHeaderFontSizeNumericUpDown.Size = new Size(121, 20);
            gridHeaderFontSizeNumericUpDown.TabIndex = 0;
            // 
            // gridHeaderFontNameComboBox
            // 
            gridHeaderFontNameComboBox.DataBindings.Add(new Binding("SelectedValue", formatBindingSource, "GridHeaderFontName", true));
            gridHeaderFontNameComboBox.DataSource = installedFontsBindingSource2;
            gridHeaderFontNameComboBox.DisplayMember = "Name";
            gridHeaderFontNameComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            gridHeaderFontNameComboBox.FormattingEnabled = true;
            gridHeaderFontNameComboBox.Location = new Point(187, 48);
            gridHeaderFontNameComboBox.Name = "gridHeaderFontNameComboBox";
            gridHeaderFontNameComboBox.Size = new Size(121, 21);
            gridHeaderFontNameComboBox.TabIndex = 1;
            gridHeaderFontNameComboBox.ValueMember = "Name";
            // 
            // installedFontsBindingSource2
            // 
            installedFontsBindingSource2.DataSource = typeof(FontFamily);
            // 
            // gridHeaderBoldCheckBox
            // 
            gridHeaderBoldCheckBox.DataBindings.Add(new Binding("Checked", formatBindingSource, "GridHeaderBold", true));
            gridHeaderBoldCheckBox.Location = new Point(187, 75);
            gridHeaderBoldCheckBox.Name = "gridHeaderBoldCheckBox";
            gridHeaderBoldCheckBox.Size = new Size(121, 24);
            gridHeaderBoldCheckBox.TabIndex = 2;
            // 
            // gridHeaderItalicCheckBox
            // 
            gridHeaderItalicCheckBox.DataBindings.Add(new Binding("Checked", formatBindingSource, "GridHeaderItalic", true));
            gridHeaderItalicCheckBox.Location = new Point(187, 105);
            gridHeaderItalicCheckBox.Name = "gridHeaderItalicCheckBox";
            gridHeaderItalicCheckBox.Size = new Size(121, 24);
            gridHeaderItalicCheckBox.TabIndex = 3;
            // 
            // gridDetailFontSizeNumericUpDown
            // 
            gridDetailFontSizeNumericUpDown.DataBindings.Add(new Binding("Value", formatBindingSource, "GridDetailFontSize", true));
            gridDetailFontSizeNumericUpDown.Location = new Point(187, 189);
            gridDetailFontSizeNumericUpDown.Name = "gridDetailFontSizeNumericUpDown";
            gridDetailFontSizeNumericUpDown.Size = new Size(121, 20);
            gridDetailFontSizeNumericUpDown.TabIndex = 6;
            // 
            // gridDetailFontNameComboBox
            // 
            gridDetailFontNameComboBox.DataBindings.Add(new Binding("SelectedValue", formatBindingSource, "GridDetailFontName", true));
            gridDetailFontNameComboBox.DataSource = installedFontsBindingSource3;
            gridDetailFontNameComboBox.DisplayMember = "Name";
            gridDetailFontNameComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            gridDetailFontNameComboBox.FormattingEnabled = true;
            gridDetailFontNameComboBox.Location = new Point(187, 215);
            gridDetailFontNameComboBox.Name = "gridDetailFontNameComboBox";
            gridDetailFontNameComboBox.Size = new Size(121, 21);
            gridDetailFontNameComboBox.TabIndex = 7;
            gridDetailFontNameComboBox.ValueMember = "Name";
            // 
            // installedFontsBindingSource3
            // 
            installedFontsBindingSource3.DataSource = typeof(FontFamily);
            // 
            // gridDetailBoldCheckBox
            // 
            gridDetailBoldCheckBox.DataBindings.Add(new Binding("Checked", formatBindingSource, "GridDetailBold", true));
            gridDetailBoldCheckBox.Location = new Point(187, 242);
            gridDetailBoldCheckBox.Name = "gridDetailBoldCheckBox";
            gridDetailBoldCheckBox.Size = new Size(121, 24);
            gridDetailBoldCheckBox.TabIndex = 8;
            // 
            // gridDetailItalicCheckBox
            // 
            gridDetailItalicCheckBox.DataBindings.Add(new Binding("Checked", formatBindingSource, "GridDetailItalic", true));
            gridDetailItalicCheckBox.Location = new Point(187, 272);
            gridDetailItalicCheckBox.Name = "gridDetailItalicCheckBox";
            gridDetailItalicCheckBox.Size = new Size(121, 24);
            gridDetailItalicCheckBox.TabIndex = 9;
            // 
            // tabPage4
            // 
            tabPage4.BackColor = SystemColors.Control;
            tabPage4.Controls.Add(footnoteFontSizeLabel);
            tabPage4.Controls.Add(footnoteFontNameLabel);
            tabPage4.Controls.Add(footnoteBoldLabel);
            tabPage4.Controls.Add(footnoteItalicLabel);
            tabPage4.Controls.Add(footnoteColorLabel);
            tabPage4.Controls.Add(footnoteBackgroundColorLabel);
            tabPage4.Controls.Add(ucColorPicker10);
            tabPage4.Controls.Add(ucColorPicker9);
            tabPage4.Controls.Add(footnoteFontSizeNumericUpDown);
            tabPage4.Controls.Add(footnoteFontNameComboBox);
            tabPage4.Controls.Add(footnoteBoldCheckBox);
            tabPage4.Controls.Add(footnoteItalicCheckBox);
            tabPage4.Location = new Point(4, 22);
            tabPage4.Name = "tabPage4";
            tabPage4.Size = new Size(420, 364);
            tabPage4.TabIndex = 3;
            tabPage4.Text = "Footnote";
            // 
            // ucColorPicker10
            // 
            ucColorPicker10.Color = "\\red0\\green0\\blue0";
            ucColorPicker10.DataBindings.Add(new Binding("Color", formatBindingSource, "FootnoteColor", true));
            ucColorPicker10.Location = new Point(187, 135);
            ucColorPicker10.Name = "ucColorPicker10";
            ucColorPicker10.Size = new Size(153, 21);
            ucColorPicker10.TabIndex = 4;
            // 
            // ucColorPicker9
            // 
            ucColorPicker9.Color = "\\red0\\green0\\blue0";
            ucColorPicker9.DataBindings.Add(new Binding("Color", formatBindingSource, "FootnoteBackgroundColor", true));
            ucColorPicker9.Location = new Point(187, 162);
            ucColorPicker9.Name = "ucColorPicker9";
            ucColorPicker9.Size = new Size(153, 21);
            ucColorPicker9.TabIndex = 5;
            // 
            // footnoteFontSizeNumericUpDown
            // 
            footnoteFontSizeNumericUpDown.DataBindings.Add(new Binding("Value", formatBindingSource, "FootnoteFontSize", true));
            footnoteFontSizeNumericUpDown.Location = new Point(187, 22);
            footnoteFontSizeNumericUpDown.Name = "footnoteFontSizeNumericUpDown";
            footnoteFontSizeNumericUpDown.Size = new Size(121, 20);
            footnoteFontSizeNumericUpDown.TabIndex = 0;
            // 
            // footnoteFontNameComboBox
            // 
            footnoteFontNameComboBox.DataBindings.Add(new Binding("SelectedValue", formatBindingSource, "FootnoteFontName", true));
            footnoteFontNameComboBox.DataSource = installedFontsBindingSource4;
            footnoteFontNameComboBox.DisplayMember = "Name";
            footnoteFontNameComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
            footnoteFontNameComboBox.FormattingEnabled = true;
            footnoteFontNameComboBox.Location = new Point(187, 48);
            footnoteFontNameComboBox.Name = "footnoteFontNameComboBox";
            footnoteFontNameComboBox.Size = new Size(121, 21);
            footnoteFontNameComboBox.TabIndex = 1;
            footnoteFontNameComboBox.ValueMember = "Name";
            // 
            // installedFontsBindingSource4
            // 
            installedFontsBindingSource4.DataSource = typeof(FontFamily);
            // 
            // footnoteBoldCheckBox
            // 
            footnoteBoldCheckBox.DataBindings.Add(new Binding("Checked", formatBindingSource, "FootnoteBold", true));
            footnoteBoldCheckBox.Location = new Point(187, 75);
            footnoteBoldCheckBox.Name = "footnoteBoldCheckBox";
            footnoteBoldCheckBox.Size = new Size(121, 24);
            footnoteBoldCheckBox.TabIndex = 2;
            // 
            // footnoteItalicCheckBox
            // 
            footnoteItalicCheckBox.DataBindings.Add(new Binding("Checked", formatBindingSource, "FootnoteItalic", true));
            footnoteItalicCheckBox.Location = new Point(187, 105);
            footnoteItalicCheckBox.Name = "footnoteItalicCheckBox";
            footnoteItalicCheckBox.Size = new Size(121, 24);
            footnoteItalicCheckBox.TabIndex = 3;
            // 
            // label1
            // 
            label1.AutoSize = true;
            label1.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            label1.ForeColor = Color.RoyalBlue;
            label1.Location = new Point(16, 21);
            label1.Name = "label1";
            label1.Size = new Size(45, 13);
            label1.TabIndex = 6;
            label1.Text = "Output";
            // 
            // label2
            // 
            label2.AutoSize = true;
            label2.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            label2.ForeColor = Color.RoyalBlue;
            label2.Location = new Point(16, 472);
            label2.Name = "label2";
            label2.Size = new Size(64, 13);
            label2.TabIndex = 7;
            label2.Text = "Document";
            // 
            // cmbDocOrientation
            // 
            cmbDocOrientation.DataBindings.Add(new Binding("Text", formatBindingSource, "Orientation", true));
            cmbDocOrientation.DropDownStyle = ComboBoxStyle.DropDownList;
            cmbDocOrientation.FormattingEnabled = true;
            cmbDocOrientation.Items.AddRange(new object[] {
            "Portrait",
            "Landscape"});
            cmbDocOrientation.Location = new Point(299, 74);
            cmbDocOrientation.Name = "cmbDocOrientation";
            cmbDocOrientation.Size = new Size(100, 21);
            cmbDocOrientation.TabIndex = 13;
            // 
            // paperHeightTextBox
            // 
            paperHeightTextBox.DataBindings.Add(new Binding("Text", formatBindingSource, "PaperHeight", true));
            paperHeightTextBox.Location = new Point(299, 48);
            paperHeightTextBox.Name = "paperHeightTextBox";
            paperHeightTextBox.Size = new Size(100, 20);
            paperHeightTextBox.TabIndex = 11;
            // 
            // paperWidthTextBox
            // 
            paperWidthTextBox.DataBindings.Add(new Binding("Text", formatBindingSource, "PaperWidth", true));
            paperWidthTextBox.Location = new Point(299, 22);
            paperWidthTextBox.Name = "paperWidthTextBox";
            paperWidthTextBox.Size = new Size(100, 20);
            paperWidthTextBox.TabIndex = 9;
            // 
            // marginBottomTextBox
            // 
            marginBottomTextBox.DataBindings.Add(new Binding("Text", formatBindingSource, "MarginBottom", true));
            marginBottomTextBox.Location = new Point(99, 97);
            marginBottomTextBox.Name = "marginBottomTextBox";
            marginBottomTextBox.Size = new Size(100, 20);
            marginBottomTextBox.TabIndex = 7;
            // 
            // marginTopTextBox
            // 
            marginTopTextBox.DataBindings.Add(new Binding("Text", formatBindingSource, "MarginTop", true));
            marginTopTextBox.Location = new Point(99, 71);
            marginTopTextBox.Name = "marginTopTextBox";
            marginTopTextBox.Size = new Size(100, 20);
            marginTopTextBox.TabIndex = 5;
            // 
            // marginRightTextBox
            // 
            marginRightTextBox.DataBindings.Add(new Binding("Text", formatBindingSource, "MarginRight", true));
            marginRightTextBox.Location = new Point(99, 45);
            marginRightTextBox.Name = "marginRightTextBox";
            marginRightTextBox.Size = new Size(100, 20);
            marginRightTextBox.TabIndex = 3;
            // 
            // marginLeftTextBox
            // 
            marginLeftTextBox.DataBindings.Add(new Binding("Text", formatBindingSource, "MarginLeft", true));
            marginLeftTextBox.Location = new Point(99, 19);
            marginLeftTextBox.Name = "marginLeftTextBox";
            marginLeftTextBox.Size = new Size(100, 20);
            marginLeftTextBox.TabIndex = 1;
            // 
            // groupBox1
            // 
            groupBox1.Controls.Add(marginLeftTextBox);
            groupBox1.Controls.Add(cmbDocOrientation);
            groupBox1.Controls.Add(marginTopTextBox);
            groupBox1.Controls.Add(orientationLabel);
            groupBox1.Controls.Add(marginTopLabel);
            groupBox1.Controls.Add(marginRightLabel);
            groupBox1.Controls.Add(paperHeightLabel);
            groupBox1.Controls.Add(marginBottomTextBox);
            groupBox1.Controls.Add(marginRightTextBox);
            groupBox1.Controls.Add(paperHeightTextBox);
            groupBox1.Controls.Add(marginBottomLabel);
            groupBox1.Controls.Add(paperWidthTextBox);
            groupBox1.Controls.Add(paperWidthLabel);
            groupBox1.Controls.Add(marginLeftLabel);
            groupBox1.Location = new Point(19, 499);
            groupBox1.Name = "groupBox1";
            groupBox1.Size = new Size(423, 135);
            groupBox1.TabIndex = 14;
            groupBox1.TabStop = false;
            // 
            // footnoteFontSizeLabel
            // 
            footnoteFontSizeLabel.AutoSize = true;
            footnoteFontSizeLabel.Location = new Point(26, 24);
            footnoteFontSizeLabel.Name = "label3";
            footnoteFontSizeLabel.Size = new Size(54, 13);
            footnoteFontSizeLabel.TabIndex = 68;
            footnoteFontSizeLabel.Text = "Font Size:";
            // 
            // footnoteFontNameLabel
            // 
            footnoteFontNameLabel.AutoSize = true;
            footnoteFontNameLabel.Location = new Point(26, 52);
            footnoteFontNameLabel.Name = "label4";
            footnoteFontNameLabel.Size = new Size(62, 13);
            footnoteFontNameLabel.TabIndex = 69;
            footnoteFontNameLabel.Text = "Font Name:";
            // 
            // footnoteBoldLabel
            // 
            footnoteBoldLabel.AutoSize = true;
            footnoteBoldLabel.Location = new Point(26, 80);
            footnoteBoldLabel.Name = "label5";
            footnoteBoldLabel.Size = new Size(31, 13);
            footnoteBoldLabel.TabIndex = 70;
            footnoteBoldLabel.Text = "Bold:";
            // 
            // footnoteItalicLabel
            // 
            footnoteItalicLabel.AutoSize = true;
            footnoteItalicLabel.Location = new Point(26, 108);
            footnoteItalicLabel.Name = "label6";
            footnoteItalicLabel.Size = new Size(32, 13);
            footnoteItalicLabel.TabIndex = 71;
            footnoteItalicLabel.Text = "Italic:";
            // 
            // footnoteColorLabel
            // 
            footnoteColorLabel.AutoSize = true;
            footnoteColorLabel.Location = new Point(26, 136);
            footnoteColorLabel.Name = "label7";
            footnoteColorLabel.Size = new Size(34, 13);
            footnoteColorLabel.TabIndex = 72;
            footnoteColorLabel.Text = "Color:";
            // 
            // footnoteBackgroundColorLabel
            // 
            footnoteBackgroundColorLabel.AutoSize = true;
            footnoteBackgroundColorLabel.Location = new Point(26, 164);
            footnoteBackgroundColorLabel.Name = "label8";
            footnoteBackgroundColorLabel.Size = new Size(95, 13);
            footnoteBackgroundColorLabel.TabIndex = 73;
            footnoteBackgroundColorLabel.Text = "Background Color:";
            // 
            // ucDOCOptions
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(groupBox1);
            this.Controls.Add(label2);
            this.Controls.Add(label1);
            this.Controls.Add(tabControl1);
            this.Name = "ucDOCOptions";
            this.Size = new Size(475, 699);
            this.Load += new EventHandler(ucDOCOptions_Load);
            tabControl1.ResumeLayout(false);
            tabPage1.ResumeLayout(false);
            tabPage1.PerformLayout();
            ((ISupportInitialize)formatBindingSource).EndInit();
            ((ISupportInitialize)doc).EndInit();
            ((ISupportInitialize)titleFontSizeNumericUpDown).EndInit();
            ((ISupportInitialize)installedFontsBindingSource1).EndInit();
            tabPage2.ResumeLayout(false);
            tabPage2.PerformLayout();
            ((ISupportInitialize)commentsFontSizeNumericUpDown).EndInit();
            ((ISupportInitialize)installedFontsBindingSource).EndInit();
            tabPage3.ResumeLayout(false);
            tabPage3.PerformLayout();
            ((ISupportInitialize)gridHeaderFontSizeNumericUpDown).EndInit();
            ((ISupportInitialize)installedFontsBindingSource2).EndInit();
            ((ISupportInitialize)gridDetailFontSizeNumericUpDown).EndInit();
            ((ISupportInitialize)installedFontsBindingSource3).EndInit();
            tabPage4.ResumeLayout(false);
            tabPage4.PerformLayout();
            ((ISupportInitialize)footnoteFontSizeNumericUpDown).EndInit();
            ((ISupportInitialize)installedFontsBindingSource4).EndInit();
            groupBox1.ResumeLayout(false);
            groupBox1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private void ucDOCOptions_Load(object sender, EventArgs e) {
        }

        /// <summary>
        ///Sets the configuration file and loads the options from it.
        ///</summary>
        public string CfgFile {
            set {
                m_File = value;
                // A missing file is not an error: the dataset keeps what it has, and the count
                // check below supplies a row.
                if (File.Exists(m_File)) {
                    doc.ReadXml(m_File);
                }
                // The bound controls need a current row. AddNew creates one holding the column
                // defaults when the file is missing or has no Format row.
                if (formatBindingSource.Count == 0) {
                    formatBindingSource.AddNew();
                }
                // Commit the new row, then accept it, so loaded values and defaults count as
                // unchanged and HasChanges reports only the user's edits.
                CommitEndEdit();
                doc.AcceptChanges();
            }
        }

        private void CommitEndEdit() {
            formatBindingSource.EndEdit();
        }

        public void SaveOptions() {
            CommitEndEdit();
            // Writes the whole dataset over m_File, then accepts the changes so HasChanges returns
            // false until the next edit.
            doc.WriteXml(m_File);
            doc.AcceptChanges();
            if (OptionsChanged != null) {
                OptionsChanged(this, EventArgs.Empty);
            }
        }

        public bool HasChanges() {
            doc.Tables[0].ColumnChanging -= new DataColumnChangeEventHandler(ucDOCOptions_ColumnChanging);
            doc.Tables[0].ColumnChanging += new DataColumnChangeEventHandler(ucDOCOptions_ColumnChanging);
            // Ends the open edit first, so a value still held in a control's pending edit is
            // counted by doc.HasChanges.
            CommitEndEdit();
            return doc.HasChanges();
        }

        private void ucDOCOptions_ColumnChanging(object sender, DataColumnChangeEventArgs e) {
        }
    }
}

#pragma warning restore 1591
