/*
 * The HTML output definitions of defaultCSS.xml: one Definitions row holding the stylesheet that
 * ResultsetsNET wraps around the HTML output and the switches its HTMLGen reads (CfgNET "CSS",
 * element "Definitions"). ucHTMLOptions binds its editor and check boxes to that row.
 */
using System.Data;

namespace IxtaVik.Defs
{
    /// <summary>
    /// Typed dataset of the HTML definitions. Stylesheet is a child element, so the CSS keeps its
    /// lines in the file; IncludeStylesheet, EncodeHTML and EmbedImages are attributes.
    /// </summary>
    [System.ComponentModel.DesignerCategory("code")]
    public class Css : DataSet
    {
        private DataTable tableDefinitions;

        public Css()
        {
            this.DataSetName = "Css";
            this.tableDefinitions = this.Tables.Add("Definitions");
            this.tableDefinitions.Columns.Add("Stylesheet", typeof(string));
            foreach (string name in new string[] { "IncludeStylesheet", "EncodeHTML", "EmbedImages" })
            {
                // Off by default, so a new row gives its check boxes a value.
                this.tableDefinitions.Columns.Add(new DataColumn(name, typeof(bool), null, MappingType.Attribute) { DefaultValue = false });
            }
        }

        /// <summary>
        /// The table whose first row holds the HTML settings.
        /// </summary>
        public DataTable Definitions
        {
            get { return this.tableDefinitions; }
        }
    }
}
