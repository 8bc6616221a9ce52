' Exercises each job end to end against the test database through the Harness module. Each test
' makes a caller form with NewCaller and opens a connection with Connect. It then starts a job
' with a Begin call and pumps the form's messages with WaitIdle or Pump until the worker has
' finished, so that events, tables and output can be checked. Report supplies two result sets with
' ResultsetMeta titles, and Render turns them into one output type and returns OutputString. Each
' test holds its form in a Using block, so every callback has to run inside that test's message
' pump.
Imports NPOI.HSSF.UserModel

''' <summary>
''' One test per job of the library: running SQL batches on a connection, and each output type.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub RunsBatchesOnConnection()
        Using f As Form = NewCaller()
            Dim rs As ResultsetsNET = Connect(f)
            ' completed counts QueryCompleted across every Execute in this test, so later asserts
            ' compare against the running total rather than a per-run count.
            Dim messages As New List(Of String), errors As New List(Of String), completed As Integer
            AddHandler rs.DBMessageChanged, Sub() messages.Add(rs.DBMessage)
            AddHandler rs.DBErrorChanged, Sub() errors.Add(rs.LastError)
            AddHandler rs.QueryCompleted, Sub() completed += 1
            ' The metadata query runs after the batches, and its result is read back from
            ' MetaData.
            rs.MetaSQL = "SELECT DATABASE() AS CurrentDB"

            Execute(rs, "SELECT 1 AS a UNION ALL SELECT 2" & vbCrLf & "GO" & vbCrLf & "SELECT 'x' AS b")
            Assert.Equal(2, rs.Tables.Count)
            ' The UNION of integer literals comes back as a Long, so the expected value is 2L
            ' rather than 2.
            Assert.Equal(2L, rs.Tables(0).Rows(1)("a"))
            Assert.Equal("x", rs.Tables(1).Rows(0)("b"))
            ' One DBMessage is raised for each row-returning batch, in batch order.
            Assert.Equal({"2 row(s) returned", "1 row(s) returned"}, messages.ToArray)
            ' QueryCompleted is raised once for the whole Execute call, not once per batch.
            Assert.Equal(1, completed)
            ' TotalRows adds the rows of all batches: 2 from the first and 1 from the second,
            ' giving 3.
            Assert.Equal(3, rs.TotalRows)
            Assert.Equal("ixtavik_test", rs.MetaData.Rows(0)("CurrentDB"))

            ' A failing batch is reported and the next one still runs.
            Execute(rs, "SELECT 1 AS a" & vbCrLf & "GO" & vbCrLf & "SELECT * FROM no_such_table" & vbCrLf & "GO" & vbCrLf & "SELECT 3 AS c")
            ' The first run raised no DBErrorChanged, so the single entry here is the failure of
            ' the middle batch.
            Assert.Single(errors)
            Assert.Contains("no_such_table", errors(0))
            ' The failing batch adds no table, so the two tables come from the first and third
            ' batches, and the second one holds column c.
            Assert.Equal(2, rs.Tables.Count)
            Assert.Equal("c", rs.Tables(1).Columns(0).ColumnName)
            ' Status stays "Error" even though the batch after the failure succeeded.
            Assert.Equal("Error", rs.Status)
            ' completed is still 1, so a run that ends in error does not raise QueryCompleted.
            Assert.Equal(1, completed)

            ' After a row-changing statement, both row-returning results of the batch are kept.
            Execute(rs, "CREATE TEMPORARY TABLE t (x INT)" & vbCrLf & "GO" & vbCrLf & "UPDATE t SET x = 1; SELECT 1 AS a; SELECT 2 AS b")
            ' The CREATE batch adds no table and the UPDATE returns no rows, yet both SELECT
            ' results after it are kept, in order.
            Assert.Equal({"a", "b"}, rs.Tables.Cast(Of DataTable).Select(Function(t) t.Columns(0).ColumnName))

            ' A failing metadata query ends the run as an error, no longer busy.
            rs.MetaSQL = "SELECT * FROM no_such_meta"
            Execute(rs, "SELECT 1")
            Assert.Equal("Error", rs.Status)
            ' The metadata failure is reported with this prefix in front of the provider's
            ' message.
            Assert.StartsWith("Error generating meta SQL: ", rs.LastError)

            ' Closing is asynchronous as well, so the messages are pumped until the close has
            ' finished before IsConnected is read.
            rs.BeginClose()
            WaitIdle(rs)
            Assert.False(rs.IsConnected)
        End Using
    End Sub

    <Fact>
    Public Sub HtmlOutput()
        Using f As Form = NewCaller()
            Dim html As String = Render(Report(f), "HTML")
            Assert.StartsWith("<html><head><style>.title { font-weight: bold; }", html)
            Assert.Contains("<div class='MITARIXContent'><P class='title'>People</P><P class='comments'>All people</P>", html)
            ' A double quote becomes &quot;, and each cell carries class dt plus col followed by
            ' its column number, with Name as col2 and Note as col3.
            Assert.Contains("<TD class='dt col2'>Ann</TD><TD class='dt col3'>a &quot;q&quot;</TD>", html)
            ' The second detail row adds the alt class, and the NULL Note is written as &nbsp; so
            ' the cell keeps its shape.
            Assert.Contains("<TD class='dt alt col2'>Bob</TD><TD class='dt alt col3'>&nbsp;</TD>", html)
            ' The footnote of the first set comes before the title of the second set, with a <p>
            ' between them.
            Assert.Contains("<P class='Footnote'>End of people</P><p><P class='title'>Codes</P>", html)
            ' The binary Logo value is written as 0x followed by its hex digits.
            Assert.Contains(">0x89504E47", html)
            Assert.EndsWith("</div></body></html>", html)
        End Using
    End Sub

    <Fact>
    Public Sub PdfOutput()
        Using f As Form = NewCaller()
            Dim rs As ResultsetsNET = Report(f)
            Dim plain As String = Render(rs, "PDF")
            ' Render reads the Pdf settings each time, so changing the Doc row between two renders
            ' changes only the second document.
            rs.ConfigManager.Pdf.Tables("Doc").Rows(0)("Compress") = "true"
            Dim compressed As String = Render(rs, "PDF")
            Assert.DoesNotContain("/FlateDecode", plain)
            Assert.Contains("/FlateDecode", compressed)
            For Each pdf As String In {plain, compressed}
                ' Lines are split on LF and trimmed, so the padding that pdftotext -layout adds
                ' does not affect the comparisons.
                Dim lines() As String = Array.ConvertAll(PdfText(pdf).Split(ChrW(10)), Function(l) l.Trim)
                ' The NULL Note prints nothing, which leaves the second row as "2 Bob".
                Assert.Equal({"People", "All people", "Id Name Note", "-- ---- -----", "1 Ann a ""q""", "2 Bob", "End of people"}, lines.SkipWhile(Function(l) l <> "People").Take(7))
                Assert.Contains("X1   (cannot be displayed)", lines)
                Assert.Contains("RenreVan", lines(0))
                Assert.Contains("- Page 1 out of 1 -", lines)
            Next
            ' A line narrower than one title character still takes one character a line.
            rs.ConfigManager.Pdf.Tables("Doc").Rows(0)("Margins") = "72,72,303,303"
            Dim narrow() As String = Array.ConvertAll(PdfText(Render(rs, "PDF")).Split(ChrW(10)), Function(l) l.Trim)
            Assert.Equal({"P", "e", "o", "p", "l", "e"}, narrow.SkipWhile(Function(l) l <> "P").Take(6))
        End Using
    End Sub

    <Fact>
    Public Sub TextOutputFromExecute()
        Using f As Form = NewCaller()
            Dim rs As ResultsetsNET = Connect(f), done As Boolean
            rs.ResultsetMeta = Meta()
            AddHandler rs.QueryCompleted, Sub() done = True
            ' The second argument asks for Text output within the same run, so the test waits on
            ' QueryCompleted and then reads OutputString.
            rs.BeginExecute("SELECT 7 AS Quantity, 'widget' AS Item UNION ALL SELECT 12345678901, NULL", "Text")
            Pump(Function() done)
            ' Each column is padded to its widest caption or value plus one blank. Quantity is 11
            ' wide because of 12345678901 and Item is 6 wide because of widget. The NULL Item
            ' prints as blanks, and only the QueryNum 1 row of Meta applies.
            Assert.Equal("People" & vbCrLf & vbCrLf & "All people" & vbCrLf & vbCrLf &
                         "Quantity    Item   " & vbCrLf &
                         "----------- ------ " & vbCrLf &
                         "7           widget " & vbCrLf &
                         "12345678901        " & vbCrLf &
                         "End of people", rs.OutputString)
        End Using
    End Sub

    <Fact>
    Public Sub CsvOutput()
        Using f As Form = NewCaller()
            ' With no settings the fields are quoted and separated by commas.
            Dim rs As ResultsetsNET = Report(f)
            ' Clearing every row of the Csv Doc table removes all settings, so the defaults apply
            ' to this render.
            rs.ConfigManager.Csv.Tables("Doc").Rows.Clear()
            Assert.StartsWith("People" & vbCrLf & vbCrLf & "All people" & vbCrLf & vbCrLf & """Id"",""Name"",""Note""" & vbCrLf, Render(rs, "CSV"))
            ' Report connects again with a new CfgsNET read from ConfigRoot, so the cleared rows
            ' do not carry over and the configured semicolon separator is used. Embedded quotes
            ' are doubled, NULL becomes an empty quoted field, and Codes has no comments or
            ' footnote because those Meta fields are DBNull.
            Assert.Equal("People" & vbCrLf & vbCrLf & "All people" & vbCrLf & vbCrLf &
                         """Id"";""Name"";""Note""" & vbCrLf &
                         """1"";""Ann"";""a """"q""""""" & vbCrLf &
                         """2"";""Bob"";""""" & vbCrLf &
                         "End of people" & vbCrLf & vbCrLf & "Codes" & vbCrLf & vbCrLf &
                         """Code"";""Logo""" & vbCrLf &
                         """X1"";""0x89504E470D0A1A0A0000000D494844520000000200000002080000000057DD52F80000000B4944415478DA6360000100000600016D28102F0000000049454E44AE426082""",
                         Render(Report(f), "CSV"))
        End Using
    End Sub

    <Fact>
    Public Sub WordOutput()
        Using f As Form = NewCaller()
            Dim rs As ResultsetsNET = Report(f)
            rs.ResultsetMeta.Rows(1)("Title") = "C:\{Zürich}"
            ' MarginLeft is given in inches and turned into twips: 0.33 × 1440 = 475.2, written as
            ' \margl475.
            rs.ConfigManager.Doc.Tables("Format").Rows(0)("MarginLeft") = "0.33"
            Dim rtf As String = Render(rs, "Word")
            Assert.StartsWith("{\rtf\ansi\deff0 {\fonttbl{\f0 Arial;}", rtf)
            Assert.Contains("\paperw12240\paperh15840\pard\cf0\f0\chcbpat7\fs28\b People\b0\par\par\pard\cf1\f1\chcbpat8\fs20\i All people\i0\par\par", rtf)
            Assert.Contains("\pard\intbl \b Note\b0\cell", rtf)
            Assert.Contains("\pard\intbl  Ann\cell" & vbCrLf & "\pard\intbl  a ""q""\cell", rtf)
            Assert.Contains("\pard\par\pard\cf4\f4\chcbpat9\fs14 End of people\pard\par\par\par\pard\cf0\f0\chcbpat7\fs28\b C:\\\{Z\u252?rich\}\b0", rtf)
            Assert.Contains("\margl475\margr1440", rtf)
            Assert.EndsWith("}", rtf)
        End Using
    End Sub

    <Fact>
    Public Sub ExcelOutput()
        Using f As Form = NewCaller()
            Dim rs As ResultsetsNET = Report(f)
            Render(rs, "Excel")
            ' Output holds the xls file as a Byte array, and HSSFWorkbook reads that format back.
            Dim book As New HSSFWorkbook(New MemoryStream(CType(rs.Output, Byte())))
            Assert.Equal(2, book.NumberOfSheets)
            Dim sheet = book.GetSheet("People")
            Dim Cell = Function(r As Integer, c As Integer) sheet.GetRow(r).GetCell(c).StringCellValue
            ' The sheet layout puts the title in row 0, the comments in row 2, the header in row
            ' 4, detail in rows 5 and 6, and the footnote in row 8, with blank rows between.
            Assert.Equal({"People", "All people", "Id", "Name", "Note", "1", "Ann", "a ""q""", "2", "Bob", "End of people"},
                         {Cell(0, 0), Cell(2, 0), Cell(4, 0), Cell(4, 1), Cell(4, 2), Cell(5, 0), Cell(5, 1), Cell(5, 2), Cell(6, 0), Cell(6, 1), Cell(8, 0)})
            Dim title = sheet.GetRow(0).GetCell(0).CellStyle, header = sheet.GetRow(4).GetCell(1).CellStyle
            Assert.True(title.GetFont(book).IsBold)
            Assert.Equal(12.0, title.GetFont(book).FontHeightInPoints)
            Assert.Equal("0:0:8080", book.GetCustomPalette().GetColor(title.GetFont(book).Color).GetHexString())
            Assert.True(sheet.GetRow(2).GetCell(0).CellStyle.GetFont(book).IsItalic)
            Assert.Equal(NPOI.SS.UserModel.FillPattern.SolidForeground, header.FillPattern)
            Assert.Null(sheet.GetRow(4).GetCell(3)) ' header and detail styles end at the last column
            Assert.Null(sheet.GetRow(5).GetCell(3))
            Assert.Equal(8.0, sheet.GetRow(6).GetCell(2).CellStyle.GetFont(book).FontHeightInPoints)
            Assert.Equal("C0C0:C0C0:C0C0", book.GetCustomPalette().GetColor(header.FillForegroundColor).GetHexString())
            ' The binary cell of the second result becomes a picture.
            Assert.Equal("X1", book.GetSheet("Codes").GetRow(3).GetCell(0).StringCellValue)
            Assert.Equal(1, book.GetAllPictures().Count)
            ' The picture's anchor is read from the first shape on the Codes sheet's drawing.
            Dim logo = CType(CType(book.GetSheet("Codes").DrawingPatriarch, HSSFPatriarch).Children(0).Anchor, HSSFClientAnchor)
            ' The picture sits within one cell: column 1, the Logo column, on row 3, the first
            ' detail row of Codes.
            Assert.Equal({1, 3, 1, 3}, {logo.Col1, logo.Row1, logo.Col2, logo.Row2})
            ' The default row height and column width move the position by the same as given ones.
            Dim pos As New ExcelPosition(300, 2048, 32, 15)
            pos.NextRow() : pos.NextColumn()
            ' The expected positions are the division results 300 / 15 = 20 and 2048 / 32 = 64.
            Assert.Equal({20.0F, 64.0F}, {pos.TopPosition, pos.LeftPosition})
        End Using
    End Sub

End Class
