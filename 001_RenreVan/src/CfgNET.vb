''' <summary>
''' Loads an XML configuration file into a DataSet and reads typed attribute values from it,
''' reloading whenever the file's write time changes. ReadXml infers tables from the elements and
''' columns from their attributes, and the getters read only the first row of the chosen table. The
''' typed getters all go through GetAttributeString, which calls LoadConfig on first use or after
''' the file changes, and then convert and check the text. CfgsNET builds seven of these readers
''' under one root folder and loads each one the first time its property is read.
''' </summary>
Public Class CfgNET
    Inherits DataSet
    Private m_DefaultElement As String
    Private m_DefaultPath As String
    Private m_IsReady As Boolean = False
    ''' <summary>
    ''' Write time of the file at the last successful load, compared against the file's current
    ''' write time before every lookup.
    ''' </summary>
    Private m_LastModifiedDate As DateTime
    Private m_CfgID As String

    Public Property DefaultPath() As String
        Get
            Return Me.m_DefaultPath
        End Get
        Set(ByVal value As String)
            Me.m_DefaultPath = value
        End Set
    End Property

    Public Property CfgID() As String
        Get
            Return Me.m_CfgID
        End Get
        Set(ByVal value As String)
            Me.m_CfgID = value
        End Set
    End Property

    Public Sub New(ByVal CfgID As String, ByVal DefaultElement As String, ByVal BasePath As String)
        MyBase.New()
        Me.m_CfgID = CfgID
        Me.m_DefaultElement = DefaultElement
        ' Built once from the arguments, so BasePath "Root" and CfgID "PDF" give
        ' "Root\PDFDefinitions\defaultPDF.xml"; changing CfgID later does not rebuild it.
        Me.m_DefaultPath = String.Format("{0}\{1}Definitions\default{1}.xml", BasePath, Me.m_CfgID)
    End Sub

    Public Property IsReady() As Boolean
        Get
            Return Me.m_IsReady
        End Get
        Set(ByVal value As Boolean)
            ' Any assignment, True included, clears the flag; only LoadConfig sets it to True.
            Me.m_IsReady = False ' Allows to force a reload
        End Set
    End Property

    Public Sub LoadConfig()
        ' Clear empties the rows but keeps the tables, so a reload does not stack new rows on top
        ' of the old ones.
        Me.Clear()
        Try
            Me.ReadXml(Me.m_DefaultPath)
            ' The flag and timestamp are set only after ReadXml succeeds; a failed read jumps
            ' straight to the Catch.
            Me.m_IsReady = True
            Me.m_LastModifiedDate = GetLastModified()
        Catch ex As Exception
            ' The caught exception becomes one raised error, code vbObjectError + 1000, carrying
            ' the file path and the inner message.
            Err.Raise(vbObjectError + 1000, "LoadConfig", "Error loading the config file for " & Me.m_DefaultPath & ". Error: " & ex.Message)
        End Try

    End Sub

    Private Function GetLastModified() As DateTime
        Dim fi As New System.IO.FileInfo(Me.m_DefaultPath)
        Return fi.LastWriteTime
    End Function

    Public Function GetAttributeString(ByRef AttrName As String, Optional ByRef DefaultValue As String = "", Optional ByRef Path As String = "", Optional ByRef Decrypt As Boolean = False) As String
        ' Or does not short-circuit, so the file's write time is read on every call and edits are
        ' picked up without a restart.
        If Not Me.IsReady Or GetLastModified() <> Me.m_LastModifiedDate Then Me.LoadConfig()
        ' Path is ByRef, so when the caller passes an empty variable, that variable is set to the
        ' default element name.
        If Path = "" Then Path = Me.m_DefaultElement
        If Not Me.Tables.Contains(Path) Then Err.Raise(vbObjectError + 1001, "GetAttributeString", "Configuration element not found: " & Path & ".")
        Dim CfgColumn As DataColumn
        Dim CfgSection As DataTable = Me.Tables.Item(Path)
        Dim Value As String
        If Not CfgSection.Columns.Contains(AttrName) Then Err.Raise(vbObjectError + 1002, "GetAttributeString", "Configuration attribute not found: " & Path & "." & AttrName & ".")
        CfgColumn = CfgSection.Columns.Item(AttrName)
        ' Only row 0 is read; a table with no rows yields DefaultValue, which is never decrypted.
        If CfgSection.Rows.Count > 0 Then
            If Decrypt Then
                Value = UtilsNET.DecryptString(CfgSection.Rows.Item(0).Item(CfgColumn).ToString())
            Else
                Value = CfgSection.Rows.Item(0).Item(CfgColumn).ToString()
            End If
        Else
            Value = DefaultValue
        End If
        Return Value
    End Function

    Public Function GetAttributeDouble(ByRef AttrName As String, Optional ByRef DefaultValue As Double = 0, Optional ByRef Path As String = "", Optional ByRef Decrypt As Boolean = False) As Double
        ' Passing "" as the default makes an empty table and an empty stored value both come back
        ' as "" and map to DefaultValue.
        Dim Value As String = Me.GetAttributeString(AttrName, "", Path, Decrypt)
        If Value = "" Then
            Return DefaultValue
        ElseIf Not IsNumeric(Value) Then
            ' "12.5" passes IsNumeric and returns 12.5, while "abc" raises code 1003.
            Err.Raise(vbObjectError + 1003, "GetAttributeDouble", "Attribute " & AttrName & " has an invalid value")
        Else
            Return CDbl(Value)
        End If
    End Function

    Public Function GetAttributeDate(ByRef AttrName As String, Optional ByRef DefaultValue As Date = #1/1/1900#, Optional ByRef Path As String = "", Optional ByRef Decrypt As Boolean = False) As Date
        Dim Value As String = Me.GetAttributeString(AttrName, "", Path, Decrypt)
        If Value = "" Then
            Return DefaultValue
        ElseIf Not IsDate(Value) Then
            ' IsDate and CDate follow the current culture's date formats, so the same text can
            ' parse on one machine and raise code 1004 on another.
            Err.Raise(vbObjectError + 1004, "GetAttributeDate", "Attribute " & AttrName & " has an invalid value")
        Else
            Return CDate(Value)
        End If
    End Function

    Public Function GetAttributeBoolean(ByRef AttrName As String, Optional ByRef DefaultValue As Boolean = False, Optional ByRef Path As String = "", Optional ByRef Decrypt As Boolean = False) As Boolean
        Dim Value As String = Me.GetAttributeString(AttrName, "", Path, Decrypt)
        If Value = "" Then
            Return DefaultValue
        ElseIf Not (IsNumeric(Value) Or LCase(Value) = "false" Or LCase(Value) = "true") Then
            Err.Raise(vbObjectError + 1005, "GetAttributeBoolean", "Attribute " & AttrName & " has an invalid value")
        ElseIf Value = "1" Or LCase(Value) = "true" Then
            Return True
        Else
            Return False
        End If
    End Function

End Class

''' <summary>
''' Holds one CfgNET per output type under a shared root folder and hands each one out loaded.
''' </summary>
Public Class CfgsNET
    Private m_ConfigRoot As String
    Private m_Pdf As CfgNET
    Private m_Xls As CfgNET
    Private m_Doc As CfgNET
    Private m_Txt As CfgNET
    Private m_Csv As CfgNET
    Private m_Conn As CfgNET
    Private m_Html As CfgNET

    Public Sub New(ByVal ConfigRoot As String)
        Me.m_ConfigRoot = ConfigRoot
        ' The first argument names the definitions folder and file, and the second is the table
        ' read when no Path is given; Html uses the CSS files.
        Me.m_Pdf = New CfgNET("PDF", "Doc", Me.m_ConfigRoot)
        Me.m_Xls = New CfgNET("XLS", "Format", Me.m_ConfigRoot)
        Me.m_Doc = New CfgNET("DOC", "Format", Me.m_ConfigRoot)
        Me.m_Txt = New CfgNET("TEXT", "Doc", Me.m_ConfigRoot)
        Me.m_Csv = New CfgNET("CSV", "Doc", Me.m_ConfigRoot)
        Me.m_Conn = New CfgNET("CONN", "Doc", Me.m_ConfigRoot)
        Me.m_Html = New CfgNET("CSS", "Definitions", Me.m_ConfigRoot)
    End Sub

    Private Sub AssertConfig(ByRef Cfg As CfgNET)
        ' Loads only when the reader is not ready; later edits to the file are caught by the
        ' getters' timestamp check, not here.
        If Not Cfg.IsReady Then Cfg.LoadConfig()
    End Sub

    Public ReadOnly Property Pdf() As CfgNET
        Get
            ' The file is loaded on the first read of the property, so a missing file raises here
            ' rather than in the constructor.
            AssertConfig(Me.m_Pdf)
            Return Me.m_Pdf
        End Get
    End Property

    Public ReadOnly Property Xls() As CfgNET
        Get
            AssertConfig(Me.m_Xls)
            Return Me.m_Xls
        End Get
    End Property

    Public ReadOnly Property Doc() As CfgNET
        Get
            AssertConfig(Me.m_Doc)
            Return Me.m_Doc
        End Get
    End Property

    Public ReadOnly Property Txt() As CfgNET
        Get
            AssertConfig(Me.m_Txt)
            Return Me.m_Txt
        End Get
    End Property

    Public ReadOnly Property Csv() As CfgNET
        Get
            AssertConfig(Me.m_Csv)
            Return Me.m_Csv
        End Get
    End Property

    Public ReadOnly Property Conn() As CfgNET
        Get
            AssertConfig(Me.m_Conn)
            Return Me.m_Conn
        End Get
    End Property

    Public ReadOnly Property Html() As CfgNET
        Get
            AssertConfig(Me.m_Html)
            Return Me.m_Html
        End Get
    End Property

End Class
