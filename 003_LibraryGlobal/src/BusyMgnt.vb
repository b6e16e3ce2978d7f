' Shows and clears a busy state for a WinForms application through one shared BusyApp instance. A
' busy state is status text on whichever labels are bound, a wait cursor on the first open form,
' an optional progress bar that advances one step at a time, and a log entry. The public Busy,
' BusyEvents and NotBusy overloads create that instance when none exists, rebind the control they
' are given, and pass the work to it. CreateAppBusy replaces the instance and EndBusy drops it.
' Exceptions in each public method are caught and reported through ErrorListMgnt.AddError instead
' of being rethrown to the caller.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms

#End Region

Public Module BusyMgnt

#Region "Const"

    ''' <summary>
    ''' Prefix for every error message the module methods pass to ErrorListMgnt.AddError, giving
    ''' text such as "Busy- ending busy failed.|&lt;exception message&gt;".
    ''' </summary>
    Private Const InfoLabel As String = "Busy"
    Public Const XmlBusy As String = "Busy"

#End Region

#Region "Variables"

    ''' <summary>
    ''' The single busy instance shared by every public method here. Most entry points create it
    ''' with logging off when it is Nothing. CreateAppBusy replaces it, and EndBusy sets it back to
    ''' Nothing. Controls bound to it stay bound across calls until an overload rebinds or clears
    ''' them.
    ''' </summary>
    Private theBusyApp As BusyApp = Nothing

#End Region

#Region "Cursor"

    ''' <summary>
    ''' Restores the normal cursor on Application.OpenForms(0) only, so other open forms keep their
    ''' cursor. With no open form the index access throws, the empty Catch swallows it, and the call
    ''' does nothing.
    ''' </summary>
    Public Sub SetDefaultCursor()

        Try

            Application.OpenForms(0).Cursor = Cursors.Default

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The wait-cursor counterpart of SetDefaultCursor, also limited to the first open form.
    ''' BusyApp.Busy calls it and BusyApp.NotBusy undoes it through SetDefaultCursor.
    ''' </summary>
    Public Sub SetWaitCursor()

        Try

            Application.OpenForms(0).Cursor = Cursors.WaitCursor

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Constructs a DialogBusy, then a DialogProgress with zero tips and no BackgroundWorker, and
    ''' disposes each at once without showing it. Only the side effects of the two constructors
    ''' matter here. The result is True only when both constructions and disposals finish without an
    ''' exception. Otherwise the error is reported and False is returned.
    ''' </summary>
    Public Function LoadFormLabelsBusy(Optional logActivity As Boolean = False) As Boolean
        Dim theNewReturn As Boolean = False
        Try
            Dim theForm As Form = Nothing
            theForm = New DialogBusy(logActivity, True)
            If theForm IsNot Nothing Then
                theForm.Dispose()
                theForm = Nothing
            End If

            Dim forceTips As Integer = 0
            Dim theBackgroundWorker As System.ComponentModel.BackgroundWorker = Nothing

            theForm = New DialogProgress(forceTips, theBackgroundWorker, logActivity, True)
            If theForm IsNot Nothing Then
                theForm.Dispose()
                theForm = Nothing
            End If
            ' Reached only after both dialogs were built and disposed.
            theNewReturn = True

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- force loading Labels & Tips operation failed." & "|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
        End Try
        Return theNewReturn
    End Function
#End Region

#Region "Busy Display"

    ''' <summary>
    ''' Discards any existing instance and binds a new one to a status label and a progress bar,
    ''' with activity logging off. On success the new instance logs a load message through its own
    ''' logIt and True is returned. An exception in this method is reported and gives False. The
    ''' older instance's bindings are lost, so a control bound only there is no longer updated.
    ''' </summary>
    Public Function CreateAppBusy(ByRef theStatusLabel As ToolStripStatusLabel, ByRef theProgressBar As ToolStripProgressBar) As Boolean

        Dim theNewReturn As Boolean = False
        Try

            theBusyApp = Nothing
            theBusyApp = New BusyApp(theStatusLabel, theProgressBar, False)
            If theBusyApp Is Nothing Then
                WriteTheLog("Unable to load busy object", TypeOfLog.LogBusy, False, False)
            Else
                theBusyApp.logIt("Object busy is loaded", False, False, EventLogEntryType.Information)
                theNewReturn = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- start full status busy object" & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
        Return theNewReturn
    End Function

    ''' <summary>
    ''' Same replacement as the two-control overload, but no progress bar is bound.
    ''' Busy(updateProgress:=True) therefore advances nothing until a later Busy overload supplies a
    ''' bar.
    ''' </summary>
    Public Function CreateAppBusy(ByRef theStatusLabel As ToolStripStatusLabel) As Boolean

        Dim theNewReturn As Boolean = False
        Try

            theBusyApp = Nothing
            theBusyApp = New BusyApp(theStatusLabel, False)
            If theBusyApp Is Nothing Then
                WriteTheLog("Unable to load status busy object", TypeOfLog.LogBusy, False, False)
            Else
                theBusyApp.logIt("Status busy object is loaded", False, False, EventLogEntryType.Information)
                theNewReturn = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- start status busy object" & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
        Return theNewReturn
    End Function

    ''' <summary>
    ''' Replaces the shared instance with one bound only to a plain ToolStripLabel. The other slots
    ''' start empty.
    ''' </summary>
    Public Function CreateAppBusy(ByRef theStripLabel As ToolStripLabel) As Boolean

        Dim theNewReturn As Boolean = False
        Try

            theBusyApp = Nothing
            theBusyApp = New BusyApp(theStripLabel, False)
            If theBusyApp Is Nothing Then
                WriteTheLog("Unable to load strip busy object", TypeOfLog.LogBusy, False, False)
            Else
                theBusyApp.logIt("Strip busy object is loaded", False, False, EventLogEntryType.Information)
                theNewReturn = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- start strip busy object" & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
        Return theNewReturn
    End Function

    ''' <summary>
    ''' Replaces the shared instance with one that has no controls bound. Busy calls then only
    ''' change the cursor and write log entries until an overload binds a label or a bar.
    ''' </summary>
    Public Function CreateAppBusy() As Boolean

        Dim theNewReturn As Boolean = False
        Try

            theBusyApp = Nothing
            theBusyApp = New BusyApp(False)
            If theBusyApp Is Nothing Then
                WriteTheLog("Unable to load busy object", TypeOfLog.LogBusy, False, False)
            Else
                theBusyApp.logIt("Object busy is loaded", False, False, EventLogEntryType.Information)
                theNewReturn = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- start simple busy object" & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
        Return theNewReturn
    End Function
    ''' <summary>
    ''' Entry point for preparing the bar before a loop of Busy(msg, True) calls. theValue becomes
    ''' the step count, and logActivity is used only when the instance has to be created here.
    ''' BusyApp.NotBusy also calls this method with theValue 0, so it always acts on the shared
    ''' instance rather than on whichever BusyApp called it.
    ''' </summary>
    Public Sub InitProgressBar(ByVal theValue As Integer,
                               Optional displayIt As Boolean = True,
                               Optional logActivity As Boolean = False,
                               Optional closeProgress As Boolean = False)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(logActivity)
            End If
            If theBusyApp IsNot Nothing Then
                theBusyApp.InitProgress(theValue:=theValue, displayIt:=displayIt, closeProgress:=closeProgress)
            Else
                WriteTheLog("Unable to initialize busy object.", TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- progressing status failed: " & CStr(theValue) & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Unbinds all three label slots before delegating, so no label text is written. Only the
    ''' cursor, the progress bar and the log entry are affected, with theMsg still passed to the
    ''' log. The bound progress bar is kept. The labels stay unbound afterwards, so the next Busy
    ''' call must pass a control if text should appear.
    ''' </summary>
    Public Sub NotBusyObject(Optional ByVal theMsg As String = Nothing, Optional updateProgress As Boolean = False)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(False)
            End If
            If theBusyApp IsNot Nothing Then
                theBusyApp.Label = Nothing
                theBusyApp.StatusLabel = Nothing
                theBusyApp.StripLabel = Nothing
                theBusyApp.NotBusy(theMsg, updateProgress, False, False)
            Else
                WriteTheLog("Unable to unbusy all objects: " & CStr(updateProgress), TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- ending busy failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Unbinds only the status label, then calls the message-less BusyApp.NotBusy. That clears the
    ''' text of any strip label or plain label still bound, resets the cursor and progress bar, and
    ''' writes no log entry.
    ''' </summary>
    Public Sub NotBusyLabel(Optional updateProgress As Boolean = False)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(False)
            End If
            If theBusyApp IsNot Nothing Then
                theBusyApp.StatusLabel = Nothing
                theBusyApp.NotBusy(updateProgress, False)
            Else
                WriteTheLog("Unable to unbusy Label object: " & CStr(updateProgress), TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- ending Label object busy failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the given status label, or builds an instance around it, then ends the busy state with
    ''' a Nothing message. Every bound label is emptied, and that Nothing message is also passed to
    ''' logIt.
    ''' </summary>
    Public Sub NotBusy(ByRef theStatusLabel As ToolStripStatusLabel, Optional updateProgress As Boolean = False)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(theStatusLabel, False)
            Else
                theBusyApp.StatusLabel = theStatusLabel
            End If
            If theBusyApp IsNot Nothing Then
                theBusyApp.NotBusy(theMsg:=Nothing, updateProgress:=updateProgress, dontWriteLog:=False, closeProgress:=False)
            Else
                WriteTheLog("Unable to unbusy status object: " & CStr(updateProgress), TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- ending status busy failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' The ToolStripLabel version of the overload above. It stores the control in the StripLabel
    ''' slot and leaves any status label or plain label still bound, so those are emptied too.
    ''' </summary>
    Public Sub NotBusy(ByRef theSripLabel As ToolStripLabel, Optional updateProgress As Boolean = False)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(theSripLabel, False)
            Else
                theBusyApp.StripLabel = theSripLabel
            End If
            If theBusyApp IsNot Nothing Then
                theBusyApp.NotBusy(theMsg:=Nothing, updateProgress:=updateProgress, dontWriteLog:=False, closeProgress:=False)
            Else
                WriteTheLog("Unable to unbusy strip object: " & CStr(updateProgress), TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- ending strip busy failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Writes theMsg into the strip label and into any other bound label instead of clearing them.
    ''' dontWriteLog suppresses the log entry. The progress bar is never released here because
    ''' closeProgress is always False.
    ''' </summary>
    Public Sub NotBusy(ByRef theSripLabel As ToolStripLabel, ByVal theMsg As String,
                       Optional updateProgress As Boolean = False, Optional dontWriteLog As Boolean = False)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(theSripLabel, False)
            Else
                theBusyApp.StripLabel = theSripLabel
            End If
            If theBusyApp IsNot Nothing Then
                theBusyApp.NotBusy(theMsg, updateProgress, dontWriteLog, False)
            Else
                WriteTheLog("Unable to unbusy strip object with texte: " & CStr(updateProgress), TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- ending strip busy with text operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' A new instance keeps this ToolStripStatusLabel in its StatusLabel slot, while an existing
    ''' instance stores it in the StripLabel slot, which accepts it because a ToolStripStatusLabel
    ''' is a ToolStripLabel. Either way its text becomes theMsg, but a status label bound earlier
    ''' stays in its own slot and receives theMsg as well.
    ''' </summary>
    Public Sub NotBusy(ByRef theSripLabel As ToolStripStatusLabel, ByVal theMsg As String,
                       Optional updateProgress As Boolean = False, Optional dontWriteLog As Boolean = False)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(theSripLabel, False)
            Else
                theBusyApp.StripLabel = theSripLabel
            End If
            If theBusyApp IsNot Nothing Then
                theBusyApp.NotBusy(theMsg, updateProgress, dontWriteLog, False)
            Else
                WriteTheLog("Unable to unbusy strip object with texte: " & CStr(updateProgress), TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- ending tool strip busy with text operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' The only module overload that passes closeProgress. True makes BusyApp.InitProgress drop the
    ''' bar reference, so later Busy calls cannot step it until a bar is bound again. With
    ''' updateProgress True and closeProgress False the bar stays visible, reset to zero, and keeps
    ''' its maximum.
    ''' </summary>
    Public Sub NotBusy(Optional updateProgress As Boolean = False, Optional closeProgress As Boolean = False)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(False)
            End If
            If theBusyApp IsNot Nothing Then
                theBusyApp.NotBusy(theMsg:=Nothing, updateProgress:=updateProgress, dontWriteLog:=False, closeProgress:=closeProgress)
            Else
                WriteTheLog("Unable to unbusy object: " & CStr(updateProgress), TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- ending busy failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Shows theMsg as the final text on every bound control instead of clearing them, and logs it
    ''' unless dontWriteLog is set.
    ''' </summary>
    Public Sub NotBusy(ByVal theMsg As String, Optional updateProgress As Boolean = False, Optional dontWriteLog As Boolean = False)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(False)
            End If
            If theBusyApp IsNot Nothing Then
                theBusyApp.NotBusy(theMsg, updateProgress, dontWriteLog, False)
            Else
                WriteTheLog("Unable to unbusy object: " & theMsg, TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- ending busy with message failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Pumps the message queue first, so pending input and paint messages from a long loop are
    ''' handled before the busy text is updated.
    ''' </summary>
    Public Sub BusyEvents(Optional ByVal theMsg As String = Nothing, Optional updateProgress As Boolean = False,
                          Optional dontWriteLog As Boolean = False)
        Try

            Application.DoEvents()
            Busy(theMsg, updateProgress, dontWriteLog)

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- sending busy events message operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Same pumping before the status-label Busy overload. Because Nothing is passed for
    ''' progressVue, a bar bound earlier stays bound.
    ''' </summary>
    Public Sub BusyEvents(ByRef theObject As ToolStripStatusLabel,
                          Optional ByVal theMsg As String = Nothing, Optional dontWriteLog As Boolean = False)
        Try

            Application.DoEvents()
            Busy(theObject, theMsg, dontWriteLog, Nothing)

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- starting busy events message to status label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Binds a bar only when one is given, so Nothing keeps the current bar. Busy is then called
    ''' with a Nothing message and no step, which empties the bound labels, sets the wait cursor and
    ''' logs the Nothing message.
    ''' </summary>
    Public Sub Busy(ByVal progressVue As ToolStripProgressBar)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(False)
            End If
            If theBusyApp IsNot Nothing Then
                If progressVue IsNot Nothing Then theBusyApp.ProgressBar = progressVue
                theBusyApp.Busy(Nothing, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- starting busy state with progress bar operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Uses whatever controls are already bound. With updateProgress True and a bar bound, each
    ''' call advances the bar by its Step of 1. For example, after InitProgressBar(3), three calls
    ''' fill the bar.
    ''' </summary>
    Public Sub Busy(Optional ByVal theMsg As String = Nothing, Optional updateProgress As Boolean = False,
                    Optional dontWriteLog As Boolean = False)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(False)
            End If
            If theBusyApp IsNot Nothing Then
                theBusyApp.Busy(theMsg, updateProgress, dontWriteLog)
            Else
                If (dontWriteLog = False) Then WriteTheLog("Unable to build busy object: " & theMsg, TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- starting busy message operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Binds a plain WinForms Label, or builds an instance around it, and never steps the progress
    ''' bar. If no instance is available, theMsg goes straight to WriteTheLog unless dontWriteLog is
    ''' set.
    ''' </summary>
    Public Sub Busy(ByRef theObject As Label, Optional ByVal theMsg As String = Nothing, Optional dontWriteLog As Boolean = False)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(theObject, False)
            Else
                theBusyApp.Label = theObject
            End If
            If theBusyApp IsNot Nothing Then
                theBusyApp.Busy(theMsg, False, dontWriteLog)
            Else
                If (dontWriteLog = False) Then WriteTheLog(theMsg, TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- starting busy message to label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the status label, then sets the busy text without stepping the bar.
    ''' </summary>
    Public Sub Busy(ByRef theObject As ToolStripStatusLabel, Optional ByVal theMsg As String = Nothing,
                    Optional dontWriteLog As Boolean = False, Optional progressVue As ToolStripProgressBar = Nothing)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(theObject, False)
            Else
                theBusyApp.StatusLabel = theObject
            End If
            If theBusyApp IsNot Nothing Then
                ' A Nothing progressVue leaves the existing bar bound, unlike the ToolStripLabel
                ' overload below.
                If progressVue IsNot Nothing Then theBusyApp.ProgressBar = progressVue
                theBusyApp.Busy(theMsg, False, dontWriteLog)
            Else
                If (dontWriteLog = False) Then WriteTheLog(theMsg, TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- starting busy message to status label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Rebinds the strip label, then sets the busy text without stepping the bar.
    ''' </summary>
    Public Sub Busy(ByRef theObject As ToolStripLabel, Optional ByVal theMsg As String = Nothing,
                    Optional dontWriteLog As Boolean = False, Optional progressVue As ToolStripProgressBar = Nothing)
        Try

            If theBusyApp Is Nothing Then
                theBusyApp = New BusyApp(theObject, False)
            Else
                theBusyApp.StripLabel = theObject
            End If
            If theBusyApp IsNot Nothing Then
                ' Assigned even when progressVue is Nothing, so calling this overload without a
                ' bar unbinds any bar bound earlier.
                theBusyApp.ProgressBar = progressVue
                theBusyApp.Busy(theMsg, False, dontWriteLog)
            Else
                If (dontWriteLog = False) Then WriteTheLog(theMsg, TypeOfLog.LogBusy, False, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- starting busy message to strip label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Ends the busy state and then forgets the instance, so the next call starts from a fresh
    ''' instance with nothing bound.
    ''' </summary>
    Public Sub EndBusy(Optional ByVal theMsg As String = Nothing)
        Try

            ' Must run before the instance is cleared. Otherwise NotBusyObject would build a new
            ' empty instance and the old bar and cursor would never be reset.
            NotBusyObject(theMsg, False)
            theBusyApp = Nothing

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- ending busy message operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

#End Region

#Region "Class"

    ''' <summary>
    ''' Holds up to four optional controls: a progress bar, a status label, a plain Label and a
    ''' strip label. Any number of these can be bound at once, and every bound label receives the
    ''' same text. A control that throws while being written is dropped from its slot, and later
    ''' calls skip it.
    ''' </summary>
    Private Class BusyApp
        Inherits ClassLogIt

#Region "Variables"

        ''' <summary>
        ''' Each slot is independent and may be Nothing. Methods check each slot before use rather
        ''' than requiring any of them.
        ''' </summary>
        Private _theProgressBar As ToolStripProgressBar = Nothing
        Private _theStatusLabel As ToolStripStatusLabel = Nothing
        Private _theLabel As Label = Nothing
        Private _theStripLabel As ToolStripLabel = Nothing

#End Region

#Region "Properties"

        Public Property ProgressBar As ToolStripProgressBar
            Get
                Return _theProgressBar
            End Get
            Set(value As ToolStripProgressBar)
                _theProgressBar = value
            End Set
        End Property

        Public Property StatusLabel As ToolStripStatusLabel
            Get
                Return _theStatusLabel
            End Get
            Set(value As ToolStripStatusLabel)
                _theStatusLabel = value
            End Set
        End Property

        Public Property Label As Label
            Get
                Return _theLabel
            End Get
            Set(value As Label)
                _theLabel = value
            End Set
        End Property
        Public Property StripLabel As ToolStripLabel
            Get
                Return _theStripLabel
            End Get
            Set(value As ToolStripLabel)
                _theStripLabel = value
            End Set
        End Property

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Binds the status label and progress bar and clears the two other label slots. The other
        ''' constructors follow the same pattern for their own controls.
        ''' </summary>
        Public Sub New(ByRef theStatusLabel As ToolStripStatusLabel, ByRef theProgressBar As ToolStripProgressBar,
                       Optional traceActivity As Boolean = False)

            MyBase.New()
            Try
                ' The module constant of the same name cannot be assigned, so this name resolves
                ' to a member inherited from ClassLogIt, as does logActivity. They configure the
                ' base class used by logIt.
                InfoLabel = "Busy"

                logActivity = traceActivity
                _theStatusLabel = theStatusLabel
                _theProgressBar = theProgressBar
                _theLabel = Nothing
                _theStripLabel = Nothing

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- new Busy status and progress objects operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        Public Sub New(ByRef theStatusLabel As ToolStripStatusLabel, Optional traceActivity As Boolean = False)

            MyBase.New()

            Try
                logActivity = traceActivity
                InfoLabel = "Busy"
                _theStatusLabel = theStatusLabel
                _theProgressBar = Nothing
                _theLabel = Nothing
                _theStripLabel = Nothing

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- new Busy status object operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        Public Sub New(ByRef theLabel As Label, Optional traceActivity As Boolean = False)

            MyBase.New()

            Try
                logActivity = traceActivity
                InfoLabel = "Busy"
                _theStatusLabel = Nothing
                _theProgressBar = Nothing
                _theLabel = theLabel
                _theStripLabel = Nothing

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- building Busy label object operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        Public Sub New(ByRef theStripLabel As ToolStripLabel, Optional traceActivity As Boolean = False)

            MyBase.New()

            Try
                logActivity = traceActivity
                InfoLabel = "Busy"
                _theStatusLabel = Nothing
                _theProgressBar = Nothing
                _theLabel = Nothing
                _theStripLabel = theStripLabel

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- building Busy strip object operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Builds an instance with no controls bound. Its Busy and NotBusy calls only touch the
        ''' cursor, the bar once one is bound, and the log.
        ''' </summary>
        Public Sub New(Optional traceActivity As Boolean = False)
            MyBase.New()

            Try
                logActivity = traceActivity
                InfoLabel = "Busy"
                _theStatusLabel = Nothing
                _theProgressBar = Nothing
                _theLabel = Nothing
                _theStripLabel = Nothing

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- new Busy simple object operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

#End Region

#Region "Methods"
        ''' <summary>
        ''' Prepares the bar for counting from 0 to theValue in steps of 1, or hides and zeroes it.
        ''' A theValue of 0 or less keeps the previous Maximum. For example, a bar set up earlier
        ''' with 10 stays 0..10, but a bar that was zeroed stays hidden.
        ''' </summary>
        Public Sub InitProgress(ByVal theValue As Integer, Optional displayIt As Boolean = True, Optional closeProgress As Boolean = False)
            Try

                ' Dropping the reference first makes the rest of the method skip the bar, and the
                ' control itself is left as it was.
                If closeProgress Then _theProgressBar = Nothing

                If _theProgressBar IsNot Nothing Then
                    _theProgressBar.Visible = displayIt
                    ' Hiding also collapses the range to 0..0. A later call with displayIt True
                    ' but no positive theValue then keeps the bar hidden through the Maximum check
                    ' below.
                    If (displayIt = False) Then
                        _theProgressBar.Minimum = 0
                        _theProgressBar.Maximum = 0
                        _theProgressBar.Value = 0
                    Else
                        _theProgressBar.Minimum = 0
                        _theProgressBar.Value = 0
                        _theProgressBar.Step = 1
                        ' Value is reset to 0 before Maximum changes, so the bar always restarts
                        ' empty whatever range it had.
                        If 0 < theValue Then _theProgressBar.Maximum = theValue
                    End If
                    ' An empty range cannot show progress, so the bar is hidden even when
                    ' displayIt asked for it.
                    If _theProgressBar.Maximum <= 0 Then _theProgressBar.Visible = False
                End If

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- initializing Busy progress status failed: " & CStr(theValue) & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Empties the text of every bound label, each in its own Try so one failing control does
        ''' not stop the others. The method then restores the cursor and resets the bar. This
        ''' overload writes no log entry.
        ''' </summary>
        Public Sub NotBusy(Optional updateProgress As Boolean = False, Optional closeProgress As Boolean = False)

            Try

                If _theStripLabel IsNot Nothing Then _theStripLabel.Text = Nothing

            Catch
                ' A control that could not be written is forgotten, so later calls skip it.
                _theStripLabel = Nothing

            End Try
            Try

                If _theStatusLabel IsNot Nothing Then _theStatusLabel.Text = Nothing

            Catch
                _theStatusLabel = Nothing

            End Try
            Try

                If _theLabel IsNot Nothing Then _theLabel.Text = Nothing

            Catch
                _theLabel = Nothing

            End Try

            Try
                SetDefaultCursor()
                ' theValue 0 keeps the old Maximum, and updateProgress is passed as displayIt. For
                ' example, with the bar at 7 of 10, True leaves it visible at 0 of 10, while False
                ' hides it and sets it to 0 of 0.
                InitProgressBar(0, updateProgress, False, closeProgress)

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- ending busy proress failed: " & CStr(updateProgress) & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Same steps as the overload above, but every bound label shows theMsg instead of being
        ''' emptied, and the message is logged unless dontWriteLog is set.
        ''' </summary>
        Public Sub NotBusy(ByVal theMsg As String, Optional updateProgress As Boolean = False,
                           Optional dontWriteLog As Boolean = False, Optional closeProgress As Boolean = False)
            Try

                If _theStripLabel IsNot Nothing Then _theStripLabel.Text = theMsg

            Catch
                _theStripLabel = Nothing

            End Try
            Try

                If _theStatusLabel IsNot Nothing Then _theStatusLabel.Text = theMsg

            Catch
                _theStatusLabel = Nothing

            End Try
            Try

                If _theLabel IsNot Nothing Then _theLabel.Text = theMsg

            Catch
                _theLabel = Nothing

            End Try

            Try
                SetDefaultCursor()
                InitProgressBar(0, updateProgress, False, closeProgress)
                ' Logged after the UI reset, so a failure in logIt is reported by the Catch below
                ' but does not stop the cursor and bar from being reset.
                If (dontWriteLog = False) Then logIt(theMsg, False, False, EventLogEntryType.Information)

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- ending busy message failed: " & theMsg & " - " & CStr(updateProgress) & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub


        ''' <summary>
        ''' Writes theMsg to every bound label and repaints each label's container at once. The
        ''' method then sets the wait cursor, advances the bar by one Step when updateProgress is
        ''' True and a bar is bound, and logs the message unless dontWriteLog is set. The
        ''' per-control Try blocks drop a failing control so the remaining ones are still updated.
        ''' </summary>
        Public Sub Busy(Optional ByVal theMsg As String = Nothing, Optional updateProgress As Boolean = False,
                        Optional dontWriteLog As Boolean = False)
            Try

                Try

                    If _theStripLabel IsNot Nothing Then
                        _theStripLabel.Text = theMsg
                        ' Refresh repaints the owning ToolStrip synchronously, so the new text
                        ' appears even when the UI thread stays busy and does not process paint
                        ' messages. GetCurrentParent is Nothing for an item that is not placed on
                        ' a strip, hence the check.
                        If _theStripLabel.GetCurrentParent IsNot Nothing Then _theStripLabel.GetCurrentParent.Refresh()
                    End If

                Catch
                    _theStripLabel = Nothing

                End Try
                Try

                    If _theStatusLabel IsNot Nothing Then
                        _theStatusLabel.Text = theMsg
                        If _theStatusLabel.GetCurrentParent IsNot Nothing Then _theStatusLabel.GetCurrentParent.Refresh()
                    End If

                Catch
                    _theStatusLabel = Nothing

                End Try
                Try

                    If _theLabel IsNot Nothing Then
                        _theLabel.Text = theMsg
                        If _theLabel.Parent IsNot Nothing Then _theLabel.Parent.Refresh()
                    End If

                Catch
                    _theLabel = Nothing

                End Try

                ' Set after the label updates and outside their Try blocks, so a failing label
                ' does not prevent the cursor change.
                SetWaitCursor()
                ' PerformStep adds the bar's Step, which InitProgress sets to 1. At Maximum the
                ' value stays at Maximum, so extra calls are harmless.
                If updateProgress And (_theProgressBar IsNot Nothing) Then _theProgressBar.PerformStep()

                If (dontWriteLog = False) Then logIt(theMsg, False, False, EventLogEntryType.Information)

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- pushing busy information operation failed: " & theMsg & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

#End Region

    End Class

#End Region

End Module
