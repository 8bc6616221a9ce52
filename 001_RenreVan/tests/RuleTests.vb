' Checks the rules the jobs depend on. The batch, column-naming, PDF-paging and failed-connection
' tests run through Harness on a live connection with a caller form. The config, encryption,
' quoting and colour tests call CfgNET, UtilsNET and GetXColor directly.
' CfgNetTypedGettersAndErrors writes its own definitions file under a temporary folder and removes
' the folder in its Finally block.
Imports System.Security

''' <summary>
''' The rules the jobs rest on: batch splitting, column naming, PDF paging, settings and the helpers.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub SplitsBatchesOnSeparatorLinesOnly()
        Using f As Form = NewCaller()
            Dim rs As ResultsetsNET = Connect(f), messages As New List(Of String)
            AddHandler rs.DBMessageChanged, Sub() messages.Add(rs.DBMessage)
            ' A separator line in any case and with blanks splits; GO inside a line does not; a batch
            ' may hold several statements; a trailing separator adds no empty batch.
            Execute(rs, "CREATE TEMPORARY TABLE t (x INT)" & vbLf & "  go  " & vbLf & "INSERT INTO t VALUES (1), (2)" & vbCrLf & "GO" & vbCrLf &
                    "SELECT 'GO' AS a; SELECT x FROM t" & vbLf & "GO" & vbLf)
            Assert.Equal("Idle", rs.Status)
            ' One message is raised per statement result. Statements that return no rows report
            ' records affected, and each result set reports its rows returned, so the two-SELECT
            ' batch yields two messages.
            Assert.Equal({"0 record(s) affected", "2 record(s) affected", "1 row(s) returned", "2 row(s) returned"}, messages.ToArray)
            ' The GO inside the string literal does not split the batch.
            Assert.Equal("GO", rs.Tables(0).Rows(0)("a"))
            Assert.Equal(2, rs.Tables(1).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub NumbersDuplicateColumnNames()
        Using f As Form = NewCaller()
            Dim rs As ResultsetsNET = Connect(f)
            Execute(rs, "SELECT 1 AS Id, 2 AS Id, 3 AS id, 4 AS Id1")
            Dim cols As DataColumnCollection = rs.Tables(0).Columns
            ' Duplicate names get a counter appended, and names that differ only in case count as
            ' duplicates, so id becomes id2. A generated name that is already taken gets its own
            ' number: the last column's Id1 collides with the second column and becomes Id11.
            Assert.Equal({"Id", "Id1", "id2", "Id11"}, cols.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
            ' Captions keep the names exactly as the query returned them.
            Assert.Equal({"Id", "Id", "id", "Id1"}, cols.Cast(Of DataColumn).Select(Function(c) c.Caption))
            Assert.Equal(New Object() {1, 2, 3, 4}, rs.Tables(0).Rows(0).ItemArray)
        End Using
    End Sub

    <Fact>
    Public Sub PdfPagesRepeatTheGridHeader()
        Using f As Form = NewCaller()
            Dim rs As ResultsetsNET = Connect(f)
            ' seq_1_to_200 is a MariaDB Sequence engine table with 200 rows.
            Execute(rs, "SELECT seq AS RowNumber, 'v' AS Val FROM seq_1_to_200")
            ' The trailing form feed is trimmed first, so the split adds no empty last page.
            Dim pages() As String = PdfText(Render(rs, "PDF")).TrimEnd(ChrW(12)).Split(ChrW(12))
            Assert.Equal(3, pages.Length)
            For Each page As String In pages
                Dim lines() As String = Array.ConvertAll(page.Split(ChrW(10)), Function(l) l.Trim)
                Dim top As Integer = Array.FindIndex(lines, Function(l) l.StartsWith("RowNumber"))
                Assert.Equal("RowNumber Val", lines(top))
                Assert.Equal("--------- ---", lines(top + 1))
                ' Every page footer carries its own page number and the total of 3.
                Assert.Contains("- Page " & (Array.IndexOf(pages, page) + 1) & " out of 3 -", page)
            Next
            Assert.Contains("200       v", pages(2))
        End Using
    End Sub

    <Fact>
    Public Sub RunOnAConnectionThatFailedReportsTheProvidersError()
        Using f As Form = NewCaller()
            Dim rs As New ResultsetsNET, errors As New List(Of String)
            rs.ConfigManager = New CfgsNET(ConfigRoot)
            rs.InitDataAccess("Connector/Net 5.0")
            rs.InitCaller(f)
            AddHandler rs.DBErrorChanged, Sub() errors.Add(rs.LastError)
            ' Changing the password in the connection string makes the open fail.
            rs.BeginOpen(rs.ConfigManager.Conn.GetAttributeString("ConnectionString").Replace("Pwd=ixtavik", "Pwd=wrong"))
            WaitIdle(rs)
            Assert.False(rs.IsConnected)
            ' The provider refuses the closing Cancel too; the run still ends with the batch's error.
            Execute(rs, "SELECT 1")
            Assert.Equal("Error", rs.Status)
            ' Exactly one error is recorded, the provider's message for the batch, even though the
            ' handler was attached before the failed open.
            Assert.Equal({"Connection must be valid and open."}, errors.ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub CfgNetTypedGettersAndErrors()
        Dim root As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString)
        Directory.CreateDirectory(Path.Combine(root, "RULESDefinitions"))
        File.WriteAllText(Path.Combine(root, "RULESDefinitions", "defaultRULES.xml"),
            "<RULES><Doc Num='2.5' Empty='' Bad='x' One='1' Word='TRUE' Zero='0' When='2024-02-29' Secret='" & SecurityElement.Escape(UtilsNET.EncryptString("hunter2")) & "' /><Other Num='7' /></RULES>")
        Try
            ' The type and element arguments select the Doc element of
            ' RULESDefinitions\defaultRULES.xml under root.
            Dim cfg As New CfgNET("RULES", "Doc", root)
            Assert.Equal(2.5, cfg.GetAttributeDouble("Num"))
            Assert.Equal(9.0, cfg.GetAttributeDouble("Empty", 9))
            ' The third argument reads from another element instead of Doc.
            Assert.Equal(7.0, cfg.GetAttributeDouble("Num", 0, "Other"))
            ' "1" and "TRUE" read as True and "0" as False, while an empty value returns the
            ' default given.
            Assert.Equal({True, True, False, True}, {cfg.GetAttributeBoolean("One"), cfg.GetAttributeBoolean("Word"), cfg.GetAttributeBoolean("Zero"), cfg.GetAttributeBoolean("Empty", True)})
            Assert.Equal(#2/29/2024#, cfg.GetAttributeDate("When"))
            ' When the fourth argument is True, the stored value is decrypted before it is
            ' returned.
            Assert.Equal("hunter2", cfg.GetAttributeString("Secret", "", "", True))

            ' Fails runs the read and returns the message of whatever exception it throws.
            Dim Fails = Function(Read As Action) Assert.ThrowsAny(Of Exception)(Sub() Read()).Message
            Assert.Equal("Attribute Bad has an invalid value", Fails(Sub() cfg.GetAttributeDouble("Bad")))
            Assert.Equal("Attribute Bad has an invalid value", Fails(Sub() cfg.GetAttributeBoolean("Bad")))
            Assert.Equal("Attribute Bad has an invalid value", Fails(Sub() cfg.GetAttributeDate("Bad")))
            ' A missing attribute throws even when a default is passed, whereas an empty attribute
            ' returns that default.
            Assert.Equal("Configuration attribute not found: Doc.Missing.", Fails(Sub() cfg.GetAttributeString("Missing", "default")))
            Assert.Equal("Configuration element not found: Nope.", Fails(Sub() cfg.GetAttributeString("Num", "", "Nope")))
            ' A missing definitions file fails when LoadConfig runs, not when the CfgNET is
            ' constructed.
            Assert.StartsWith("Error loading the config file for " & root, Fails(Sub() Call New CfgNET("NONE", "Doc", root).LoadConfig()))
        Finally
            Directory.Delete(root, True)
        End Try
    End Sub

    <Fact>
    Public Sub EncryptDecryptRoundTrip()
        For Each plain As String In {"abc", "Zürich ÿ 2!"}
            Dim secret As String = UtilsNET.EncryptString(plain)
            Assert.Matches("^[;-z]+$", secret) ' printable, 4 characters for every 3
            ' The length grows by one character for every started group of 3: "abc" gives 3 + 5 \
            ' 3 = 4, and the 11-character string gives 11 + 13 \ 3 = 15.
            Assert.Equal(Len(plain) + (Len(plain) + 2) \ 3, Len(secret))
            Assert.Equal(plain, UtilsNET.DecryptString(secret))
        Next
        ' An empty input maps to an empty string in both directions.
        Assert.Equal("", UtilsNET.EncryptString(""))
        Assert.Equal("", UtilsNET.DecryptString(""))
    End Sub

    <Fact>
    Public Sub QuoteQualifiesOnlyWhenAskedOrNeeded()
        ' The value is trimmed and left unqualified when qualifying is not forced and it holds no
        ' qualifier character.
        Assert.Equal("a b", UtilsNET.Quote(" a b ", """", False))
        ' An embedded qualifier forces qualification, and each embedded qualifier is doubled.
        Assert.Equal("""say """"hi""""""", UtilsNET.Quote("say ""hi""", """", False))
        Assert.Equal("'x'", UtilsNET.Quote(" x ", "'", True))
        ' DBNull is quoted as an empty value.
        Assert.Equal("''", UtilsNET.Quote(DBNull.Value, "'", True))
    End Sub

    <Fact>
    Public Sub GetXColorReadsRtfColors()
        Dim rs As New ResultsetsNET
        Assert.Equal(Color.FromArgb(255, 255, 128, 0), rs.GetXColor("\red255\green128\blue0"))
        ' Tags are matched regardless of case and order, missing components default to 0, and
        ' alpha is always 255.
        Assert.Equal(Color.FromArgb(255, 1, 0, 3), rs.GetXColor("\BLUE3\Red1"))
        Assert.Equal(Color.FromArgb(255, 0, 0, 0), rs.GetXColor(""))
        ' A tag without digits fails on the number conversion.
        Assert.ThrowsAny(Of InvalidCastException)(Function() rs.GetXColor("\redish"))
        ' A component above 255 is rejected by Color.FromArgb with an ArgumentException.
        Assert.Throws(Of ArgumentException)(Function() rs.GetXColor("\red256"))
    End Sub

End Class
