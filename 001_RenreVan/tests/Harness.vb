''' <summary>
''' Runs a ResultsetsNET the way a query window does: config from the Config folder beside the tests,
''' MySql.Data against the MariaDB test database, and a form on this thread whose messages are pumped
''' until the worker's EndThread has run.
''' </summary>
Friend Module Harness
    Public ReadOnly ConfigRoot As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config")

    Public Function NewCaller() As Form
        Dim f As New Form
        f.Handle.ToInt64() ' creates the window handle BeginInvoke needs
        Return f
    End Function

    ''' <summary>An open connection with InitDataAccess and InitCaller done, as the query window sets it up.</summary>
    Public Function Connect(ByVal Caller As Form) As ResultsetsNET
        Dim rs As New ResultsetsNET
        rs.ConfigManager = New CfgsNET(ConfigRoot)
        rs.InitDataAccess("Connector/Net 5.0")
        rs.InitCaller(Caller)
        rs.BatchSeparator = "GO"
        rs.BeginOpen(rs.ConfigManager.Conn.GetAttributeString("ConnectionString"))
        WaitIdle(rs)
        Assert.True(rs.IsConnected, rs.LastError)
        Return rs
    End Function

    ''' <summary>Pumps messages until Done is true (30 s at most), then once more for calls queued with it.</summary>
    Public Sub Pump(ByVal Done As Func(Of Boolean))
        Dim Until As Date = Now.AddSeconds(30)
        Do Until Done() Or Now > Until
            Application.DoEvents()
            Threading.Thread.Sleep(2)
        Loop
        Application.DoEvents()
        Assert.True(Done(), "worker did not finish")
    End Sub

    ''' <summary>Waits until the worker has finished and EndThread has run.</summary>
    Public Sub WaitIdle(ByVal rs As ResultsetsNET)
        Pump(Function() Not rs.IsBusy)
    End Sub

    ''' <summary>Runs SQL and waits for it.</summary>
    Public Sub Execute(ByVal rs As ResultsetsNET, ByVal SQL As String)
        rs.BeginExecute(SQL)
        WaitIdle(rs)
    End Sub

    ''' <summary>Two result sets (people and codes) with titles, comments and footnotes from ResultsetMeta.</summary>
    Public Function Report(ByVal Caller As Form) As ResultsetsNET
        Dim rs As ResultsetsNET = Connect(Caller)
        Execute(rs, "SELECT 1 AS Id, 'Ann' AS Name, 'a ""q""' AS Note UNION ALL SELECT 2, 'Bob', NULL" & vbCrLf & "GO" & vbCrLf & "SELECT 'X1' AS Code, " & Png & " AS Logo")
        rs.ResultsetMeta = Meta()
        Return rs
    End Function

    Public Function Meta() As DataTable
        Meta = New DataTable
        Meta.Columns.Add("QueryNum", GetType(Integer))
        Meta.Columns.Add("Title") : Meta.Columns.Add("Comments") : Meta.Columns.Add("Footnote")
        Meta.Rows.Add(1, "People", "All people", "End of people")
        Meta.Rows.Add(2, "Codes", DBNull.Value, DBNull.Value)
    End Function

    ''' <summary>A 2 x 2 black PNG as a SQL literal.</summary>
    Public Const Png As String = "x'89504E470D0A1A0A0000000D494844520000000200000002080000000057DD52F80000000B4944415478DA6360000100000600016D28102F0000000049454E44AE426082'"

    Public Function Render(ByVal rs As ResultsetsNET, ByVal GridType As String) As String
        rs.BeginGenerateOutput(GridType)
        WaitIdle(rs)
        Assert.Equal("Idle", rs.Status)
        Return rs.OutputString
    End Function

    ''' <summary>The text of a PDF as pdftotext (poppler-utils) reads it, pages split by form feeds; it must find no fault.</summary>
    Public Function PdfText(ByVal Pdf As String) As String
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, Pdf, Text.Encoding.Default)
        Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout " & file & " -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Dim result As String = p.StandardOutput.ReadToEnd()
        Assert.Equal("", p.StandardError.ReadToEnd())
        p.WaitForExit()
        IO.File.Delete(file)
        Return result
    End Function
End Module
