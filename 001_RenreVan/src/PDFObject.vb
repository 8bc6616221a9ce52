Option Strict On
Option Explicit On

''' <summary>
''' Keeps one numbered PDF indirect object: its dictionary text, built up through AddToContent, and
''' an optional page content stream that Content writes between "stream" and "endstream".
''' </summary>
Friend Class PDFObject
    Public ID As Short
    Public ObjectType As pdfObjectType
    Private m_Content As String
    Private Const LINEBREAK As String = ControlChars.CrLf
    Public PDFStreamObj As PDFStream

    ''' <summary>
    ''' Builds "ID 0 obj", the stored text, any stream section and "endobj". When compression is on,
    ''' an extra CRLF follows the stream data before "endstream", because the compressed bytes do
    ''' not end with the CRLF that GenerateStream appends to plain text.
    ''' </summary>
    Public ReadOnly Property Content() As String
        Get
            Dim sResult As String
            Dim sStreamObj As String
            Dim sBreak As String

            sResult = CStr(ID) & " 0 obj" & LINEBREAK
            sResult = sResult & m_Content & LINEBREAK

            sBreak = ""
            If PDFStreamObj Is Nothing = False Then
                If PDFStreamObj.ParentDocument.Def.Compress Then sBreak = LINEBREAK

                sStreamObj = "stream" & ControlChars.CrLf
                sStreamObj = sStreamObj & PDFStreamObj.Stream & sBreak
                sStreamObj = sStreamObj & "endstream" & ControlChars.CrLf
                sResult = sResult & sStreamObj
            End If

            Content = sResult & "endobj"
        End Get
    End Property

    ''' <summary>
    ''' Counts bytes using ASCII encoding, so each character counts as one byte, and returns the
    ''' count as a decimal string.
    ''' </summary>
    Public ReadOnly Property Length() As String
        Get
            Dim bytFile() As Byte
            Dim sTempContent As String

            sTempContent = Content

            If sTempContent = "" Then
                Length = CStr(0)
                Exit Property
            End If

            bytFile = System.Text.Encoding.ASCII.GetBytes(sTempContent)
            Length = CStr(UBound(bytFile) + 1)
        End Get
    End Property

    ''' <summary>
    ''' Joins entries with CRLF, so the first value gets no leading break.
    ''' </summary>
    Public Sub AddToContent(ByRef Value As String)
        If m_Content = "" Then
            m_Content = Value
        Else
            m_Content = m_Content & LINEBREAK & Value
        End If
    End Sub

    Public Enum pdfObjectType
        pdfCatalog
        pdfPage
        pdfPages
        pdfContent
        pdfFont
        pdfHeader
        pdfEncoding
        pdfResource
    End Enum

    ''' <summary>
    ''' Replaces any existing stream, adds one to the document's page count and puts the cursor at
    ''' the left margin and the top of the writable area. For example, PaperLength 792 and TopMargin
    ''' 36 give Y = 756.
    ''' </summary>
    Public Function AddStream(ByRef Document As PDFDoc) As PDFStream
        PDFStreamObj = New PDFStream
        PDFStreamObj.ParentDocument = Document
        PDFStreamObj.X = Document.Def.LeftMargin
        PDFStreamObj.Y = Document.Def.PaperLength - Document.Def.TopMargin
        Document.PageCount += 1

        AddStream = PDFStreamObj
    End Function

End Class
