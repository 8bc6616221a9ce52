/*
 * A user control that edits one settings row of the typed dataset xls through formatBindingSource,
 * to which the designer code binds every input on the five tabs. Setting CfgFile loads the XML
 * file if it exists, makes sure there is one row, and marks that state as unchanged. HasChanges
 * and SaveOptions both commit pending control edits first; SaveOptions then writes the file back
 * and raises OptionsChanged. CfgFile must be set before SaveOptions, because it supplies the path
 * that is written.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Data;
using System.IO;

namespace IxtaVik.Options
{
	/// <summary>
	/// Summary description for ucXLSOptions.
	/// </summary>
	public class ucXLSOptions : System.Windows.Forms.UserControl, IxtaVik.Options.IOptionPane
	{
		/// <summary>
		/// The path set through CfgFile; SaveOptions writes to whatever it holds.
		/// </summary>
		private string m_File;

		/// <summary>
		/// Raised by SaveOptions only, after the file is written and the changes are accepted.
		/// </summary>
		public event EventHandler OptionsChanged;

		private IxtaVik.Defs.Xls xls;
		private System.Windows.Forms.TabControl tabControl1;
		private System.Windows.Forms.TabPage tabPage1;
		private System.Windows.Forms.TabPage tabPage2;
		private System.Windows.Forms.NumericUpDown titleFontSizeNumericUpDown;
		private System.Windows.Forms.BindingSource formatBindingSource;
		private System.Windows.Forms.ComboBox titleFontNameComboBox;
		private System.Windows.Forms.CheckBox titleBoldCheckBox;
		private System.Windows.Forms.CheckBox titleItalicCheckBox;
		private System.Windows.Forms.TabPage tabPage3;
		private System.Windows.Forms.TabPage tabPage4;
		private System.Windows.Forms.BindingSource installedFontsBindingSource1;
		private System.Windows.Forms.BindingSource installedFontsBindingSource2;
		private System.Windows.Forms.BindingSource installedFontsBindingSource3;
		private System.Windows.Forms.BindingSource installedFontsBindingSource4;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.NumericUpDown commentsFontSizeNumericUpDown;
		private System.Windows.Forms.ComboBox commentsFontNameComboBox;
		private System.Windows.Forms.CheckBox commentsBoldCheckBox;
		private System.Windows.Forms.CheckBox commentsItalicCheckBox;
		private System.Windows.Forms.NumericUpDown gridHeaderFontSizeNumericUpDown;
		private System.Windows.Forms.ComboBox gridHeaderFontNameComboBox;
		private System.Windows.Forms.CheckBox gridHeaderBoldCheckBox;
		private System.Windows.Forms.CheckBox gridHeaderItalicCheckBox;
		private System.Windows.Forms.NumericUpDown gridDetailFontSizeNumericUpDown;
		private System.Windows.Forms.ComboBox gridDetailFontNameComboBox;
		private System.Windows.Forms.CheckBox gridDetailBoldCheckBox;
		private System.Windows.Forms.CheckBox gridDetailItalicCheckBox;
		private System.Windows.Forms.NumericUpDown footnoteFontSizeNumericUpDown;
		private System.Windows.Forms.ComboBox footnoteFontNameComboBox;
		private System.Windows.Forms.CheckBox footnoteBoldCheckBox;
		private System.Windows.Forms.CheckBox footnoteItalicCheckBox;
		private ucColorPicker ucColorPicker4;
		private ucColorPicker ucColorPicker3;
		private ucColorPicker ucColorPicker5;
		private ucColorPicker ucColorPicker8;
		private ucColorPicker ucColorPicker7;
		private ucColorPicker ucColorPicker6;
		private ucColorPicker ucColorPicker10;
		private ucColorPicker ucColorPicker9;
		private System.Windows.Forms.BindingSource installedFontsBindingSource5;
		private ucColorPicker ucColorPicker1;
		private ucColorPicker ucColorPicker2;
		private System.Windows.Forms.TabPage tabPage5;
		private System.Windows.Forms.CheckBox embedImagesCheckBox;
		private System.Windows.Forms.TextBox columnWidthPixelsTextBox;
		/// <summary> 
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		public ucXLSOptions()
		{
			// Required for the Windows Form Designer support
			InitializeComponent();

			// One font list feeds all five combo boxes, but each has its own binding source, so
			// choosing a font in one box does not move the others.
			ComputerFonts cf = new ComputerFonts();
			installedFontsBindingSource1.DataSource = cf.InstalledFonts;
			installedFontsBindingSource2.DataSource = cf.InstalledFonts;
			installedFontsBindingSource3.DataSource = cf.InstalledFonts;
			installedFontsBindingSource4.DataSource = cf.InstalledFonts;
			installedFontsBindingSource5.DataSource = cf.InstalledFonts;

		}

		private void ucXLSOptions_Load(object sender, System.EventArgs e)
		{
		}

		public string CfgFile
		{
			set
			{
				m_File = value;
				// When the file is missing, the dataset keeps its current contents and the check
				// below supplies a row.
				if(System.IO.File.Exists(m_File)) 
				{
					this.xls.ReadXml(m_File);
				}

				if(formatBindingSource.Count == 0) 
				{
					// A blank row gives the bound controls a record to show and edit, so a first
					// save still produces a file.
					formatBindingSource.AddNew();
				}
				// EndEdit commits the added row before AcceptChanges, so the loaded or new row
				// becomes the baseline and HasChanges is false until the user edits.
				CommitEndEdit();
				xls.AcceptChanges();
			}
		}

		private void CommitEndEdit() 
		{
			this.formatBindingSource.EndEdit();
		}

		public void SaveOptions()
		{
			// The bindings push values on validation, so a value in a control that still has focus
			// reaches the row only after this commit.
			this.CommitEndEdit();
			this.xls.WriteXml(m_File);
			// Resetting the baseline after writing makes later HasChanges calls compare against
			// what is now on disk.
			this.xls.AcceptChanges();
			if(OptionsChanged != null) 
				OptionsChanged(this, System.EventArgs.Empty);
		}

		public bool HasChanges()
		{
			xls.Tables[0].ColumnChanging -= new DataColumnChangeEventHandler(ucXLSOptions_ColumnChanging);
			xls.Tables[0].ColumnChanging += new DataColumnChangeEventHandler(ucXLSOptions_ColumnChanging);
			// This commits pending control values so that edits not yet validated still count as
			// changes.
			CommitEndEdit();
			return xls.HasChanges();
		}

		private void ucXLSOptions_ColumnChanging(object sender, DataColumnChangeEventArgs e)
		{

		}

		/// <summary> 
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				// The binding sources were created with components as their container, so they are
				// disposed here.
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Component Designer generated code
		/// <summary> 
		/// Required method for Designer support - do not modify 
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.tabControl1 = new System.Windows.Forms.TabControl();
			this.tabPage1 = new System.Windows.Forms.TabPage();
			this.ucColorPicker2 = new IxtaVik.Options.ucColorPicker();
			this.formatBindingSource = new System.Windows.Forms.BindingSource(this.components);
			this.xls = new IxtaVik.Defs.Xls();
			this.ucColorPicker1 = new IxtaVik.Options.ucColorPicker();
			this.titleFontSizeNumericUpDown = new System.Windows.Forms.NumericUpDown();
			this.titleFontNameComboBox = new System.Windows.Forms.ComboBox();
			this.installedFontsBindingSource5 = new System.Windows.Forms.BindingSource(this.components);
			this.titleBoldCheckBox = new System.Windows.Forms.CheckBox();
			this.titleItalicCheckBox = new System.Windows.Forms.CheckBox();
			this.tabPage2 = new System.Windows.Forms.TabPage();
			this.ucColorPicker4 = new IxtaVik.Options.ucColorPicker();
			this.ucColorPicker3 = new IxtaVik.Options.ucColorPicker();
			this.commentsFontSizeNumericUpDown = new System.Windows.Forms.NumericUpDown();
			this.commentsFontNameComboBox = new System.Windows.Forms.ComboBox();
			this.installedFontsBindingSource1 = new System.Windows.Forms.BindingSource(this.components);
			this.commentsBoldCheckBox = new System.Windows.Forms.CheckBox();
			this.commentsItalicCheckBox = new System.Windows.Forms.CheckBox();
			this.tabPage3 = new System.Windows.Forms.TabPage();
			this.ucColorPicker8 = new IxtaVik.Options.ucColorPicker();
			this.ucColorPicker7 = new IxtaVik.Options.ucColorPicker();
			this.ucColorPicker6 = new IxtaVik.Options.ucColorPicker();
			this.ucColorPicker5 = new IxtaVik.Options.ucColorPicker();
			this.gridHeaderFontSizeNumericUpDown = new System.Windows.Forms.NumericUpDown();
			this.gridHeaderFontNameComboBox = new System.Windows.Forms.ComboBox();
			this.installedFontsBindingSource2 = new System.Windows.Forms.BindingSource(this.components);
			this.gridHeaderBoldCheckBox = new System.Windows.Forms.CheckBox();
			this.gridHeaderItalicCheckBox = new System.Windows.Forms.CheckBox();
			this.gridDetailFontSizeNumericUpDown = new System.Windows.Forms.NumericUpDown();
			this.gridDetailFontNameComboBox = new System.Windows.Forms.ComboBox();
			this.installedFontsBindingSource3 = new System.Windows.Forms.BindingSource(this.components);
			this.gridDetailBoldCheckBox = new System.Windows.Forms.CheckBox();
			this.gridDetailItalicCheckBox = new System.Windows.Forms.CheckBox();
			this.tabPage4 = new System.Windows.Forms.TabPage();
			this.ucColorPicker10 = new IxtaVik.Options.ucColorPicker();
			this.ucColorPicker9 = new IxtaVik.Options.ucColorPicker();
			this.footnoteFontSizeNumericUpDown = new System.Windows.Forms.NumericUpDown();
			this.footnoteFontNameComboBox = new System.Windows.Forms.ComboBox();
			this.installedFontsBindingSource4 = new System.Windows.Forms.BindingSource(this.components);
			this.footnoteBoldCheckBox = new System.Windows.Forms.CheckBox();
			this.footnoteItalicCheckBox = new System.Windows.Forms.CheckBox();
			this.tabPage5 = new System.Windows.Forms.TabPage();
			this.columnWidthPixelsTextBox = new System.Windows.Forms.TextBox();
			this.embedImagesCheckBox = new System.Windows.Forms.CheckBox();
			this.label1 = new System.Windows.Forms.Label();
			System.Windows.Forms.Label titleFontSizeLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label titleFontNameLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label titleBoldLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label titleItalicLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label titleColorLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label titleBackgroundColorLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label gridHeaderFontSizeLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label gridHeaderFontNameLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label gridHeaderBoldLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label gridHeaderItalicLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label gridHeaderColorLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label gridHeaderBackgroundColorLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label gridDetailFontSizeLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label gridDetailFontNameLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label gridDetailBoldLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label gridDetailItalicLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label gridDetailColorLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label gridDetailBackgroundColorLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label embedImagesLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label columnWidthPixelsLabel = new System.Windows.Forms.Label();
			System.Windows.Forms.Label label2 = new System.Windows.Forms.Label();
			System.Windows.Forms.Label label3 = new System.Windows.Forms.Label();
			System.Windows.Forms.Label label4 = new System.Windows.Forms.Label();
			System.Windows.Forms.Label label5 = new System.Windows.Forms.Label();
			System.Windows.Forms.Label label6 = new System.Windows.Forms.Label();
			System.Windows.Forms.Label label7 = new System.Windows.Forms.Label();
			System.Windows.Forms.Label label8 = new System.Windows.Forms.Label();
			System.Windows.Forms.Label label9 = new System.Windows.Forms.Label();
			System.Windows.Forms.Label label10 = new System.Windows.Forms.Label();
			System.Windows.Forms.Label label11 = new System.Windows.Forms.Label();
			System.Windows.Forms.Label label12 = new System.Windows.Forms.Label();
			System.Windows.Forms.Label label13 = new System.Windows.Forms.Label();
			this.tabControl1.SuspendLayout();
			this.tabPage1.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.formatBindingSource)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.xls)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.titleFontSizeNumericUpDown)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.installedFontsBindingSource5)).BeginInit();
			this.tabPage2.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.commentsFontSizeNumericUpDown)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.installedFontsBindingSource1)).BeginInit();
			this.tabPage3.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.gridHeaderFontSizeNumericUpDown)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.installedFontsBindingSource2)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.gridDetailFontSizeNumericUpDown)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.installedFontsBindingSource3)).BeginInit();
			this.tabPage4.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.footnoteFontSizeNumericUpDown)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.installedFontsBindingSource4)).BeginInit();
			this.tabPage5.SuspendLayout();
			this.SuspendLayout();
			// 
			// titleFontSizeLabel
			// 
			titleFontSizeLabel.AutoSize = true;
			titleFontSizeLabel.Location = new System.Drawing.Point(19, 19);
			titleFontSizeLabel.Name = "titleFontSizeLabel";
			titleFontSizeLabel.Size = new System.Drawing.Size(54, 13);
			titleFontSizeLabel.TabIndex = 0;
			titleFontSizeLabel.Text = "Font Size:";
			// 
			// titleFontNameLabel
			// 
			titleFontNameLabel.AutoSize = true;
			titleFontNameLabel.Location = new System.Drawing.Point(19, 47);
			titleFontNameLabel.Name = "titleFontNameLabel";
			titleFontNameLabel.Size = new System.Drawing.Size(62, 13);
			titleFontNameLabel.TabIndex = 2;
			titleFontNameLabel.Text = "Font Name:";
			// 
			// titleBoldLabel
			// 
			titleBoldLabel.AutoSize = true;
			titleBoldLabel.Location = new System.Drawing.Point(19, 75);
			titleBoldLabel.Name = "titleBoldLabel";
			titleBoldLabel.Size = new System.Drawing.Size(31, 13);
			titleBoldLabel.TabIndex = 4;
			titleBoldLabel.Text = "Bold:";
			// 
			// titleItalicLabel
			// 
			titleItalicLabel.AutoSize = true;
			titleItalicLabel.Location = new System.Drawing.Point(19, 103);
			titleItalicLabel.Name = "titleItalicLabel";
			titleItalicLabel.Size = new System.Drawing.Size(32, 13);
			titleItalicLabel.TabIndex = 6;
			titleItalicLabel.Text = "Italic:";
			// 
			// titleColorLabel
			// 
			titleColorLabel.AutoSize = true;
			titleColorLabel.Location = new System.Drawing.Point(19, 131);
			titleColorLabel.Name = "titleColorLabel";
			titleColorLabel.Size = new System.Drawing.Size(34, 13);
			titleColorLabel.TabIndex = 8;
			titleColorLabel.Text = "Color:";
			// 
			// titleBackgroundColorLabel
			// 
			titleBackgroundColorLabel.AutoSize = true;
			titleBackgroundColorLabel.Location = new System.Drawing.Point(19, 159);
			titleBackgroundColorLabel.Name = "titleBackgroundColorLabel";
			titleBackgroundColorLabel.Size = new System.Drawing.Size(95, 13);
			titleBackgroundColorLabel.TabIndex = 10;
			titleBackgroundColorLabel.Text = "Background Color:";
			// 
			// gridHeaderFontSizeLabel
			// 
			gridHeaderFontSizeLabel.AutoSize = true;
			gridHeaderFontSizeLabel.Location = new System.Drawing.Point(19, 19);
			gridHeaderFontSizeLabel.Name = "gridHeaderFontSizeLabel";
			gridHeaderFontSizeLabel.Size = new System.Drawing.Size(92, 13);
			gridHeaderFontSizeLabel.TabIndex = 48;
			gridHeaderFontSizeLabel.Text = "Header Font Size:";
			// 
			// gridHeaderFontNameLabel
			// 
			gridHeaderFontNameLabel.AutoSize = true;
			gridHeaderFontNameLabel.Location = new System.Drawing.Point(19, 48);
			gridHeaderFontNameLabel.Name = "gridHeaderFontNameLabel";
			gridHeaderFontNameLabel.Size = new System.Drawing.Size(100, 13);
			gridHeaderFontNameLabel.TabIndex = 50;
			gridHeaderFontNameLabel.Text = "Header Font Name:";
			// 
			// gridHeaderBoldLabel
			// 
			gridHeaderBoldLabel.AutoSize = true;
			gridHeaderBoldLabel.Location = new System.Drawing.Point(19, 77);
			gridHeaderBoldLabel.Name = "gridHeaderBoldLabel";
			gridHeaderBoldLabel.Size = new System.Drawing.Size(69, 13);
			gridHeaderBoldLabel.TabIndex = 52;
			gridHeaderBoldLabel.Text = "Header Bold:";
			// 
			// gridHeaderItalicLabel
			// 
			gridHeaderItalicLabel.AutoSize = true;
			gridHeaderItalicLabel.Location = new System.Drawing.Point(19, 107);
			gridHeaderItalicLabel.Name = "gridHeaderItalicLabel";
			gridHeaderItalicLabel.Size = new System.Drawing.Size(70, 13);
			gridHeaderItalicLabel.TabIndex = 54;
			gridHeaderItalicLabel.Text = "Header Italic:";
			// 
			// gridHeaderColorLabel
			// 
			gridHeaderColorLabel.AutoSize = true;
			gridHeaderColorLabel.Location = new System.Drawing.Point(19, 135);
			gridHeaderColorLabel.Name = "gridHeaderColorLabel";
			gridHeaderColorLabel.Size = new System.Drawing.Size(72, 13);
			gridHeaderColorLabel.TabIndex = 56;
			gridHeaderColorLabel.Text = "Header Color:";
			// 
			// gridHeaderBackgroundColorLabel
			// 
			gridHeaderBackgroundColorLabel.AutoSize = true;
			gridHeaderBackgroundColorLabel.Location = new System.Drawing.Point(19, 161);
			gridHeaderBackgroundColorLabel.Name = "gridHeaderBackgroundColorLabel";
			gridHeaderBackgroundColorLabel.Size = new System.Drawing.Size(133, 13);
			gridHeaderBackgroundColorLabel.TabIndex = 58;
			gridHeaderBackgroundColorLabel.Text = "Header Background Color:";
			// 
			// gridDetailFontSizeLabel
			// 
			gridDetailFontSizeLabel.AutoSize = true;
			gridDetailFontSizeLabel.Location = new System.Drawing.Point(19, 184);
			gridDetailFontSizeLabel.Name = "gridDetailFontSizeLabel";
			gridDetailFontSizeLabel.Size = new System.Drawing.Size(84, 13);
			gridDetailFontSizeLabel.TabIndex = 60;
			gridDetailFontSizeLabel.Text = "Detail Font Size:";
			// 
			// gridDetailFontNameLabel
			// 
			gridDetailFontNameLabel.AutoSize = true;
			gridDetailFontNameLabel.Location = new System.Drawing.Point(19, 213);
			gridDetailFontNameLabel.Name = "gridDetailFontNameLabel";
			gridDetailFontNameLabel.Size = new System.Drawing.Size(92, 13);
			gridDetailFontNameLabel.TabIndex = 62;
			gridDetailFontNameLabel.Text = "Detail Font Name:";
			// 
			// gridDetailBoldLabel
			// 
			gridDetailBoldLabel.AutoSize = true;
			gridDetailBoldLabel.Location = new System.Drawing.Point(19, 242);
			gridDetailBoldLabel.Name = "gridDetailBoldLabel";
			gridDetailBoldLabel.Size = new System.Drawing.Size(61, 13);
			gridDetailBoldLabel.TabIndex = 64;
			gridDetailBoldLabel.Text = "Detail Bold:";
			// 
			// gridDetailItalicLabel
			// 
			gridDetailItalicLabel.AutoSize = true;
			gridDetailItalicLabel.Location = new System.Drawing.Point(19, 272);
			gridDetailItalicLabel.Name = "gridDetailItalicLabel";
			gridDetailItalicLabel.Size = new System.Drawing.Size(62, 13);
			gridDetailItalicLabel.TabIndex = 66;
			gridDetailItalicLabel.Text = "Detail Italic:";
			// 
			// gridDetailColorLabel
			// 
			gridDetailColorLabel.AutoSize = true;
			gridDetailColorLabel.Location = new System.Drawing.Point(19, 300);
			gridDetailColorLabel.Name = "gridDetailColorLabel";
			gridDetailColorLabel.Size = new System.Drawing.Size(64, 13);
			gridDetailColorLabel.TabIndex = 68;
			gridDetailColorLabel.Text = "Detail Color:";
			// 
			// gridDetailBackgroundColorLabel
			// 
			gridDetailBackgroundColorLabel.AutoSize = true;
			gridDetailBackgroundColorLabel.Location = new System.Drawing.Point(19, 326);
			gridDetailBackgroundColorLabel.Name = "gridDetailBackgroundColorLabel";
			gridDetailBackgroundColorLabel.Size = new System.Drawing.Size(125, 13);
			gridDetailBackgroundColorLabel.TabIndex = 70;
			gridDetailBackgroundColorLabel.Text = "Detail Background Color:";
			// 
			// embedImagesLabel
			// 
			embedImagesLabel.AutoSize = true;
			embedImagesLabel.Location = new System.Drawing.Point(19, 19);
			embedImagesLabel.Name = "embedImagesLabel";
			embedImagesLabel.Size = new System.Drawing.Size(80, 13);
			embedImagesLabel.TabIndex = 0;
			embedImagesLabel.Text = "Embed Images:";
			// 
			// columnWidthPixelsLabel
			// 
			columnWidthPixelsLabel.AutoSize = true;
			columnWidthPixelsLabel.Location = new System.Drawing.Point(19, 47);
			columnWidthPixelsLabel.Name = "columnWidthPixelsLabel";
			columnWidthPixelsLabel.Size = new System.Drawing.Size(111, 13);
			columnWidthPixelsLabel.TabIndex = 2;
			columnWidthPixelsLabel.Text = "Column Width (pixels):";
			// 
			// label2
			// 
			label2.AutoSize = true;
			label2.Location = new System.Drawing.Point(19, 19);
			label2.Name = "label2";
			label2.Size = new System.Drawing.Size(54, 13);
			label2.TabIndex = 11;
			label2.Text = "Font Size:";
			// 
			// label3
			// 
			label3.AutoSize = true;
			label3.Location = new System.Drawing.Point(19, 47);
			label3.Name = "label3";
			label3.Size = new System.Drawing.Size(62, 13);
			label3.TabIndex = 12;
			label3.Text = "Font Name:";
			// 
			// label4
			// 
			label4.AutoSize = true;
			label4.Location = new System.Drawing.Point(19, 75);
			label4.Name = "label4";
			label4.Size = new System.Drawing.Size(31, 13);
			label4.TabIndex = 13;
			label4.Text = "Bold:";
			// 
			// label5
			// 
			label5.AutoSize = true;
			label5.Location = new System.Drawing.Point(19, 103);
			label5.Name = "label5";
			label5.Size = new System.Drawing.Size(32, 13);
			label5.TabIndex = 14;
			label5.Text = "Italic:";
			// 
			// label6
			// 
			label6.AutoSize = true;
			label6.Location = new System.Drawing.Point(19, 131);
			label6.Name = "label6";
			label6.Size = new System.Drawing.Size(34, 13);
			label6.TabIndex = 15;
			label6.Text = "Color:";
			// 
			// label7
			// 
			label7.AutoSize = true;
			label7.Location = new System.Drawing.Point(19, 159);
			label7.Name = "label7";
			label7.Size = new System.Drawing.Size(95, 13);
			label7.TabIndex = 16;
			label7.Text = "Background Color:";
			// 
			// label8
			// 
			label8.AutoSize = true;
			label8.Location = new System.Drawing.Point(19, 19);
			label8.Name = "label8";
			label8.Size = new System.Drawing.Size(54, 13);
			label8.TabIndex = 68;
			label8.Text = "Font Size:";
			// 
			// label9
			// 
			label9.AutoSize = true;
			label9.Location = new System.Drawing.Point(19, 47);
			label9.Name = "label9";
			label9.Size = new System.Drawing.Size(62, 13);
			label9.TabIndex = 69;
			label9.Text = "Font Name:";
			// 
			// label10
			// 
			label10.AutoSize = true;
			label10.Location = new System.Drawing.Point(19, 75);
			label10.Name = "label10";
			label10.Size = new System.Drawing.Size(31, 13);
			label10.TabIndex = 70;
			label10.Text = "Bold:";
			// 
			// label11
			// 
			label11.AutoSize = true;
			label11.Location = new System.Drawing.Point(19, 103);
			label11.Name = "label11";
			label11.Size = new System.Drawing.Size(32, 13);
			label11.TabIndex = 71;
			label11.Text = "Italic:";
			// 
			// label12
			// 
			label12.AutoSize = true;
			label12.Location = new System.Drawing.Point(19, 131);
			label12.Name = "label12";
			label12.Size = new System.Drawing.Size(34, 13);
			label12.TabIndex = 72;
			label12.Text = "Color:";
			// 
			// label13
			// 
			label13.AutoSize = true;
			label13.Location = new System.Drawing.Point(19, 159);
			label13.Name = "label13";
			label13.Size = new System.Drawing.Size(95, 13);
			label13.TabIndex = 73;
			label13.Text = "Background Color:";
			// 
			// tabControl1
			// 
			this.tabControl1.Controls.Add(this.tabPage1);
			this.tabControl1.Controls.Add(this.tabPage2);
			this.tabControl1.Controls.Add(this.tabPage3);
			this.tabControl1.Controls.Add(this.tabPage4);
			this.tabControl1.Controls.Add(this.tabPage5);
			this.tabControl1.Location = new System.Drawing.Point(19, 49);
			this.tabControl1.Name = "tabControl1";
			this.tabControl1.SelectedIndex = 0;
			this.tabControl1.Size = new System.Drawing.Size(428, 390);
			this.tabControl1.TabIndex = 0;
			// 
			// tabPage1
			// 
			this.tabPage1.AutoScroll = true;
			this.tabPage1.BackColor = System.Drawing.SystemColors.Control;
			this.tabPage1.Controls.Add(this.ucColorPicker2);
			this.tabPage1.Controls.Add(this.ucColorPicker1);
			this.tabPage1.Controls.Add(titleFontSizeLabel);
			this.tabPage1.Controls.Add(this.titleFontSizeNumericUpDown);
			this.tabPage1.Controls.Add(titleFontNameLabel);
			this.tabPage1.Controls.Add(this.titleFontNameComboBox);
			this.tabPage1.Controls.Add(titleBoldLabel);
			this.tabPage1.Controls.Add(this.titleBoldCheckBox);
			this.tabPage1.Controls.Add(titleItalicLabel);
			this.tabPage1.Controls.Add(this.titleItalicCheckBox);
			this.tabPage1.Controls.Add(titleColorLabel);
			this.tabPage1.Controls.Add(titleBackgroundColorLabel);
			this.tabPage1.Location = new System.Drawing.Point(4, 22);
			this.tabPage1.Name = "tabPage1";
			this.tabPage1.Padding = new System.Windows.Forms.Padding(3);
			this.tabPage1.Size = new System.Drawing.Size(420, 364);
			this.tabPage1.TabIndex = 0;
			this.tabPage1.Text = "Title";
			// 
			// ucColorPicker2
			// 
			this.ucColorPicker2.Color = "\\red0\\green0\\blue0";
			this.ucColorPicker2.DataBindings.Add(new System.Windows.Forms.Binding("Color", this.formatBindingSource, "TitleBackgroundColor", true));
			this.ucColorPicker2.Location = new System.Drawing.Point(166, 152);
			this.ucColorPicker2.Name = "ucColorPicker2";
			this.ucColorPicker2.Size = new System.Drawing.Size(153, 21);
			this.ucColorPicker2.TabIndex = 5;
			// 
			// formatBindingSource
			// 
			this.formatBindingSource.DataMember = "Format";
			this.formatBindingSource.DataSource = this.xls;
			// 
			// xls
			// 
			this.xls.DataSetName = "Xls";
			this.xls.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
			// 
			// ucColorPicker1
			// 
			this.ucColorPicker1.Color = "\\red0\\green0\\blue0";
			this.ucColorPicker1.DataBindings.Add(new System.Windows.Forms.Binding("Color", this.formatBindingSource, "TitleColor", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
			this.ucColorPicker1.Location = new System.Drawing.Point(166, 126);
			this.ucColorPicker1.Name = "ucColorPicker1";
			this.ucColorPicker1.Size = new System.Drawing.Size(153, 21);
			this.ucColorPicker1.TabIndex = 4;
			// 
			// titleFontSizeNumericUpDown
			// 
			this.titleFontSizeNumericUpDown.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.formatBindingSource, "TitleFontSize", true));
			this.titleFontSizeNumericUpDown.Location = new System.Drawing.Point(166, 17);
			this.titleFontSizeNumericUpDown.Name = "titleFontSizeNumericUpDown";
			this.titleFontSizeNumericUpDown.Size = new System.Drawing.Size(121, 20);
			this.titleFontSizeNumericUpDown.TabIndex = 0;
			// 
			// titleFontNameComboBox
			// 
			this.titleFontNameComboBox.DataBindings.Add(new System.Windows.Forms.Binding("SelectedValue", this.formatBindingSource, "TitleFontName", true));
			this.titleFontNameComboBox.DataSource = this.installedFontsBindingSource5;
			this.titleFontNameComboBox.DisplayMember = "Name";
			this.titleFontNameComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.titleFontNameComboBox.FormattingEnabled = true;
			this.titleFontNameComboBox.Location = new System.Drawing.Point(166, 42);
			this.titleFontNameComboBox.Name = "titleFontNameComboBox";
			this.titleFontNameComboBox.Size = new System.Drawing.Size(121, 21);
			this.titleFontNameComboBox.TabIndex = 1;
			this.titleFontNameComboBox.ValueMember = "Name";
			// 
			// installedFontsBindingSource5
			// 
			this.installedFontsBindingSource5.DataSource = typeof(System.Drawing.FontFamily);
			// 
			// titleBoldCheckBox
			// 
			this.titleBoldCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.formatBindingSource, "TitleBold", true));
			this.titleBoldCheckBox.Location = new System.Drawing.Point(166, 68);
			this.titleBoldCheckBox.Name = "titleBoldCheckBox";
			this.titleBoldCheckBox.Size = new System.Drawing.Size(121, 24);
			this.titleBoldCheckBox.TabIndex = 2;
			// 
			// titleItalicCheckBox
			// 
			this.titleItalicCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.formatBindingSource, "TitleItalic", true));
			this.titleItalicCheckBox.Location = new System.Drawing.Point(166, 97);
			this.titleItalicCheckBox.Name = "titleItalicCheckBox";
			this.titleItalicCheckBox.Size = new System.Drawing.Size(121, 24);
			this.titleItalicCheckBox.TabIndex = 3;
			// 
			// tabPage2
			// 
			this.tabPage2.BackColor = System.Drawing.SystemColors.Control;
			this.tabPage2.Controls.Add(label2);
			this.tabPage2.Controls.Add(label3);
			this.tabPage2.Controls.Add(label4);
			this.tabPage2.Controls.Add(label5);
			this.tabPage2.Controls.Add(label6);
			this.tabPage2.Controls.Add(label7);
			this.tabPage2.Controls.Add(this.ucColorPicker4);
			this.tabPage2.Controls.Add(this.ucColorPicker3);
			this.tabPage2.Controls.Add(this.commentsFontSizeNumericUpDown);
			this.tabPage2.Controls.Add(this.commentsFontNameComboBox);
			this.tabPage2.Controls.Add(this.commentsBoldCheckBox);
			this.tabPage2.Controls.Add(this.commentsItalicCheckBox);
			this.tabPage2.Location = new System.Drawing.Point(4, 22);
			this.tabPage2.Name = "tabPage2";
			this.tabPage2.Padding = new System.Windows.Forms.Padding(3);
			this.tabPage2.Size = new System.Drawing.Size(420, 364);
			this.tabPage2.TabIndex = 1;
			this.tabPage2.Text = "Comments";
			// 
			// ucColorPicker4
			// 
			this.ucColorPicker4.Color = "\\red0\\green0\\blue0";
			this.ucColorPicker4.DataBindings.Add(new System.Windows.Forms.Binding("Color", this.formatBindingSource, "CommentsBackgroundColor", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
			this.ucColorPicker4.Location = new System.Drawing.Point(166, 152);
			this.ucColorPicker4.Name = "ucColorPicker4";
			this.ucColorPicker4.Size = new System.Drawing.Size(153, 21);
			this.ucColorPicker4.TabIndex = 5;
			// 
			// ucColorPicker3
			// 
			this.ucColorPicker3.Color = "\\red0\\green0\\blue0";
			this.ucColorPicker3.DataBindings.Add(new System.Windows.Forms.Binding("Color", this.formatBindingSource, "CommentsColor", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
			this.ucColorPicker3.Location = new System.Drawing.Point(166, 126);
			this.ucColorPicker3.Name = "ucColorPicker3";
			this.ucColorPicker3.Size = new System.Drawing.Size(153, 21);
			this.ucColorPicker3.TabIndex = 4;
			// 
			// commentsFontSizeNumericUpDown
			// 
			this.commentsFontSizeNumericUpDown.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.formatBindingSource, "CommentsFontSize", true));
			this.commentsFontSizeNumericUpDown.Location = new System.Drawing.Point(166, 17);
			this.commentsFontSizeNumericUpDown.Name = "commentsFontSizeNumericUpDown";
			this.commentsFontSizeNumericUpDown.Size = new System.Drawing.Size(121, 20);
			this.commentsFontSizeNumericUpDown.TabIndex = 0;
			// 
			// commentsFontNameComboBox
			// 
			this.commentsFontNameComboBox.DataBindings.Add(new System.Windows.Forms.Binding("SelectedValue", this.formatBindingSource, "CommentsFontName", true));
			this.commentsFontNameComboBox.DataSource = this.installedFontsBindingSource1;
			this.commentsFontNameComboBox.DisplayMember = "Name";
			this.commentsFontNameComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.commentsFontNameComboBox.FormattingEnabled = true;
			this.commentsFontNameComboBox.Location = new System.Drawing.Point(166, 42);
			this.commentsFontNameComboBox.Name = "commentsFontNameComboBox";
			this.commentsFontNameComboBox.Size = new System.Drawing.Size(121, 21);
			this.commentsFontNameComboBox.TabIndex = 1;
			this.commentsFontNameComboBox.ValueMember = "Name";
			// 
			// installedFontsBindingSource1
			// 
			this.installedFontsBindingSource1.DataSource = typeof(System.Drawing.FontFamily);
			// 
			// commentsBoldCheckBox
			// 
			this.commentsBoldCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.formatBindingSource, "CommentsBold", true));
			this.commentsBoldCheckBox.Location = new System.Drawing.Point(166, 68);
			this.commentsBoldCheckBox.Name = "commentsBoldCheckBox";
			this.commentsBoldCheckBox.Size = new System.Drawing.Size(121, 24);
			this.commentsBoldCheckBox.TabIndex = 2;
			// 
			// commentsItalicCheckBox
			// 
			this.commentsItalicCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.formatBindingSource, "CommentsItalic", true));
			this.commentsItalicCheckBox.Location = new System.Drawing.Point(166, 97);
			this.commentsItalicCheckBox.Name = "commentsItalicCheckBox";
			this.commentsItalicCheckBox.Size = new System.Drawing.Size(121, 24);
			this.commentsItalicCheckBox.TabIndex = 3;
			// 
			// tabPage3
			// 
			this.tabPage3.BackColor = System.Drawing.SystemColors.Control;
			this.tabPage3.Controls.Add(this.ucColorPicker8);
			this.tabPage3.Controls.Add(this.ucColorPicker7);
			this.tabPage3.Controls.Add(this.ucColorPicker6);
			this.tabPage3.Controls.Add(this.ucColorPicker5);
			this.tabPage3.Controls.Add(gridHeaderFontSizeLabel);
			this.tabPage3.Controls.Add(this.gridHeaderFontSizeNumericUpDown);
			this.tabPage3.Controls.Add(gridHeaderFontNameLabel);
			this.tabPage3.Controls.Add(this.gridHeaderFontNameComboBox);
			this.tabPage3.Controls.Add(gridHeaderBoldLabel);
			this.tabPage3.Controls.Add(this.gridHeaderBoldCheckBox);
			this.tabPage3.Controls.Add(gridHeaderItalicLabel);
			this.tabPage3.Controls.Add(this.gridHeaderItalicCheckBox);
			this.tabPage3.Controls.Add(gridHeaderColorLabel);
			this.tabPage3.Controls.Add(gridHeaderBackgroundColorLabel);
			this.tabPage3.Controls.Add(gridDetailFontSizeLabel);
			this.tabPage3.Controls.Add(this.gridDetailFontSizeNumericUpDown);
			this.tabPage3.Controls.Add(gridDetailFontNameLabel);
			this.tabPage3.Controls.Add(this.gridDetailFontNameComboBox);
			this.tabPage3.Controls.Add(gridDetailBoldLabel);
			this.tabPage3.Controls.Add(this.gridDetailBoldCheckBox);
			this.tabPage3.Controls.Add(gridDetailItalicLabel);
			this.tabPage3.Controls.Add(this.gridDetailItalicCheckBox);
			this.tabPage3.Controls.Add(gridDetailColorLabel);
			this.tabPage3.Controls.Add(gridDetailBackgroundColorLabel);
			this.tabPage3.Location = new System.Drawing.Point(4, 22);
			this.tabPage3.Name = "tabPage3";
			this.tabPage3.Size = new System.Drawing.Size(420, 364);
			this.tabPage3.TabIndex = 2;
			this.tabPage3.Text = "Grid";
			// 
			// ucColorPicker8
			// 
			this.ucColorPicker8.Color = "\\red0\\green0\\blue0";
			this.ucColorPicker8.DataBindings.Add(new System.Windows.Forms.Binding("Color", this.formatBindingSource, "GridDetailBackgroundColor", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
			this.ucColorPicker8.Location = new System.Drawing.Point(166, 322);
			this.ucColorPicker8.Name = "ucColorPicker8";
			this.ucColorPicker8.Size = new System.Drawing.Size(153, 21);
			this.ucColorPicker8.TabIndex = 11;
			// 
			// ucColorPicker7
			// 
			this.ucColorPicker7.Color = "\\red0\\green0\\blue0";
			this.ucColorPicker7.DataBindings.Add(new System.Windows.Forms.Binding("Color", this.formatBindingSource, "GridDetailColor", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
			this.ucColorPicker7.Location = new System.Drawing.Point(166, 293);
			this.ucColorPicker7.Name = "ucColorPicker7";
			this.ucColorPicker7.Size = new System.Drawing.Size(153, 21);
			this.ucColorPicker7.TabIndex = 10;
			// 
			// ucColorPicker6
			// 
			this.ucColorPicker6.Color = "\\red0\\green0\\blue0";
			this.ucColorPicker6.DataBindings.Add(new System.Windows.Forms.Binding("Color", this.formatBindingSource, "GridHeaderBackgroundColor", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
			this.ucColorPicker6.Location = new System.Drawing.Point(166, 155);
			this.ucColorPicker6.Name = "ucColorPicker6";
			this.ucColorPicker6.Size = new System.Drawing.Size(153, 21);
			this.ucColorPicker6.TabIndex = 5;
			// 
			// ucColorPicker5
			// 
			this.ucColorPicker5.Color = "\\red0\\green0\\blue0";
			this.ucColorPicker5.DataBindings.Add(new System.Windows.Forms.Binding("Color", this.formatBindingSource, "GridHeaderColor", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
			this.ucColorPicker5.Location = new System.Drawing.Point(166, 128);
			this.ucColorPicker5.Name = "ucColorPicker5";
			this.ucColorPicker5.Size = new System.Drawing.Size(153, 21);
			this.ucColorPicker5.TabIndex = 4;
			// 
			// gridHeaderFontSizeNumericUpDown
			// 
			this.gridHeaderFontSizeNumericUpDown.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.formatBindingSource, "GridHeaderFontSize", true));
			this.gridHeaderFontSizeNumericUpDown.Location = new System.Drawing.Point(166, 17);
			this.gridHeaderFontSizeNumericUpDown.Name = "gridHeaderFontSizeNumericUpDown";
			this.gridHeaderFontSizeNumericUpDown.Size = new System.Drawing.Size(121, 20);
			this.gridHeaderFontSizeNumericUpDown.TabIndex = 0;
			// 
			// gridHeaderFontNameComboBox
			// 
			this.gridHeaderFontNameComboBox.DataBindings.Add(new System.Windows.Forms.Binding("SelectedValue", this.formatBindingSource, "GridHeaderFontName", true));
			this.gridHeaderFontNameComboBox.DataSource = this.installedFontsBindingSource2;
			this.gridHeaderFontNameComboBox.DisplayMember = "Name";
			this.gridHeaderFontNameComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.gridHeaderFontNameComboBox.FormattingEnabled = true;
			this.gridHeaderFontNameComboBox.Location = new System.Drawing.Point(166, 43);
			this.gridHeaderFontNameComboBox.Name = "gridHeaderFontNameComboBox";
			this.gridHeaderFontNameComboBox.Size = new System.Drawing.Size(121, 21);
			this.gridHeaderFontNameComboBox.TabIndex = 1;
			this.gridHeaderFontNameComboBox.ValueMember = "Name";
			// 
			// installedFontsBindingSource2
			// 
			this.installedFontsBindingSource2.DataSource = typeof(System.Drawing.FontFamily);
			// 
			// gridHeaderBoldCheckBox
			// 
			this.gridHeaderBoldCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.formatBindingSource, "GridHeaderBold", true));
			this.gridHeaderBoldCheckBox.Location = new System.Drawing.Point(166, 70);
			this.gridHeaderBoldCheckBox.Name = "gridHeaderBoldCheckBox";
			this.gridHeaderBoldCheckBox.Size = new System.Drawing.Size(121, 24);
			this.gridHeaderBoldCheckBox.TabIndex = 2;
			// 
			// gridHeaderItalicCheckBox
			// 
			this.gridHeaderItalicCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.formatBindingSource, "GridHeaderItalic", true));
			this.gridHeaderItalicCheckBox.Location = new System.Drawing.Point(166, 100);
			this.gridHeaderItalicCheckBox.Name = "gridHeaderItalicCheckBox";
			this.gridHeaderItalicCheckBox.Size = new System.Drawing.Size(121, 24);
			this.gridHeaderItalicCheckBox.TabIndex = 3;
			// 
			// gridDetailFontSizeNumericUpDown
			// 
			this.gridDetailFontSizeNumericUpDown.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.formatBindingSource, "GridDetailFontSize", true));
			this.gridDetailFontSizeNumericUpDown.Location = new System.Drawing.Point(166, 182);
			this.gridDetailFontSizeNumericUpDown.Name = "gridDetailFontSizeNumericUpDown";
			this.gridDetailFontSizeNumericUpDown.Size = new System.Drawing.Size(121, 20);
			this.gridDetailFontSizeNumericUpDown.TabIndex = 6;
			// 
			// gridDetailFontNameComboBox
			// 
			this.gridDetailFontNameComboBox.DataBindings.Add(new System.Windows.Forms.Binding("SelectedValue", this.formatBindingSource, "GridDetailFontName", true));
			this.gridDetailFontNameComboBox.DataSource = this.installedFontsBindingSource3;
			this.gridDetailFontNameComboBox.DisplayMember = "Name";
			this.gridDetailFontNameComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.gridDetailFontNameComboBox.FormattingEnabled = true;
			this.gridDetailFontNameComboBox.Location = new System.Drawing.Point(166, 208);
			this.gridDetailFontNameComboBox.Name = "gridDetailFontNameComboBox";
			this.gridDetailFontNameComboBox.Size = new System.Drawing.Size(121, 21);
			this.gridDetailFontNameComboBox.TabIndex = 7;
			this.gridDetailFontNameComboBox.ValueMember = "Name";
			// 
			// installedFontsBindingSource3
			// 
			this.installedFontsBindingSource3.DataSource = typeof(System.Drawing.FontFamily);
			// 
			// gridDetailBoldCheckBox
			// 
			this.gridDetailBoldCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.formatBindingSource, "GridDetailBold", true));
			this.gridDetailBoldCheckBox.Location = new System.Drawing.Point(166, 235);
			this.gridDetailBoldCheckBox.Name = "gridDetailBoldCheckBox";
			this.gridDetailBoldCheckBox.Size = new System.Drawing.Size(121, 24);
			this.gridDetailBoldCheckBox.TabIndex = 8;
			// 
			// gridDetailItalicCheckBox
			// 
			this.gridDetailItalicCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.formatBindingSource, "GridDetailItalic", true));
			this.gridDetailItalicCheckBox.Location = new System.Drawing.Point(166, 265);
			this.gridDetailItalicCheckBox.Name = "gridDetailItalicCheckBox";
			this.gridDetailItalicCheckBox.Size = new System.Drawing.Size(121, 24);
			this.gridDetailItalicCheckBox.TabIndex = 9;
			// 
			// tabPage4
			// 
			this.tabPage4.BackColor = System.Drawing.SystemColors.Control;
			this.tabPage4.Controls.Add(label8);
			this.tabPage4.Controls.Add(label9);
			this.tabPage4.Controls.Add(label10);
			this.tabPage4.Controls.Add(label11);
			this.tabPage4.Controls.Add(label12);
			this.tabPage4.Controls.Add(label13);
			this.tabPage4.Controls.Add(this.ucColorPicker10);
			this.tabPage4.Controls.Add(this.ucColorPicker9);
			this.tabPage4.Controls.Add(this.footnoteFontSizeNumericUpDown);
			this.tabPage4.Controls.Add(this.footnoteFontNameComboBox);
			this.tabPage4.Controls.Add(this.footnoteBoldCheckBox);
			this.tabPage4.Controls.Add(this.footnoteItalicCheckBox);
			this.tabPage4.Location = new System.Drawing.Point(4, 22);
			this.tabPage4.Name = "tabPage4";
			this.tabPage4.Size = new System.Drawing.Size(420, 364);
			this.tabPage4.TabIndex = 3;
			this.tabPage4.Text = "Footnote";
			// 
			// ucColorPicker10
			// 
			this.ucColorPicker10.Color = "\\red0\\green0\\blue0";
			this.ucColorPicker10.DataBindings.Add(new System.Windows.Forms.Binding("Color", this.formatBindingSource, "FootnoteColor", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
			this.ucColorPicker10.Location = new System.Drawing.Point(166, 126);
			this.ucColorPicker10.Name = "ucColorPicker10";
			this.ucColorPicker10.Size = new System.Drawing.Size(153, 21);
			this.ucColorPicker10.TabIndex = 4;
			// 
			// ucColorPicker9
			// 
			this.ucColorPicker9.Color = "\\red0\\green0\\blue0";
			this.ucColorPicker9.DataBindings.Add(new System.Windows.Forms.Binding("Color", this.formatBindingSource, "FootnoteBackgroundColor", true, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged));
			this.ucColorPicker9.Location = new System.Drawing.Point(166, 152);
			this.ucColorPicker9.Name = "ucColorPicker9";
			this.ucColorPicker9.Size = new System.Drawing.Size(153, 21);
			this.ucColorPicker9.TabIndex = 5;
			// 
			// footnoteFontSizeNumericUpDown
			// 
			this.footnoteFontSizeNumericUpDown.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.formatBindingSource, "FootnoteFontSize", true));
			this.footnoteFontSizeNumericUpDown.Location = new System.Drawing.Point(166, 17);
			this.footnoteFontSizeNumericUpDown.Name = "footnoteFontSizeNumericUpDown";
			this.footnoteFontSizeNumericUpDown.Size = new System.Drawing.Size(121, 20);
			this.footnoteFontSizeNumericUpDown.TabIndex = 0;
			// 
			// footnoteFontNameComboBox
			// 
			this.footnoteFontNameComboBox.DataBindings.Add(new System.Windows.Forms.Binding("SelectedValue", this.formatBindingSource, "FootnoteFontName", true));
			this.footnoteFontNameComboBox.DataSource = this.installedFontsBindingSource4;
			this.footnoteFontNameComboBox.DisplayMember = "Name";
			this.footnoteFontNameComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.footnoteFontNameComboBox.FormattingEnabled = true;
			this.footnoteFontNameComboBox.Location = new System.Drawing.Point(166, 42);
			this.footnoteFontNameComboBox.Name = "footnoteFontNameComboBox";
			this.footnoteFontNameComboBox.Size = new System.Drawing.Size(121, 21);
			this.footnoteFontNameComboBox.TabIndex = 1;
			this.footnoteFontNameComboBox.ValueMember = "Name";
			// 
			// installedFontsBindingSource4
			// 
			this.installedFontsBindingSource4.DataSource = typeof(System.Drawing.FontFamily);
			// 
			// footnoteBoldCheckBox
			// 
			this.footnoteBoldCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.formatBindingSource, "FootnoteBold", true));
			this.footnoteBoldCheckBox.Location = new System.Drawing.Point(166, 68);
			this.footnoteBoldCheckBox.Name = "footnoteBoldCheckBox";
			this.footnoteBoldCheckBox.Size = new System.Drawing.Size(121, 24);
			this.footnoteBoldCheckBox.TabIndex = 2;
			// 
			// footnoteItalicCheckBox
			// 
			this.footnoteItalicCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.formatBindingSource, "FootnoteItalic", true));
			this.footnoteItalicCheckBox.Location = new System.Drawing.Point(166, 97);
			this.footnoteItalicCheckBox.Name = "footnoteItalicCheckBox";
			this.footnoteItalicCheckBox.Size = new System.Drawing.Size(121, 24);
			this.footnoteItalicCheckBox.TabIndex = 3;
			// 
			// tabPage5
			// 
			this.tabPage5.BackColor = System.Drawing.SystemColors.Control;
			this.tabPage5.Controls.Add(columnWidthPixelsLabel);
			this.tabPage5.Controls.Add(this.columnWidthPixelsTextBox);
			this.tabPage5.Controls.Add(embedImagesLabel);
			this.tabPage5.Controls.Add(this.embedImagesCheckBox);
			this.tabPage5.Location = new System.Drawing.Point(4, 22);
			this.tabPage5.Name = "tabPage5";
			this.tabPage5.Padding = new System.Windows.Forms.Padding(3);
			this.tabPage5.Size = new System.Drawing.Size(420, 364);
			this.tabPage5.TabIndex = 4;
			this.tabPage5.Text = "General";
			// 
			// columnWidthPixelsTextBox
			// 
			this.columnWidthPixelsTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.formatBindingSource, "ColumnWidthPixels", true));
			this.columnWidthPixelsTextBox.Location = new System.Drawing.Point(165, 44);
			this.columnWidthPixelsTextBox.Name = "columnWidthPixelsTextBox";
			this.columnWidthPixelsTextBox.Size = new System.Drawing.Size(100, 20);
			this.columnWidthPixelsTextBox.TabIndex = 1;
			// 
			// embedImagesCheckBox
			// 
			this.embedImagesCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.formatBindingSource, "EmbedImages", true));
			this.embedImagesCheckBox.Location = new System.Drawing.Point(165, 14);
			this.embedImagesCheckBox.Name = "embedImagesCheckBox";
			this.embedImagesCheckBox.Size = new System.Drawing.Size(104, 24);
			this.embedImagesCheckBox.TabIndex = 0;
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.label1.ForeColor = System.Drawing.Color.RoyalBlue;
			this.label1.Location = new System.Drawing.Point(16, 21);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(45, 13);
			this.label1.TabIndex = 6;
			this.label1.Text = "Output";
			// 
			// ucXLSOptions
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.Controls.Add(this.label1);
			this.Controls.Add(this.tabControl1);
			this.Name = "ucXLSOptions";
			this.Size = new System.Drawing.Size(478, 453);
			this.Load += new System.EventHandler(this.ucXLSOptions_Load);
			this.tabControl1.ResumeLayout(false);
			this.tabPage1.ResumeLayout(false);
			this.tabPage1.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.formatBindingSource)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.xls)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.titleFontSizeNumericUpDown)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.installedFontsBindingSource5)).EndInit();
			this.tabPage2.ResumeLayout(false);
			this.tabPage2.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.commentsFontSizeNumericUpDown)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.installedFontsBindingSource1)).EndInit();
			this.tabPage3.ResumeLayout(false);
			this.tabPage3.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.gridHeaderFontSizeNumericUpDown)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.installedFontsBindingSource2)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.gridDetailFontSizeNumericUpDown)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.installedFontsBindingSource3)).EndInit();
			this.tabPage4.ResumeLayout(false);
			this.tabPage4.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.footnoteFontSizeNumericUpDown)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.installedFontsBindingSource4)).EndInit();
			this.tabPage5.ResumeLayout(false);
			this.tabPage5.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();

		}
		#endregion
	}
}
