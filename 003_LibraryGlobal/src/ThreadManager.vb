' Keeps one shared manager that queues ThreadStart delegates and runs them on a fixed number of
' worker slots, four by default. Add puts a delegate on the queue under a mutex. When
' ProcessStartWait is False, Add also calls Start, which launches a dispatcher thread running
' Process if none is alive. Process keeps walking the slots while work is queued, starting a new
' thread in any slot that is empty or whose thread has finished. Failures are logged through
' ErrorListMgnt instead of being thrown, and Dispose aborts all threads and clears the shared
' instance.
Imports System.Threading

Public Class ThreadManager
    Implements IDisposable

    Const InfoLabel As String = "ThreadMgnt"

    ''' <summary>
    ''' Shared instance handed out by GetInstance; Dispose resets it to Nothing, so a later
    ''' GetInstance builds a fresh manager.
    ''' </summary>
    Private Shared _ThreadManager As ThreadManager
    ''' <summary>
    ''' Guards both lazy creation of the instance and Start, so concurrent callers cannot each
    ''' create a dispatcher thread.
    ''' </summary>
    Private Shared ReadOnly mylock As New Object


    ' Return the current instance : Lock add to avoid thread conflict.
    Public Shared Function GetInstance() As ThreadManager
        SyncLock (mylock)

            ' The first caller inside the lock builds the manager, and every later caller gets
            ' that same object until it is disposed.
            If _ThreadManager Is Nothing Then
                _ThreadManager = New ThreadManager
            End If

            Return _ThreadManager
        End SyncLock
    End Function


    ''' <summary>
    ''' Pending delegates in FIFO order; the dispatcher dequeues from the front.
    ''' </summary>
    Private ThreadTaskList As Queue(Of ThreadStart)
    Private mMaxThread As Integer = 4
    ''' <summary>
    ''' One entry per concurrent worker; an entry keeps the last thread started in it, whether that
    ''' thread is still running or finished.
    ''' </summary>
    Private ThreadList() As Thread
    Private ThreadProcess As Thread
    ''' <summary>
    ''' True by default, so Add only queues work and nothing runs until Start is called or this is
    ''' set to False.
    ''' </summary>
    Private mWaitStartProcess As Boolean = True
    ''' <summary>
    ''' The mutex is unnamed, so the lock is local to this process.
    ''' </summary>
    Private mMutex As New Mutex(False)

    Private Sub New()

        Try
            ' Created but not started; a never-started thread reports IsAlive False, so the first
            ' Start replaces it with a new thread and runs that.
            ThreadProcess = New Thread(AddressOf Process)
            If ThreadProcess IsNot Nothing Then
                ThreadProcess.Name = "thread process" & CInt(Rnd() * 255)
                ThreadTaskList = New Queue(Of ThreadStart)
                If ThreadTaskList Is Nothing Then
                    ErrorListMgnt.AddError("ThreadMgnt- adding new thread queue manager operation failed.|" & ThreadProcess.Name, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    ThreadProcess = Nothing
                Else
                    ' Sized from mMaxThread, so the default gives slots 0 to 3.
                    ReDim ThreadList(0 To MaxThread - 1)

                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("ThreadMgnt- new thread manager operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Public Property MaxThread As Integer
        Set(value As Integer)

            Try
                mMaxThread = value
                ' Preserve keeps the threads already in the slots; going from 4 to 2 keeps slots 0
                ' and 1, and a value of 0 gives an empty array.
                ReDim Preserve ThreadList(0 To mMaxThread - 1)
            Catch ex As Exception
                ErrorListMgnt.AddError("ThreadMgnt- setting max thread operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Set
        Get
            Return mMaxThread
        End Get
    End Property

    Sub Add(threadFunction As ThreadStart, CanDuplicate As Boolean)

        Try
            ' With CanDuplicate False, a delegate equal to one still waiting in the queue is
            ' dropped; delegates already handed to a thread are not checked.
            If CanDuplicate = False AndAlso ThreadTaskList.Contains(threadFunction) Then
                Exit Sub
            End If

            mMutex.WaitOne()
            ThreadTaskList.Enqueue(threadFunction)
            mMutex.ReleaseMutex()

            ' Start does nothing when the dispatcher is already alive, so calling it on every Add
            ' is harmless.
            If mWaitStartProcess = False Then
                Start()
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ThreadMgnt- adding thread function operation failed: " & CanDuplicate & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub Process()

        Dim i As Integer = 0
        Try
            ' The dispatcher ends as soon as the queue is empty, so work added afterwards needs
            ' another Start.
            While ThreadTaskList.Count > 0
                For i = 0 To mMaxThread - 1

                    ' Count is checked again because each slot filled in this pass takes one item,
                    ' and the Length check covers a mismatch between the array and mMaxThread.
                    If i < ThreadList.Length AndAlso ThreadTaskList.Count > 0 Then
                        If ThreadList(i) Is Nothing Then
                            mMutex.WaitOne()
                            ThreadList(i) = New Thread(ThreadTaskList.Dequeue)
                            mMutex.ReleaseMutex()
                            ' Priority must be set before Start; ThreadsPriority stays Normal
                            ' unless changed inside the class.
                            ThreadList(i).Priority = ThreadsPriority
                            ThreadList(i).Start()
                        ElseIf Not ThreadList(i).IsAlive Then
                            mMutex.WaitOne()
                            ThreadList(i) = New Thread(ThreadTaskList.Dequeue)
                            mMutex.ReleaseMutex()
                            ThreadList(i).Priority = ThreadsPriority
                            ThreadList(i).Start()
                        End If
                    End If

                Next
            End While
        Catch ex As Exception
            ErrorListMgnt.AddError("ThreadMgnt- processing thread operation failed: " & i & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Sub Start()
        Try
            SyncLock (mylock)
                ' A new Thread is created each time because a finished dispatcher cannot be
                ' restarted.
                If ThreadProcess Is Nothing OrElse ThreadProcess.IsAlive = False Then
                    ThreadProcess = New Thread(AddressOf Process)
                    If ThreadProcess IsNot Nothing Then
                        ThreadProcess.Start()
                    End If
                End If
            End SyncLock
        Catch ex As Exception
            ErrorListMgnt.AddError("ThreadMgnt- starting thread operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Public Property ProcessStartWait As Boolean
        Set(value As Boolean)
            mWaitStartProcess = value
        End Set
        Get
            Return mWaitStartProcess
        End Get
    End Property

    Public ReadOnly Property ProcessAlive As Boolean
        Get
            Return ThreadProcess.IsAlive
        End Get
    End Property

    Public ReadOnly Property ThreadRun As Integer
        Get
            Dim i As Integer = 0

            Try

                ' Counts slots whose thread is still running; slots holding alive, finished,
                ' Nothing and alive give 2.
                For j As Integer = 0 To mMaxThread - 1
                    If ThreadList(j) IsNot Nothing Then
                        If ThreadList(j).IsAlive = True Then
                            i += 1
                        End If
                    End If
                Next
            Catch ex As Exception
                ErrorListMgnt.AddError("ThreadMgnt- getting ThreadRun operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return i
        End Get
    End Property

    Public ReadOnly Property TaskCounts As Integer
        Get
            If ThreadTaskList IsNot Nothing Then
                ' Running plus queued, so 2 running and 3 waiting give 5; HaveTask is True
                ' whenever this is above zero.
                Return ThreadRun + ThreadTaskList.Count
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property HaveTask As Boolean
        Get
            Dim i As Boolean = False

            If TaskCounts > 0 Then
                i = True
            End If

            Return i
        End Get
    End Property

    Public ReadOnly Property TaskCount As Integer
        Get
            If ThreadTaskList IsNot Nothing Then
                ' Counts only the delegates still waiting, not the running ones.
                Return ThreadTaskList.Count
            Else
                Return 0
            End If
        End Get
    End Property


#Region "IDisposable Support"
    Private ThreadsPriority As ThreadPriority = ThreadPriority.Normal
    Private disposedValue As Boolean = False ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        Try
            If Not Me.disposedValue Then
                If disposing Then
                    ' The queue is emptied first so the dispatcher finds nothing more to start.
                    ThreadTaskList.Clear()
                    For i As Integer = 0 To mMaxThread - 1

                        If ThreadList(i) IsNot Nothing Then
                            If ThreadList(i).IsAlive = True Then
                                ThreadList(i).Abort()
                            End If
                            ThreadList(i) = Nothing
                        End If
                    Next
                    If ThreadProcess.IsAlive Then
                        ThreadProcess.Abort()
                    End If
                    ThreadProcess = Nothing

                    SyncLock (mylock)
                        ' Clears the shared reference only when it points at this object.
                        If _ThreadManager Is Me Then
                            _ThreadManager = Nothing
                        End If
                    End SyncLock

                End If

                ' The mutex is closed whether or not disposing is True.
                mMutex.Close()
                mMutex = Nothing

            End If
            ' Set after the cleanup, so a repeated call skips it.
            Me.disposedValue = True
        Catch ex As Exception
            ErrorListMgnt.AddError("ThreadMgnt- disposing thread operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
