Option Explicit On

Imports System.IO
Imports zlib

''' <summary>
''' Collects the text blocks of one page's content stream. It keeps an X/Y cursor in points measured
''' up from the bottom of the page. FinalizeStream must run before Stream is read.
''' </summary>
Friend Class PDFStream
    Private Const ModuleName As String = "RenreVan.EXE, PDFStream"

    Private Const LINEBREAK As String = ControlChars.CrLf
    Private m_TextBlocks As New Collection
    Public ParentDocument As PDFDoc
    Public Y As Integer
    Public X As Integer
    Public CurrentTextBlock As PDFTextBlock
    Private m_CompressedStream, m_PlainStream As String
    Private m_CompressedLength, m_PlainLength As Integer

    ''' <summary>
    ''' Deflates the plain stream with zlib at the default level (-1). It turns the bytes back into
    ''' a string with the system default code page so they can be joined into the object text.
    ''' finish() has to run before the length is read, so that the zlib trailer is already written.
    ''' </summary>
    Private Sub CompressStream()
        Dim msStreamToComp As New IO.MemoryStream(Text.Encoding.Default.GetBytes(m_PlainStream))
        Dim msCompressedStream As New IO.MemoryStream
        Dim cOutputZlib As New ZOutputStream(msCompressedStream, -1)

        CopyStream(msStreamToComp, cOutputZlib)
        cOutputZlib.finish()
        m_CompressedLength = CType(msCompressedStream.Length, Integer)

        If m_CompressedLength < 0 Then Throw New System.Exception("Error compressing string")

        m_CompressedStream = Text.Encoding.Default.GetString(msCompressedStream.ToArray)

        msStreamToComp.Close()
        cOutputZlib.Close()
        msCompressedStream.Close()
    End Sub

    ''' <summary>
    ''' Copies in 2000-byte chunks until Read returns 0, then flushes the output.
    ''' </summary>
    Private Sub CopyStream(ByRef input As IO.Stream, ByRef output As IO.Stream)
        Dim bytIO() As Byte = New Byte(1999) {}
        Dim cReadLen As Integer = input.Read(bytIO, 0, 2000)
        While cReadLen > 0
            output.Write(bytIO, 0, cReadLen)
            cReadLen = input.Read(bytIO, 0, 2000)
        End While
        output.Flush()
    End Sub

    ''' <summary>
    ''' Rebuilds the plain text and stores its length less 2, which leaves out the CRLF that
    ''' GenerateStream puts after the last block. It then compresses the text if the document asks
    ''' for it. No return value is assigned, so the result is always 0.
    ''' </summary>
    Public Function FinalizeStream() As Integer
        GenerateStream()

        m_PlainLength = Len(m_PlainStream)
        If m_PlainLength > 1 Then
            m_PlainLength -= 2
        End If

        If ParentDocument.Def.Compress Then
            CompressStream()
        End If

    End Function

    ''' <summary>
    ''' Writes each block's BT..ET text followed by CRLF, in the order the blocks were added.
    ''' </summary>
    Private Sub GenerateStream()
        Dim oTextBlock As PDFTextBlock
        Dim oObject As Object

        m_PlainStream = ""
        For Each oObject In m_TextBlocks
            oTextBlock = CType(oObject, PDFTextBlock)
            m_PlainStream = m_PlainStream & oTextBlock.Content & LINEBREAK
        Next
    End Sub

    ''' <summary>
    ''' Gives the compressed or the plain text depending on the Compress setting. Both are filled
    ''' only by FinalizeStream.
    ''' </summary>
    Public ReadOnly Property Stream() As String
        Get
            If ParentDocument.Def.Compress Then
                Stream = m_CompressedStream
                Exit Property
            End If

            Stream = m_PlainStream
        End Get
    End Property

    Public ReadOnly Property CompressedStream() As String
        Get
            CompressedStream = m_CompressedStream
        End Get
    End Property

    Public ReadOnly Property PlainStream() As String
        Get
            PlainStream = m_PlainStream
        End Get
    End Property

    Public ReadOnly Property CompressedLength() As Integer
        Get
            CompressedLength = m_CompressedLength
        End Get
    End Property

    Public ReadOnly Property PlainLength() As Integer
        Get
            PlainLength = m_PlainLength
        End Get
    End Property

    Public Sub AddTextBlock(ByRef PType As PDFTextBlock.pdfParagraphType)
        Dim oTextBlock As PDFTextBlock

        ' The gap below a header row is not subtracted, so the first grid block starts right under
        ' the header row.
        If CurrentTextBlock Is Nothing = False AndAlso CurrentTextBlock.ParagraphType <> PDFTextBlock.pdfParagraphType.pdfHeaderRow Then
            Y -= CurrentTextBlock.BottomMargin
        End If

        oTextBlock = New PDFTextBlock
        oTextBlock.Init(PType, X, Y, Me)
        m_TextBlocks.Add(oTextBlock)
        CurrentTextBlock = oTextBlock
    End Sub

    Public Sub AddFooter(ByRef Position As String, ByRef Text As String)
        Dim cYPos As Integer

        If ParentDocument.Def.BottomMargin < ParentDocument.Def.FooterFontSize Then
            Err.Raise(50312, "RenreVan.EXE, PDFStream AddFooter", "The bottom margin is too small to add a footer")
        End If
        ' Centers the footer baseline within the bottom margin. For example, BottomMargin 36 and
        ' size 10 give 18 - 3 = 15.
        cYPos = CType(ParentDocument.Def.BottomMargin / 2 - ParentDocument.Def.FooterFontSize / 2 * 0.6, Integer)
        AddFooterHeader(Position, Text, cYPos, PDFTextBlock.pdfParagraphType.pdfPageFooter, ParentDocument.Def.FooterFontSize)
    End Sub

    Public Sub AddHeader(ByRef Position As String, ByRef Text As String)
        Dim cYPos As Integer

        If ParentDocument.Def.TopMargin < ParentDocument.Def.HeaderFontSize Then
            Err.Raise(50313, "RenreVan.EXE, PDFStream AddHeader", "The top margin is too small to add a header")
        End If
        ' Centers the header within the top margin, measured down from the paper top. For example,
        ' 792 - (18 - 3) = 777.
        cYPos = CType(ParentDocument.Def.PaperLength - (ParentDocument.Def.TopMargin / 2 - ParentDocument.Def.HeaderFontSize / 2 * 0.6), Integer)
        AddFooterHeader(Position, Text, cYPos, PDFTextBlock.pdfParagraphType.pdfPageHeader, ParentDocument.Def.HeaderFontSize)
    End Sub

    ''' <summary>
    ''' Position must be exactly "left", "center" or "right". Text width is estimated as Len *
    ''' FontSize * 0.6. For example, centering 20 characters at size 10 on width 612 gives X = 306 -
    ''' 60 = 246. The block is added to the stream but does not become CurrentTextBlock and does not
    ''' move Y.
    ''' </summary>
    Private Sub AddFooterHeader(ByRef Position As String, ByVal Text As String, ByRef YPos As Integer, ByRef PType As PDFTextBlock.pdfParagraphType, ByRef FontSize As Short)
        Dim cXPos As Integer
        Dim oTextBlock As PDFTextBlock
        Dim sText() As String

        With ParentDocument.Def
            If Position = "left" Then
                cXPos = .LeftMargin + 1
            ElseIf Position = "center" Then
                cXPos = CType(.PaperWidth / 2 - Len(Text) * FontSize * 0.6 / 2, Integer)
            ElseIf Position = "right" Then
                cXPos = CType(.PaperWidth - .RightMargin - Len(Text) * FontSize * 0.6, Integer)
            Else
                Err.Raise(50314, "RenreVan.EXE, PDFStream AddFooterHeader", "Invalid Position parameter")
            End If
        End With

        oTextBlock = New PDFTextBlock
        oTextBlock.Init(PType, cXPos, YPos, Me)
        m_TextBlocks.Add(oTextBlock)
        ReDim sText(0)
        sText(0) = Text
        oTextBlock.AppendLine(sText)
    End Sub

    ''' <summary>
    ''' Moves the cursor down only if it stays at or above BottomMargin. Otherwise it returns False
    ''' and leaves Y unchanged.
    ''' </summary>
    Public Function DecrementY(ByRef Interval As Integer) As Boolean
        If Y - Interval < ParentDocument.Def.BottomMargin Then
            DecrementY = False

        Else
            Y -= Interval
            DecrementY = True
        End If
    End Function

    ''' <summary>
    ''' Wraps the value at whole words, except in grid blocks, and adds the lines only if all of
    ''' them fit above BottomMargin. For example, Y 100 with 3 lines at size 10 and margin 72 gives
    ''' 70 &lt; 72, which returns False with nothing added. An empty value returns True.
    ''' </summary>
    Public Function AddText(ByRef Value As String) As Boolean
        Dim sLines() As String

        If Value = "" Then
            AddText = True
            Exit Function
        End If

        sLines = CurrentTextBlock.SplitTextToLines(Value, ParentDocument.Def.LineWidth, CurrentTextBlock.ParagraphType <> PDFTextBlock.pdfParagraphType.pdfGrid)

        If Y - (UBound(sLines) + 1) * CurrentTextBlock.FontSize < ParentDocument.Def.BottomMargin Then
            AddText = False
        Else
            Y -= (UBound(sLines) + 1) * CurrentTextBlock.FontSize
            CurrentTextBlock.AppendLine(sLines)
            AddText = True
        End If
    End Function

End Class
