/*
 * The PDF output definitions of defaultPDF.xml, as PDFDoc.LoadPDFDefinition reads them through
 * CfgNET "PDF": the page in Doc, the header and footer slots in Header and Footer, and the fonts
 * and spacing of Title, Comments, Grid and Footnote. ucPDFOptions binds one row of each table.
 */
using System.Data;

namespace IxtaVik.Defs
{
    /// <summary>
    /// Typed dataset of the PDF definitions; every column is an attribute of its table's element.
    /// PaperWidth and PaperLength are text, because an empty value means "as the paper size".
    /// </summary>
    [System.ComponentModel.DesignerCategory("code")]
    public class Pdf : DataSet
    {
        public Pdf()
        {
            string[] none = new string[0];
            string[] slots = { "DatetimeDisplay", "DatetimeFormat", "TextDisplay", "TextContent", "PageNumbersDisplay", "PageNumbersFormat" };
            string[] bold = { "Bold" };
            string[] spacing = { "FontSize", "BottomMargin" };

            this.DataSetName = "Pdf";
            AddTable("Doc", new string[] { "PaperSize", "PaperWidth", "PaperLength", "Orientation", "Margins" }, new string[] { "SizeToContent", "Compress" }, none);
            AddTable("Header", slots, bold, new string[] { "FontSize" });
            AddTable("Footer", slots, bold, new string[] { "FontSize" });
            AddTable("Title", none, bold, spacing);
            AddTable("Comments", none, bold, spacing);
            AddTable("Grid", none, new string[] { "Bold", "HeaderBold", "RepeatHeader" }, spacing);
            AddTable("Footnote", none, bold, spacing);
        }

        /// <summary>
        /// Adds a table of attribute columns: text, true/false and numbers (the numbers feed
        /// NumericUpDown controls, so they are decimal).
        /// </summary>
        private void AddTable(string Name, string[] Texts, string[] Switches, string[] Numbers)
        {
            DataTable table = this.Tables.Add(Name);
            foreach (string column in Texts) table.Columns.Add(new DataColumn(column, typeof(string), null, MappingType.Attribute));
            foreach (string column in Switches) table.Columns.Add(new DataColumn(column, typeof(bool), null, MappingType.Attribute));
            foreach (string column in Numbers) table.Columns.Add(new DataColumn(column, typeof(decimal), null, MappingType.Attribute));
        }
    }
}
