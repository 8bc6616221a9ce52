' Renders a ResultsetNET as an HTML fragment: optional title and comments paragraphs, a table
' whose header row holds the column names, one row per data row with alternating classes, and an
' optional footnote. ProduceHTMLGrid starts a fresh m_Content, builds each row in m_Row, and
' writes the finished text to Data.Output, which GetContent also returns. Attributes are emitted
' only when IncludeStylesheet is set, and cell text is escaped according to EncodeHTML and the
' "tohtml:" prefix.
Imports System.Text
Imports System.Windows.Forms
Public Class HTMLGen
    Private m_IncludeStylesheet As Boolean
    Private m_EncodeHTML As Boolean
    Private m_EmbedImages As Boolean
    Private m_Content As StringBuilder
    Private m_Row As StringBuilder
    Private m_WorkingFolder As String

    Public Property IncludeStylesheet() As Boolean
        Get
            Return Me.m_IncludeStylesheet
        End Get
        Set(ByVal value As Boolean)
            Me.m_IncludeStylesheet = value
        End Set
    End Property

    Public Property EncodeHTML() As Boolean
        Get
            Return Me.m_EncodeHTML
        End Get
        Set(ByVal value As Boolean)
            Me.m_EncodeHTML = value
        End Set
    End Property

    ''' <summary>
    ''' The value is stored as a Boolean but exposed as text: the getter returns "True" or "False",
    ''' and the setter takes whatever CBool accepts, such as "true" or "0"; other text throws
    ''' InvalidCastException.
    ''' </summary>
    Public Property EmbedImages() As String
        Get
            Return CStr(Me.m_EmbedImages)
        End Get
        Set(ByVal value As String)
            Me.m_EmbedImages = CBool(value)
        End Set
    End Property

    Public Property WorkingFolder() As String
        Get
            Return Me.m_WorkingFolder
        End Get
        Set(ByVal value As String)
            Me.m_WorkingFolder = value
        End Set
    End Property

    Private Sub AddHTMLTag(ByRef Tag As String, ByVal Value As String, Optional ByRef Attributes As String = "", Optional ByVal IncludeCR As Boolean = False)
        ' With the stylesheet on, ("P", "Hi", "class='title'") gives <P class='title'>Hi</P>; with
        ' it off, the attributes are dropped, and Value is never encoded.
        Me.m_Content.AppendFormat("<{0}{1}>{2}</{0}>{3}", Tag.ToUpper(), IIf(Me.m_IncludeStylesheet, " " & Attributes, ""), Value, IIf(IncludeCR, Environment.NewLine, ""))
    End Sub

    Private Sub OpenHTMLTag(ByRef Tag As String, Optional ByRef Attributes As String = "", Optional ByVal IncludeCR As Boolean = False)
        Me.m_Content.AppendFormat("<{0}{1}>{2}", Tag.ToUpper(), IIf(Me.m_IncludeStylesheet, " " & Attributes, ""), IIf(IncludeCR, Environment.NewLine, ""))
    End Sub

    Private Sub CloseHTMLTag(ByRef Tag As String, Optional ByVal IncludeCR As Boolean = False)
        Me.m_Content.AppendFormat("</{0}>{1}", Tag.ToUpper(), IIf(IncludeCR, Environment.NewLine, ""))
    End Sub

    Private Sub StartNewRow()
        Me.m_Row = New StringBuilder
        Me.m_Row.Append("<TR>")
    End Sub

    Private Sub EndRow()
        Me.m_Row.Append("</TR>")
    End Sub

    Private Sub AppendRow()
        Me.m_Content.Append(Me.m_Row.ToString)
    End Sub

    Private Sub NewCell(ByRef Value As String, Optional ByRef Attributes As String = "")
        Me.m_Row.AppendFormat("<TD{0}>{1}</TD>", IIf(Me.m_IncludeStylesheet, " " & Attributes, ""), Value)
    End Sub

    Public Function GetContent() As String
        ' m_Content is created only in ProduceHTMLGrid, so calling this first throws
        ' NullReferenceException.
        Return Me.m_Content.ToString
    End Function

    Public Sub ProduceHTMLGrid(ByRef Data As ResultsetNET)
        Dim Pageclass, Text As String
        Dim ColNum, Row As Integer
        Dim column As DataColumn
        Dim dr As DataRow
        Dim ErrorX As Exception
        Me.m_Content = New StringBuilder
        Pageclass = ""
        If Data.Title <> "" Then Me.AddHTMLTag("P", Data.Title, "class='title'")

        If Data.Comments <> "" Then Me.AddHTMLTag("P", Data.Comments, "class='comments'")

        Me.OpenHTMLTag("table", "class=IxtaVik cellspacing=0")

        'Table Columns naming and formatting
        ColNum = 1
        Me.StartNewRow()
        For Each column In Data.Columns
            Me.NewCell((Me.HTMLEncode(column.ColumnName)), "class='hd col" & ColNum & "'")
            ColNum = ColNum + 1
        Next
        Me.EndRow()
        Me.AppendRow()

        'Table Rows and cells data and formatting
        Dim innerRows() As String = Nothing
        ' Data rows collect in this array and are joined with CRLF after the loop; with no rows it
        ' stays Nothing and the join is skipped.
        If Data.Rows.Count > 0 Then ReDim innerRows(Data.Rows.Count - 1)
        For Each dr In Data.Rows
            Me.StartNewRow()
            ColNum = 1
            For Each column In Data.Columns
                If IsArray(dr.Item(column)) Then
                    ' A non-empty array is saved as an image in WorkingFolder and linked by an img
                    ' tag; any failure there, or embedding turned off, falls back to
                    ' UtilsNET.ToHex.
                    If Me.m_EmbedImages And UBound(dr.Item(column)) > -1 Then
                        Try
                            Text = "<img src='" & UtilsNET.CreateAndSaveImage(dr.Item(column), Me.m_WorkingFolder) & "' />"
                        Catch ErrorX
                            Text = UtilsNET.ToHex(dr.Item(column))
                        End Try
                    Else
                        Text = UtilsNET.ToHex(dr.Item(column))
                    End If
                Else
                    Text = Me.HTMLEncode(UtilsNET.IsNll(dr.Item(column), ""))
                End If
                ' An empty cell gets one &nbsp;, and each space in a spaces-only cell is replaced,
                ' so three spaces become three &nbsp; entities.
                If Text = "" Then
                    Text = Text & "&nbsp;"
                ElseIf Trim(Text) = "" Then
                    Text = Replace(Text, " ", "&nbsp;")
                End If
                Me.NewCell(Text, "class='dt" & Pageclass & " col" & ColNum & "'")
                ColNum = ColNum + 1
                ' Lets the Windows message loop run between cells so a long grid does not freeze
                ' the UI.
                Application.DoEvents()
            Next
            Me.EndRow()
            innerRows(Row) = Me.m_Row.ToString
            Row = Row + 1
            ' Alternates so the first data row gets class "dt", the second "dt alt", and so on.
            If Pageclass = "" Then
                Pageclass = " alt"
            Else
                Pageclass = ""
            End If
            Application.DoEvents()
        Next
        If innerRows IsNot Nothing Then Me.m_Content.Append(Join(innerRows, vbCrLf))
        Me.CloseHTMLTag("table", True)

        If Data.Footnote <> "" Then Me.AddHTMLTag("p", Data.Footnote, "class='Footnote'")

        Data.Output = Me.m_Content.ToString
    End Sub

    Public Function HTMLEncode(ByRef Text As String) As String
        ' The prefix check ignores case, so "ToHTML:<b>x</b>" returns "<b>x</b>" unescaped,
        ' whatever EncodeHTML says.
        If LCase(Left(Text, 7)) = "tohtml:" Then
            'Do not encode, remove label
            Return Right(Text, Len(Text) - 7)
        ElseIf Not Me.m_EncodeHTML Then
            Return Text
        Else
            ' & is replaced first so the entities added by the later replacements are not escaped
            ' again; "a<b" becomes "a&lt;b".
            Return Replace(Replace(Replace(Replace(Text, "&", "&amp;"), """", "&quot;"), "<", "&lt;"), ">", "&gt;")
        End If
    End Function

End Class
