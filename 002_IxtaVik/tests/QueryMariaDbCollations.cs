/*
 * Test plumbing for the query window tests: MySql.Data cannot open a connection to MariaDB 10.10 and
 * later, whose SHOW COLLATION lists collations without an id and names the utf8mb3 charset, which
 * MySql.Data does not know. Named in the tests' connection string (CommandInterceptors=...), this
 * answers that one query with the collations that have an id, utf8mb3 given as utf8.
 */
using System.Data;
using MySql.Data.MySqlClient;

namespace IxtaVik.Tests
{
    public class QueryMariaDbCollations : BaseCommandInterceptor
    {
        public override bool ExecuteReader(string sql, CommandBehavior behavior, ref MySqlDataReader returnValue)
        {
            if (sql != "SHOW COLLATION") return false;
            returnValue = new MySqlCommand("SELECT ID AS id, REPLACE(CHARACTER_SET_NAME, 'utf8mb3', 'utf8') AS charset FROM information_schema.COLLATIONS WHERE ID IS NOT NULL", ActiveConnection).ExecuteReader(behavior);
            return true;
        }
    }
}
