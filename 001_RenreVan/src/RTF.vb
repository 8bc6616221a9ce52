''' <summary>
''' Collects report tables one at a time and renders them into one RTF string. The expected order is
''' LoadRTFDefinition, then for each table AddTable, AddGridHeader, one AddGridLine per row,
''' optional AddTitle, AddComments and AddFootnote, and FinalizeTable. After that come
''' FinalizeDocument and GetDocument.
''' </summary>
Friend Class RTF

    Public IsLandscape As Boolean
    Private m_Content As String
    ''' <summary>
    ''' The table that the Add* and FinalizeTable calls currently write into. AddTable replaces it.
    ''' </summary>
    Private m_Table As RTFTableType
    Private m_Tables As New List(Of RTFTableType)
    ''' <summary>
    ''' Ten colour-table entries in the slot order of GetIndex: 0 to 4 are text colours and 5 to 9
    ''' are background colours. A slot's position is its RTF colour number, used by \cfN, \chcbpatN
    ''' and \clcbpatN.
    ''' </summary>
    Private m_Colors(9) As String
    Private m_Fonts(4) As String
    ''' <summary>
    ''' Holds half-points, because AddFontSize doubles the configured value before storing it.
    ''' </summary>
    Private m_FontSizes(4) As Short
    Public IsTitleBold, IsTitleItalic As Boolean
    Public IsCommentsBold, IsCommentsItalic As Boolean
    Public IsGridHeaderBold, IsGridHeaderItalic As Boolean
    Public IsGridDetailBold, IsGridDetailItalic As Boolean
    Public IsFootnoteBold, IsFootnoteItalic As Boolean
    ''' <summary>
    ''' FinalizeDocument and AddTable multiply these by 1440 to get twips, so they are given in
    ''' inches.
    ''' </summary>
    Public MarginLeft, MarginRight, MarginTop, MarginBottom As Double
    Public PaperWidth, PaperHeight As Double

    ''' <summary>
    ''' Rebuilds m_Content from scratch on every call, so calling it again after adding tables gives
    ''' the whole document, not an append. Fonts are written as \f0 to \f4 in array order, so the
    ''' section codes \f0 to \f4 match the GetIndex slots.
    ''' </summary>
    Sub FinalizeDocument()
        m_Content = "{\rtf\ansi\deff0 {\fonttbl"
        With Me
            For i As Integer = LBound(m_Fonts) To UBound(m_Fonts)
                .m_Content = m_Content & "{\f" & i & " " & m_Fonts(i) & ";}"
            Next
        End With
        m_Content = m_Content & "}{\colortbl"
        ' Each entry is followed by ";" in index order, so a colour's RTF number is its array
        ' index.
        For i As Integer = LBound(m_Colors) To UBound(m_Colors)
            m_Content = m_Content & m_Colors(i) & ";"
        Next
        m_Content = m_Content & "}{\info {\author PeldeLiaMail}{\company www.PeldeLia.com}}"
        ' A value of zero equals Nothing for Double, so a zero margin or paper size leaves its
        ' control out and the reader's default applies. For example, MarginLeft 1 gives \margl1440
        ' and 0.75 gives \margl1080; twips are whole numbers, so 0.33 gives \margl475.
        m_Content = m_Content _
            & IIf(MarginLeft <> Nothing, "\margl" & CInt(MarginLeft * 1440), "") _
            & IIf(MarginRight <> Nothing, "\margr" & CInt(MarginRight * 1440), "") _
            & IIf(MarginTop <> Nothing, "\margt" & CInt(MarginTop * 1440), "") _
            & IIf(MarginBottom <> Nothing, "\margb" & CInt(MarginBottom * 1440), "") _
            & IIf(PaperWidth <> Nothing, "\paperw" & CInt(PaperWidth * 1440), "") _
            & IIf(PaperHeight <> Nothing, "\paperh" & CInt(PaperHeight * 1440), "") _
            & IIf(IsLandscape, "\landscape", "")
        Dim table As RTFTableType
        ' Each table is written as title, comments, rows, then footnote, and three empty
        ' paragraphs separate it from the next table.
        For Each table In m_Tables
            If table.Title <> "" Then m_Content = m_Content & table.Title & "\par\par"
            If table.Comments <> "" Then m_Content = m_Content & table.Comments & "\par\par"
            With Me
                .m_Content = m_Content & Join(table.TableLines, "")
            End With
            If table.Footnote <> "" Then m_Content = m_Content & "\pard\par" & table.Footnote
            m_Content = m_Content & "\pard\par\par\par"
        Next
        m_Content = m_Content & "}"
    End Sub

    ''' <summary>
    ''' Returns whatever the last FinalizeDocument built. Before the first call it is Nothing.
    ''' </summary>
    Function GetDocument() As String
        Return m_Content
    End Function

    Public Sub AddColor(ByRef BlockName As String, ByRef ColorInfo As String)
        m_Colors(GetIndex(BlockName)) = ColorInfo
    End Sub

    Public Sub AddFont(ByRef BlockName As String, ByRef FontInfo As String)
        m_Fonts(GetIndex(BlockName)) = FontInfo
    End Sub

    Public Sub AddFontSize(ByRef BlockName As String, ByRef FontSize As Short)
        ' RTF \fs takes half-points, so a 14-point size is stored as 28.
        m_FontSizes(GetIndex(BlockName)) = (FontSize * 2)
    End Sub

    ''' <summary>
    ''' Maps a section name, in any letter case, to its slot in m_Colors, m_Fonts and m_FontSizes.
    ''' The font and size arrays only have slots 0 to 4. A name that is not listed returns the
    ''' default 0, the title slot.
    ''' </summary>
    Private Function GetIndex(ByRef BlockName As String) As Short
        Select Case LCase(BlockName)
            Case "title" : Return 0
            Case "comments" : Return 1
            Case "gridheader" : Return 2
            Case "griddetail" : Return 3
            Case "footnote" : Return 4
            Case "gridheaderback" : Return 5
            Case "griddetailback" : Return 6
            Case "titleback" : Return 7
            Case "commentsback" : Return 8
            Case "footnoteback" : Return 9
        End Select
    End Function

    Dim m_CurrentLines() As String
    ''' <summary>
    ''' The line array gets Rows.Count + 1 slots: slot 0 for the header and one slot per data row.
    ''' ReDim creates a new array, so a table that was already finalized keeps its own lines.
    ''' </summary>
    Public Sub AddTable(ByRef Rs As ResultsetNET)
        m_Table = New RTFTableType
        ReDim m_CurrentLines(Rs.Rows.Count)
        m_Tables.Add(m_Table)
        ' This is the printable width in twips. With the defaults it is 1440 × (8.5 − 1 − 1) =
        ' 9360. Ten columns at 1440 would need 14400, so each column gets 936. Five columns need
        ' only 7200 and keep 1440.
        Dim max As Integer = 1440 * (PaperWidth - MarginLeft - MarginRight)
        If (Rs.Columns.Count * 1440) > max Then
            m_Table.FieldWidth = CInt(max / Rs.Columns.Count)
        Else
            m_Table.FieldWidth = 1440
        End If
        m_Table.CurrentIndex = 0
    End Sub

    ''' <summary>
    ''' Until this is called, the current table's TableLines stays unset and FinalizeDocument has no
    ''' rows to join for it.
    ''' </summary>
    Public Sub FinalizeTable()
        m_Table.TableLines = m_CurrentLines
    End Sub

    Public Sub AddTitle(ByRef Value As String)
        ' Colour 0 and font 0 are the title slots and background 7 is titleback. GetFormatted's
        ' leading space ends the \fs control word.
        m_Table.Title = "\pard\cf0\f0\chcbpat7\fs" & m_FontSizes(0) _
            & GetFormatted(Value, IsTitleBold, IsTitleItalic)
    End Sub

    Public Sub AddComments(ByRef Value As String)
        m_Table.Comments = "\pard\cf1\f1\chcbpat8\fs" & m_FontSizes(1) _
            & GetFormatted(Value, IsCommentsBold, IsCommentsItalic)
    End Sub

    Public Sub AddFootnote(ByRef Value As String)
        m_Table.Footnote = "\pard\cf4\f4\chcbpat9\fs" & m_FontSizes(4) _
            & GetFormatted(Value, IsFootnoteBold, IsFootnoteItalic)
    End Sub

    Public Sub AddGridHeader(ByRef Rs As ResultsetNET)
        Dim i As Integer
        Dim Columns As String = ""
        Dim Data As String = ""
        For i = 0 To Rs.Columns.Count - 1
            ' \cellx is the cell's right edge measured from the row start, so it grows
            ' cumulatively. With FieldWidth 936 the edges are 936, 1872, 2808 and so on.
            ' Background 5 is gridheaderback, and each border is single at 5 twips.
            Columns = Columns & "\clcbpat5\chcbpat5\clbrdrt\brdrw5\brdrs\clbrdrl\brdrw5\brdrs\clbrdrb\brdrw5\brdrs\clbrdrr\brdrw5\brdrs" & "\cellx" & m_Table.FieldWidth * (i + 1) & vbCrLf
            Data = Data & "\pard\intbl " & GetFormatted(Rs.Columns(i).ColumnName, IsGridHeaderBold, IsGridHeaderItalic) & "\cell" & vbCrLf
        Next
        ' The header must go into slot 0, so AddGridHeader has to run right after AddTable and
        ' before any AddGridLine.
        m_CurrentLines(m_Table.CurrentIndex) = "\trowd\trpaddl50\trpaddt50\trpaddr50\trpaddb50" _
                                                & "\trpaddfl3\trpaddft3\trpaddfr3\trpaddfb3\cf2\f2\fs" _
                                                & m_FontSizes(2) & vbCrLf _
                                                & Columns & Data _
                                                & "\row"
        m_Table.CurrentIndex = m_Table.CurrentIndex + 1
    End Sub

    ''' <summary>
    ''' Each call fills the next slot and advances CurrentIndex. The array only has room for the
    ''' header plus Rows.Count lines, so any extra call runs past its end.
    ''' </summary>
    Public Sub AddGridLine(ByRef row As DataRow)
        Dim i As Integer
        Dim Columns() As String = Nothing
        Dim Data() As String = Nothing
        Dim Value As String
        If row.ItemArray.Length > 0 Then
            ReDim Columns(row.ItemArray.Length - 1)
            ReDim Data(row.ItemArray.Length - 1)
        End If

        For i = 0 To row.ItemArray.Length - 1
            Columns(i) = "\clbrdrt\clcbpat6\chcbpat6\brdrw5\brdrs\clbrdrl\brdrw5\brdrs\clbrdrb\brdrw5\brdrs\clbrdrr\brdrw5\brdrs" & "\cellx" & m_Table.FieldWidth * (i + 1) & vbCrLf
            ' Array values go through ToHex. All other values go through IsNll with "" as the
            ' second argument.
            If IsArray(row(i)) Then
                Value = ToHex(row(i))
            Else
                Value = IsNll(row(i), "")
            End If
            Data(i) = "\pard\intbl " & GetFormatted(Value, IsGridDetailBold, IsGridDetailItalic) & "\cell" & vbCrLf
        Next
        ' A row with no items leaves Columns and Data as Nothing and skips the loop. That row is
        ' written with only its row definition and no cells.
        If row.ItemArray.Length > 0 Then
            m_CurrentLines(m_Table.CurrentIndex) = "\trowd\trpaddl50\trpaddt50\trpaddr50\trpaddb50" _
                                                    & "\trpaddfl3\trpaddft3\trpaddfr3\trpaddfb3\clcbpat6\cf3\f3\fs" _
                                                    & m_FontSizes(3) & vbCrLf _
                                                    & Join(Columns, "") & Join(Data, "") _
                                                    & "\row"
        Else

            m_CurrentLines(m_Table.CurrentIndex) = "\trowd\trpaddl50\trpaddt50\trpaddr50\trpaddb50" _
                                                    & "\trpaddfl3\trpaddft3\trpaddfr3\trpaddfb3\clcbpat6\cf3\f3\fs" _
                                                    & m_FontSizes(3) & vbCrLf _
                                                    & "\row"
        End If
        m_Table.CurrentIndex = m_Table.CurrentIndex + 1
    End Sub

    ''' <summary>
    ''' Returns the on and off controls around the text with one leading space. For example, bold
    ''' only with "Sales" gives "\b Sales\b0". Plain text gives " Sales", where the space only ends
    ''' the preceding control word. Backslashes and braces in the text are escaped, and characters
    ''' past ASCII become \uN? with N as a signed 16-bit number, so "C:\é" gives " C:\\\u233?".
    ''' </summary>
    Private Function GetFormatted(ByRef Value As String, ByRef IsBold As Boolean, ByRef IsItalic As Boolean) As String
        Dim Text As New System.Text.StringBuilder
        For Each c As Char In Value
            If c = "\" Or c = "{" Or c = "}" Then
                Text.Append("\" & c)
            ElseIf AscW(c) > 127 Then
                Text.Append("\u" & (AscW(c) - IIf(AscW(c) > 32767, 65536, 0)) & "?")
            Else
                Text.Append(c)
            End If
        Next
        Return IIf(IsBold, "\b", "") _
            & IIf(IsItalic, "\i", "") & " " & Text.ToString _
            & IIf(IsBold, "\b0", "") _
            & IIf(IsItalic, "\i0", "")
    End Function

    ''' <summary>
    ''' This has to run before AddTable, because AddTable reads PaperWidth and the margins to size
    ''' the columns. The defaults describe an 8.5 by 11 page with 1-inch margins. Font sizes are in
    ''' points and are doubled by AddFontSize.
    ''' </summary>
    Public Sub LoadRTFDefinition(ByRef Config As CfgNET)
        With Me
            .AddColor("title", Config.GetAttributeString("TitleColor", "\red0\green0\blue0", "", False))
            .AddColor("titleback", Config.GetAttributeString("TitleBackgroundColor", "\red255\green255\blue255", "", False))
            .AddColor("comments", Config.GetAttributeString("CommentsColor", "\red0\green0\blue0", "", False))
            .AddColor("commentsback", Config.GetAttributeString("CommentsBackgroundColor", "\red255\green255\blue255", "", False))
            .AddColor("gridheader", Config.GetAttributeString("GridHeaderColor", "\red0\green0\blue0", "", False))
            .AddColor("gridheaderback", Config.GetAttributeString("GridHeaderBackgroundColor", "\red192\green192\blue192", "", False))
            .AddColor("griddetail", Config.GetAttributeString("GridDetailColor", "\red0\green0\blue0", "", False))
            .AddColor("griddetailback", Config.GetAttributeString("GridDetailBackgroundColor", "\red255\green255\blue255", "", False))
            .AddColor("footnote", Config.GetAttributeString("FootnoteColor", "\red0\green0\blue0", "", False))
            .AddColor("footnoteback", Config.GetAttributeString("FootnoteBackgroundColor", "\red255\green255\blue255", "", False))
            .AddFont("title", Config.GetAttributeString("TitleFontName", "Arial", "", False))
            .AddFont("comments", Config.GetAttributeString("CommentsFontName", "Arial", "", False))
            .AddFont("gridheader", Config.GetAttributeString("GridHeaderFontName", "Arial", "", False))
            .AddFont("griddetail", Config.GetAttributeString("GridDetailFontName", "Arial", "", False))
            .AddFont("footnote", Config.GetAttributeString("FootnoteFontName", "Arial", "", False))
            .AddFontSize("title", Config.GetAttributeDouble("TitleFontSize", 14, "", False))
            .AddFontSize("comments", Config.GetAttributeDouble("CommentsFontSize", 10, "", False))
            .AddFontSize("gridheader", Config.GetAttributeDouble("GridHeaderFontSize", 8, "", False))
            .AddFontSize("griddetail", Config.GetAttributeDouble("GridDetailFontSize", 8, "", False))
            .AddFontSize("footnote", Config.GetAttributeDouble("FootnoteFontSize", 7, "", False))
            .IsTitleBold = Config.GetAttributeBoolean("TitleBold", True, "", False)
            .IsTitleItalic = Config.GetAttributeBoolean("TitleItalic", False, "", False)
            .IsCommentsBold = Config.GetAttributeBoolean("CommentsBold", False, "", False)
            .IsCommentsItalic = Config.GetAttributeBoolean("CommentsItalic", False, "", False)
            .IsGridHeaderBold = Config.GetAttributeBoolean("GridHeaderBold", True, "", False)
            .IsGridHeaderItalic = Config.GetAttributeBoolean("GridHeaderItalic", False, "", False)
            .IsGridDetailBold = Config.GetAttributeBoolean("GridDetailBold", False, "", False)
            .IsGridDetailItalic = Config.GetAttributeBoolean("GridDetailItalic", False, "", False)
            .IsFootnoteBold = Config.GetAttributeBoolean("FootnoteBold", False, "", False)
            .IsFootnoteItalic = Config.GetAttributeBoolean("FootnoteItalic", False, "", False)
            .MarginTop = Config.GetAttributeDouble("MarginTop", 1, "", False)
            .MarginBottom = Config.GetAttributeDouble("MarginBottom", 1, "", False)
            .MarginLeft = Config.GetAttributeDouble("MarginLeft", 1, "", False)
            .MarginRight = Config.GetAttributeDouble("MarginRight", 1, "", False)
            .PaperWidth = Config.GetAttributeDouble("PaperWidth", 8.5, "", False)
            .PaperHeight = Config.GetAttributeDouble("PaperHeight", 11, "", False)
            ' The comparison is exact, so only "Landscape" with this exact case sets the flag. The
            ' flag adds \landscape but leaves PaperWidth and PaperHeight as given.
            .IsLandscape = (Config.GetAttributeString("Orientation", "Portrait", "", False) = "Landscape")
        End With
    End Sub

End Class

''' <summary>
''' Holds one table's rendered pieces. Title, Comments and Footnote already contain their RTF
''' formatting, TableLines holds the string array of header and row lines, and CurrentIndex is the
''' next free slot in that array.
''' </summary>
Friend Class RTFTableType
    Public Title, Comments As String
    Public TableLines As Object
    Public Footnote As String
    Public FieldWidth As Integer
    Public CurrentIndex As Integer
End Class
