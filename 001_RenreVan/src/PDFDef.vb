''' <summary>
''' Only public fields, with no constructor or checks, so a new instance starts with zero margins
''' and sizes, False flags and Nothing strings until the caller sets each one.
''' </summary>
Friend Class PDFDef

    ''' <summary>
    ''' Margins are Short while the paper dimensions below are Integer, and nothing here checks
    ''' their range.
    ''' </summary>
    Public TopMargin As Short
    Public BottomMargin As Short
    Public LeftMargin As Short
    Public RightMargin As Short
    Public PaperWidth As Integer
    Public PaperLength As Integer
    Public SizeToContent As Boolean ' When printing a grid, if the paper size is going to exceed the paper length, increase paperlength to fit all data on one piece of paper.
    Public Compress As Boolean ' Compress the PDF file

    ''' <summary>
    ''' Unlike the point-based Short font sizes, this width is an Integer in twips.
    ''' </summary>
    Public LineWidth As Integer ' Line width in twips
    Public TitleIsBold As Boolean
    Public TitleFontSize As Short ' In Points
    Public TitleBottomMargin As Short ' Space after all the title lines

    Public CommentsIsBold As Boolean ' Print acknowledge comments in boldface
    Public CommentsFontSize As Short ' In Points
    Public CommentsBottomMargin As Short

    Public GridIsBold As Boolean ' Print all grid details in boldface
    ''' <summary>
    ''' Independent of GridIsBold, and nothing here stops both from being True at once.
    ''' </summary>
    Public GridIsHeaderBold As Boolean ' Print just the grid header in boldface
    Public GridFontSize As Short ' In Points
    Public GridBottomMargin As Short
    Public GridRepeatHeader As Boolean ' If true, the grid header will be repeated if it moves to a new page
    Public FootnoteIsBold As Boolean
    Public FootnoteFontSize As Short ' In Points
    Public FootnoteBottomMargin As Short

    ' Define Header and footer items ... there are both left justified, centered and right justified textboxes
    ' so there are 3 sets of header and footer items ...
    Public HeaderLeftDisplay As String
    ''' <summary>
    ''' Each position pairs a Display string with a Data string, and all of them stay Nothing unless
    ''' assigned.
    ''' </summary>
    Public HeaderLeftData As String
    Public HeaderCenterDisplay As String
    Public HeaderCenterData As String
    Public HeaderRightDisplay As String
    Public HeaderRightData As String

    Public FooterLeftDisplay As String
    Public FooterLeftData As String
    Public FooterCenterDisplay As String
    Public FooterCenterData As String
    Public FooterRightDisplay As String
    Public FooterRightData As String
    ''' <summary>
    ''' Header and footer bold and size settings are kept apart from the title, comment, grid and
    ''' footnote groups.
    ''' </summary>
    Public FooterIsBold As Boolean
    Public FooterFontSize As Short
    Public HeaderIsBold As Boolean
    Public HeaderFontSize As Short

End Class
