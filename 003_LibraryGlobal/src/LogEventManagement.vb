' Keeps one application-wide log in theAppLogs, a LogMgnt that stores each entry as a numbered XML
' element under a root named after its category. The module-level WriteTheLog overloads either
' split a message on line breaks and pass each piece to LogMgnt.WriteLog under logLock, or map a
' TypeOfLog to a category root; the threaded path runs WriteThreadLog through a delegate's
' BeginInvoke and reports failures back in AsyncInfoEndLog. CreateAppLog, ChangeLogFile and
' ChangeLogDirectory build or retarget the log, and CloseLog writes closing entries, saves and
' clears the shared state. While collection is off, some entries wait in a short temp list that is
' written out on the next accepted write, flush, display or table export. Display and GetTable
' read the stored entries back into a dialog grid or a DataTable.
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml
Imports LibraryGlobal.XmlDataMgnt
Imports Library.Tool

Public Module LogEventManagement
#Region "Xml data objects"
    Public Const XmlLog As String = "Log"
    Public Const XmlLogs As String = "Logs"

    ''' <summary>
    ''' Prefix for error messages raised in this module. Inside ClassLogIt the member named
    ''' InfoLabel hides this constant, so that class uses its own property value instead.
    ''' </summary>
    Private Const InfoLabel As String = "Logs"
#End Region
#Region "Parameters"
    ''' <summary>
    ''' Separator between the values that GetAttributesList returns for one entry; the grid and
    ''' table code also appends the domain name with it, so the domain becomes the last column of
    ''' each row.
    ''' </summary>
    Public Const logSeperator As String = "]#["
    ''' <summary>
    ''' Attribute name for the running entry counter that LogMgnt.WriteLog adds to every entry it
    ''' writes.
    ''' </summary>
    Public Const XmlGlobalCount As String = "globalCount"
    ''' <summary>
    ''' Path of the most recent log file, set by the LogMgnt constructors and by ChangeLogFile.
    ''' CloseLog does not reset it, which lets DisplayLog and GetTableLogs reopen a log at the same
    ''' path after the log has been closed.
    ''' </summary>
    Private lastLogFile As String = Nothing
    ''' <summary>
    ''' The shared log. It is Nothing until CreateAppLog or ChangeLogFile builds it and again after
    ''' CloseLog; each module-level writer checks for Nothing and then does nothing.
    ''' </summary>
    Public theAppLogs As LogMgnt = Nothing
    ''' <summary>
    ''' Created only when CreateAppLog is asked for threaded logging. Because it is a named mutex,
    ''' WriteThreadLog waits on a lock that is visible beyond this process, in addition to logLock.
    ''' </summary>
    Private mMutex As Threading.Mutex = Nothing
    ''' <summary>
    ''' In-process lock that serializes calls into theAppLogs. Monitor locks are re-entrant, so
    ''' CloseLog can hold it while the WriteTheLog calls inside it take it again on the same thread.
    ''' </summary>
    Private ReadOnly logLock As New Object
#End Region
#Region "Log Class"
    ''' <summary>
    ''' Class Log It.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ClassLogIt

        Public Sub New()

        End Sub

#Region "Parameters"
        ''' <summary>
        ''' Zero or a negative value means no id has been assigned yet; the Id getter generates one
        ''' on first read.
        ''' </summary>
        Private _Id As Long = 0
        ''' <summary>
        ''' Both dates are taken when the object is built and are serialized as XML attributes;
        ''' nothing in this class updates them afterwards.
        ''' </summary>
        Private _createdDate As Date = Now
        Private _changedDate As Date = Now
        <Xml.Serialization.XmlAttribute()> Public Property Id() As Long
            Get
                ' The id is assigned lazily. If GenerateId fails, _Id stays at 0, so the getter
                ' returns 0 and tries again on the next read.
                If _Id <= 0 Then GenerateId()
                Return _Id
            End Get
            Set(ByVal value As Long)
                _Id = value
            End Set
        End Property
        Public Function GenerateId() As Boolean
            ' Assigning Nothing to a Boolean result gives False; this pattern is used throughout
            ' the module, so any failure path that ends before the success assignment returns
            ' False.
            GenerateId = Nothing
            Try
                _Id = AppMgnt.CreateUniqId(0UL)
                GenerateId = True

            Catch ex As Exception
                AddError(InfoLabel & "- unable to generate new ID.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function
        <Xml.Serialization.XmlAttribute()> Public Property Created() As Date
            Get
                Created = _createdDate
            End Get
            Set(ByVal value As Date)
                _createdDate = value
            End Set
        End Property
        <Xml.Serialization.XmlAttribute()> Public Property Changed() As Date
            Get
                Changed = _changedDate
            End Get
            Set(ByVal value As Date)
                _changedDate = value
            End Set
        End Property
        ''' <summary>
        ''' These three properties are excluded from XML serialization. InfoLabel also serves as the
        ''' category that logIt writes under.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property InfoLabel As String = "LogIt"
        <Xml.Serialization.XmlIgnore()> Public Property logActivity As Boolean = False
        <Xml.Serialization.XmlIgnore()> Public Property HashValue As String = Nothing
#End Region
#Region "Log management"
        ''' <summary>
        ''' Writes only when logActivity is True, and it defaults to False, and only when the
        ''' message is not blank after trimming. The call goes through the string-category
        ''' WriteTheLog synchronously, because threadedLog is left at False.
        ''' </summary>
        Public Sub logIt(ByVal theInformation As String, Optional ByVal displayIt As Boolean = False, Optional ByVal addEventSystem As Boolean = False,
                         Optional eventType As EventLogEntryType = EventLogEntryType.Information)

            Try
                If logActivity And Len(Trim(theInformation)) > 0 Then
                    WriteTheLog(theInformation, InfoLabel, displayIt, addEventSystem, eventType)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to log information: " & theInformation &
                         "|" & ex.Message, displayIt, False, False, addEventSystem, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Forwards to the shared log's FlushLog, which writes out the temp list and saves; nothing
        ''' happens before the log exists.
        ''' </summary>
        Public Sub FlushTheLogs()

            Try
                If Not theAppLogs Is Nothing Then
                    theAppLogs.FlushLog()
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- flushing logs operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
#End Region
        End Class
#End Region
#Region "Thread Log"
    ''' <summary>
    ''' Result object for the threaded write. myName is "OK" after a successful write or "NOK" with
    ''' the caught exception after a failure; WriteThreadLog returns Nothing when there was nothing
    ''' to write.
    ''' </summary>
    Private Class InfoThreadLog
        Public Property myName As String = Nothing
        Public Property myException As Exception = Nothing
        Public Sub New(Optional ByVal theName As String = Nothing, Optional theException As Exception = Nothing)

            Try
                myName = theName
                myException = theException

            Catch ex As Exception
                AddError("Logs- building thread-log object operation failed." &
                         "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' Has the same signature as WriteThreadLog, so BeginInvoke can run that function on a pool
    ''' thread and EndInvoke can return its InfoThreadLog.
    ''' </summary>
    Private Delegate Function WriteTheLogDelegate(ByVal theMessage As String, ByVal theCategory As String,
                                     ByVal displayIt As Boolean, ByVal addEventSystem As Boolean,
                                     eventType As EventLogEntryType) As InfoThreadLog
    ''' <summary>
    ''' Callback function for asynchronous Call.
    ''' </summary>
    ''' <param name="theResult">Result of Callback function</param>
    Private Sub AsyncInfoEndLog(ByVal theResult As System.IAsyncResult)
        ' retValue records how far the callback got: 10 before the cast, 20 after the AsyncResult,
        ' 30 after the delegate and 40 after a result. The catch message reports it, so a value of
        ' 30 means EndInvoke or a later step failed.
        Dim retValue As Integer = 0
        Dim ar As System.Runtime.Remoting.Messaging.AsyncResult = Nothing
        Dim psc As WriteTheLogDelegate = Nothing
        Dim ph As InfoThreadLog = Nothing

        Try
            retValue = 10
            'Return result of asynchronous Call 
            ar = CType(theResult, System.Runtime.Remoting.Messaging.AsyncResult)
            If Not (ar Is Nothing) Then
                retValue = 20
                psc = CType(ar.AsyncDelegate, WriteTheLogDelegate)
                If Not psc Is Nothing Then
                    retValue = 30
                    ' AsyncState is the "log_" plus category string that WriteTheLog passed to
                    ' BeginInvoke, so a failure report names the category.
                    Dim key As String = Convert.ToString(theResult.AsyncState)
                    Dim isCompleted As String = Nothing
                    ' EndInvoke collects the function's return value. WriteThreadLog catches its
                    ' own exceptions, so a failure normally arrives here as a "NOK" result rather
                    ' than as a thrown error.
                    ph = psc.EndInvoke(theResult)
                    If Not ph Is Nothing Then
                        retValue = 40
                        ' The label only describes how the call ended, for the error text below.
                        If theResult.CompletedSynchronously Then
                            isCompleted = "synchronoused"
                        Else
                            If theResult.IsCompleted Then
                                isCompleted = "completed"
                            Else
                                isCompleted = "unknowned"
                            End If
                        End If
                        ' Only a recorded exception is reported; a Nothing result, meaning no log
                        ' or an empty message, passes silently.
                        If Not ph.myException Is Nothing Then
                            AddError("Log- writing log by " & isCompleted & " Thread operation failed: " &
                                     "[" & ph.myName & ":" & key & "]" &
                                     "|" & ph.myException.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            AddError("Logs- unable to get Thread-log result: " & retValue &
                     "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Runs on a pool thread when WriteTheLog is called with threadedLog. It holds logLock and, in
    ''' threaded mode, the named mutex for the whole write, and it writes each line of the message
    ''' as its own entry.
    ''' </summary>
    Private Function WriteThreadLog(ByVal theMessage As String, ByVal theCategory As String,
                                     Optional ByVal displayIt As Boolean = False,
                                     Optional ByVal addEventSystem As Boolean = False,
                                     Optional eventType As EventLogEntryType = EventLogEntryType.Information) As InfoThreadLog

        WriteThreadLog = Nothing
        ' The lock encloses the whole Try, so the mutex wait, the writes and the release in
        ' Finally all happen under logLock.
        SyncLock logLock
        Try
            If Not mMutex Is Nothing Then
                ' mMutex exists only when CreateAppLog was called with threadedLog; otherwise
                ' logLock alone serializes the write.
                mMutex.WaitOne()
            End If
            If Not theAppLogs Is Nothing Then
                If Len(theMessage) > 0 Then
                    ' Split uses vbNewLine, a CR LF pair, so a lone LF stays inside one entry. For
                    ' example, "a" & vbNewLine & "b" gives two entries, while "x" & vbNewLine &
                    ' "x" gives only one, because LogMgnt.WriteLog skips a message equal to the
                    ' previous one.
                    Dim ColMessage() As String = Split(theMessage, vbNewLine)
                    For t As Integer = 0 To ColMessage.Length - 1
                        theAppLogs.WriteLog(ColMessage(t), theCategory, displayIt, addEventSystem, eventType)
                    Next
                    WriteThreadLog = New InfoThreadLog("OK", Nothing)
                End If
            End If

        Catch ex As Exception
            ' Hands the exception back to AsyncInfoEndLog, which reports it after EndInvoke.
            WriteThreadLog = New InfoThreadLog("NOK", ex)
            AddError("Logs- writing Thread-Log operation failed: " & ex.Message &
                     "|" & theMessage & ":" & theCategory, displayIt, True, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs on success and on failure, so the mutex taken above is released before the lock
            ' is left.
            If Not mMutex Is Nothing Then
                mMutex.ReleaseMutex()
            End If
        End Try
        End SyncLock
    End Function
#End Region
#Region "Log management"
    ''' <summary>
    ''' The synchronous counterpart of WriteThreadLog, with the same line split. The result is True
    ''' whenever the log exists and the message is not empty, whatever the individual
    ''' LogMgnt.WriteLog calls returned.
    ''' </summary>
    Private Function WriteLog(ByVal theMessage As String, ByVal theCategory As String,
                                     Optional ByVal displayIt As Boolean = False,
                                     Optional ByVal addEventSystem As Boolean = False,
                                     Optional eventType As EventLogEntryType = EventLogEntryType.Information) As Boolean

        WriteLog = Nothing
        Try
            If Not theAppLogs Is Nothing Then
                If Len(theMessage) > 0 Then
                    Dim ColMessage() As String = Split(theMessage, vbNewLine)
                    ' The lock is taken once for all lines, so another thread cannot slip its own
                    ' entries between the lines of one message.
                    SyncLock logLock
                        For t As Integer = 0 To ColMessage.Length - 1
                            theAppLogs.WriteLog(ColMessage(t), theCategory, displayIt, addEventSystem, eventType)
                        Next
                    End SyncLock
                    WriteLog = True
                End If
            End If

        Catch ex As Exception
            AddError("Logs- writing classic Log operation failed: " & ex.Message &
                    "|" & theMessage & ":" & theCategory, displayIt, True, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' Add a Log in the software LOG.
    ''' </summary>
    ''' <param name="theMessage">Message that you want log.</param>
    ''' <param name="theCategory">Domain of Log.</param>
    Public Function WriteTheLog(ByVal theMessage As String, ByVal theCategory As String, Optional ByVal displayIt As Boolean = False,
                                     Optional ByVal addEventSystem As Boolean = False,
                                     Optional eventType As EventLogEntryType = EventLogEntryType.Information,
                                     Optional threadedLog As Boolean = False) As Boolean

        ' Blank or whitespace-only messages are ignored before either path is chosen, so both the
        ' threaded and the plain write see only text with content.
        WriteTheLog = Nothing
        Try
            If Not theAppLogs Is Nothing AndAlso Len(Trim(theMessage)) > 0 Then
                If threadedLog Then
                    Dim cbk = New AsyncCallback(AddressOf AsyncInfoEndLog)

                    Dim aSync As WriteTheLogDelegate = New WriteTheLogDelegate(AddressOf WriteThreadLog)
                    ' BeginInvoke returns at once, so True here means the write was queued, not
                    ' written; the If expression yields 1 or 0, which becomes True or False.
                    WriteTheLog = If(aSync.BeginInvoke(theMessage, theCategory, displayIt, addEventSystem,
                                                                     eventType, cbk, "log_" & theCategory) Is Nothing, 0, 1)
                Else
                    ' This overload is chosen when the second argument is a String; passing a
                    ' TypeOfLog selects the overload further down instead.
                    WriteTheLog = WriteLog(theMessage, theCategory, displayIt, addEventSystem, eventType)
                End If
            End If

        Catch ex As Exception
            AddError("Logs- writing Log operation failed: " & ex.Message &
                    "|" & theMessage & ":" & theCategory, displayIt, True, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' Add a classic message to log.
    ''' </summary>
    ''' <param name="theMessage">Message that you want log.</param>
    ''' <param name="theCategory">Domain of Log.</param>
    Public Function WriteClassicLog(ByVal theMessage As String, ByVal theCategory As String, Optional ByVal displayIt As Boolean = False,
                                    Optional ByVal addEventSystem As Boolean = False) As Boolean

        ' Works like the private WriteLog but passes no event type, so LogMgnt.WriteLog uses its
        ' default of Information for the event log.
        WriteClassicLog = Nothing
        Try
            If Not theAppLogs Is Nothing Then
                If Len(theMessage) > 0 Then
                    ' Each CR LF-separated line becomes its own entry, written under logLock in
                    ' order.
                    Dim ColMessage() As String = Split(theMessage, vbNewLine)
                    SyncLock logLock
                        For t As Integer = 0 To ColMessage.Length - 1
                            theAppLogs.WriteLog(ColMessage(t), theCategory, displayIt, addEventSystem)
                        Next
                    End SyncLock
                    WriteClassicLog = True
                End If
            End If

        Catch ex As Exception
            AddError("Logs- writing classic log operation failed: " & ex.Message &
                    "|" & theMessage & ":" & theCategory, displayIt, True, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' Only four distinct values exist, 0 to 3; the other names are aliases with the same numbers.
    ''' For example, Trace and Application both equal LogDefault, so Select Case in LogMgnt.WriteLog
    ''' treats them the same.
    ''' </summary>
    Public Enum TypeOfLog
        LogDefault
        LogError
        LogBusy
        ''' <summary>
        ''' LogGlobal and its aliases fall through to Case Else in LogMgnt.WriteLog, so they are
        ''' written under the log's current Category.
        ''' </summary>
        LogGlobal
        ' Names used by MultiPassWord for the same kinds of log
        [Error] = LogError
        Trace = LogDefault
        Application = LogDefault
        Other = LogGlobal
        BOTH = LogGlobal
        EventLog = LogGlobal
    End Enum
    ''' <summary>
    ''' This overload writes the whole message as one entry, with no split on line breaks and no
    ''' blank check. The entry's root comes from the type, through the TypeOfLog overload of
    ''' LogMgnt.WriteLog.
    ''' </summary>
    Public Function WriteTheLog(ByVal theMessage As String, Optional ByVal theType As TypeOfLog = TypeOfLog.LogDefault, Optional ByVal displayIt As Boolean = False,
                                     Optional ByVal addEventSystem As Boolean = False) As Boolean

        ' The result is whatever LogMgnt.WriteLog returns, so it is False when the message was
        ' only queued in the temp list or was filtered out by AddErrorMsg or AddBusyMsg.
        WriteTheLog = Nothing
        Try
            If Not theAppLogs Is Nothing Then
                ' The [BR] and [TAB] markers become spaces, while a real line break is kept as it is.
                SyncLock logLock
                    WriteTheLog = theAppLogs.WriteLog(Replace(Replace(theMessage, "[BR]", " "), "[TAB]", " "), theType, displayIt, addEventSystem)
                End SyncLock
            End If

        Catch ex As Exception
            AddError("Logs- write this Log: " & ex.Message &
                    "|" & theMessage & ":" & theType, displayIt, True, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
#End Region
#Region "Log Tool"
    ''' <summary>
    ''' Create application log file. Delete the old log file.
    ''' </summary>
    ''' <param name="theFile">Full path of the log file.</param>
    ''' <param name="theMessage">Message that you want log.</param>
    ''' <param name="theCategory">Domain of Log.</param>
    Public Function CreateAppLog(ByVal theFile As String, ByVal theMessage As String,
                          ByVal theCategory As String,
                            Optional ByVal autoDataLoading As Boolean = False, Optional ByVal threadedLog As Boolean = False,
                            Optional ByVal backupFolder As String = Nothing, Optional ByVal loadExistingFile As Boolean = False) As Boolean

        ' Assigns a new LogMgnt to theAppLogs. That constructor backs up any existing file when
        ' the backup folder exists and, unless loadExistingFile is set, deletes the file and
        ' creates a fresh root.
        CreateAppLog = Nothing
        Try
            theAppLogs = New LogMgnt(theFile, autoDataLoading, backupFolder, loadExistingFile)
            If Not theAppLogs Is Nothing Then
                If threadedLog Then
                    ' The mutex is made only for threaded logging; WriteThreadLog and CloseLog
                    ' test it for Nothing.
                    mMutex = New Threading.Mutex(False, "LogThreadMutex")
                End If
                ' The header entry always goes synchronously into the "Global" category, before
                ' the caller's message.
                WriteTheLog("Object Log creating: " & theFile, "Global")
                ' The result reflects only the caller's message. With threadedLog set, True means
                ' the write was queued.
                CreateAppLog = WriteTheLog(theMessage, theCategory, , , , threadedLog)
            End If

        Catch ex As Exception
            AddError("Logs- writing Log operation failed: " & ex.Message &
                    "|" & theMessage & ":" & theCategory, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' Called by ChangeLogFile when no log exists yet. The first entry is "ProductName vVersion.
    ''' Log file: path" under the product-name category, written synchronously, and loadExistingFile
    ''' stays False, so an existing file at that path is replaced.
    ''' </summary>
    Private Function LaunchLogActivity(ByVal theFile As String, Optional ByVal autoDataLoading As Boolean = False, Optional ByVal backupFolder As String = Nothing) As Boolean
        'Launching information management
        LaunchLogActivity = False
        Try 'xml format
            LaunchLogActivity = CreateAppLog(theFile, Application.ProductName & " v" & Application.ProductVersion & ". Log file: " & theFile,
                            Application.ProductName,
                            autoDataLoading, False, backupFolder)

        Catch ex As Exception
            AddError("Logs- launching software log cativity operation failed." & "|" & ex.Message, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Returns the path stored in lastLogFile, which may be Nothing if no log was ever created.
    ''' </summary>
    Public Function GetLastLogFile() As String
        GetLastLogFile = Nothing
        Try
            GetLastLogFile = lastLogFile

        Catch ex As Exception
            AddError("Logs- returning old logs file operation failed." &
                     "|" & ex.Message, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' stopIt defaults to True, so a call with no argument stops collection. The marker entry is
    ''' written before the flag changes, so "Logging Stopped" is recorded while collection is still
    ''' on.
    ''' </summary>
    Public Sub StartOrStopLog(Optional ByVal stopIt As Boolean = True)

        Try
            If Not theAppLogs Is Nothing Then
                If Not stopIt Then
                    WriteTheLog("Start Logging", "Global")
                Else
                    WriteTheLog("Logging Stopped", "Global")
                End If
                ' When collection is False, the string-category writer drops entries, while the
                ' default-category and TypeOfLog writers of LogMgnt queue them in the temp list.
                theAppLogs.StartLogCollect = Not stopIt
            End If

        Catch ex As Exception
            AddError("Logs- start or stop Log recording: " & ex.Message & "|" & stopIt, False, True, True, True,
                     LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Holds logLock for the whole shutdown: the caller's message, an end marker, stopping
    ''' collection, disposing the mutex, then LogMgnt.CloseLog. A blank or missing message is
    ''' skipped by WriteTheLog.
    ''' </summary>
    Public Sub CloseLog(Optional theMessage As String = Nothing, Optional theCategory As String = Nothing)
        SyncLock logLock
        Try
            WriteTheLog(theMessage, theCategory)
            WriteTheLog("Ending Object Log.", "Global")

            StartOrStopLog()
            If Not mMutex Is Nothing Then
                mMutex.Dispose()
            End If
            If Not theAppLogs Is Nothing Then
                theAppLogs.CloseLog()
            End If

        Catch ex As Exception
            AddError("Logs- closing Log operation failed." &
                     "|" & ex.Message, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs even when a step above failed, so after CloseLog the module always looks closed
            ' and the next write does nothing until a log is created again. theErrorList is
            ' cleared here too.
            mMutex = Nothing
            theAppLogs = Nothing
            theErrorList = Nothing
        End Try
        End SyncLock
    End Sub
    Public Function DisplayLog(Optional ByVal buildIt As Boolean = False, Optional backupFolder As String = Nothing) As Boolean

        DisplayLog = Nothing
        Try
            ' With no open log and buildIt set, the log is rebuilt at lastLogFile through
            ' ChangeLogFile and LaunchLogActivity. File.Exists returns False for Nothing, so this
            ' is skipped when no log file was ever recorded.
            If theAppLogs Is Nothing And buildIt Then
                If File.Exists(lastLogFile) Then
                    ChangeLogFile(lastLogFile, , backupFolder)
                    WriteTheLog("Allocating again to display software activities List.", TypeOfLog.LogDefault)
                End If
            End If
            If Not theAppLogs Is Nothing Then
                ' Display returns the dialog result; the dialog is modal, so this call waits for
                ' the user.
                Dim answer As DialogResult = theAppLogs.Display
                ' Abort from the dialog empties the log. The current log is closed, then a new one
                ' is created at the same path, and that new log's constructor backs up the old
                ' file when the backup folder exists and then deletes it.
                If answer = DialogResult.Abort Then
                    BusyMgnt.Busy("Empty Logs...", False, False)
                    CloseLog()
                    ChangeLogFile(lastLogFile, , backupFolder)
                    WriteTheLog("Allocating again to collect software activities.", TypeOfLog.LogDefault)
                End If
            End If
            DisplayLog = True

        Catch ex As Exception
            AddError("Logs- unable to display Log window." &
                "|" & ex.Message, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs on every exit path, so the busy state set above is always cleared.
            NotBusy(False, False)
        End Try
    End Function
    ''' <summary>
    ''' Uses the same rebuild rule as DisplayLog, then returns a filled table, or Nothing when there
    ''' is no log or LogMgnt.GetTable fails.
    ''' </summary>
    Public Function GetTableLogs(Optional ByVal buildIt As Boolean = False, Optional backupFolder As String = Nothing, Optional ByVal theCountry As String = Nothing) As DataTable

        GetTableLogs = Nothing
        Try
            If theAppLogs Is Nothing And buildIt Then
                If File.Exists(lastLogFile) Then
                    ChangeLogFile(lastLogFile, , backupFolder)
                    WriteTheLog("Allocating again to get software activities List.", TypeOfLog.LogDefault)
                End If
            End If
            If Not theAppLogs Is Nothing Then
                Dim theTable As DataTable = New DataTable()
                If theTable Is Nothing Then
                    AddError("Logs- unable to allocate logs table." &
                "|" & backupFolder, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                Else
                    If theAppLogs.GetTable(theTable, theCountry) Then
                        GetTableLogs = theTable
                    End If
                End If
            End If

        Catch ex As Exception
            AddError("Logs- unable to get logs table." &
                "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' An empty path returns False. With no log, a new one is created at the path; with a log
    ''' already open at another path, that log is moved to the new path; the same path leaves
    ''' everything as it is and returns True.
    ''' </summary>
    Public Function ChangeLogFile(ByVal theFile As String, Optional ByVal autoDataLoading As Boolean = False, Optional ByVal backupFolder As String = Nothing) As Boolean

        ChangeLogFile = Nothing
        Try
            If Len(theFile) > 0 Then

                Dim pathOnly As String = Path.GetDirectoryName(theFile)
                ' The folder is created first so that both the new log and the retargeted save
                ' have somewhere to write.
                If Not Directory.Exists(pathOnly) Then
                    Directory.CreateDirectory(pathOnly)
                End If
                If theAppLogs Is Nothing Then
                    ChangeLogFile = LaunchLogActivity(theFile, autoDataLoading, backupFolder)
                Else
                    If Not theAppLogs.theXmlFile = theFile Then
                        If File.Exists(theFile) Then
                            ' A file already at the new path is deleted, not backed up or loaded,
                            ' before the current log is saved there.
                            File.Delete(theFile)
                        End If
                        theAppLogs.theXmlFile = theFile
                        theAppLogs.backupFolderTarget = backupFolder
                        ' The rotation preferences are read from the "Backup" section each time
                        ' the log moves, with defaults of 3 and True.
                        theAppLogs.backupRotation = PreferencesMgnt.GetPreferences("BackupMonthRotation", 3, "Backup")
                        theAppLogs.backupMonth = PreferencesMgnt.GetPreferences("BackupMonth", True, "Backup")
                        theAppLogs.SaveIt(False, Nothing, False, False, False, Nothing)
                        ' lastLogFile is set here only on a retarget; the creating branch sets it
                        ' through the LogMgnt constructor.
                        lastLogFile = theFile
                    End If
                    ChangeLogFile = True
                End If
            End If
        Catch ex As Exception
            AddError("Logs- changing Log file operation failed: " & theFile &
                     "|" & ex.Message, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' Moves the log to a folder while keeping its file name. With no log, the name is "Logs_" plus
    ''' fileLogsLabel, or the product name when no label is given, with ReplaceExtraChar applied,
    ''' plus ".xml".
    ''' </summary>
    Public Function ChangeLogDirectory(ByVal theDir As String, Optional ByVal autoDataLoading As Boolean = False, Optional ByVal backupFolder As String = Nothing, Optional ByVal fileLogsLabel As String = Nothing) _
                                                                    As Boolean
        ChangeLogDirectory = Nothing
        Try
            Dim LogFolder As String = CheckPath(theDir, False, Nothing)
            If Len(LogFolder) <= 0 Then
                ' An empty result from CheckPath falls back to the executable's folder.
                LogFolder = CheckPath(Path.GetDirectoryName(Application.ExecutablePath), False, Nothing)
            End If
            If Not Directory.Exists(LogFolder) Then
                Directory.CreateDirectory(LogFolder)
            End If

            If theAppLogs Is Nothing Then
                ' The folder from CheckPath is joined to the file name with no separator added
                ' here. For example, a label of "Main" gives the folder followed by
                ' "Logs_Main.xml".
                ChangeLogDirectory = ChangeLogFile(LogFolder & "Logs_" & ReplaceExtraChar(IIf(Len(fileLogsLabel) > 0, fileLogsLabel, Application.ProductName), "_") & ".xml", autoDataLoading, backupFolder)
            Else
                ChangeLogDirectory = ChangeLogFile(LogFolder & Path.GetFileName(theAppLogs.theXmlFile), autoDataLoading, backupFolder)
            End If

        Catch ex As Exception
            AddError("Logs- changing Log directory operation failed: " & theDir &
                     "|" & ex.Message, True, True, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
#End Region
    ''' <summary>
    ''' XML-backed log store. Entries live under "/Root/&lt;category&gt;" as Log_1, Log_2 and so on,
    ''' each with a counter, an hour and a date attribute. StartLogCollect gates writes, and
    ''' AutoFileSaving makes each write end with a save.
    ''' </summary>
    Public Class LogMgnt : Inherits XmlMgnt
        ''' <summary>
        ''' With autoDataLoading False, AutoFileSaving becomes True, so every WriteLog ends with
        ''' FlushLog. This overload places the file beside the executable, named Logs_ plus the
        ''' application title.
        ''' </summary>
        Public Sub New(Optional ByVal autoDataLoading As Boolean = True, Optional ByVal backupFolder As String = Nothing, Optional ByVal loadExistingFile As Boolean = False)
            MyBase.New(False, False, Nothing)
            Try
                AutoFileLoading = autoDataLoading
                AutoFileSaving = Not autoDataLoading
                theXmlFile = CheckPath(Path.GetDirectoryName(Application.ExecutablePath), False, Nothing) & "Logs_" & ReplaceExtraChar(My.Application.Info.Title, "_") & ".xml"
                backupFolderTarget = backupFolder
                If File.Exists(theXmlFile) Then
                    ' Directory.Exists returns False for Nothing, so without a backup folder the
                    ' old file is not backed up; it is still deleted below unless loadExistingFile
                    ' is set.
                    If Directory.Exists(backupFolderTarget) Then
                        BackupFile(theXmlFile, "old", True, False, backupFolderTarget, Nothing)
                    End If
                    If Not loadExistingFile Then
                        FileIO.FileSystem.DeleteFile(theXmlFile)
                    End If
                End If
                ' When an existing file is loaded, no root is created and StartLogCollect stays
                ' False, so entries are queued or dropped until collection is switched on.
                If Not loadExistingFile Then
                    CreateLogRoot()
                End If
                lastLogFile = theXmlFile
            Catch ex As Exception
                AddError(InfoLabel & "- building object operation failed: " & ex.Message & "|" & Category, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Same steps as the first constructor, but with a caller-chosen path; this is the overload
        ''' CreateAppLog uses.
        ''' </summary>
        Public Sub New(ByVal theLogFile As String, Optional ByVal autoDataLoading As Boolean = True, Optional ByVal backupFolder As String = Nothing, Optional ByVal loadExistingFile As Boolean = False)
            MyBase.New(False, False, Nothing)
            Try
                AutoFileLoading = autoDataLoading
                AutoFileSaving = Not autoDataLoading
                theXmlFile = theLogFile
                backupFolderTarget = backupFolder
                If File.Exists(theXmlFile) Then
                    If Directory.Exists(backupFolderTarget) Then
                        BackupFile(theXmlFile, "old", True, False, backupFolderTarget, Nothing)
                    End If
                    If Not loadExistingFile Then
                        FileIO.FileSystem.DeleteFile(theXmlFile)
                    End If
                End If
                If Not loadExistingFile Then
                    CreateLogRoot()
                End If
                lastLogFile = theXmlFile

            Catch ex As Exception
                AddError(InfoLabel & "- new object: " & ex.Message & "|" & theLogFile, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Like the overload above, but theMsg becomes the first entry, written under the default
        ''' "Global" category by CreateLogRoot.
        ''' </summary>
        Public Sub New(ByVal theLogFile As String, ByVal theMsg As String, Optional ByVal autoDataLoading As Boolean = True, Optional ByVal backupFolder As String = Nothing, Optional ByVal loadExistingFile As Boolean = False)
            MyBase.New(False, False, Nothing)
            Try
                AutoFileLoading = autoDataLoading
                AutoFileSaving = Not autoDataLoading
                theXmlFile = theLogFile
                backupFolderTarget = backupFolder
                If File.Exists(theXmlFile) Then
                    If Directory.Exists(backupFolderTarget) Then
                        BackupFile(theXmlFile, "old", True, False, backupFolderTarget, Nothing)
                    End If
                    If Not loadExistingFile Then
                        FileIO.FileSystem.DeleteFile(theXmlFile)
                    End If
                End If
                If Not loadExistingFile Then
                    CreateLogRoot(theMsg)
                End If
                lastLogFile = theXmlFile

            Catch ex As Exception
                AddError(InfoLabel & "- new object: " & ex.Message & "|" & theLogFile & ":" & theMsg, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        Public Sub New(ByVal theLogFile As String, ByVal theMsg As String, ByVal theCategory As String, Optional ByVal autoDataLoading As Boolean = True, Optional ByVal backupFolder As String = Nothing, Optional ByVal loadExistingFile As Boolean = False)
            MyBase.New(False, False, Nothing)
            Try
                AutoFileLoading = autoDataLoading
                AutoFileSaving = Not autoDataLoading
                ' The field is set directly, so this value bypasses the CheckNumericElement call
                ' in the Category setter.
                _Category = theCategory
                theXmlFile = theLogFile
                backupFolderTarget = backupFolder
                If File.Exists(theXmlFile) Then
                    If Directory.Exists(backupFolderTarget) Then
                        BackupFile(theXmlFile, "old", True, False, backupFolderTarget, Nothing)
                    End If
                    If Not loadExistingFile Then
                        FileIO.FileSystem.DeleteFile(theXmlFile)
                    End If
                End If
                If Not loadExistingFile Then
                    CreateLogRoot(theMsg)
                End If
                lastLogFile = theXmlFile

            Catch ex As Exception
                AddError(InfoLabel & "- new object: " & ex.Message & "|" & theLogFile & ":" & theMsg & ":" & theCategory, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' The order matters: queued entries are written first, then SaveIt writes the file, then
        ''' CloseXml ends the XML handling.
        ''' </summary>
        Public Sub CloseLog()
            Try

                FlushTempList()
                SaveIt(True, Nothing, True, False, False, Nothing)
                CloseXml()

            Catch ex As Exception
                AddError(InfoLabel & "- unable to close Log Object." &
                         "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Default category "Global". The default-category WriteLog, the temp list and Case Else of
        ''' the TypeOfLog WriteLog all use it.
        ''' </summary>
        Private _Category As String = "Global"
        Public Property Category() As String
            Get
                Category = _Category
            End Get
            Set(ByVal value As String)
                _Category = CheckNumericElement(value, True)
            End Set
        End Property

        ''' <summary>
        ''' Starts False and becomes True only in CreateLogRoot or through StartOrStopLog(False).
        ''' Display and WriteLog turn it off for a while and restore it afterwards.
        ''' </summary>
        Public Property StartLogCollect As Boolean = False
        ''' <summary>
        ''' Each item is "message]|[category]|[True/False", split again by FlushTempList.
        ''' </summary>
        Private Property tempList As Collection = Nothing
        ''' <summary>
        ''' Both flags are read from the shared theAppLogs by the TypeOfLog WriteLog. Setting either
        ''' to False drops that kind of entry without queuing it.
        ''' </summary>
        Public Property AddBusyMsg As Boolean = True
        Public Property AddErrorMsg As Boolean = True
        ''' <summary>
        ''' Add a Log entry in temp list if log is switch-off.
        ''' </summary>
        ''' <param name="theMessage"></param>
        ''' <param name="addEventSystem">Add to windows event list.</param>
        ''' <remarks></remarks>
        Private Sub AddTempList(ByVal theMessage As String, Optional addEventSystem As Boolean = False)
            ' A Static local in an instance method is kept per LogMgnt object, so only
            ' back-to-back repeats of the same message within one log are skipped.
            Static lastEntry As String

            Try
                If lastEntry = theMessage Then
                    Exit Sub 'skip if same elemen is entered twice
                End If
                lastEntry = theMessage

                If tempList Is Nothing Then
                    tempList = New Collection
                End If
                ' The oldest item, at index 1 of this 1-based Collection, is removed once the
                ' count passes 10. For example, with 11 items queued, the 12th removes the first,
                ' so at most 11 entries wait.
                If tempList.Count > 10 Then
                    tempList.Remove(1)
                End If
                ' The current Category is stored, not a type-based root, so a queued error or busy
                ' entry is later written under Category.
                tempList.Add(theMessage & "]|[" & Category & "]|[" & addEventSystem)

            Catch ex As Exception
                AddError(InfoLabel & "- adding msg in temp list operation failed: " & tempList.Count &
                         "|" & ex.Message, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Creates the root through CreateDefaultRoot, then turns collection on, so theMsg and any
        ''' later entries are accepted.
        ''' </summary>
        Private Sub CreateLogRoot(Optional ByVal theMsg As String = Nothing)
            Try

                If Not CreateDefaultRoot(Nothing, Nothing) Then
                    logIt("Unable to create default Log Xml root.", False, False, EventLogEntryType.Information)
                End If

                StartLogCollect = True

                If Len(theMsg) > 0 Then
                    ' Goes through the string-category WriteLog, which accepts it because
                    ' collection was just turned on.
                    WriteLog(theMsg, _Category)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- building object operation failed: " & ex.Message & "|" & theXmlFile & ":" & theMsg & ":" & _Category, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        Private Sub FlushTempList()

            Try
                If Not tempList Is Nothing Then
                    ' The list is taken out first: each WriteLog below flushes again when saving is
                    ' on, and would otherwise write the same list again, without end.
                    Dim theList As Collection = tempList
                    tempList = Nothing
                    ' The entries are replayed in queue order, oldest first.
                    For Each varElement As String In theList
                        Dim ColElement() As String = Split(varElement, "]|[")
                        ' An item whose message itself contains "]|[" splits into more than three
                        ' parts and is skipped. For example, "a]|[b" gives four parts.
                        If ColElement.Length = 3 Then
                            ' The third part is the text "True" or "False". It is passed as
                            ' addEventSystem, with displayIt left at its default, and turned back
                            ' into a Boolean by CBool.
                            WriteLog(ColElement(0), ColElement(1), , CBool(ColElement(2)))
                        End If
                    Next
                    If Not tempList Is Nothing Then
                        tempList.Clear()
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to emty temp list." &
                         "|" & ex.Message, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                ' Any items not yet written when an exception occurs are dropped.
                tempList = Nothing
            End Try
        End Sub
        ''' <summary>
        ''' Writes out the temp list, then saves; the string-category WriteLog calls this after
        ''' every write while AutoFileSaving is True.
        ''' </summary>
        Public Sub FlushLog()
            Try

                FlushTempList()

                SaveIt(True, Nothing, False, False, True, Nothing)

            Catch ex As Exception
                AddError(InfoLabel & "- flushing log values operation failed." &
                         "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Core writer. It skips back-to-back duplicates, an empty category and writes made while
        ''' collection is off, then adds the next "Log_n" element under the category root.
        ''' Collection and auto-saving are switched off during the write, and Finally restores them.
        ''' </summary>
        Public Function WriteLog(ByVal theMessage As String, ByVal theCategory As String, Optional ByVal displayIt As Boolean = False,
                                         Optional ByVal addEventSystem As Boolean = False,
                                         Optional eventType As EventLogEntryType = EventLogEntryType.Information) As Boolean

            WriteLog = Nothing
            Dim tempFlush As Boolean = AutoFileSaving
            Dim tempCollect As Boolean = StartLogCollect
            Try

                Static lastEntry As String
                ' Per-object counter, incremented for each entry that reaches the element step,
                ' whatever its category; it is never reset for the life of the object.
                Static classCount As Integer
                If lastEntry = theMessage Then
                    Exit Function 'skip if same elemen is entered twice
                End If
                lastEntry = theMessage

                If Len(theCategory) <= 0 Then Exit Function
                ' While collection is off, this overload drops the message without queuing it;
                ' only the other two overloads queue.
                If Not StartLogCollect Then Exit Function
                AutoFileSaving = False
                ' With collection off, a nested call to this method during the write returns at
                ' the check above instead of writing recursively.
                StartLogCollect = False
                Dim tempRoot As String = CheckRootPath(theCategory)
                ' The code treats the result as the highest existing index under the root, with a
                ' negative value meaning no usable root. For example, 4 gives a new element named
                ' Log_5.
                Dim max As Integer = isPathExist(tempRoot, True, Nothing, -1)
                If max >= 0 Then
                    classCount += 1
                    max += 1 'add one
                    If AddElement(tempRoot, "Log_" & max, theMessage, True) Then
                        tempRoot &= "/Log_" & max
                        ' The counter is padded to six digits, so 42 becomes "000042".
                        AddAttribute(tempRoot, XmlGlobalCount, Format(classCount, "000000"))
                        ' "hh" is the 12-hour clock, and the milliseconds are padded to three
                        ' digits. For example, 14:05:09.007 is stored as "02:05:09:007".
                        AddAttribute(tempRoot, "hour", Format(Date.Now, "hh:mm:ss") & ":" & Format(Date.Now.Millisecond, "000"))
                        AddAttribute(tempRoot, "date", Format(Date.Now, "yyyy-MM-dd"))
                        WriteLog = True
                    End If
                End If
                ' When set, the same message also goes to WindowsEventLog under the product name,
                ' with the category and event type.
                If addEventSystem Then
                    Dim WinSystemEvent = New WindowsEventLog(Application.ProductName, Application.ProductName)
                    If WinSystemEvent Is Nothing Then
                        WriteLog("Unable to push the message to Windows Events Journal.", theCategory)
                    Else
                        If Not WinSystemEvent.WriteToEventLog(theCategory, theMessage, eventType) Then
                            WriteLog("Unable to send the message to Windows Events Journal.", theCategory)
                        End If
                    End If
                    WinSystemEvent.Dispose()
                    WinSystemEvent = Nothing
                End If

                If displayIt Then
                    NotBusy(False, False)
                    ' The replacements turn the literal two-character text "\r\n" and "\n" (VB
                    ' strings have no escapes) and the [BR] marker into real line breaks, and
                    ' [TAB] into a tab. For example, "a\nb" shows on two lines. MsgBox is modal,
                    ' so the caller waits here.
                    MsgBox(theCategory & ":" & vbNewLine &
                           Replace(
                           Replace(
                           Replace(
                           Replace(theMessage, "\r\n", vbNewLine), "\n", vbNewLine), "[BR]", vbNewLine), "[TAB]", vbTab),
                           MsgBoxStyle.Information, "Information - " & Date.Now.ToShortDateString & " " & Format(Date.Now, "hh:mm:ss"))
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- adding category message operation failed: " & ex.Message &
                         "|" & theCategory & ":" & theMessage, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                ' This runs after the early exits above as well, so the saved collection and
                ' AutoFileSaving values come back when this call ends.
                StartLogCollect = tempCollect
                AutoFileSaving = tempFlush
                ' Runs after early exits too, such as a skipped duplicate, so with auto-saving on
                ' every call ends with a save.
                If AutoFileSaving Then
                    FlushLog()
                End If
            End Try

        End Function
        ''' <summary>
        ''' Uses the current Category. With collection on, queued entries are written first so they
        ''' keep their place before this one; otherwise the message is queued.
        ''' </summary>
        Public Function WriteLog(ByVal theMessage As String, Optional ByVal displayIt As Boolean = False,
                                         Optional ByVal addEventSystem As Boolean = False) As Boolean

            WriteLog = Nothing
            Try

                If StartLogCollect Then
                    FlushTempList()
                    WriteLog = WriteLog(theMessage, Category, displayIt, addEventSystem)
                Else
                    AddTempList(theMessage, addEventSystem)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- adding log operation failed: " & ex.Message &
                         "|" & theMessage, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function
        ''' <summary>
        ''' Maps the type to a root. LogDefault goes to the product name, LogError to "Error" and
        ''' LogBusy to "Busy"; anything else goes to Category. For example, TypeOfLog.Other equals
        ''' LogGlobal and lands under Category.
        ''' </summary>
        Public Function WriteLog(ByVal theMessage As String, ByVal theType As TypeOfLog, Optional ByVal displayIt As Boolean = False,
                                 Optional ByVal addEventSystem As Boolean = False) As Boolean

            WriteLog = Nothing
            Try
                If StartLogCollect Then
                    FlushTempList()
                    Dim theRoot As String = Nothing
                    Select Case theType
                        Case TypeOfLog.LogDefault
                            theRoot = Application.ProductName
                        Case TypeOfLog.LogError
                            ' Error entries are dropped entirely, not queued, when AddErrorMsg is
                            ' False on the shared log.
                            If Not theAppLogs.AddErrorMsg Then
                                Exit Function
                            End If
                            theRoot = "Error"
                        Case TypeOfLog.LogBusy
                            If Not theAppLogs.AddBusyMsg Then
                                Exit Function
                            End If
                            theRoot = "Busy"
                        Case Else
                            theRoot = Category
                    End Select

                    WriteLog = WriteLog(theMessage, theRoot, displayIt, addEventSystem)
                Else
                    AddTempList(theMessage, addEventSystem)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- writing log operation failed: " & ex.Message &
                         "|" & theMessage & ":" & theType, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function
        ''' <summary>
        ''' Builds a DialogLogEvent without showing it and disposes it at once; the result is True
        ''' once the dialog was built.
        ''' </summary>
        Public Function LoadFormLabels() As Boolean
            LoadFormLabels = Nothing
            Try
                Dim Lancement As DialogLogEvent = New DialogLogEvent(logActivity, True) ' Set True in order avoid to run the dialog one time 
                If Not Lancement Is Nothing Then
                    Lancement.Dispose()
                    Lancement = Nothing
                    LoadFormLabels = True
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- force loading Labels & Tips operation failed." &
                         "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function
        ''' <summary>
        ''' Loads every domain of the file into a modal dialog and returns the button the user
        ''' chose, or Cancel when a step failed. Collection is paused while the file is read and the
        ''' dialog is open, and Finally restores the earlier state.
        ''' </summary>
        Public Function Display() As DialogResult
            Display = DialogResult.Cancel
            Dim initCollect = StartLogCollect
            Dim theDialog As DialogLogEvent = Nothing
            Dim theDomainList As Dictionary(Of String, String) = Nothing
            Try
                ' Queued entries are written before the dialog reads the file, so they appear in
                ' the grid.
                FlushTempList()

                theDialog = New DialogLogEvent(theXmlFile, False)

                If theDialog Is Nothing Then
                    AddError(InfoLabel & "- unable to allocate logs content." &
                             "|Allocation is mandatory.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                Else
                    ' The picture is shown when collection is off.
                    theDialog.PictureStateLog.Visible = Not StartLogCollect
                    theDomainList = New Dictionary(Of String, String)
                    If theDomainList Is Nothing Then
                        AddError(InfoLabel & "- unable to allocate logs domains list." &
                                 "|Allocation is mandatory.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        Exit Function
                    Else
                        ' While paused, calls to the string-category writer are dropped and the
                        ' other two overloads queue their entries.
                        StartLogCollect = False
                        'displaying debug logs file content
                        If Not GetValueList("/Root/", theDomainList, Nothing) Then
                            AddError(InfoLabel & "- there is no information in Logs file." &
                                     "|" & theXmlFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        Else
                            ' The keys of the list read from "/Root/" are used as domain names;
                            ' each one is added checked and its entries are loaded into the grid.
                            For Each elenment In theDomainList.Keys
                                theDialog.CheckedListDomain.Items.Add(elenment, True)
                                PutDomainLogToGrid(theDialog.DataGridLog, elenment)
                            Next
                        End If
                        Display = theDialog.ShowDialog()
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to display log list: " & ex.Source & "|" & ex.Message, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                If Not theDialog Is Nothing Then
                    theDialog.Dispose()
                End If
                theDialog = Nothing
                theDomainList = Nothing
                If theDomainList IsNot Nothing Then
                    theDomainList.Clear()
                End If
                theDomainList = Nothing
                StartLogCollect = initCollect
            End Try
        End Function
        ''' <summary>
        ''' Adds one grid row per entry of the domain. The columns come from the attribute values
        ''' split on logSeperator, with "|" changed to "-", plus the domain name last. Column 1
        ''' holds the hour text, and it is styled by comparing each row's hour with that of the row
        ''' before it.
        ''' </summary>
        Public Sub PutDomainLogToGrid(ByRef theGrid As DataGridView, ByVal theDomain As String)
            Dim theDico As Dictionary(Of String, String) = Nothing
            Try
                If theDomain.Length <= 0 Or theGrid Is Nothing Then
                    Exit Sub
                End If
                theDico = New Dictionary(Of String, String)
                If Not GetAttributesList("/Root/" & theDomain, theDico, "hour", "date", logSeperator, XmlGlobalCount) Then
                    AddError(InfoLabel & "- there is no information in Log domain|" & theDomain, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Else
                    theGrid.Sort(theGrid.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                    Dim currentRow As Integer = 0
                    Dim PreviousData() As String = Nothing
                    Dim ActualData() As String
                    Dim TempData() As String
                    Dim LastHour() As String = Nothing
                    Dim timeDete As Double
                    For Each element In theDico.Keys
                        ' For example, values "000001]#[02:05:09:007]#[..." for domain "Error"
                        ' become an array ending in "Error".
                        ActualData = Split(theDico(element).Replace("|", "-") & logSeperator & theDomain, logSeperator)
                        currentRow = theGrid.Rows.Add(ActualData)
                        ' The first row of a domain has no previous hour, so its hour cell is set
                        ' to bold green and the comparison is skipped.
                        If LastHour Is Nothing Then
                            'set the Row style
                            theGrid.Rows(currentRow).Cells(1).Style.Font = New Font(theGrid.Font, FontStyle.Bold)
                            theGrid.Rows(currentRow).Cells(1).Style.ForeColor = Color.Green
                            GoTo GoToData
                        End If
                        'set the Row style
                        TempData = Split(ActualData(1), ":")
                        ' Val reads the leading digits, so "02" gives 2. When the hour part is
                        ' equal, the minutes are compared: with a previous time of 10:03, a
                        ' current time of 10:06 (difference 3) is red and 10:05 (difference 2) is
                        ' blue, while 10:04 is left unstyled.
                        timeDete = Val(TempData(0)) - Val(LastHour(0))
                        If timeDete = 0 Then
                            timeDete = Val(TempData(1)) - Val(LastHour(1))
                            If timeDete > 2 Then
                                'set the Row style
                                theGrid.Rows(currentRow).Cells(1).Style.Font = New Font(theGrid.Font, FontStyle.Bold)
                                theGrid.Rows(currentRow).Cells(1).Style.ForeColor = Color.Red
                            ElseIf timeDete > 1 Then
                                'set the Row style
                                theGrid.Rows(currentRow).Cells(1).Style.Font = New Font(theGrid.Font, FontStyle.Bold)
                                theGrid.Rows(currentRow).Cells(1).Style.ForeColor = Color.Blue
                            End If
                        ElseIf timeDete > 2 Then
                            'set the Row style
                            theGrid.Rows(currentRow).Cells(1).Style.Font = New Font(theGrid.Font, FontStyle.Bold)
                            theGrid.Rows(currentRow).Cells(1).Style.ForeColor = Color.Blue
                        ElseIf timeDete > 1 Then
                            'set the Row style
                            theGrid.Rows(currentRow).Cells(1).Style.Font = New Font(theGrid.Font, FontStyle.Bold)
                            theGrid.Rows(currentRow).Cells(1).Style.ForeColor = Color.Red
                        End If
GoToData:
                        ' The previous hour is updated for every row, styled or not.
                        LastHour = Split(ActualData(1), ":")
                    Next
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to put domain log to grid: " & theDomain &
                         "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                theDico = Nothing
            End Try
        End Sub
        ''' <summary>
        ''' Rebuilds the caller's table. Rows and columns are cleared, then five columns are named
        ''' through GetControlLabel for the given country, and every domain's entries are appended.
        ''' The result is True only when the domain list could be read.
        ''' </summary>
        Public Function GetTable(ByRef theTable As DataTable, Optional ByVal theCountry As String = Nothing) As Boolean
            GetTable = Nothing
            Dim initCollect = StartLogCollect
            Dim theDomainList As Dictionary(Of String, String) = Nothing
            Try
                FlushTempList()

                If theTable Is Nothing Then
                    AddError(InfoLabel & "- unable to put logs in empty table. " & theCountry & "|Allocation is mandatory.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                Else
                    theTable.Clear()
                    theTable.Columns.Clear()
                    Dim ColLegend = {"ColCount", "ColDate", "ColDomain", "ColHour", "ColInformation"}
                    For Each element In ColLegend
                        ' Only the column names come from the labels; their order is fixed by
                        ' ColLegend.
                        theTable.Columns.Add().ColumnName = GetControlLabel("DialogLogEvent", element, theCountry, False)
                    Next

                    theDomainList = New Dictionary(Of String, String)

                    ' The same "/Root/" domain list as Display, so the table and the dialog show
                    ' the same domains.
                    If Not GetValueList("/Root/", theDomainList, Nothing) Then
                        AddError(InfoLabel & "- there is no data in Logs file. " & theCountry & "|" & theXmlFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Else
                        For Each elenment In theDomainList.Keys
                            PutDomainLogToTable(theTable, elenment)
                        Next
                        GetTable = True
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to get logs table: " & ex.Source & "|" & ex.Message, False, True, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                If theDomainList IsNot Nothing Then
                    theDomainList.Clear()
                End If
                theDomainList = Nothing
                StartLogCollect = initCollect
            End Try
        End Function
        ''' <summary>
        ''' Adds one row per entry, split the same way as for the grid, with the domain name as the
        ''' last value.
        ''' </summary>
        Public Sub PutDomainLogToTable(ByRef theTable As DataTable, ByVal theDomain As String)
            Dim theDico As Dictionary(Of String, String) = Nothing
            Try
                If theDomain.Length <= 0 Or theTable Is Nothing Then
                    Exit Sub
                End If
                theDico = New Dictionary(Of String, String)
                If Not GetAttributesList("/Root/" & theDomain, theDico, "hour", "date", logSeperator, XmlGlobalCount) Then
                    AddError(InfoLabel & "- there is no information in Log domain|" & theDomain, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Else
                    Dim newRow As DataRow
                    Dim ActualData() As String
                    For Each element In theDico.Keys
                        ActualData = Split(theDico(element).Replace("|", "-") & logSeperator & theDomain, logSeperator)
                        ' Rows.Add fills columns in order. An entry that splits into more values
                        ' than the table has columns makes Rows.Add throw, and the catch then ends
                        ' this domain.
                        newRow = theTable.Rows.Add(ActualData)
                        If newRow Is Nothing Then
                            AddError(InfoLabel & "- unable to add log data to table." &
                                "|" & theDomain, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- unable to put domain log to table: " & theDomain &
                         "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                theDico = Nothing
            End Try
        End Sub

    End Class

End Module
