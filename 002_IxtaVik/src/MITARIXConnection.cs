/*
 * A connection chosen in frmConnect, handed to the query window. Type is the database name the
 * dialog offered (such as "MySQL"); for "File DSN", "DSN" and "File UDL" it names the kind of
 * connection instead, and the database name is then in Parts["Type"]. Parts is the panel's
 * ConnectionParts, whose "Provider" entry is the name ResultsetsNET.InitDataAccess takes.
 */
using System.Collections;

namespace IxtaVik
{
    public class MITARIXConnection
    {
        public string Type;
        public Hashtable Parts;
        public string ConnectionString;
        public string ConnectionDescription;

        public MITARIXConnection(string Type, Hashtable Parts, string ConnectionString, string ConnectionDescription)
        {
            this.Type = Type;
            this.Parts = Parts;
            this.ConnectionString = ConnectionString;
            this.ConnectionDescription = ConnectionDescription;
        }
    }
}
