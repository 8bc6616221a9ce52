Imports GemBox.Spreadsheet

''' <summary>
''' Extends a DataTable with title, footnote and comments text for a result set.
''' </summary>
Public Class ResultsetNET
    Inherits DataTable

    Public Title As String
    Public Footnote As String
    Public Comments As String

    Public Output As String

    Public Sub GenerateOutput(ByVal GridType As String)

    End Sub

End Class
