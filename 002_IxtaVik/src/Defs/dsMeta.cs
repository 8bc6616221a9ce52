/*
 * The contents of a query's .meta file: OtherMeta holds named values of the query window (such as
 * ConnectionDescription or CurrentDB), ResultsetMeta the title, comments and footnote of each
 * result, matched to the result tables by QueryNum, the 1-based position of the table, as
 * ResultsetsNET.ResultsetMeta expects.
 */
using System;
using System.Data;

namespace IxtaVik.Defs
{
    [System.ComponentModel.DesignerCategory("code")]
    public class dsMeta : DataSet
    {
        private DataTable tableOtherMeta;
        private DataTable tableResultsetMeta;

        public dsMeta()
        {
            DataSetName = "dsMeta";
            tableOtherMeta = Tables.Add("OtherMeta");
            tableOtherMeta.Columns.Add("MetaName", typeof(string));
            tableOtherMeta.Columns.Add("MetaValue", typeof(string));
            tableResultsetMeta = Tables.Add("ResultsetMeta");
            tableResultsetMeta.Columns.Add("QueryNum", typeof(int));
            tableResultsetMeta.Columns.Add("Title", typeof(string));
            tableResultsetMeta.Columns.Add("Comments", typeof(string));
            tableResultsetMeta.Columns.Add("Footnote", typeof(string));
        }

        /// <summary>
        /// Named values: MetaName, MetaValue.
        /// </summary>
        public DataTable OtherMeta
        {
            get { return tableOtherMeta; }
        }

        /// <summary>
        /// Per result: QueryNum, Title, Comments, Footnote.
        /// </summary>
        public DataTable ResultsetMeta
        {
            get { return tableResultsetMeta; }
        }
    }
}
