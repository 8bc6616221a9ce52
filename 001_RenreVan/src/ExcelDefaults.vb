''' <summary>
''' Carries one set of default cell formatting: bold and italic flags, foreground and background
''' colours held as strings, a font size and a font name. Values come in through the constructor and
''' can be changed through the matching properties, and the class only holds them.
''' </summary>
Public Class ExcelDefaults
    Private m_Bold As Boolean
    Private m_Italic As Boolean
    Private m_ForeColor As String
    Private m_BackColor As String
    Private m_FontSize As Double
    Private m_FontName As String

    Public Property Bold() As Boolean
        Get
            Return Me.m_Bold
        End Get
        Set(ByVal value As Boolean)
            Me.m_Bold = value
        End Set
    End Property

    Public Property Italic() As Boolean
        Get
            Return Me.m_Italic
        End Get
        Set(ByVal value As Boolean)
            Me.m_Italic = value
        End Set
    End Property

    Public Property ForeColor() As String
        Get
            Return Me.m_ForeColor
        End Get
        Set(ByVal value As String)
            Me.m_ForeColor = value
        End Set
    End Property

    Public Property BackColor() As String
        Get
            Return Me.m_BackColor
        End Get
        Set(ByVal value As String)
            Me.m_BackColor = value
        End Set
    End Property

    Public Property FontName() As String
        Get
            Return Me.m_FontName
        End Get
        Set(ByVal value As String)
            Me.m_FontName = value
        End Set
    End Property

    Public Property FontSize() As Double
        Get
            Return Me.m_FontSize
        End Get
        Set(ByVal value As Double)
            Me.m_FontSize = value
        End Set
    End Property

    ''' <summary>
    ''' Arguments go straight into the fields without any checks, so an empty colour or a zero font
    ''' size is stored as given.
    ''' </summary>
    Public Sub New(ByVal Bold As Boolean, ByVal Italic As Boolean, ByVal ForeColor As String, ByVal BackColor As String, ByVal FontSize As Double, ByVal FontName As String)
        Me.m_Bold = Bold
        Me.m_Italic = Italic
        Me.m_ForeColor = ForeColor
        Me.m_BackColor = BackColor
        Me.m_FontSize = FontSize
        Me.m_FontName = FontName
    End Sub
End Class
