''' <summary>
''' Tracks a writing cursor over a sheet as grid indices (row and column) and as accumulated offsets
''' (top and left). NextRow moves down, records the row and column it left in LastRow and
''' LastColumn, and returns to column 0 at the left edge. NextColumn moves right along the current
''' row. Offsets grow by sizes divided by the ratios, while the two Get methods multiply by them,
''' and SetBookmark copies the current cursor into the bookmark fields.
''' </summary>
Public Class ExcelPosition
    Private m_Row As Integer
    Private m_Column As Integer
    Private m_LeftPosition As Single
    Private m_TopPosition As Single
    Private m_BookmarkRow As Integer
    Private m_BookmarkColumn As Integer
    Private m_BookmarkLeftPosition As Single
    Private m_BookmarkTopPosition As Single
    Private m_LastColumn As Integer
    Private m_LastRow As Integer
    Private m_DefaultRowHeight As Integer
    Private m_DefaultColumnWidth As Integer
    Private m_ColumnRatio As Single
    Private m_RowRatio As Single

    Public Sub New(ByVal DefaultRowHeight As Integer, ByVal DefaultColumnWidth As Integer, ByVal ColumnRatio As Single, ByVal RowRatio As Single)
        Me.m_ColumnRatio = ColumnRatio
        Me.m_RowRatio = RowRatio
        ' Kept in sheet units, as NextRow and NextColumn take them; they divide by the ratio.
        Me.m_DefaultRowHeight = DefaultRowHeight
        Me.m_DefaultColumnWidth = DefaultColumnWidth
    End Sub

    ''' <summary>
    ''' Multiplies by the column ratio, so a ratio of 0.75 turns 100 pixels into 75.
    ''' </summary>
    Public Function GetWidthInExcelUnits(ByVal Pixels As Single) As Single
        Return Pixels * Me.m_ColumnRatio
    End Function

    Public Function GetHeightInTwips(ByVal Pixels As Single) As Single
        Return Pixels * Me.m_RowRatio
    End Function

    Public ReadOnly Property Row() As Integer
        Get
            Return Me.m_Row
        End Get
    End Property
    Public ReadOnly Property Column() As Integer
        Get
            Return Me.m_Column
        End Get
    End Property

    Public Property TopPosition() As Single
        Get
            Return Me.m_TopPosition
        End Get
        Set(ByVal value As Single)
            Me.m_TopPosition = value
        End Set
    End Property

    Public Property LeftPosition() As Single
        Get
            Return Me.m_LeftPosition
        End Get
        Set(ByVal value As Single)
            Me.m_LeftPosition = value
        End Set
    End Property

    Public Property BookmarkRow() As Integer
        Get
            Return Me.m_BookmarkRow
        End Get
        Set(ByVal value As Integer)
            Me.m_BookmarkRow = value
        End Set
    End Property
    Public Property BookmarkColumn() As Integer
        Get
            Return Me.m_BookmarkColumn
        End Get
        Set(ByVal value As Integer)
            Me.m_BookmarkColumn = value
        End Set
    End Property

    Public Property BookmarkTopPosition() As Single
        Get
            Return Me.m_BookmarkTopPosition
        End Get
        Set(ByVal value As Single)
            Me.m_BookmarkTopPosition = value
        End Set
    End Property

    Public Property BookmarkLeftPosition() As Single
        Get
            Return Me.m_BookmarkLeftPosition
        End Get
        Set(ByVal value As Single)
            Me.m_BookmarkLeftPosition = value
        End Set
    End Property

    Public ReadOnly Property LastColumn() As Integer
        Get
            Return Me.m_LastColumn
        End Get
    End Property
    Public ReadOnly Property LastRow() As Integer
        Get
            Return Me.m_LastRow
        End Get
    End Property

    Public Sub NextRow(Optional ByVal NumberOfRows As Integer = 1, Optional ByVal RowHeight As Integer = -1)
        ' -1 means the default height; any other value, 0 included, is used as given.
        If RowHeight = -1 Then RowHeight = Me.m_DefaultRowHeight
        ' LastRow keeps the row from before the move: at row 3 with NumberOfRows 2, LastRow
        ' becomes 3 and Row becomes 5.
        Me.m_LastRow = Me.m_Row
        Me.m_Row = Me.m_Row + NumberOfRows
        ' Two rows of height 15 with RowRatio 0.75 add 30 / 0.75 = 40 to TopPosition; a zero ratio
        ' makes the Single offset infinite.
        Me.m_TopPosition = Me.m_TopPosition + ((NumberOfRows * RowHeight) / Me.m_RowRatio)
        Me.m_LeftPosition = 0.0!
        ' Column is saved before it is reset, so LastColumn reports how far the row just left had
        ' gone.
        Me.m_LastColumn = Me.m_Column
        Me.m_Column = 0
    End Sub

    Public Sub NextColumn(Optional ByVal NumberOfColumns As Integer = 1, Optional ByVal ColumnWidth As Integer = -1)
        If ColumnWidth = -1 Then ColumnWidth = Me.m_DefaultColumnWidth
        Me.m_Column = Me.m_Column + NumberOfColumns
        ' Three columns of width 20 with ColumnRatio 0.5 add 60 / 0.5 = 120 to LeftPosition;
        ' LastColumn is left unchanged.
        Me.m_LeftPosition = Me.m_LeftPosition + (NumberOfColumns * ColumnWidth) / Me.m_ColumnRatio
    End Sub

    ''' <summary>
    ''' This only takes a snapshot; nothing in this class moves the cursor back to it.
    ''' </summary>
    Public Sub SetBookmark()
        Me.m_BookmarkRow = Me.m_Row
        Me.m_BookmarkColumn = Me.m_Column
        Me.m_BookmarkTopPosition = Me.m_TopPosition
        Me.m_BookmarkLeftPosition = Me.m_LeftPosition
    End Sub
End Class
