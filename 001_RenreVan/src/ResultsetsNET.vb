Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Threading
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Drawing

''' <summary>
''' Extends DataSet so that each SQL batch result becomes one ResultsetNET table, and runs
''' connecting, executing and rendering on a background thread. After ConfigManager is set,
''' InitDataAccess must run first; it picks the provider and builds one connection plus three
''' commands that share it. The Begin methods check state, create a new worker thread and hand it to
''' BeginThread. Each worker ends by marshalling EndThread onto the Caller form through BeginInvoke;
''' EndThread raises the completion events and, after a query or a connection change, runs the
''' metadata SQL. Rendering goes through PreOutput, one Produce*Grid call per table and PostOutput,
''' which leaves the result in Output or OutputString.
''' </summary>
Public Class ResultsetsNET
    Inherits DataSet

#Region " Member Variables "
    'Constants
    Private Const MAXEXCELROWS As Integer = 65536 'Maximum number of rows for a 2003 xls
    ''' <summary>
    ''' Caps the hex text written for a binary value in one spreadsheet cell; Left() cuts longer hex
    ''' strings to this many characters.
    ''' </summary>
    Private Const MAXEXCELCELLLENGTH As Int16 = 1024
    ''' <summary>
    ''' Printed in PDF grids in place of binary values; its length of 21 characters also sets the
    ''' header padding of such columns.
    ''' </summary>
    Private Const NODISPLAY As String = "(cannot be displayed)"

    'Data Access
    Private m_SQL As String
    ''' <summary>
    ''' Single connection shared by all three command objects below; InitDataAccess chooses its
    ''' concrete type.
    ''' </summary>
    Private m_Conn As Data.Common.DbConnection
    Private m_Cmd As Data.Common.DbCommand          'DbCommand object used for Exec
    Private m_MetaCmd As Data.Common.DbCommand      'DbCommand object used for MetaSQL
    Private m_AdHocCmd As Data.Common.DbCommand     'DbCommand object used for adhoc interactions (like Intellisense)
    ''' <summary>
    ''' Kept in a field rather than a local so EndThread can close it on the UI thread if the worker
    ''' stops mid-fetch.
    ''' </summary>
    Private m_Reader As Data.Common.DbDataReader    'DbDataReader object used to return the dataset
    ''' <summary>
    ''' Only one worker is tracked at a time; ValidateThread refuses to replace it while it is
    ''' alive.
    ''' </summary>
    Private m_Thread As System.Threading.Thread     'Thread object used to execute SQL
#End Region
#Region " Properties "
    ''' <summary>
    ''' Form whose BeginInvoke carries messages and the end-of-thread callback back to the UI
    ''' thread; the worker methods call BeginInvoke on it, so it must be set through InitCaller or
    ''' Caller before any Begin call.
    ''' </summary>
    Private m_Caller As System.Windows.Forms.Form
    Private m_Action As String 'Describes what type of task is being performed (usually connect, execute cancel, etc.)
    Private m_LastError As String
    Private m_Status As String = "Idle" 'Status represent what was returned from the last method> Idle, Busy, Error, Cancelled
    Private m_RowsReturned As Integer
    Private m_RecordsAffected As Integer
    Private m_DBMessage As String
    Private m_TotalRows As Integer 'Holds the total rows returned by all queries
    ''' <summary>
    ''' Holds a PDFDoc, RTF or ExcelFile while rendering; for Excel, PostOutput replaces it with the
    ''' xls bytes.
    ''' </summary>
    Private m_Output As Object 'Holds the result of rendering the current resultset
    ''' <summary>
    ''' Filled by PostOutput for HTML, Text, CSV, PDF and Word; stays empty for Excel.
    ''' </summary>
    Private m_OutputString As String 'Holds the output if applicable

    'Config Fields
    Private m_CurrentCfg As CfgNET
    Private m_ConfigManager As CfgsNET

    ''' <summary>
    ''' Set by BeginThread and cleared by EndThread, so it stays True until the marshalled callback
    ''' has run on the UI thread.
    ''' </summary>
    Private m_IsBusy As Boolean
    ''' <summary>
    ''' Polled by ExecuteSQL between rows and between result sets; Cancel sets it and BeginThread
    ''' resets it.
    ''' </summary>
    Private m_Cancelled As Boolean 'Flag used to cancel a current process

    Private m_LastActionStartTime As DateTime ' Used to calculate action duration
    Private m_LastActionDuration As TimeSpan ' Used to calculate action duration

    'Preview
    Private m_MetaSQL As String 'Query used to generate metadata
    ''' <summary>
    ''' Replaced only when the metadata query returns rows; an empty result leaves the previous
    ''' table in place.
    ''' </summary>
    Private m_MetaData As DataTable 'Contains metadata of last executed SQL (for both tables and columns)
    ''' <summary>
    ''' When non-empty at the end of ExecuteSQL, output is rendered on the same worker thread right
    ''' after the query.
    ''' </summary>
    Private m_GridType As String 'Current execution options, which includes output options

    ''' <summary>
    ''' Rows are matched to result tables through a QueryNum column that holds the 1-based position
    ''' of the table.
    ''' </summary>
    Private m_ResultsetMeta As DataTable 'Holds the header, comments and footnote for the resultsets
    Private m_WorkingFolder As String 'Hold the path to the working folder

    'Utility Fields
    Private m_MaxLenDS As DataSet 'Holds the max column length in all tables currently in scope

    ''' <summary>
    ''' Placed into a regular expression without escaping, so characters such as a period or plus
    ''' act as pattern syntax.
    ''' </summary>
    Private m_BatchSeparator As String 'Batch separator used to split the SQL
#End Region
#Region " Methods "

    ''' <summary>
    ''' Delegates are created once and reused for every BeginInvoke call the worker threads make.
    ''' </summary>
    Private EndThreadCall As New EndThreadDelegate(AddressOf EndThread)
    Private SendDBMessageCall As New SendDBMessageDelegate(AddressOf SendDBMessage)
    Private SendDBErrorCall As New SendDBErrorDelegate(AddressOf SendDBError)

    ''' <summary>
    ''' Must be called after ConfigManager is assigned, since the last line reads the command
    ''' timeout from its Conn settings. An unrecognized type matches no case and leaves the fields
    ''' as they were before the call.
    ''' </summary>
    Public Sub InitDataAccess(ByVal ConnectionType As String)
        'Initializes the Driver and interaction classes
        Select Case ConnectionType
            ' Built-in providers are constructed directly; the remaining cases load their provider
            ' assembly by partial name at run time, so it need not be referenced at build time.
            Case "SqlClient"
                m_Conn = New SqlConnection
                m_Cmd = New SqlCommand
                m_MetaCmd = New SqlCommand
                m_AdHocCmd = New SqlCommand
            Case "Odbc"
                m_Conn = New OdbcConnection
                m_Cmd = New OdbcCommand
                m_MetaCmd = New OdbcCommand
                m_AdHocCmd = New OdbcCommand
            Case "OleDb"
                m_Conn = New OleDbConnection
                m_Cmd = New OleDbCommand
                m_MetaCmd = New OleDbCommand
                m_AdHocCmd = New OleDbCommand
            Case "OracleClient"
                Try
                    ' LoadWithPartialName returns Nothing rather than throwing when the assembly
                    ' cannot be found, hence the explicit check.
                    Dim oracleAsm As System.Reflection.Assembly = System.Reflection.Assembly.LoadWithPartialName("System.Data.OracleClient")
                    If oracleAsm Is Nothing Then Throw New Exception("Cannot create System.Data.OracleClient")
                    m_Conn = CType(oracleAsm.CreateInstance("System.Data.OracleClient.OracleConnection"), Data.Common.DbConnection)
                    If m_Conn Is Nothing Then Throw New Exception("Cannot create System.Data.OracleClient.OracleConnection")
                    m_Cmd = CType(oracleAsm.CreateInstance("System.Data.OracleClient.OracleCommand"), Data.Common.DbCommand)
                    If m_Cmd Is Nothing Then Throw New Exception("Cannot create System.Data.OracleClient.OracleCommand")
                    m_MetaCmd = CType(oracleAsm.CreateInstance("System.Data.OracleClient.OracleCommand"), Data.Common.DbCommand)
                    m_AdHocCmd = CType(oracleAsm.CreateInstance("System.Data.OracleClient.OracleCommand"), Data.Common.DbCommand)
                Catch ex As Exception
                    ' Any failure inside the block is rethrown with a provider-specific prefix, so
                    ' the caller gets one plain Exception whichever step failed.
                    Throw New Exception("Unable to initialize one of the Oracle Client classes:" & ex.Message)
                End Try
            Case "Connector/Net 5.0"
                Try
                    Dim mySqlAsm As System.Reflection.Assembly = System.Reflection.Assembly.LoadWithPartialName("MySql.Data")
                    If mySqlAsm Is Nothing Then Throw New Exception("Cannot create MySql.Data")
                    m_Conn = CType(mySqlAsm.CreateInstance("MySql.Data.MySqlClient.MySqlConnection"), Data.Common.DbConnection)
                    If m_Conn Is Nothing Then Throw New Exception("Cannot create MySql.Data.MySqlClient.MySqlConnection")
                    m_Cmd = CType(mySqlAsm.CreateInstance("MySql.Data.MySqlClient.MySqlCommand"), Data.Common.DbCommand)
                    If m_Cmd Is Nothing Then Throw New Exception("Cannot create MySql.Data.MySqlClient.MySqlCommand")
                    m_MetaCmd = CType(mySqlAsm.CreateInstance("MySql.Data.MySqlClient.MySqlCommand"), Data.Common.DbCommand)
                    m_AdHocCmd = CType(mySqlAsm.CreateInstance("MySql.Data.MySqlClient.MySqlCommand"), Data.Common.DbCommand)
                Catch ex As Exception
                    Throw New Exception("Unable to initialize one of the MySql Data classes:" & ex.Message)
                End Try
            Case "IBM .NET Data Provider"
                Try
                    Dim db2Asm As System.Reflection.Assembly = System.Reflection.Assembly.LoadWithPartialName("IBM.Data.DB2")
                    If db2Asm Is Nothing Then Throw New System.Exception("Cannot create IBM.Data.DB2")
                    m_Conn = CType(db2Asm.CreateInstance("IBM.Data.DB2.DB2Connection"), Data.Common.DbConnection)
                    If m_Conn Is Nothing Then Throw New Exception("Cannot create IBM.Data.DB2.DB2Connection")
                    m_Cmd = CType(db2Asm.CreateInstance("IBM.Data.DB2.DB2Command"), Data.Common.DbCommand)
                    If m_Cmd Is Nothing Then Throw New Exception("Cannot create IBM.Data.DB2.DB2Command")
                    m_MetaCmd = CType(db2Asm.CreateInstance("IBM.Data.DB2.DB2Command"), Data.Common.DbCommand)
                    m_AdHocCmd = CType(db2Asm.CreateInstance("IBM.Data.DB2.DB2Command"), Data.Common.DbCommand)
                Catch ex As System.Exception
                    Throw New System.Exception("Unable to initialize one of the IBM DB2 classes:" & ex.Message)
                End Try
        End Select

        'Connect and Command
        m_Cmd.Connection = m_Conn
        ' All three commands are bound to the same connection object, so the metadata and ad hoc
        ' queries use whatever state the main command left on it.
        m_MetaCmd.Connection = m_Conn
        m_AdHocCmd.Connection = m_Conn
        ' Only the main command gets the configured timeout. The Double read from config is
        ' converted to the Integer property and defaults to 0, which in ADO.NET means no limit.
        m_Cmd.CommandTimeout = m_ConfigManager.Conn.GetAttributeDouble("CommandTimeout", 0, "", False)


    End Sub

    ''' <summary>
    ''' Same effect as setting the Caller property.
    ''' </summary>
    Public Sub InitCaller(ByVal Caller As System.Windows.Forms.Form)
        'Used for updating calling form with what is supposed to be async status
        m_Caller = Caller
    End Sub

#End Region
#Region " Properties "

    Public ReadOnly Property IsConnected() As Boolean
        'True if object has a valid connection handle and connection to the source
        Get
            ' Reports False both before InitDataAccess has run and whenever the provider says the
            ' connection is not open.
            If m_Conn Is Nothing OrElse m_Conn.State <> ConnectionState.Open Then Return False
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Raised from EndThread after a successful open and also after a successful close.
    ''' </summary>
    Public Event IsConnectedChanged()

    Public ReadOnly Property IsBusy() As Boolean
        'Indicates whether the object is working
        Get
            Return m_IsBusy
        End Get
    End Property
    Public Event IsBusyChanged()

    ''' <summary>
    ''' True once ExecuteSQL has added at least one result table.
    ''' </summary>
    Public ReadOnly Property HasData() As Boolean
        'True if dataset exists
        Get
            If Me.Tables Is Nothing Or Me.Tables.Count = 0 Then Return False
            Return True
        End Get
    End Property

    Public Property ConfigManager() As CfgsNET
        'Configuration Manager object, used to pass user option and settings to the dataset
        Get
            Return m_ConfigManager
        End Get
        Set(ByVal Value As CfgsNET)
            m_ConfigManager = Value
        End Set
    End Property

    Public ReadOnly Property Action() As String
        'Contains a description of the last function held by the object
        Get
            Return m_Action
        End Get
    End Property

    ''' <summary>
    ''' Raises ActionChanged right away; DoEvents then lets the form repaint, since BeginThread,
    ''' EndThread and Cancel call this on the UI thread.
    ''' </summary>
    Private Sub UpdateAction(ByVal Text As String)
        m_Action = Text
        RaiseEvent ActionChanged()
        Application.DoEvents() 'Force refresh on UI
    End Sub
    Public Event ActionChanged()

    Public ReadOnly Property Status() As String
        'Current status on the object just before and after a function exceutes
        Get
            Return m_Status
        End Get
    End Property
    Private Sub UpdateStatus(ByVal Text As String)
        m_Status = Text
        RaiseEvent StatusChanged()
        Application.DoEvents() 'Force refresh on UI
    End Sub
    Public Event StatusChanged()

    Public ReadOnly Property LastError() As String
        Get
            Return m_LastError
        End Get
    End Property

    ''' <summary>
    ''' Unlike SendDBError, this also pumps the message loop; BeginThread clears m_LastError
    ''' directly, without raising this event.
    ''' </summary>
    Private Sub UpdateLastError(ByVal Text As String)
        m_LastError = Text
        RaiseEvent LastErrorChanged()
        Application.DoEvents() 'Force refresh on UI
    End Sub
    Public Event LastErrorChanged()

    ''' <summary>
    ''' Reads and writes go straight to the connection object, so InitDataAccess must run before
    ''' either accessor is used.
    ''' </summary>
    Public Property ConnectionString() As String
        'Holds the string used to connect to the source
        Get
            Return m_Conn.ConnectionString
        End Get
        Set(ByVal Value As String)
            m_Conn.ConnectionString = Value
        End Set
    End Property
    Public Property SQL() As String
        'Holds the current SQL
        Get
            Return m_SQL
        End Get
        Set(ByVal Value As String)
            m_SQL = Value
        End Set
    End Property

    Public ReadOnly Property LastActionStartTime() As DateTime
        'Holds the start time for the last activity
        Get
            Return m_LastActionStartTime
        End Get
    End Property
    Public Event LastActionStartTimeChanged()

    ''' <summary>
    ''' Computed on each read, so it keeps growing while an action runs, and after it ends, until
    ''' the next BeginThread resets the start time.
    ''' </summary>
    Public ReadOnly Property CurrentActionDuration() As TimeSpan
        'Elapsed time between LastActionStartTime and current time
        Get
            Return Now.Subtract(m_LastActionStartTime)
        End Get
    End Property

    ''' <summary>
    ''' Set in EndThread from the start time recorded by BeginThread.
    ''' </summary>
    Public ReadOnly Property LastActionDuration() As TimeSpan
        'Holds the duration of the last activity
        Get
            Return m_LastActionDuration
        End Get
    End Property
    Public Event LastActionDurationChanged()


    Public Property MetaSQL() As String
        'Holds SQL used to dynamically generate metadata for the current dataset
        Get
            Return m_MetaSQL
        End Get
        Set(ByVal Value As String)
            m_MetaSQL = Value
        End Set
    End Property
    Public ReadOnly Property MetaData() As DataTable
        'Holds the resultdset created by the metadata SQL
        Get
            Return m_MetaData
        End Get
    End Property
    Public Event MetaDataGenerated()

    Public ReadOnly Property GridType() As String
        'Holds the last grid type requested to be built
        Get
            Return m_GridType
        End Get
    End Property

    ''' <summary>
    ''' GenerateOutput reads the QueryNum, Title, Comments and Footnote columns of this table.
    ''' </summary>
    Public Property ResultsetMeta() As DataTable
        Get
            Return m_ResultsetMeta
        End Get
        Set(ByVal Value As DataTable)
            m_ResultsetMeta = Value
        End Set
    End Property

    Public ReadOnly Property OutputString() As String
        'Holds the output previously generated with GenerateOutput
        Get
            Return m_OutputString
        End Get

    End Property
    Public ReadOnly Property Output() As Object
        'Holds the output previously generated with GenerateOutput
        Get
            Return m_Output
        End Get
    End Property
    Public Event OutputGenerated()
    Public Event QueryCompleted()

    Public Property Caller() As System.Windows.Forms.Form
        Get
            Return m_Caller
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            m_Caller = Value
        End Set
    End Property

    Public Property WorkingFolder() As String
        'Holds the path to the working folder for all generated grid contents
        Get
            Return m_WorkingFolder
        End Get
        Set(ByVal Value As String)
            m_WorkingFolder = Value
        End Set
    End Property


    ''' <summary>
    ''' Row count of the most recent result set only; TotalRows holds the running sum.
    ''' </summary>
    Public ReadOnly Property RowsReturned() As Integer
        Get
            Return m_RowsReturned
        End Get
    End Property
    Public Event RowsReturnedChanged()

    ''' <summary>
    ''' Keeps the value from the last result that reported affected records; ExecuteSQL does not
    ''' reset it at the start of a run.
    ''' </summary>
    Public ReadOnly Property RecordsAffected() As Integer
        'Returns the number of records affected by the last action
        Get
            Return m_RecordsAffected
        End Get
    End Property
    ''' <summary>
    ''' Raised from the worker thread, so handlers run off the UI thread.
    ''' </summary>
    Public Event RecordsEffectedChanged()

    Public ReadOnly Property DBMessage() As String
        'Messages sent by the database as it is executing br can return various information.
        'They can also contain errors, but aren't necessarily errors.
        Get
            Return m_DBMessage
        End Get
    End Property
    Public Event DBMessageChanged()

    ''' <summary>
    ''' Reset to 0 at the start of each ExecuteSQL and summed across all result sets.
    ''' </summary>
    Public ReadOnly Property TotalRows() As Integer
        'Total number of rows currently held in the dataset.
        Get
            Return m_TotalRows
        End Get
    End Property

    ''' <summary>
    ''' A line holding only this text ends a batch; an empty value sends the whole SQL as a single
    ''' batch.
    ''' </summary>
    Public Property BatchSeparator() As String
        'Single line defining the batch separator used to divide SQL in subsets and execute them atomically.
        Get
            Return m_BatchSeparator
        End Get
        Set(ByVal Value As String)
            m_BatchSeparator = Value
        End Set
    End Property
#End Region
#Region " Private Methods "
    ''' <summary>
    ''' Passed from worker threads to EndThread to choose the final status text and the events to
    ''' raise.
    ''' </summary>
    Private Enum ThreadStatuses As Integer
        Success = 0
        Failure = 1
        Cancelled = 2
    End Enum

    ''' <summary>
    ''' Runs on the caller's thread: it resets error and cancel state, raises the Action, Status and
    ''' start-time events, then starts the worker. IsBusyChanged comes only after Start, so the
    ''' worker may already be running. Passing Arg needs a thread built on a method that takes one
    ''' parameter; none of the Begin methods here passes one.
    ''' </summary>
    Private Sub BeginThread(ByRef WorkerThread As Thread, ByVal Action As String, Optional ByVal Arg As String = "")
        'Start and updates thread tracking fields
        m_LastError = ""
        m_IsBusy = True
        m_Cancelled = False
        UpdateAction(Action)
        UpdateStatus("Busy")
        ' The start time is set after the status events, so StatusChanged handlers still see the
        ' previous start time.
        m_LastActionStartTime = Now
        RaiseEvent LastActionStartTimeChanged()
        If Arg = "" Then
            WorkerThread.Start()
        Else
            WorkerThread.Start(Arg)
        End If

        RaiseEvent IsBusyChanged()

    End Sub
    Private Delegate Sub EndThreadDelegate(ByVal ThreadStatus As ThreadStatuses, ByVal Message As String)
    ''' <summary>
    ''' Runs on the UI thread through CallEndThread. On success Message is a tag (Query, Output or
    ''' Connection) that selects the events; on failure it is the error text.
    ''' </summary>
    Private Sub EndThread(ByVal ThreadStatus As ThreadStatuses, ByVal Message As String)
        'Performs cleanup, update status and thread tracking fields
        m_LastActionDuration = Now.Subtract(m_LastActionStartTime)
        RaiseEvent LastActionDurationChanged()


        'Close any open reader. This is necessary if the thread is aborted.
        If Not m_Reader Is Nothing AndAlso Not m_Reader.IsClosed Then
            ' The reader is closed before the success branch runs ExecuteMetaSQL on the same
            ' connection.
            Try
                m_Reader.Close()
            Catch 'Ignore any errors
            End Try
        End If

        ' A metadata query that fails after a run or an open is reported as the run's error, and
        ' busy is still cleared below.
        Try
            Select Case ThreadStatus
                Case ThreadStatuses.Success
                    UpdateStatus("Idle")
                    Select Case Message
                        Case "Query"
                            RaiseEvent QueryCompleted()
                            ' Metadata is refreshed synchronously on the UI thread, after
                            ' QueryCompleted handlers have run.
                            ExecuteMetaSQL()
                        Case "Output"
                            RaiseEvent OutputGenerated()
                        ' Opening and closing both report this tag, so handlers must read IsConnected;
                        ' after a close, ExecuteMetaSQL returns at once because the connection is not
                        ' open.
                        Case "Connection"
                            RaiseEvent IsConnectedChanged()
                            ExecuteMetaSQL()
                    End Select
                Case ThreadStatuses.Failure
                    UpdateStatus("Error")
                    ' An empty message keeps the previous LastError, such as text set by SendDBError
                    ' during the batch.
                    If Message <> "" Then UpdateLastError(Message)
                Case ThreadStatuses.Cancelled
                    UpdateStatus("Cancelled")
            End Select
        Catch ex As Exception
            UpdateStatus("Error")
            UpdateLastError(ex.Message)
        End Try

        ' Busy is cleared last, so IsBusyChanged handlers see the final Status and LastError.
        m_IsBusy = False
        UpdateAction("")
        RaiseEvent IsBusyChanged()

    End Sub
    ''' <summary>
    ''' Only sets a flag, and only ExecuteSQL polls it; opening, closing and output generation run
    ''' to completion regardless.
    ''' </summary>
    Public Sub Cancel()
        'Signals that the active thread is to be cancelled.
        If Not m_Thread.IsAlive Then Return
        m_Cancelled = True
        UpdateAction("Cancelling...")

    End Sub
    ''' <summary>
    ''' Queues EndThread on the UI thread without waiting for it; EndThread runs only when a Caller
    ''' is set.
    ''' </summary>
    Private Sub CallEndThread(ByVal Status As ThreadStatuses, ByVal Message As String)
        If Not m_Caller Is Nothing Then
            ' BeginInvoke takes the delegate's arguments as an object array, in the order of
            ' EndThreadDelegate's parameters.
            Dim ThreadArgs(1) As Object
            ThreadArgs(0) = Status
            ThreadArgs(1) = Message
            m_Caller.BeginInvoke(EndThreadCall, ThreadArgs)
        End If
    End Sub
#End Region
#Region " Thread Based "
    ''' <summary>
    ''' Validation runs on the calling thread, so a missing connection string or a live worker
    ''' throws here before any thread starts.
    ''' </summary>
    Public Sub BeginOpen(Optional ByVal ConnString As String = "")
        'Opens a database connection and starts a thread to populate metadata.
        If ConnString <> "" Then Me.ConnectionString = ConnString

        ValidateConnection()
        ValidateThread()

        m_Thread = New Thread(AddressOf OpenConnection)
        ' Marked as background so a hanging open does not keep the process alive; the close and
        ' execute threads are not marked this way.
        m_Thread.IsBackground = True
        BeginThread(m_Thread, "Opening Connection")

    End Sub

    Public Sub BeginClose()
        'Starts a thread to close and dispose the current connection
        ValidateThread()

        m_Thread = New Thread(AddressOf CloseConnection)
        BeginThread(m_Thread, "Closing Connection")

    End Sub

    ''' <summary>
    ''' An empty Query or GridType keeps the previous value; a non-empty GridType makes the worker
    ''' render output once the query is done.
    ''' </summary>
    Public Sub BeginExecute(Optional ByVal Query As String = "", Optional ByVal GridType As String = "")
        'Executes current SQL. If a query is passed it becomes the current SQL.
        If Query <> "" Then m_SQL = Query
        If GridType <> "" Then m_GridType = GridType

        ValidateConnection()
        ValidateCommand()
        ValidateThread()

        m_Thread = New Thread(AddressOf ExecuteSQL)
        BeginThread(m_Thread, "Executing Command")


    End Sub

    ''' <summary>
    ''' Worker method; it reports only through CallEndThread, so even a direct call on the UI thread
    ''' still queues EndThread.
    ''' </summary>
    Public Sub OpenConnection()
        Try

            If m_Conn.State <> ConnectionState.Open Then
                m_Conn.Open()
                m_Caller.BeginInvoke(SendDBMessageCall, "Connection opened")
            End If

            CallEndThread(ThreadStatuses.Success, "Connection")

        Catch ex As Threading.ThreadAbortException
            ' An aborted thread is reported as Cancelled rather than as a failure.
            CallEndThread(ThreadStatuses.Cancelled, ex.Message)
        Catch ex As Exception
            CallEndThread(ThreadStatuses.Failure, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Splits m_SQL into batches, executes each with the main command
    ''' and walks every result of the reader. Each result with columns becomes a new ResultsetNET in
    ''' Tables, and row or affected counts are posted as DB messages. An error in one batch is
    ''' posted through SendDBError and the next batch still runs; a cancel throws an internal Abort
    ''' exception that skips all remaining batches.
    ''' </summary>
    Public Sub ExecuteSQL()
        'Executes whatever is in m_SQL
        Dim arBatches() As String
        Dim NewData As ResultsetNET
        Dim NewSchema As DataTable
        Dim NewCol As DataColumn
        Dim NewRow As DataRow
        Dim Suffix As Integer 'Used for duplicate columns
        Dim Prop As DataColumn
        Dim NewProp As DataRow
        Dim fldValues() As Object
        Dim sBatch As String


        ' Set when any batch fails; it takes precedence over cancellation in the final status.
        Dim byError As Boolean

        'Prepare the dataset structure to hold multiple queries, each being a table
        Me.Tables.Clear()
        ' Tables and the total are reset before the first batch, so earlier results are gone even
        ' if every batch fails.
        m_TotalRows = 0

        If m_BatchSeparator = "" Then
            ReDim arBatches(0)
            arBatches(0) = m_SQL
        Else
            ' A line holding only the separator text, in any case and with optional blanks around
            ' it, splits the SQL; the same text inside a longer line does not. Multiline makes ^
            ' and $ match at each line break.
            Dim rgxSeparator As New Regex("^\s*" & m_BatchSeparator & "\s*$", RegexOptions.IgnoreCase Or RegexOptions.Multiline)
            arBatches = rgxSeparator.Split(m_SQL)
        End If

        'Loop through the SQL batches
        For Each sBatch In arBatches
            ' Blank batches, such as the text after a trailing separator, are skipped without a
            ' message.
            If sBatch.Trim = "" Then Continue For

            Try

                m_Cmd.CommandText = sBatch.Trim
                ' The connection takes one open reader at a time, so the last batch's reader is closed first.
                If Not m_Reader Is Nothing AndAlso Not m_Reader.IsClosed Then m_Reader.Close()
                ' Stored in the field so EndThread can close the reader if the worker ends early.
                m_Reader = m_Cmd.ExecuteReader

                ' Each pass handles one result of the reader; the loop is left through Exit Do
                ' once NextResult returns False, or when the reader is closed.
                Do Until m_Reader.IsClosed
                    ' In ADO.NET RecordsAffected is -1 for results that change no rows, so a
                    ' result with neither columns nor affected records falls to the generic
                    ' success message.
                    If m_Reader.VisibleFieldCount > 0 Or m_Reader.RecordsAffected > -1 Then 'if it returns fields or affects records
                        If m_Reader.VisibleFieldCount > 0 Then 'if it returns fields
                            NewData = New ResultsetNET
                            NewSchema = m_Reader.GetSchemaTable
                            For Each NewProp In NewSchema.Rows
                                'Convert schema into a grid with ColumnName as column & Property as row

                                'Take out duplicate columns and append an ever increasing number to make them unique
                                NewCol = New DataColumn
                                ' A repeated name gets the lowest free numeric suffix: a third Id
                                ' column after Id and Id1 becomes Id2.
                                If Not NewData.Columns.Contains(NewProp.Item("ColumnName")) Then
                                    NewCol.ColumnName = NewProp.Item("ColumnName")
                                Else
                                    For Suffix = 1 To 1000000
                                        If Not NewData.Columns.Contains(NewProp.Item("ColumnName") & Suffix) Then
                                            NewCol.ColumnName = NewProp.Item("ColumnName") & Suffix
                                            Exit For
                                        End If

                                    Next
                                End If

                                ' The schema's DataType entry holds a Type, so its string form is
                                ' the full type name, resolved back with GetType.
                                NewCol.DataType = System.Type.GetType(NewProp.Item("DataType").ToString)
                                ' The caption keeps the name as the database sent it, without any
                                ' suffix added above.
                                NewCol.Caption = NewProp.Item("ColumnName")


                                'Add an extended property for every column attribute returned
                                'Use 2 loops (one for attribute and one for column)
                                For Each Prop In NewSchema.Columns
                                    ' Every schema attribute is copied as a string into the
                                    ' column's ExtendedProperties, keyed by the schema column's
                                    ' name, so renderers can read the source metadata later.
                                    NewCol.ExtendedProperties.Add(Prop.ColumnName, NewProp(Prop).ToString)
                                Next

                                NewData.Columns.Add(NewCol)
                            Next

                            ' Values are copied by position with GetValues, which relies on the
                            ' columns having been added in schema order.
                            Do While m_Reader.Read
                                NewRow = NewData.NewRow
                                ' A new array, sized to the reader's current field count, is built
                                ' for every row.
                                ReDim fldValues(m_Reader.FieldCount - 1)
                                m_Reader.GetValues(fldValues)
                                NewRow.ItemArray = fldValues
                                NewData.Rows.Add(NewRow)

                                'Check to see if the fetch has been cancelled
                                If m_Cancelled Then Exit Do
                            Loop 'for each row

                            ' The table is added even when a cancel stopped the fetch part way, so
                            ' Tables holds the rows read so far.
                            Me.Tables.Add(NewData)
                            m_RowsReturned = NewData.Rows.Count
                            m_TotalRows += m_RowsReturned
                            ' Messages are queued to the UI thread, so they may be handled after
                            ' the worker has moved on to the next result.
                            m_Caller.BeginInvoke(SendDBMessageCall, m_RowsReturned.ToString & " row(s) returned")

                            'Abort loop if no more results are returned by reader
                            If m_Reader.NextResult = False Then
                                Exit Do
                            End If
                        End If

                        ' Also reached after a row-returning result, by which point NextResult has
                        ' already moved the reader on; any value above -1 posts an affected-count
                        ' message, and the reader only moves on here when it is not on a
                        ' row-returning result, which the next pass reads.
                        If m_Reader.RecordsAffected > -1 Then
                            m_RecordsAffected = m_Reader.RecordsAffected
                            RaiseEvent RecordsEffectedChanged()
                            m_Caller.BeginInvoke(SendDBMessageCall, m_RecordsAffected.ToString & " record(s) affected")

                            'Abort loop if no more results are returned by reader
                            If Not m_Reader.IsClosed AndAlso m_Reader.VisibleFieldCount = 0 AndAlso m_Reader.NextResult = False Then
                                Exit Do
                            End If
                        End If

                    Else
                        'If no records the issue a generic message like "Command executed succesfully" to indicate success

                        m_Caller.BeginInvoke(SendDBMessageCall, "Command executed successfully")

                        'Abort loop if no more results are returned by reader
                        If Not m_Reader.IsClosed AndAlso m_Reader.NextResult = False Then
                            Exit Do
                        End If
                    End If
                    'Exit the loop if the fetch has been cancelled
                    If m_Cancelled Then Throw New Exception("Abort")
                Loop 'Reader has more results

                'Exit the loop if the fetch has been cancelled
                If m_Cancelled Then Throw New Exception("Abort")

            Catch ex As Exception
                ' The internal Abort message ends the batch loop silently; any other exception,
                ' including provider errors, is posted and the next batch still runs.
                If ex.Message = "Abort" Then Exit For
                byError = True
                ' SendDBError sets LastError and raises DBErrorChanged on the UI thread, without
                ' changing Status.
                m_Caller.BeginInvoke(SendDBErrorCall, ex.Message)
            End Try
        Next

        ' Raised once, from the worker thread, after all batches.
        RaiseEvent RowsReturnedChanged()
        ' Issued even when every batch completed; the reader is then closed if an Abort left it
        ' open. A provider may refuse it (a closed connection, a command that timed out); that is
        ' not the run's result.
        Try
            m_Cmd.Cancel()
        Catch 'Ignore any errors
        End Try
        If Not m_Reader Is Nothing Then
            If Not m_Reader.IsClosed Then
                m_Reader.Close()
            End If
        End If


        ' GenerateOutput queues its own EndThread, so the UI thread gets an Output completion
        ' before the Query completion queued below.
        If m_GridType <> "" Then
            GenerateOutput()
        End If

        ' Errors win over cancellation: a failed batch reports Failure with a fixed message, while
        ' the actual error text has already gone out through SendDBError.
        If byError Then
            CallEndThread(ThreadStatuses.Failure, "Completed with errors")
        ElseIf m_Cancelled Then
            CallEndThread(ThreadStatuses.Cancelled, "")
        Else
            CallEndThread(ThreadStatuses.Success, "Query")
        End If

    End Sub

    ''' <summary>
    ''' Mirrors OpenConnection; a connection that is already closed still reports success.
    ''' </summary>
    Public Sub CloseConnection()
        Try
            If m_Conn.State <> ConnectionState.Closed Then
                m_Conn.Close()
                m_Caller.BeginInvoke(SendDBMessageCall, "Connection closed")
            End If
            CallEndThread(ThreadStatuses.Success, "Connection")
        Catch ex As Threading.ThreadAbortException
            CallEndThread(ThreadStatuses.Cancelled, ex.Message)
        Catch ex As Exception
            CallEndThread(ThreadStatuses.Failure, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on whichever thread calls it, which is the UI thread when EndThread calls it. It
    ''' returns quietly when no metadata SQL is set or the connection is not open.
    ''' </summary>
    Public Sub ExecuteMetaSQL()
        'Executes metadata generating SQL
        If m_MetaSQL = String.Empty Then Return
        If m_Conn.State <> ConnectionState.Open Then Return
        m_MetaCmd.CommandText = m_MetaSQL
        Dim rdrMeta As Data.Common.DbDataReader = Nothing

        Try
            rdrMeta = m_MetaCmd.ExecuteReader
            ' When the query returns no rows, MetaData keeps its earlier value, yet
            ' MetaDataGenerated is still raised.
            If rdrMeta.HasRows Then
                m_MetaData = New DataTable
                m_MetaData.Load(rdrMeta)
            End If
            RaiseEvent MetaDataGenerated()
        Catch ex As Exception
            ' Errors are rethrown as a plain Exception with a prefix; the Finally block still
            ' closes the reader.
            Throw New Exception("Error generating meta SQL: " & ex.Message)
        Finally
            If Not rdrMeta Is Nothing AndAlso Not rdrMeta.IsClosed Then
                rdrMeta.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Synchronous, on the caller's thread, with its own command so the main command's text stays
    ''' intact. It returns an empty table when the connection is not open or no rows come back.
    ''' </summary>
    Public Function ExecuteAdHoc(ByVal SQL As String) As DataTable
        'Executes an ad hoc SQL statement and returns a resultset
        Dim rdrAdHoc As Data.Common.DbDataReader = Nothing
        Dim rsAdHoc As New DataTable

        'Do this only if connection is available and ready
        If m_Conn.State <> ConnectionState.Open Then Return rsAdHoc

        'Otherwise go ahead
        m_AdHocCmd.CommandText = SQL

        Try
            rdrAdHoc = m_AdHocCmd.ExecuteReader
            If rdrAdHoc.HasRows Then
                rsAdHoc.Load(rdrAdHoc)
            End If
        Catch ex As Exception
            Throw New Exception("Error generating Ad Hoc SQL: " & ex.Message)
        Finally
            If Not rdrAdHoc Is Nothing AndAlso Not rdrAdHoc.IsClosed Then
                rdrAdHoc.Close()
            End If
        End Try

        ' The table is new on every call, so callers own it.
        Return rsAdHoc

    End Function

    Private Delegate Sub SendDBMessageDelegate(ByVal Message As String)
    ''' <summary>
    ''' Runs on the UI thread when invoked through SendDBMessageCall; only the latest message is
    ''' kept, so handlers must read DBMessage inside the event.
    ''' </summary>
    Private Sub SendDBMessage(ByVal Message As String)
        'Can be used by the interface to capture any DB message issued by the DB like SQL trace. This sub will issue the DBMessage event.
        m_DBMessage = Message
        RaiseEvent DBMessageChanged()
    End Sub

    Private Delegate Sub SendDBErrorDelegate(ByVal ErrorMessage As String)
    ''' <summary>
    ''' Leaves Status alone; the final status is set when EndThread runs.
    ''' </summary>
    Private Sub SendDBError(ByVal ErrorMessage As String)
        'Can be used by the interface to capture any DB error issued by the DB. This sub will issue the DBErrorChanged event.
        m_LastError = ErrorMessage
        RaiseEvent DBErrorChanged()
    End Sub
    Public Event DBErrorChanged()

#End Region

#Region " Common "
    ''' <summary>
    ''' Throws on the calling thread before a worker starts; BeginOpen calls it after applying a
    ''' passed connection string.
    ''' </summary>
    Public Sub ValidateConnection()
        If m_Conn Is Nothing Then Throw New Exception("Connection not initialized")
        If m_Conn.ConnectionString = String.Empty Then Throw New Exception("Connection string is empty")
    End Sub

    Public Sub ValidateCommand()
        If m_Cmd Is Nothing Then Throw New Exception("Command not initialized")
        ' Checks m_SQL after BeginExecute has applied any passed query.
        If m_SQL = String.Empty Then Throw New Exception("Command text is empty")
    End Sub

    ''' <summary>
    ''' A finished thread is simply replaced; only a live one blocks, so the Begin methods never
    ''' start a second worker while one is running.
    ''' </summary>
    Public Sub ValidateThread()
        If m_Thread Is Nothing Then Return
        If m_Thread.IsAlive = True Then Throw New Exception("Cannot start a new thread. The background process is still active.")
    End Sub
#End Region

#Region " Output "

    'Properties
    Public Sub BeginGenerateOutput(Optional ByVal GridType As String = "")
        'Generates grid of selected type. Used to view results before the data is saved.
        If GridType <> "" Then m_GridType = GridType
        ValidateThread()

        ' Having no result tables is not an error; the per-table loop in GenerateOutput then does
        ' nothing.
        m_Thread = New Thread(AddressOf GenerateOutput)
        BeginThread(m_Thread, "Generating Output")


    End Sub

    ''' <summary>
    ''' Resets both outputs, rebuilds the column-length cache and copies titles from ResultsetMeta
    ''' onto each table. Each table then goes to the renderer for m_GridType, and PostOutput
    ''' assembles the final result. Runs on its own worker or at the end of ExecuteSQL, and always
    ''' ends with CallEndThread.
    ''' </summary>
    Private Sub GenerateOutput()

        'Generates grid of selected type. Used to view results before the data is saved.
        Dim Rs As ResultsetNET
        Dim RsMetaView As DataView
        Dim HTMLGen As HTMLGen
        Try
            m_OutputString = ""
            m_Output = Nothing

            'Get the maximum value (string length) present in every column
            m_MaxLenDS = New DataSet
            ' Must come before the loop, because the PDF, Word and Excel renderers append into the
            ' document object it creates.
            PreOutput()

            'Add Comments, Footnote
            For Each Rs In Me.Tables
                If Not m_ResultsetMeta Is Nothing Then
                    ' The second table, for example, looks for rows with QueryNum = 2; when
                    ' several match, only the first is used.
                    RsMetaView = New DataView(m_ResultsetMeta, "QueryNum = " & (Me.Tables.IndexOf(Rs) + 1).ToString, "", DataViewRowState.CurrentRows)
                    If RsMetaView.Count > 0 Then
                        ' Nulls in the metadata become empty strings, which the renderers treat as
                        ' absent.
                        Rs.Title = UtilsNET.IsNll(RsMetaView.Item(0)("Title"), "")
                        Rs.Comments = UtilsNET.IsNll(RsMetaView.Item(0)("Comments"), "")
                        Rs.Footnote = UtilsNET.IsNll(RsMetaView.Item(0)("Footnote"), "")
                    End If
                End If

                ' Cleared for each table so a second run does not append to the previous
                ' rendering.
                Rs.Output = ""
                ' An unrecognized grid type renders nothing, and PostOutput then joins empty
                ' per-table output.
                Select Case m_GridType
                    Case "HTML"
                        ' A new HTMLGen is built for every table and configured from the HTML
                        ' settings.
                        m_CurrentCfg = m_ConfigManager.Html
                        HTMLGen = New HTMLGen
                        HTMLGen.EmbedImages = m_CurrentCfg.GetAttributeBoolean("EmbedImages", False, "", False)
                        HTMLGen.EncodeHTML = m_CurrentCfg.GetAttributeBoolean("EncodeHTML", False, "", False)
                        HTMLGen.IncludeStylesheet = m_CurrentCfg.GetAttributeBoolean("IncludeStylesheet", False, "", False)
                        HTMLGen.WorkingFolder = WorkingFolder
                        HTMLGen.ProduceHTMLGrid(Rs)
                    Case "PDF"
                        m_CurrentCfg = m_ConfigManager.Pdf
                        ProducePDFGrid(Rs)
                    Case "Text"
                        m_CurrentCfg = m_ConfigManager.Txt
                        ' Text and CSV share one renderer: True selects fixed-width columns, and
                        ' the default gives delimited output.
                        ProduceTextGrid(Rs, True)
                    Case "CSV"
                        m_CurrentCfg = m_ConfigManager.Csv
                        ProduceTextGrid(Rs)
                    Case "Word"
                        m_CurrentCfg = m_ConfigManager.Doc
                        ProduceRtfGrid(Rs)
                    Case "Excel"
                        m_CurrentCfg = m_ConfigManager.Xls
                        ProduceExcelGrid(Rs)
                End Select

            Next

            PostOutput()

            CallEndThread(ThreadStatuses.Success, "Output")
        Catch ex As Threading.ThreadAbortException
            CallEndThread(ThreadStatuses.Cancelled, ex.Message)
        Catch ex As Exception
            CallEndThread(ThreadStatuses.Failure, ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Creates the document object that the PDF, Excel and Word renderers append to; for other grid
    ''' types m_Output stays Nothing.
    ''' </summary>
    Private Sub PreOutput()
        Select Case m_GridType
            Case "PDF"
                m_Output = New PDFDoc
                ' Late-bound call, since m_Output is declared as Object.
                m_Output.LoadPDFDefinition(m_ConfigManager.Pdf)
            Case "Excel"
                ' The license is set each time Excel output starts, before the workbook is
                ' created.
                GemBox.Spreadsheet.SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
                m_Output = New GemBox.Spreadsheet.ExcelFile
                ' Raised to a million cells so formatting that spans a large grid stays within the
                ' library's limit.
                m_Output.GroupMethodsAffectedCellsLimit = 1000000
            Case "Word"
                m_Output = New RTF
                m_Output.LoadRTFDefinition(m_ConfigManager.Doc)
        End Select


    End Sub
    ''' <summary>
    ''' Turns the collected rendering into the final result. PDF and Word finalize their document
    ''' into OutputString, Excel writes the workbook into a byte array in Output, and the text-based
    ''' types join the Output of each table.
    ''' </summary>
    Private Sub PostOutput()

        Dim sCont As String
        Dim xlsFile As GemBox.Spreadsheet.ExcelFile
        Dim ms As MemoryStream
        Dim Rs As ResultsetNET

        If m_GridType = "PDF" Then
            m_Output.FinalizeDocument()
            m_OutputString = m_Output.Content
        ElseIf m_GridType = "Word" Then
            m_Output.FinalizeDocument()
            m_OutputString = m_Output.GetDocument
        ElseIf m_GridType = "Excel" Then
            xlsFile = CType(m_Output, GemBox.Spreadsheet.ExcelFile)
            ms = New MemoryStream
            ' A workbook with no sheets, as when every result was empty, is not saved, so Output
            ' ends up as an empty byte array.
            If xlsFile.Worksheets.Count > 0 Then
                xlsFile.SaveXls(ms)
            End If
            ms.Seek(0, SeekOrigin.Begin)
            ' From here on Output holds bytes rather than the ExcelFile.
            m_Output = ms.ToArray
            ms.Close()
            xlsFile = Nothing
        Else
            'Loop throught tables and capture whatever is in output
            For Each Rs In Me.Tables
                ' Tables are joined in index order.
                UtilsNET.AppendText(m_OutputString, Rs.Output, m_GridType, "")
            Next

            'Add stylesheet if in HTML
            If m_GridType = "HTML" Then
                sCont = m_ConfigManager.Html.GetAttributeString("Stylesheet", "", "", False)
                If sCont <> "" Then
                    ' The configured stylesheet is embedded inline, and the content is wrapped in
                    ' a div with class MITARIXContent that the stylesheet can target.
                    m_OutputString = "<html><head><style>" & sCont & "</style></head><body><div class='MITARIXContent'>" & m_OutputString & "</div></body></html>"
                Else
                    m_OutputString = "<html><body>" & m_OutputString & "</body></html>"
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Writes one table's text into Data.Output: optional title and comment, a header line, a
    ''' dashed separator line, one line per row, then the footnote. In fixed mode each column is
    ''' padded to the larger of its longest value and its name, plus one space. In delimited mode
    ''' values go through UtilsNET.Quote and are joined with the configured separator.
    ''' </summary>
    Private Sub ProduceTextGrid(ByRef Data As ResultsetNET, Optional ByRef FixedLength As Boolean = False)
        'Generates a grid, either fixed or csv type. Max length for every column is prefetched.
        Dim rowIdx As Integer
        Dim LenDt As DataTable = Nothing
        Dim LenRow As DataRow = Nothing
        Dim colHeader As DataColumn
        Dim sAddThis As String = ""
        Dim sDefSep As String
        Dim sDefQualifier As String
        Dim iSepLen As Int16
        Dim sSeparator As String = ""
        Dim sValue As String
        Dim ThisRow As DataRow
        Dim ThisCol As DataColumn
        Dim bQualifyAll As Boolean

        If FixedLength Then
            ' Fixed mode uses no delimiter, so iSepLen is 0 and the trailing-delimiter trim below
            ' leaves lines unchanged.
            sDefSep = ""
        Else
            sDefSep = m_ConfigManager.Csv.GetAttributeString("DefaultSep", ",", "", False)
        End If
        iSepLen = Len(sDefSep)
        ' Both modes read the qualifier and QualifyAll from the CSV settings, although only
        ' delimited mode uses them.
        sDefQualifier = m_ConfigManager.Csv.GetAttributeString("DefaultQualifier", """", "", False)
        bQualifyAll = m_ConfigManager.Csv.GetAttributeBoolean("QualifyAll", True, "", False)

        'Get col lengths
        If FixedLength Then
            'Create a copy of the datatable to hold the column lengths (max lengths)
            If Not m_MaxLenDS.Tables.Contains(Data.TableName & "___len") Then
                ' The length table is built once per table name in each output run, since
                ' GenerateOutput starts a fresh m_MaxLenDS.
                PrepareMaxLen(Data)
            End If
            LenDt = m_MaxLenDS.Tables(Data.TableName & "___len")
            ' PrepareMaxLen always adds exactly one row, holding each column's longest length.
            LenRow = LenDt.Rows(0)
        End If


        'Add Title & Comment
        If Data.Title <> "" Then
            AddLine(Data.Output, Data.Title & vbNewLine)
        End If
        If Data.Comments <> "" Then
            AddLine(Data.Output, Data.Comments & vbNewLine)
        End If

        'Make up 2 header rows
        For Each colHeader In Data.Columns

            If Not FixedLength Then
                sAddThis = sAddThis & UtilsNET.Quote(colHeader.ColumnName, sDefQualifier, bQualifyAll) & sDefSep
            Else
                'Trailing spaces are automatically added for fixed length grids
                If LenRow.Item(colHeader.ColumnName) >= Len(colHeader.ColumnName) Then
                    ' A column named Qty whose longest value is 7 characters gets Qty plus 4
                    ' spaces plus 1, and a separator of 7 dashes plus a space.
                    sAddThis = sAddThis & colHeader.ColumnName & Space(LenRow.Item(colHeader.ColumnName) - Len(colHeader.ColumnName)) & Space(1)
                    sSeparator = sSeparator & New String("-", LenRow.Item(colHeader.ColumnName)) & Space(1)
                Else
                    ' When the name is longer than every value, the name sets the width.
                    sAddThis = sAddThis & colHeader.ColumnName & Space(1)
                    sSeparator = sSeparator & New String("-", Len(colHeader.ColumnName)) & Space(1)
                End If
                Application.DoEvents() 'Force refresh on UI

            End If

        Next colHeader

        ' Removes the delimiter left after the last column; with an empty delimiter it changes
        ' nothing.
        If Microsoft.VisualBasic.Right(sAddThis, iSepLen) = sDefSep Then
            sAddThis = Microsoft.VisualBasic.Left(sAddThis, Len(sAddThis) - iSepLen)
        End If

        AddLine(Data.Output, sAddThis)
        ' In delimited mode sSeparator stays empty and AddLine skips empty lines, so CSV output
        ' gets no dashed line.
        AddLine(Data.Output, sSeparator)


        If Data.Rows.Count > 0 Then
            Dim strRow() As String
            ' One string per row, joined with line breaks at the end rather than growing Output
            ' row by row.
            ReDim strRow(Data.Rows.Count - 1)

            For Each ThisRow In Data.Rows
                sAddThis = ""

                For Each ThisCol In Data.Columns

                    'Replace nulls and strip extra spaces
                    If IsArray(ThisRow.Item(ThisCol.ColumnName)) Then
                        ' Binary values are written as hex text, which is also what PrepareMaxLen
                        ' measured for them.
                        sValue = UtilsNET.ToHex(CType(ThisRow.Item(ThisCol.ColumnName), Byte()))
                    Else
                        ' Values are trimmed here, but PrepareMaxLen measured the untrimmed text,
                        ' so padding may be wider than the visible value.
                        sValue = Trim(UtilsNET.IsNll(ThisRow.Item(ThisCol.ColumnName), ""))
                    End If

                    If Not FixedLength Then
                        sAddThis = sAddThis & UtilsNET.Quote(sValue, sDefQualifier, bQualifyAll) & sDefSep
                    Else

                        'If a column value is longer than the max length for that column then trail that values to the max length
                        'Note: In case of ties the trailing spaces are the same. To tell them appart, the MITARIXGrid utilizes a
                        'separator line btw the header and the data
                        If LenRow.Item(ThisCol.ColumnName) >= Len(ThisCol.ColumnName) Then
                            ' If the widest value is 7, the value 42 is followed by 5 spaces and
                            ' one more; the test compares against the name length, as the header
                            ' loop does.
                            sAddThis = sAddThis & sValue & Space(LenRow.Item(ThisCol.ColumnName) - Len(sValue)) & Space(1)
                        Else
                            'If the value is shorter then there is no need to add trailing spaces since there is no chance of confusion
                            'between columns. To be user friendly the trailint spaces are kept to a minimum
                            sAddThis = sAddThis & sValue & Space(Len(ThisCol.ColumnName) - Len(sValue)) & Space(1)
                        End If
                    End If
                    Application.DoEvents() 'Force refresh on UI
                Next ThisCol

                If Microsoft.VisualBasic.Right(sAddThis, iSepLen) = sDefSep Then
                    sAddThis = Microsoft.VisualBasic.Left(sAddThis, Len(sAddThis) - iSepLen)
                End If

                ' rowIdx starts at 0 and advances with each row, filling strRow in row order.
                strRow(rowIdx) = sAddThis
                rowIdx += 1
                Application.DoEvents() 'Force refresh on UI
            Next ThisRow

            ' The header line makes Output non-empty for any table that has columns, so the rows
            ' are usually appended after a line break.
            If Data.Output = "" Then
                Data.Output = Join(strRow, vbNewLine)
            Else
                Data.Output = Data.Output & vbNewLine & Join(strRow, vbNewLine)
            End If

        End If

        'Add Footnote
        If Data.Footnote <> "" Then
            ' The footnote follows the last row directly, with no blank line in between.
            AddLine(Data.Output, Data.Footnote)
        End If

    End Sub
    ''' <summary>
    ''' Renders one table into the shared PDF document as a fixed-width text grid, with the same
    ''' padding rules as ProduceTextGrid, except that binary columns print a fixed placeholder
    ''' instead of hex. The two header lines are also stored on the document as HeaderLine1 and
    ''' HeaderLine2.
    ''' </summary>
    Public Sub ProducePDFGrid(ByRef Data As ResultsetNET)
        Dim LenDt As DataTable = Nothing
        Dim LenRow As DataRow = Nothing
        Dim sAddThis As String = ""
        Dim sSeparator As String = ""
        Dim sValue As String


        ' Uses the Output property, which returns the PDFDoc created by PreOutput; the calls are
        ' late-bound.
        Output.StartNewSection()

        'Get col lengths
        'Create a copy of the datatable to hold the column lengths (max lengths)
        If Not m_MaxLenDS.Tables.Contains(Data.TableName & "___len") Then
            PrepareMaxLen(Data)
        End If
        LenDt = m_MaxLenDS.Tables(Data.TableName & "___len")
        LenRow = LenDt.Rows(0)

        'Add Title & Comment
        If Data.Title <> "" Then
            Output.StartObject(PDFTextBlock.pdfParagraphType.pdfTitle, Data.Title)
        End If
        If Data.Comments <> "" Then
            Output.StartObject(PDFTextBlock.pdfParagraphType.pdfComment, Data.Comments)
        End If

        'Make up 2 header rows
        Dim ColHeader As DataColumn
        For Each ColHeader In Data.Columns
            'Trailing spaces are automatically added for fixed length grids
            If LenRow.Item(ColHeader.ColumnName & "___IsArray") = 0 Then
                If LenRow.Item(ColHeader.ColumnName) >= Len(ColHeader.ColumnName) Then
                    sAddThis = sAddThis & ColHeader.ColumnName & Space(LenRow.Item(ColHeader.ColumnName) - Len(ColHeader.ColumnName)) & Space(1)
                    sSeparator = sSeparator & New String("-", LenRow.Item(ColHeader.ColumnName)) & Space(1)
                Else
                    sAddThis = sAddThis & ColHeader.ColumnName & Space(1)
                    sSeparator = sSeparator & New String("-", Len(ColHeader.ColumnName)) & Space(1)
                End If
            Else
                ' A binary column's header is padded by the difference between the name and
                ' placeholder lengths: Id (2 characters) against the 21-character placeholder gets
                ' 19 spaces, and 21 dashes below it.
                sAddThis = sAddThis & ColHeader.ColumnName & Space(Math.Abs(Len(ColHeader.ColumnName) - Len(NODISPLAY))) & Space(1)
                sSeparator = sSeparator & New String("-", Len(ColHeader.ColumnName) + Math.Abs(Len(ColHeader.ColumnName) - Len(NODISPLAY))) & Space(1)
            End If
        Next

        ' The header goes in as a header-row paragraph; the separator then opens the grid object
        ' that the data rows are appended to.
        Output.StartObject(PDFTextBlock.pdfParagraphType.pdfHeaderRow, sAddThis)
        Output.HeaderLine1 = sAddThis
        Output.StartObject(PDFTextBlock.pdfParagraphType.pdfGrid)
        Output.AddText(sSeparator)
        Output.HeaderLine2 = sSeparator

        Dim ThisRow As DataRow
        Dim ThisCol As DataColumn
        For Each ThisRow In Data.Rows
            sAddThis = ""
            For Each ThisCol In Data.Columns
                If IsArray(ThisRow.Item(ThisCol)) Then
                    ' A column name of at least 21 characters pads the placeholder up to the
                    ' name's length; a shorter name leaves it unpadded.
                    If Len(ThisCol.ColumnName) >= Len(NODISPLAY) Then
                        sAddThis = sAddThis & NODISPLAY & Space(Len(ThisCol.ColumnName) - Len(NODISPLAY)) & Space(1)
                    Else
                        sAddThis = sAddThis & NODISPLAY & Space(1)
                    End If
                Else
                    'Replace nulls and strip extra spaces
                    sValue = Trim(UtilsNET.IsNll(ThisRow.Item(ThisCol), ""))

                    'If a column value is longer than the max length for that column then trail that values to the max length
                    'Note: In case of ties the trailing spaces are the same. To tell them appart, the MITARIXGrid utilizes a
                    'separator line btw the header and the data
                    If LenRow.Item(ThisCol.ColumnName) >= Len(ThisCol.ColumnName) Then
                        sAddThis = sAddThis & sValue & Space(LenRow.Item(ThisCol.ColumnName) - Len(sValue)) & Space(1)
                    Else
                        'If the value is shorter then there is no need to add trailing spaces since there is no chance of confusion
                        'between columns. To be user friendly the trailint spaces are kept to a minimum
                        sAddThis = sAddThis & sValue & Space(Len(ThisCol.ColumnName) - Len(sValue)) & Space(1)
                    End If
                End If
                Application.DoEvents()
            Next
            ' Each row is added to the grid object as one line of text.
            Output.AddText(sAddThis)
            Application.DoEvents()
        Next


        If Data.Footnote <> "" Then
            Output.StartObject(PDFTextBlock.pdfParagraphType.pdfFootnote, Data.Footnote)
        End If

    End Sub

    ''' <summary>
    ''' Lays the table out in the RTF object from PreOutput, in a fixed order: open the table, add
    ''' the optional title and comments, then the header, one line per row, the footnote and
    ''' FinalizeTable.
    ''' </summary>
    Public Sub ProduceRtfGrid(ByVal Data As ResultsetNET)
        'Appends to the current rtfGrid the query in the specified Index
        Dim rowLine As DataRow
        Dim RTFGen As RTF

        RTFGen = CType(m_Output, RTF)
        RTFGen.AddTable(Data)

        If Data.Title <> "" Then RTFGen.AddTitle(Data.Title)
        If Data.Comments <> "" Then RTFGen.AddComments(Data.Comments)

        RTFGen.AddGridHeader(Data)

        For Each rowLine In Data.Rows
            RTFGen.AddGridLine(rowLine)
        Next rowLine


        If Data.Footnote <> "" Then RTFGen.AddFootnote(Data.Footnote)
        RTFGen.FinalizeTable()

    End Sub

    ''' <summary>
    ''' Adds one worksheet per non-empty table to the shared workbook and fills it with the title,
    ''' the comments, a header row and one row per data row. Each block is then styled through
    ''' FormatCells. ExcelPosition tracks the current cell and a bookmark, so the header and detail
    ''' ranges can be styled after they are written.
    ''' </summary>
    Public Sub ProduceExcelGrid(ByVal Data As ResultsetNET)
        Dim ColumnRatio As Single = 1 'Sheet column width units per pixel
        Dim thisDefaults As ExcelDefaults
        Dim EmbedImages As Boolean
        Dim oSheet As GemBox.Spreadsheet.ExcelWorksheet
        Dim oFile As GemBox.Spreadsheet.ExcelFile
        Dim ThisCol As DataColumn
        Dim ThisRow As DataRow
        Dim QueryNum As Integer
        Dim sText As String
        Dim sSheetName As String
        Dim newPos As ExcelPosition
        Dim RowRatio As Single

        ' An empty result gets no sheet at all, so PostOutput may find no worksheets.
        If Data.Rows.Count = 0 Then Return

        'Initialize variables
        oFile = CType(m_Output, GemBox.Spreadsheet.ExcelFile)
        ' The 1-based table position names the default sheet, such as Query 3.
        QueryNum = Me.Tables.IndexOf(Data) + 1 'Set tabIndex by query index

        If Data.Title = "" Then
            sSheetName = "Query " & QueryNum
        Else
            ' Sheet names are cut to 31 characters and the characters : \ / ? * [ ] are replaced
            ' with spaces, since Excel does not allow them in sheet names.
            sSheetName = Microsoft.VisualBasic.Left(Data.Title, 31)
            sSheetName = Replace(sSheetName, ":", " ")
            sSheetName = Replace(sSheetName, "\", " ")
            sSheetName = Replace(sSheetName, "/", " ")
            sSheetName = Replace(sSheetName, "?", " ")
            sSheetName = Replace(sSheetName, "*", " ")
            sSheetName = Replace(sSheetName, "[", " ")
            sSheetName = Replace(sSheetName, "]", " ")

        End If

        oSheet = oFile.Worksheets.Add(sSheetName)
        ' Twips per vertical pixel from the VB6 compatibility library, passed to ExcelPosition
        ' along with the sizes of the first row and column.
        RowRatio = Microsoft.VisualBasic.Compatibility.VB6.Support.TwipsPerPixelY()
        ' The sheet's default column width divided by the configured pixel width of a column,
        ' which defaults to 64.
        ColumnRatio = oSheet.DefaultColumnWidth / ConfigManager.Xls.GetAttributeDouble("ColumnWidthPixels", 64, "", False)
        newPos = New ExcelPosition(oSheet.Rows(0).Height, oSheet.Columns(0).Width, ColumnRatio, RowRatio)


        'Add Title and apply attributes
        If Data.Title <> "" Then
            oSheet.Cells(newPos.Row, newPos.Column).Value = Data.Title

            'Assign attributes
            thisDefaults = New ExcelDefaults(True, False, "\red0\green0\blue0", "\red255\green255\blue255", 12, "Arial")

            ' Title defaults are bold black text on white in 12-point Arial; each can be
            ' overridden through settings whose names start with Title.
            FormatCells(oSheet, "Title", thisDefaults, newPos.Row, newPos.Column, newPos.Row, newPos.Column)
            ' Moves down two rows, leaving a blank row below the title.
            newPos.NextRow(2, oSheet.Rows(newPos.Row).Height)
        End If

        If Data.Comments <> "" Then
            oSheet.Cells(newPos.Row, newPos.Column).Value = Data.Comments

            'Assign attributes
            thisDefaults = New ExcelDefaults(False, False, "\red0\green0\blue0", "\red255\green255\blue255", 10, "Arial")
            FormatCells(oSheet, "Comments", thisDefaults, newPos.Row, newPos.Column, newPos.Row, newPos.Column)
            newPos.NextRow(2, oSheet.Rows(newPos.Row).Height)

        End If

        ' Marks the first header cell so the header range can be styled once all the names are
        ' written.
        newPos.SetBookmark()

        'Add Headers for every column and apply attributes
        'Start grid
        For Each ThisCol In Data.Columns
            oSheet.Cells(newPos.Row, newPos.Column).Value = ThisCol.ColumnName
            newPos.NextColumn(1, -1)

        Next
        thisDefaults = New ExcelDefaults(True, False, "\red0\green0\blue0", "\red255\green255\blue255", 8, "Arial")
        ' Styles the range from the bookmarked first header cell to the last header cell, one column
        ' left of the current position.
        FormatCells(oSheet, "GridHeader", thisDefaults, newPos.BookmarkRow, newPos.BookmarkColumn, newPos.Row, newPos.Column - 1)
        newPos.NextRow(1, oSheet.Rows(newPos.Row).Height)

        'Add a bookmark for later formatting
        newPos.SetBookmark()

        ' Read once per table; binary cells become pictures only when this is on.
        EmbedImages = ConfigManager.Xls.GetAttributeBoolean("EmbedImages", False, "", False)
        Dim newBmp As Bitmap
        For Each ThisRow In Data.Rows
            ' Stops at row index 65535, the last row of an xls sheet, and writes a red notice
            ' there instead of data.
            If newPos.Row = MAXEXCELROWS - 1 Then
                oSheet.Cells(newPos.Row, newPos.Column).Value = "Row limit reached. No more data can be dispayed."
                oSheet.Cells(newPos.Row, newPos.Column).Style.Font.Color = Color.Red
                Exit For
            End If
            For Each ThisCol In Data.Columns
                Dim bWasImage As Boolean = False
                If IsArray(ThisRow.Item(ThisCol)) Then
                    ' A picture is tried only when embedding is on and the array is non-empty;
                    ' UBound of an empty array is -1.
                    If EmbedImages And UBound(CType(ThisRow.Item(ThisCol), Byte()), 1) > -1 Then
                        Try
                            newBmp = UtilsNET.CreateImage(CType(ThisRow.Item(ThisCol), Byte()))
                            ' The picture is placed at the current pixel position and sized to the
                            ' bitmap; the cell itself gets no text.
                            oSheet.Pictures.Add(newBmp, _
                             New Rectangle(newPos.LeftPosition, newPos.TopPosition, newBmp.Width, newBmp.Height))
                            bWasImage = True
                            sText = ""
                        Catch ex As Exception
                            ' Bytes that do not form an image fall back to hex text, cut to
                            ' MAXEXCELCELLLENGTH characters.
                            sText = Microsoft.VisualBasic.Left(UtilsNET.ToHex(ThisRow.Item(ThisCol)), MAXEXCELCELLLENGTH)
                        End Try

                    Else
                        sText = Microsoft.VisualBasic.Left(UtilsNET.ToHex(ThisRow.Item(ThisCol)), MAXEXCELCELLLENGTH)
                    End If

                Else
                    sText = Microsoft.VisualBasic.Trim(UtilsNET.IsNll(ThisRow.Item(ThisCol), ""))
                End If

                If Not bWasImage Then oSheet.Cells(newPos.Row, newPos.Column).Value = sText
                ' Moves to the next column after every cell, whether it held text or a picture.
                newPos.NextColumn(1, oSheet.Columns(newPos.Column).Width)

            Next
            newPos.NextRow(1, oSheet.Rows(newPos.Row).Height)
        Next

        thisDefaults = New ExcelDefaults(False, False, "\red0\green0\blue0", "\red255\green255\blue255", 8, "Arial")
        ' The detail style covers the bookmarked first data cell through LastRow and the column before
        ' LastColumn, which ExcelPosition leaves one past the last cell written.
        FormatCells(oSheet, "GridDetail", thisDefaults, newPos.BookmarkRow, newPos.BookmarkColumn, newPos.LastRow, newPos.LastColumn - 1)

        If Data.Footnote <> "" Then
            newPos.NextRow(1, -1)
            oSheet.Cells(newPos.Row, newPos.Column).Value = Data.Footnote
            thisDefaults = New ExcelDefaults(False, False, "\red0\green0\blue0", "\red255\green255\blue255", 7, "Arial")
            ' Footnote defaults are 7-point Arial in black on white, not bold.
            FormatCells(oSheet, "Footnote", thisDefaults, newPos.Row, newPos.Column, newPos.Row, newPos.Column)
        End If

    End Sub

    ''' <summary>
    ''' Applies one style to a rectangular range. Each attribute is read from the Xls settings under
    ''' Prefix plus the attribute name, such as GridHeaderBold or TitleFontSize, and falls back to
    ''' the given defaults.
    ''' </summary>
    Private Sub FormatCells(ByRef oSheet As GemBox.Spreadsheet.ExcelWorksheet, ByVal Prefix As String, ByVal Defaults As ExcelDefaults, ByVal Top As Integer, ByVal Left As Integer, ByVal Bottom As Integer, ByVal Right As Integer)
        Dim oRange As GemBox.Spreadsheet.AbstractRange = oSheet.Cells.GetSubrangeAbsolute(Top, Left, Bottom, Right)
        Dim newStyle As New GemBox.Spreadsheet.CellStyle
        Dim sColor As String
        Dim xColor As Color

        ' When no range is returned, the cells are left unstyled.
        If oRange Is Nothing Then Return

        'Get Attributes and set defaults if necessary
        If ConfigManager.Xls.GetAttributeBoolean(Prefix & "Bold", Defaults.Bold, "", False) = True Then
            ' 700 is the standard bold font weight.
            newStyle.Font.Weight = 700
        End If
        ' The size is read in points and stored in twentieths of a point, so 12 becomes 240.
        newStyle.Font.Size = CInt(ConfigManager.Xls.GetAttributeDouble(Prefix & "FontSize", Defaults.FontSize, "", False) * 20)
        newStyle.Font.Name = ConfigManager.Xls.GetAttributeString(Prefix & "FontName", Defaults.FontName, "", False)
        If ConfigManager.Xls.GetAttributeBoolean(Prefix & "Italic", Defaults.Italic, "", False) = True Then
            newStyle.Font.Italic = True
        End If

        sColor = ConfigManager.Xls.GetAttributeString(Prefix & "Color", Defaults.ForeColor, "", False)
        newStyle.Font.Color = GetXColor(sColor)
        sColor = ConfigManager.Xls.GetAttributeString(Prefix & "BackgroundColor", Defaults.BackColor, "", False)
        xColor = GetXColor(sColor)
        ' A white background gets no fill, so the default white leaves the cells with the sheet's
        ' normal background.
        If xColor <> Color.FromArgb(255, 255, 255, 255) Then
            newStyle.FillPattern.SetSolid(xColor)
        End If

        'Assign style to range
        oRange.Style = newStyle

    End Sub

    ''' <summary>
    ''' Parses text such as \red255\green128\blue0 into an opaque Color. Each backslash-separated
    ''' part is checked for red, green or blue in any case; the word is removed and the rest is
    ''' converted to Integer. Components that are missing stay 0, and a part with non-numeric
    ''' leftovers makes the conversion throw.
    ''' </summary>
    Public Function GetXColor(ByRef Value As String) As Color
        'Takes a color value that consists of 3 values for red, green and blue. Creates a System.Drawing.Color object from it.
        Const RED As String = "red"
        Const GREEN As String = "green"
        Const BLUE As String = "blue"
        Dim sArr() As String
        Dim i As Integer
        Dim intRed, intGreen, intBlue As Integer

        ' Splitting on the backslash yields an empty first part, which matches no color name and
        ' is ignored.
        sArr = Split(Value, "\")
        For i = LBound(sArr) To UBound(sArr)
            If InStr(1, sArr(i), RED, CompareMethod.Text) > 0 Then
                intRed = Replace(Replace(sArr(i), "\", ""), RED, "", , , CompareMethod.Text)
            ElseIf InStr(1, sArr(i), GREEN, CompareMethod.Text) > 0 Then
                intGreen = Replace(Replace(sArr(i), "\", ""), GREEN, "", , , CompareMethod.Text)
            ElseIf InStr(1, sArr(i), BLUE, CompareMethod.Text) > 0 Then
                intBlue = Replace(Replace(sArr(i), "\", ""), BLUE, "", , , CompareMethod.Text)
            End If
        Next

        ' FromArgb throws if any component lies outside 0 to 255.
        GetXColor = Color.FromArgb(255, intRed, intGreen, intBlue)

    End Function

    ''' <summary>
    ''' Appends sLine on a new line, or makes it the first line when sOut is empty; an empty sLine
    ''' is skipped.
    ''' </summary>
    Private Sub AddLine(ByRef sOut As String, ByRef sLine As String)
        If sLine <> "" Then
            If sOut <> "" Then
                sOut = sOut & vbNewLine & sLine
            Else
                sOut = sLine
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a one-row table named TableName___len with two Int32 columns per data column: the
    ''' longest value length and an ___IsArray flag. Binary values are measured as their hex text.
    ''' The flag is overwritten for every row, so it ends up describing the last row examined.
    ''' </summary>
    Private Sub PrepareMaxLen(ByRef Data As ResultsetNET)
        'Utility sub. It creates a data table to hold the length of every column and creates a column itself from every column in the dataset
        'then before returning the values count the characters for every column and compares it to the longest value previously encountered
        Dim sTempDT As String = Data.TableName & "___len"
        ' Any earlier length table for this name is discarded so the lengths are recomputed.
        If m_MaxLenDS.Tables.Contains(sTempDT) Then m_MaxLenDS.Tables.Remove(sTempDT)

        Dim LenDt As New ResultsetNET
        LenDt.TableName = sTempDT
        Dim thisCount As Int32
        Dim LenRow As DataRow = Nothing
        Dim thsCol As DataColumn

        'Create columns for the table holding the column length
        Dim thsColumn As DataColumn
        For Each thsColumn In Data.Columns
            Dim thsLenCol As New DataColumn(thsColumn.ColumnName, System.Type.GetType("System.Int32"))
            ' A default of 0 means a table with no rows, or with only null values, gets its widths
            ' from the column names alone.
            thsLenCol.DefaultValue = 0
            LenDt.Columns.Add(thsLenCol)
            'Create a way to indicate whether a column has an image or another blob
            Dim thsFlagCol As New DataColumn(thsColumn.ColumnName & "___IsArray", System.Type.GetType("System.Int32"))
            thsFlagCol.DefaultValue = 0
            LenDt.Columns.Add(thsFlagCol)
            thsColumn.ReadOnly = False
        Next

        ' A single row collects the maxima across all data rows; it is added to the table only
        ' after the scan.
        LenRow = LenDt.NewRow

        'Add a row and compare every value to currently held max length
        Dim thsRow As DataRow
        For Each thsRow In Data.Rows
            For Each thsCol In Data.Columns
                If IsArray(thsRow.Item(thsCol)) Then
                    thisCount = Len(UtilsNET.ToHex(thsRow.Item(thsCol)))
                    LenRow.Item(thsCol.ColumnName & "___IsArray") = 1
                Else
                    thisCount = Len(UtilsNET.IsNll(thsRow.Item(thsCol), ""))
                    ' A null keeps the flag that binary values in other rows set.
                    If Not IsDBNull(thsRow.Item(thsCol)) Then LenRow.Item(thsCol.ColumnName & "___IsArray") = 0
                End If

                ' Keeps the running maximum: values of length 3, 7 and 5 leave 7.
                If thisCount > LenRow.Item(thsCol.ColumnName) Then LenRow.Item(thsCol.ColumnName) = thisCount
                Application.DoEvents() 'Force refresh on UI
            Next
        Next

        LenDt.Rows.Add(LenRow)
        m_MaxLenDS.Tables.Add(LenDt)

    End Sub

#End Region

End Class
