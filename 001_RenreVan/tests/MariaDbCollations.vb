Imports MySql.Data.MySqlClient

''' <summary>
''' MySql.Data (all versions) fails to open a connection to MariaDB 10.10 and later: SHOW COLLATION
''' there lists collations without an id, and it also cannot map the utf8mb3 charset name. Named in
''' the test connection string (commandinterceptors=...), this answers that one query with the
''' collations that have an id, utf8mb3 given as utf8.
''' </summary>
Public Class MariaDbCollations
    Inherits BaseCommandInterceptor

    Public Overrides Function ExecuteReader(ByVal sql As String, ByVal behavior As CommandBehavior, ByRef returnValue As MySqlDataReader) As Boolean
        If sql <> "SHOW COLLATION" Then Return False
        returnValue = New MySqlCommand("SELECT ID AS id, REPLACE(CHARACTER_SET_NAME, 'utf8mb3', 'utf8') AS charset FROM information_schema.COLLATIONS WHERE ID IS NOT NULL", ActiveConnection).ExecuteReader(behavior)
        Return True
    End Function
End Class
