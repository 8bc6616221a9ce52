Friend Class PDFDoc

    Const ModuleName As String = "RenreVan.DLL, PDFDoc"
    Const LINEBREAK As String = ChrW(13) & ChrW(10)
    Private m_Content As System.Text.StringBuilder
    Private m_PDFObjects As New Collection
    Private m_CurrentStream As PDFStream

    Public HeaderLine1 As String 'keep track of the header lines for repeat header option
    Public HeaderLine2 As String

    Public Def As New PDFDef
    Private m_Config As CfgNET

    Private m_DocDate As Date 'keeps track of the date the doc was created
    Public PageCount As Integer  'keeps track of the total number of sections

    ''' <summary>
    ''' Reads the configuration in a fixed order: the paper size first, then any explicit PaperWidth
    ''' or PaperLength override, then orientation, margins, per-section font settings and the six
    ''' header/footer slots. Every later layout value comes from Def, so this must run before any
    ''' text is added. A missing or unknown PaperSize raises an error even when PaperWidth and
    ''' PaperLength are both given, because LoadPaperSize runs before the overrides are read.
    ''' </summary>
    Public Sub LoadPDFDefinition(ByRef Config As CfgNET)
        Dim arMargins() As String
        Dim Orientation As String
        Dim PaperWidth As Double
        Dim PaperLength As Double

        ' Kept so that FillHeaderFooter can read the Header and Footer settings without the
        ' configuration being passed again.
        m_Config = Config
        'Paper definition
        LoadPaperSize(m_Config.GetAttributeString("PaperSize"), PaperWidth, PaperLength)
        ' The values from LoadPaperSize, already in points, are only defaults here, so an explicit
        ' PaperWidth or PaperLength replaces the named size.
        PaperWidth = m_Config.GetAttributeDouble("PaperWidth", PaperWidth)
        PaperLength = m_Config.GetAttributeDouble("PaperLength", PaperLength)

        Orientation = m_Config.GetAttributeString("Orientation")
        If Orientation = "" Then
            Orientation = "Portrait"
        End If
        ' Landscape swaps the two dimensions, so Letter at 612 x 792 becomes 792 wide and 612
        ' long, and that width is what LineWidth and the MediaBox use.
        If Orientation = "Portrait" Then
            Def.PaperLength = PaperLength
            Def.PaperWidth = PaperWidth
        ElseIf Orientation = "Landscape" Then
            Def.PaperWidth = PaperLength
            Def.PaperLength = PaperWidth
        Else
            Err.Raise(50301, "RenreVan.DLL, PDFDoc LoadPDFDefinition", "The orientation attribute of the doc element is invalid")
        End If

        Def.SizeToContent = m_Config.GetAttributeBoolean("SizeToContent")                     'indicates if the page width should 'stretch' to match content requirement
        Def.Compress = m_Config.GetAttributeBoolean("Compress")                               'indicates if the data should be compressed with zlib

        'Standard margins
        arMargins = Split(m_Config.GetAttributeString("Margins"), ",")
        Def.TopMargin = LoadMargin(arMargins, 0)
        Def.BottomMargin = LoadMargin(arMargins, 1)
        Def.LeftMargin = LoadMargin(arMargins, 2)
        Def.RightMargin = LoadMargin(arMargins, 3)

        Def.TitleIsBold = m_Config.GetAttributeBoolean("Bold", True, "Title")         'indicates if the title should use a bold font
        Def.TitleFontSize = m_Config.GetAttributeDouble("FontSize", 18, "Title")     'title font size
        Def.TitleBottomMargin = m_Config.GetAttributeDouble("BottomMargin", 10, "Title")

        Def.CommentsIsBold = m_Config.GetAttributeBoolean("Bold", , "Comments")    'indicates if the comment should use a bold font
        Def.CommentsFontSize = m_Config.GetAttributeDouble("Fontsize", 12, "Comments") 'comment font size
        Def.CommentsBottomMargin = m_Config.GetAttributeDouble("BottomMargin", 10, "Comments") 'comment bottom margin

        Def.GridIsBold = m_Config.GetAttributeBoolean("Bold", , "Grid")            'indicates if the grid data should be printed with a bold font
        Def.GridIsHeaderBold = m_Config.GetAttributeBoolean("HeaderBold", True, "Grid") 'indicates if the grid header should be printed with a bold font
        Def.GridFontSize = m_Config.GetAttributeDouble("FontSize", 8, "Grid")              'font size of the grid data
        Def.GridBottomMargin = m_Config.GetAttributeDouble("BottomMargin", 0, "Grid")    'bottom margin for a grid
        Def.GridRepeatHeader = m_Config.GetAttributeBoolean("RepeatHeader", True, "Grid")       'repeat the column names if a line is wrapped on a page

        'footnote definition
        Def.FootnoteIsBold = m_Config.GetAttributeBoolean("Bold", , "Footnote")    'indicates if the footnote should use a bold font
        Def.FootnoteFontSize = m_Config.GetAttributeDouble("FontSize", 6, "Footnote") 'footnote font size
        Def.FootnoteBottomMargin = m_Config.GetAttributeDouble("BottomMargin", 0, "Footnote") 'footnote bottom margin

        'header and footer definition
        Def.HeaderIsBold = m_Config.GetAttributeBoolean("Bold", , "Header")            'indicates if the header and footer should be print as bold
        Def.HeaderFontSize = m_Config.GetAttributeDouble("FontSize", 8, "Header")         'font size for the header
        Def.FooterIsBold = m_Config.GetAttributeBoolean("Bold", , "Footer")
        Def.FooterFontSize = m_Config.GetAttributeDouble("FontSize", 8, "Footer")         'font size for the footer

        ' Each of the six slots gets a display kind and its data, and both stay empty when no
        ' setting names that slot.
        FillHeaderFooter("Header", "left", Def.HeaderLeftDisplay, Def.HeaderLeftData)
        FillHeaderFooter("Header", "center", Def.HeaderCenterDisplay, Def.HeaderCenterData)
        FillHeaderFooter("Header", "right", Def.HeaderRightDisplay, Def.HeaderRightData)
        FillHeaderFooter("Footer", "left", Def.FooterLeftDisplay, Def.FooterLeftData)
        FillHeaderFooter("Footer", "center", Def.FooterCenterDisplay, Def.FooterCenterData)
        FillHeaderFooter("Footer", "right", Def.FooterRightDisplay, Def.FooterRightData)
        ' With a fixed page width the usable line is the paper width minus both margins, for
        ' example Letter portrait with default margins gives 612 - 72 - 72 = 468.
        If Not Def.SizeToContent Then
            Def.LineWidth = Def.PaperWidth - Def.LeftMargin - Def.RightMargin
        End If

    End Sub
    ''' <summary>
    ''' Decides what one header or footer slot shows by checking which setting in the Location group
    ''' names this Slot. Date and time wins over custom text, and custom text wins over page
    ''' numbers, so a slot shows at most one kind. Display and Data are reset first so that a slot
    ''' no setting claims ends up empty.
    ''' </summary>
    Private Sub FillHeaderFooter(ByRef Location As String, ByRef Slot As String, ByRef Display As String, ByRef Data As String)
        Dim strPosition As String

        Display = ""
        Data = ""

        strPosition = Location
        If m_Config.GetAttributeString("DatetimeDisplay", , strPosition) = Slot Then
            Display = "datetime"
            ' The format string is later passed to Date.ToString in PrintHeaderFooter, so it must
            ' be a .NET date format.
            Data = m_Config.GetAttributeString("DatetimeFormat", "MM/dd/yyyy hh:mm", strPosition)
        ElseIf m_Config.GetAttributeString("TextDisplay", , strPosition) = Slot Then
            Display = "customtext"
            Data = m_Config.GetAttributeString("TextContent", , strPosition)
        ElseIf m_Config.GetAttributeString("PageNumbersDisplay", , strPosition) = Slot Then
            Display = "pagenumbers"
            ' %PAGE% and %TOTAL% are the placeholders that PrintHeaderFooter replaces, so the
            ' default renders as " - Page 2 out of 5 - " on page 2 of 5.
            Data = m_Config.GetAttributeString("PageNumbersFormat", " - Page %PAGE% out of %TOTAL% - ", strPosition)
        End If
    End Sub
    ''' <summary>
    ''' Returns the margin at iIndex of the split list, or 72 when the list is too short. An entry
    ''' that is present but not numeric raises an error instead of falling back, and the value is
    ''' converted to Short on assignment.
    ''' </summary>
    Private Function LoadMargin(ByRef arMargins() As String, ByRef iIndex As Short) As Short

        If UBound(arMargins) >= iIndex Then
            If IsNumeric(arMargins(iIndex)) Then
                LoadMargin = arMargins(iIndex)
            Else
                Err.Raise(50302, "RenreVan.DLL, PDFDoc LoadMargin", "The margin attribute of the doc element is invalid")
            End If
        Else
            LoadMargin = 72
        End If

    End Function
    ''' <summary>
    ''' Sets the named paper size in inches and then converts both dimensions to points at 72 per
    ''' inch, so Letter gives 612 x 792 and A4 gives about 595.44 x 841.68.
    ''' </summary>
    Private Sub LoadPaperSize(ByRef SizeName As String, ByRef PaperWidth As Double, ByRef PaperLength As Double)

        Select Case SizeName
            Case "Letter"
                PaperWidth = 8.5
                PaperLength = 11
            Case "Legal"
                PaperWidth = 8.5
                PaperLength = 14
            Case "Executive"
                PaperWidth = 7.25
                PaperLength = 10.5
            Case "A4"
                PaperWidth = 8.27
                PaperLength = 11.69
            Case "A5"
                PaperWidth = 5.83
                PaperLength = 8.27
            Case "B5"
                PaperWidth = 7.17
                PaperLength = 10.12
            Case "Folio"
                PaperWidth = 8.5
                PaperLength = 13
            Case "A6"
                PaperWidth = 4.13
                PaperLength = 5.83
            Case Else
                Err.Raise(50300, "RenreVan.DLL, PDFDoc LoadPaperSize", "The papersize attribute of the doc element is invalid or missing. Possible values are: Letter, Legal, Executive, A4, A5, A6, and Folio.")
        End Select

        ' The conversion runs after the Select, so any value set in a Case is in points when it
        ' reaches the caller.
        PaperWidth = PaperWidth * 72
        PaperLength = PaperLength * 72

    End Sub
    ''' <summary>
    ''' Every line written to the output ends in CR LF, which the offsets recorded in
    ''' FinalizeDocument count as part of the text.
    ''' </summary>
    Private Sub AddLine(ByRef Line As String)
        m_Content.Append(Line & LINEBREAK)
    End Sub

    Public ReadOnly Property Content As String
        Get
            Content = m_Content.ToString
        End Get
    End Property

    ''' <summary>
    ''' Expands one header or footer slot and writes it onto the page stream. Date slots are
    ''' formatted from m_DocDate, and page number slots get the current page and PageCount put in.
    ''' An empty TextType means the slot is unused and nothing is written. A Component other than
    ''' "header" or "footer" is ignored.
    ''' </summary>
    Private Sub PrintHeaderFooter(ByRef Stream As PDFStream, ByRef Text As String, ByRef TextType As String, ByRef Component As String, ByRef Position As String, ByRef CurrentPage As Integer)
        If TextType = "" Then Exit Sub

        Select Case TextType
            Case "datetime"
                ' Text is reassigned here, which is why the caller wraps each Def value in
                ' parentheses, so only a copy changes and the stored format stays the same for the
                ' next page.
                Text = m_DocDate.ToString(Text)
            Case "pagenumbers"
                Text = Replace(Text, "%PAGE%", CurrentPage)
                Text = Replace(Text, "%TOTAL%", PageCount)
        End Select

        If Component = "header" Then
            Stream.AddHeader(Position, Text)
        ElseIf Component = "footer" Then
            Stream.AddFooter(Position, Text)
        End If

    End Sub

    ''' <summary>
    ''' Builds the finished PDF text in Content. It stamps headers and footers on each content
    ''' stream and adds one page object per stream. It then fills in the page tree, adds the catalog
    ''' and writes every object with a cross-reference table and trailer. All objects must exist
    ''' before the writing loop, because their offsets are recorded as they are appended.
    ''' </summary>
    Public Sub FinalizeDocument()
        ' Date and time slots show this moment, the time the document is finalized.
        m_DocDate = Now
        Dim arPageIDs() As Short
        Dim iPage As Short
        Dim iContent As Short
        Dim iPageSection As Integer
        Dim iLength As Integer
        Dim vObject As Object
        Dim PDFObj As PDFObject
        Dim strKids As String
        Dim strXREF As String

        ' A document with no sections still gets one page carrying a comment paragraph, so the
        ' page tree is never empty.
        If PageCount = 0 Then
            Me.StartNewSection()
            Me.StartObject(PDFTextBlock.pdfParagraphType.pdfComment, "(query produced no results)")
        End If

        For Each vObject In m_PDFObjects
            PDFObj = CType(vObject, PDFObject)
            If PDFObj.PDFStreamObj IsNot Nothing Then
                ' Only content objects carry a stream, so this counter numbers pages 1, 2, 3 in
                ' collection order, which is the order they were created.
                iPageSection += 1
                With PDFObj
                    Me.PrintHeaderFooter(.PDFStreamObj, (Def.HeaderLeftData), (Def.HeaderLeftDisplay), "header", "left", iPageSection)
                    Me.PrintHeaderFooter(.PDFStreamObj, (Def.HeaderCenterData), (Def.HeaderCenterDisplay), "header", "center", iPageSection)
                    Me.PrintHeaderFooter(.PDFStreamObj, (Def.HeaderRightData), (Def.HeaderRightDisplay), "header", "right", iPageSection)
                    Me.PrintHeaderFooter(.PDFStreamObj, (Def.FooterLeftData), (Def.FooterLeftDisplay), "footer", "left", iPageSection)
                    Me.PrintHeaderFooter(.PDFStreamObj, (Def.FooterCenterData), (Def.FooterCenterDisplay), "footer", "center", iPageSection)
                    Me.PrintHeaderFooter(.PDFStreamObj, (Def.FooterRightData), (Def.FooterRightDisplay), "footer", "right", iPageSection)
                End With
            End If
        Next

        For Each vObject In m_PDFObjects
            PDFObj = CType(vObject, PDFObject)
            If PDFObj.PDFStreamObj IsNot Nothing Then
                PDFObj.PDFStreamObj.FinalizeStream()
                'add stream header
                With PDFObj
                    .AddToContent("<<")
                    If Def.Compress Then
                        .AddToContent("/Length " & (.PDFStreamObj.CompressedLength + 2))
                        .AddToContent("/Filter/FlateDecode")
                    Else
                        .AddToContent("/Length " & (.PDFStreamObj.PlainLength + 2))
                    End If
                    .AddToContent(">>")
                End With
                ' The page object made next has to reference this content object, so its ID is
                ' saved before PDFObj is reused.
                iContent = PDFObj.ID

                'add the corresponding page
                PDFObj = NewPDFObject(PDFObject.pdfObjectType.pdfPage)
                With PDFObj
                    .AddToContent("<<")
                    .AddToContent("/Type /Page")
                    .AddToContent("/Parent " & GetID(PDFObject.pdfObjectType.pdfPages) & " 0 R")
                    .AddToContent("/Resources " & GetID(PDFObject.pdfObjectType.pdfResource) & " 0 R")
                    .AddToContent("/Contents " & iContent & " 0 R")
                    .AddToContent(">>")
                End With
                m_PDFObjects.Add(PDFObj)
            End If
        Next

        ' Every page object is collected in creation order, and the Kids list joins them, so pages
        ' 8 and 10 become "8 0 R 10 0 R".
        arPageIDs = GetIDs(PDFObject.pdfObjectType.pdfPage)
        strKids = ""

        For iPage = LBound(arPageIDs) To UBound(arPageIDs)
            If strKids = "" Then
                strKids = arPageIDs(iPage) & " 0 R"
            Else
                strKids = strKids & " " & arPageIDs(iPage) & " 0 R"
            End If
        Next

        ' The Pages object was created empty during initialization and gets its dictionary only
        ' now, once every page ID is known.
        PDFObj = GetPDFObject(PDFObject.pdfObjectType.pdfPages)
        With PDFObj
            .AddToContent("<<")
            .AddToContent("/Type /Pages")
            .AddToContent("/Kids [" & strKids & "]")
            ' The upper bound of the zero-based ID array plus one is the number of page objects.
            .AddToContent("/Count " & (UBound(arPageIDs) + 1))
            ' Every page shares one MediaBox in points, for example "[0 0 612 792]" for Letter
            ' portrait.
            .AddToContent("/MediaBox [0 0 " & Def.PaperWidth & " " & Def.PaperLength & "]")
            .AddToContent(">>")
        End With


        PDFObj = NewPDFObject(PDFObject.pdfObjectType.pdfCatalog)
        With PDFObj
            .AddToContent("<<")
            .AddToContent("/Type /Catalog")
            .AddToContent("/Pages " & GetID(PDFObject.pdfObjectType.pdfPages) & " 0 R")
            .AddToContent(">>")
        End With
        m_PDFObjects.Add(PDFObj)

        'at this point all ID should have been assigned

        AddLine("%PDF-1.3")
        AddLine("%‰ÃˆÃ")

        strXREF = ""
        strXREF = strXREF & "xref" & LINEBREAK
        ' The table has one entry more than the object count because of the free entry 0. A
        ' one-page document has nine objects: six from initialization, then the content, page and
        ' catalog. That gives "0 10" here and /Size 10 in the trailer.
        strXREF = strXREF & "0 " & (m_PDFObjects.Count + 1) & LINEBREAK
        strXREF = strXREF & "0000000000 65535 f" & LINEBREAK 'first position

        ' Each entry records the output length just before its object is appended, and objects are
        ' written in collection order. This matches the IDs only because each ID was set to the
        ' collection count plus one when the object was made.
        For Each vObject In m_PDFObjects
            iLength = m_Content.Length
            ' The offset is padded with zeros to ten digits, so 1234 is written as "0000001234".
            strXREF = strXREF & New String("0"c, 10 - Len(CStr(iLength))) & iLength & " 00000 n" & LINEBREAK
            PDFObj = CType(vObject, PDFObject)
            AddLine(PDFObj.Content)
        Next


        ' The length is taken before the table is appended, so startxref points at the "xref"
        ' keyword.
        iLength = m_Content.Length
        m_Content.Append(strXREF)

        AddLine("trailer")
        AddLine("<<")
        AddLine("/Size " & (m_PDFObjects.Count + 1))
        AddLine("/Root " & GetID(PDFObject.pdfObjectType.pdfCatalog) & " 0 R")
        AddLine("/Info " & GetID(PDFObject.pdfObjectType.pdfHeader) & " 0 R")
        AddLine(">>")

        AddLine("startxref")
        AddLine(CStr(iLength))

        m_Content.Append("%%EOF")

    End Sub
    ''' <summary>
    ''' IDs come from the current collection count plus one. The caller must therefore add each new
    ''' object to m_PDFObjects before creating the next one, or two objects would get the same ID.
    ''' </summary>
    Private Function NewPDFObject(ByRef PDFType As PDFObject.pdfObjectType) As PDFObject
        Dim NewObject As New PDFObject
        With NewObject
            .ID = m_PDFObjects.Count + 1
            .ObjectType = PDFType
        End With
        NewPDFObject = NewObject
    End Function
    ''' <summary>
    ''' Creates the fixed objects in order: the info object, the encoding, the fonts F1 (Courier)
    ''' and F2 (Courier-Bold), the resources and the empty page tree. These get IDs 1 to 6, and
    ''' content streams start at 7.
    ''' </summary>
    Private Sub InitializeDocument()
        Dim iEncoding As Short
        Dim iFont1 As Short
        Dim iFont2 As Short
        Dim PDFObj As PDFObject

        PDFObj = NewPDFObject(PDFObject.pdfObjectType.pdfHeader)
        With PDFObj
            .AddToContent("<<")
            .AddToContent("/CreationDate (D:" & Now.ToString("yyyyMMddHHmmss") & ")")
            .AddToContent("/Creator (created with SqlAnswersMail)")
            .AddToContent(">>")
        End With
        m_PDFObjects.Add(PDFObj)

        PDFObj = NewPDFObject(PDFObject.pdfObjectType.pdfEncoding)
        With PDFObj
            .AddToContent("<<")
            .AddToContent("/Type /Encoding")
            .AddToContent("/BaseEncoding /WinAnsiEncoding")
            .AddToContent(">>")
        End With
        m_PDFObjects.Add(PDFObj)
        ' Both fonts reference this encoding by ID, so it has to be created before them.
        iEncoding = PDFObj.ID

        PDFObj = NewPDFObject(PDFObject.pdfObjectType.pdfFont)
        With PDFObj
            .AddToContent("<<")
            .AddToContent("/Type /Font")
            .AddToContent("/Subtype /Type1")
            .AddToContent("/Name /F1")
            .AddToContent("/Encoding " & iEncoding & " 0 R")

            .AddToContent("/BaseFont /Courier")

            .AddToContent(">>")
        End With
        m_PDFObjects.Add(PDFObj)
        iFont1 = PDFObj.ID

        PDFObj = NewPDFObject(PDFObject.pdfObjectType.pdfFont)
        With PDFObj
            .AddToContent("<<")
            .AddToContent("/Type /Font")
            .AddToContent("/Subtype /Type1")
            .AddToContent("/Name /F2")
            .AddToContent("/Encoding " & iEncoding & " 0 R")
            .AddToContent("/BaseFont /Courier-Bold")

            .AddToContent(">>")
        End With
        m_PDFObjects.Add(PDFObj)
        iFont2 = PDFObj.ID

        PDFObj = NewPDFObject(PDFObject.pdfObjectType.pdfResource)
        With PDFObj
            .AddToContent("<<")
            .AddToContent("/ProcSet [ /PDF  /Text ]")
            ' The resource dictionary maps the names /F1 and /F2 to the two font objects.
            .AddToContent("/Font << /F1 " & iFont1 & " 0 R  /F2 " & iFont2 & " 0 R >>")
            .AddToContent(">>")
        End With
        m_PDFObjects.Add(PDFObj)

        'The pages definition object
        PDFObj = NewPDFObject(PDFObject.pdfObjectType.pdfPages)
        m_PDFObjects.Add(PDFObj)


    End Sub
    ''' <summary>
    ''' The fixed objects are created here, so every document starts with the same six objects
    ''' before any section is added.
    ''' </summary>
    Public Sub New()
        InitializeDocument()
        m_Content = New System.Text.StringBuilder

    End Sub
    ''' <summary>
    ''' Returns the IDs of all objects of the given type in collection order, growing the array by
    ''' one for each match.
    ''' </summary>
    Private Function GetIDs(ByRef PDFType As PDFObject.pdfObjectType) As Short()
        Dim ID() As Short
        Dim cID As Short
        For Each vObject As Object In m_PDFObjects
            Dim PDFObj As PDFObject = CType(vObject, PDFObject)
            If PDFObj.ObjectType = PDFType Then
                ReDim Preserve ID(cID)
                ID(cID) = PDFObj.ID
                cID += 1
            End If
        Next

        GetIDs = ID
    End Function
    ''' <summary>
    ''' Returns the ID of the first object of the given type and raises an error when there is none.
    ''' Types created once, such as the page tree or catalog, therefore resolve to a single object.
    ''' </summary>
    Private Function GetID(ByRef PDFType As PDFObject.pdfObjectType) As Short
        For Each vObject As Object In m_PDFObjects
            Dim PDFObj As PDFObject = CType(vObject, PDFObject)
            If PDFObj.ObjectType = PDFType Then
                Return PDFObj.ID
            End If
        Next
        Err.Raise(50200, "RenreVan.DLL, PDFDoc, GetID", "ID for object type " & CInt(PDFType) & " not found ")
    End Function
    ''' <summary>
    ''' Works like GetID but returns the object itself, so the caller can add content to it.
    ''' </summary>
    Private Function GetPDFObject(ByRef PDFType As PDFObject.pdfObjectType) As PDFObject
        For Each vObject As Object In m_PDFObjects
            Dim PDFObj As PDFObject = CType(vObject, PDFObject)
            If PDFObj.ObjectType = PDFType Then
                Return PDFObj
            End If
        Next
        Err.Raise(50201, "RenreVan.DLL, PDFDoc, GetPDFObject", "PDFObject for object type " & CInt(PDFType) & " not found ")
        GetPDFObject = Nothing

    End Function
    ''' <summary>
    ''' The first section opens a new page. Later sections first try to move 40 units down on the
    ''' current page, and a new page starts only when DecrementY reports False.
    ''' </summary>
    Public Sub StartNewSection()
        If m_CurrentStream Is Nothing Then
            m_CurrentStream = CreateNewStream()
        Else
            With m_CurrentStream
                If Not .DecrementY(40) Then
                    m_CurrentStream = CreateNewStream()
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Each content object owns one stream and becomes one page in FinalizeDocument. Like
    ''' NewPDFObject, its ID is the collection count plus one, so the object is added right after it
    ''' is made.
    ''' </summary>
    Private Function CreateNewStream() As PDFStream
        Dim PDFObj As New PDFObject
        Dim Stream As PDFStream
        With PDFObj
            .ID = m_PDFObjects.Count + 1
            .ObjectType = PDFObject.pdfObjectType.pdfContent

            Stream = .AddStream(Me)

        End With
        m_PDFObjects.Add(PDFObj)
        CreateNewStream = Stream
    End Function

    ''' <summary>
    ''' Opens a new paragraph of the given type on the current page, optionally with its first text.
    ''' A stream must already exist, so StartNewSection has to be called first.
    ''' </summary>
    Public Sub StartObject(ByRef PType As PDFTextBlock.pdfParagraphType, Optional ByRef Text As String = "")
        m_CurrentStream.AddTextBlock(PType)
        If Text <> "" Then
            AddText(Text)
        End If
    End Sub
    Public Sub AddText(ByRef Text As String)
        If Text = "" Then Exit Sub

        Dim arText() As String
        ReDim arText(0)
        arText(0) = Text

        Dim iText As Integer
        For iText = LBound(arText) To UBound(arText)
            ' When the current page cannot take the text, the paragraph moves to a new page. For
            ' grids with RepeatHeader set, the saved header lines go on the new page first, and
            ' then the same paragraph type is reopened and the text is added again.
            If Not m_CurrentStream.AddText(arText(iText)) Then
                ' The type is read before the stream is replaced, because the new stream does not
                ' yet have a current text block.
                Dim ParagraphType As PDFTextBlock.pdfParagraphType = m_CurrentStream.CurrentTextBlock.ParagraphType
                m_CurrentStream = CreateNewStream()
                If ParagraphType = PDFTextBlock.pdfParagraphType.pdfGrid And Def.GridRepeatHeader Then
                    If HeaderLine1 <> "" Then
                        m_CurrentStream.AddTextBlock(PDFTextBlock.pdfParagraphType.pdfHeaderRow)
                        m_CurrentStream.AddText(HeaderLine1)
                    End If
                    If HeaderLine2 <> "" Then
                        m_CurrentStream.AddTextBlock(PDFTextBlock.pdfParagraphType.pdfHeaderRow)
                        m_CurrentStream.AddText(HeaderLine2)
                    End If
                End If
                m_CurrentStream.AddTextBlock(ParagraphType)
                m_CurrentStream.AddText(arText(iText))
            End If
        Next iText
    End Sub
End Class
