Option Strict On
Option Explicit On

''' <summary>
''' Represents one BT/ET text object. Its font, size, leading and the gap below it come from the
''' document definition, chosen by paragraph type.
''' </summary>
Friend Class PDFTextBlock
    Public Font As String
    Public FontSize, Lead, BottomMargin As Short
    Private Const LINEBREAK As String = ControlChars.CrLf
    Public ParentStream As PDFStream
    Public X, Y As Integer
    Private m_Content As String
    Public ParagraphType As pdfParagraphType

    Public Enum pdfParagraphType
        pdfTitle
        pdfHeaderRow
        pdfGrid
        pdfComment
        pdfFootnote
        pdfPageFooter
        pdfPageHeader
    End Enum

    ''' <summary>
    ''' F2 is used when the type's bold flag is set, otherwise F1. Titles and comments lead by
    ''' size+2, footnotes by size+1, the rest by size. Page headers and footers leave no gap below.
    ''' </summary>
    Public Sub Init(ByRef PType As pdfParagraphType, ByRef Xc As Integer, ByRef Yc As Integer, ByRef Stream As PDFStream)
        X = Xc
        Y = Yc
        ParentStream = Stream

        With ParentStream.ParentDocument.Def
            Select Case PType
                Case pdfParagraphType.pdfTitle
                    If .TitleIsBold Then Font = "F2" Else Font = "F1"
                    FontSize = .TitleFontSize
                    Lead = CType(.TitleFontSize + 2, Short)
                    BottomMargin = .TitleBottomMargin

                Case pdfParagraphType.pdfHeaderRow
                    If .GridIsHeaderBold Then Font = "F2" Else Font = "F1"
                    FontSize = .GridFontSize
                    Lead = .GridFontSize
                    BottomMargin = .GridBottomMargin

                Case pdfParagraphType.pdfGrid
                    If .GridIsBold Then Font = "F2" Else Font = "F1"
                    FontSize = .GridFontSize
                    Lead = .GridFontSize
                    BottomMargin = .GridBottomMargin

                Case pdfParagraphType.pdfComment
                    If .CommentsIsBold Then Font = "F2" Else Font = "F1"
                    FontSize = .CommentsFontSize
                    Lead = CType(.CommentsFontSize + 2, Short)
                    BottomMargin = .CommentsBottomMargin

                Case pdfParagraphType.pdfFootnote
                    If .FootnoteIsBold Then Font = "F2" Else Font = "F1"
                    FontSize = .FootnoteFontSize
                    Lead = CType(.FootnoteFontSize + 1, Short)
                    BottomMargin = .FootnoteBottomMargin

                Case pdfParagraphType.pdfPageFooter
                    If .FooterIsBold Then Font = "F2" Else Font = "F1"
                    FontSize = .FooterFontSize
                    Lead = .FooterFontSize
                    BottomMargin = 0

                Case pdfParagraphType.pdfPageHeader
                    If .HeaderIsBold Then Font = "F2" Else Font = "F1"
                    FontSize = .HeaderFontSize
                    Lead = .HeaderFontSize
                    BottomMargin = 0
            End Select
        End With

        ParagraphType = PType
    End Sub

    ''' <summary>
    ''' Turns LineWidth in points into a character count at 0.6 * FontSize per character. For
    ''' example, 540 at size 10 gives Int(540/6) = 90 characters. A LineWidth of 0 returns the text
    ''' unsplit.
    ''' </summary>
    Public Function SplitTextToLines(ByVal sText As String, ByVal LineWidth As Integer, Optional ByRef WholeWords As Boolean = False) As String()
        Dim cLines As Integer
        Dim sTemp() As String = Nothing
        Dim sChar As String
        Dim sLine As String
        Dim ii As Integer

        If LineWidth = 0 Then
            ReDim sTemp(0)
            sTemp(0) = sText
            SplitTextToLines = sTemp
            Exit Function

        End If

        cLines = 0
        ' A width narrower than one character still takes one, so the text is always consumed.
        LineWidth = Math.Max(1, CType(Int(LineWidth / (FontSize * 0.6)), Integer))

        Do While Len(sText) > 0
            'if linewidth is greater than the length of the string
            '   no line breaks are needed
            sLine = Left(sText, LineWidth)

            ' Text shorter than the width becomes the last line.
            If LineWidth > Len(sText) Then
                sText = ""
            Else
                ' Cuts back to the last space or hyphen, which stays at the end of the line. For
                ' example, "abc def" at width 5 gives "abc d", then "abc ". With no break
                ' character the cut is made at the full width.
                If WholeWords Then
                    For ii = Len(sLine) To 1 Step -1
                        sChar = Mid(sLine, ii, 1)
                        If sChar = " " Or sChar = "-" Then
                            sLine = Left(sLine, ii)
                            Exit For
                        End If
                    Next
                End If

                ' Drops the characters already placed on sLine.
                sText = Right(sText, Len(sText) - Len(sLine))
            End If

            ReDim Preserve sTemp(cLines)
            sTemp(cLines) = sLine

            cLines += 1
        Loop
        SplitTextToLines = sTemp
    End Function

    ''' <summary>
    ''' Backslashes are doubled first so the escapes added later are not doubled again. CRLF pairs
    ''' become two spaces before a lone CR becomes \r. Parentheses are escaped so they can't end the
    ''' PDF literal string. The caller's variable is changed too, because it is passed ByRef.
    ''' </summary>
    Public Function EscapeText(ByRef Text As String) As String
        Text = Replace(Text, "\", "\\")
        Text = Replace(Text, LINEBREAK, Space(Len(LINEBREAK)))
        Text = Replace(Text, vbCr, "\r")
        Text = Replace(Text, vbTab, "\t")
        Text = Replace(Text, vbBack, "\b")
        Text = Replace(Text, vbFormFeed, "\f")
        Text = Replace(Text, "(", "\(")
        Text = Replace(Text, ")", "\)")

        EscapeText = Text
    End Function

    ''' <summary>
    ''' Sets the font (Tf), moves to X,Y (Td) and sets the leading (TL). Each stored line begins
    ''' with T*, which moves down one leading first, so the first line sits one leading below Y.
    ''' </summary>
    Public ReadOnly Property Content() As String
        Get
            Dim sResult As String

            sResult = ""
            sResult = sResult & "BT" & LINEBREAK
            sResult = sResult & "/" & Font & " " & CStr(FontSize) & " Tf" & LINEBREAK
            sResult = sResult & X & " " & Y & " Td" & LINEBREAK
            sResult = sResult & CStr(Lead) & " TL" & LINEBREAK
            sResult = sResult & m_Content
            sResult = sResult & "ET"

            Content = sResult
        End Get
    End Property

    ''' <summary>
    ''' Escapes each line and appends "T* (...) Tj". With SizeToContent, PaperWidth grows to the
    ''' widest escaped line plus both margins. For example, 100 characters at size 10 with margins
    ''' of 36 give 672.
    ''' </summary>
    Public Sub AppendLine(ByRef arLines() As String)
        Dim ii As Short
        Dim sLine As String

        For ii = CType(LBound(arLines), Short) To CType(UBound(arLines), Short)
            sLine = EscapeText(arLines(ii))
            m_Content = m_Content & "T* (" & sLine & ") Tj" & LINEBREAK

            With ParentStream.ParentDocument.Def
                If .SizeToContent AndAlso (.PaperWidth < Len(sLine) * (FontSize * 0.6) + .RightMargin + .LeftMargin) Then
                    .PaperWidth = CType(Len(sLine) * (FontSize * 0.6) + .RightMargin + .LeftMargin, Integer)
                End If
            End With
        Next
    End Sub


End Class
