/*
 * The applications that output files can be opened in, as kept in
 * <ConfigPath>\APPSDefinitions\defaultAPPS.xml: one Application row with Name and Executable each.
 */
using System;
using System.Data;

namespace IxtaVik.Defs
{
    [System.ComponentModel.DesignerCategory("code")]
    public class ConfiguredApps : DataSet
    {
        private ApplicationDataTable tableApplication;

        public ConfiguredApps()
        {
            DataSetName = "ConfiguredApps";
            tableApplication = new ApplicationDataTable();
            Tables.Add(tableApplication);
        }

        public ApplicationDataTable Application
        {
            get { return tableApplication; }
        }

        public class ApplicationDataTable : DataTable
        {
            public ApplicationDataTable() : base("Application")
            {
                Columns.Add("Name", typeof(string));
                Columns.Add("Executable", typeof(string));
            }

            public DataRow AddApplicationRow(string Name, string Executable)
            {
                return Rows.Add(Name, Executable);
            }
        }
    }
}
