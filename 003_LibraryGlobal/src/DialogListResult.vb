#Region "Imports"

Imports System.Windows.Forms.ComboBox
Imports System.Windows.Forms.TabControl

Imports System.ComponentModel
Imports ControlTabLess

#End Region

''' <summary>
''' Progress dialog fed from a background job. The user can close it only after a stop has been
''' asked, by Stop or Close.
''' </summary>
Public Class DialogListResult

#Region "Constantes locales"

    ''' <summary>
    ''' Source name written with every log entry of this dialog.
    ''' </summary>
    Const InfoLabel As String = "ListResultDlg"

#End Region

#Region "Attributs locaux"

    Private _logActivity As Boolean = False                       ' True if back Job activity to Log
    Private _addTitleInfo As Boolean = False                      ' True to display tooltip value in dialog
    ''' <summary>
    ''' Read by FormClosing. It is reset to False on Load, so a value set before showing the form is
    ''' lost.
    ''' </summary>
    Public askCancelProgress As Boolean = False

    ''' <summary>
    ''' When Nothing, stopping only sets askCancelProgress and the job is never signalled.
    ''' </summary>
    Private aBackgroundWorker As System.ComponentModel.BackgroundWorker = Nothing

#End Region

#Region "Attributs Publiques"

    ''' <summary>
    ''' Only the first constructor sets this. With the parameterless one it stays 0.
    ''' </summary>
    Public endProgressValue As Integer = 0

#End Region

    ''' <summary>
    ''' Delegating affectation operation
    ''' </summary>
    ''' <param name="theValue">Expected text|[$|]Text to display</param>
    ''' <remarks>This symbol $ can be adjusted according to the content of the list to display</remarks>
    Public Delegate Sub DisplayText(theValue As String)
    ''' <summary>
    ''' Wraps DisplaytheText so it can be passed to Invoke or BeginInvoke. The method touches
    ''' controls and must run on the UI thread.
    ''' </summary>
    Public myDelegate As New DisplayText(AddressOf DisplaytheText)

#Region "Methodes Locales"

    ' Key access
    Public Property logActivity As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property
    Public Property addTitleInfo As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(ByVal value As Boolean)
            _addTitleInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Display text in the form
    ''' </summary>
    ''' <param name="theValue">Text to display</param>
    Public Overloads Sub DisplaytheText(theValue As String)
        Try
            ' Expected input is "label]|[status". With no separator the call does nothing. Parts
            ' after the second are ignored, so "a]|[b]|[c" sets status "b".
            Dim DataInfo() As String = Split(theValue, "]|[")
            If DataInfo.Length > 1 Then
                ' An empty or blank label sends the whole raw string, separator included, to the
                ' message line. For example "]|[Please wait" is shown as is.
                If Len(Trim(DataInfo(0))) > 0 Then
                    ' Search if label is already present in the list view
                    Dim aIndex = ListViewMgnt.SearchListVPositionValue(Me.ListViewResult, DataInfo(0), 1, True, True, -1, Nothing, Nothing)
                    ' -1 means no row matches the label in the first column, so a new row is added
                    ' with the status as its second column.
                    If aIndex = -1 Then
                        ' New element, add into index 0 and 1
                        Dim theItem As ListViewItem = Me.ListViewResult.Items.Add(DataInfo(0))
                        If Not (theItem Is Nothing) Then
                            theItem.SubItems.Add(DataInfo(1))
                        End If
                    Else
                        ' Update the second item
                        Me.ListViewResult.Items(aIndex).SubItems(1).Text = DataInfo(1)
                        ' Display error button depending on the message of sub item
                        If DataInfo(1) = LanguageMgnt.GetClassLabel("Emailing", 6, Nothing, False) Then
                            Me.Error_Button.Enabled = True
                        End If
                    End If
                Else
                    Me.LabelProgressMsg.Text = theValue
                End If
            End If
        Catch ex As Exception
            ' Failures go to the error list and are not rethrown, so a caller using Invoke never
            ' sees an exception from here.
            ErrorListMgnt.AddError("ListResultDlg- setting process text to display operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    '''  Log if enabled
    ''' </summary>
    ''' <param name="theInformation">Information to log</param>
    Private Sub logIt(theInformation As String)
        Try
            If logActivity Then
                ' Produce log
                Call LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ListResultDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#End Region


#Region "Constructors"

    ''' <summary>
    ''' Initializes a new form instance.
    ''' </summary>
    ''' <param name="theEndProgress">End progress expected value</param>
    ''' <param name="theBackgroundWorker">Background worker, if nothing provided then, cannot be stopped</param>
    ''' <param name="forceLabels">True to redefine labels from XML, False by default to search only if _LangDialog is Nothing</param>
    Public Sub New(theEndProgress As Integer, ByRef theBackgroundWorker As System.ComponentModel.BackgroundWorker, Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        Try
            ' This call is required by the designer.
            Me.InitializeComponent()

            ' Initialize
            Me.logActivity = traceActivity

            ' Redefine components labels according to language file if requested and if errors or exist ok or no exists
            If forceLabels Then
                ' logActivity is assigned just above, so these traces follow traceActivity.
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' Redefine Window's labels and messages according to language file
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                logIt("Unable to read Window's labels and messages: " & Me.Name)
            End If

            ' Manage Background worker in order to be stopped if necessary
            aBackgroundWorker = theBackgroundWorker

            ' Same than progress B
            endProgressValue = theEndProgress

        Catch ex As Exception
            ' Any failure here is only recorded, and the form is still created, possibly with
            ' aBackgroundWorker and endProgressValue unset.
            ErrorListMgnt.AddError("ListResultDlg- allocating window dialog operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub
    ''' <summary>
    ''' Initializes a new form instance.
    ''' </summary>
    ''' <param name="forceLabels">True to redefine labels from XML, False by default to search only if _LangDialog is Nothing</param>
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)
        Try
            ' This call is required by the designer.
            Me.InitializeComponent()

            ' Initialize
            Me.logActivity = traceActivity

            ' Redefine components labels according to language file if requested and if errors or exist ok or no exists
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' Redefine Window's labels and messages according to language file
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                logIt("Unable to read labels' List choice dialog: " & Me.Name)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("ListResultDlg- allocating window dialog operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

#End Region


#Region "Management Buttons"

    ''' <summary>
    ''' Cancel and wait close
    ''' </summary>
    Private Sub CancelWorker()
        Try
            ' Mark the progress as cancelled
            logIt("Asking to cancel list result processing progress at: " & Now.ToString)
            ' The flag is set before CancelAsync so closing is allowed even if that call throws.
            ' CancelAsync throws when the worker does not support cancellation, and the buttons
            ' are then left unchanged.
            askCancelProgress = True
            ' Process cancel
            If Not aBackgroundWorker Is Nothing Then
                aBackgroundWorker.CancelAsync()
            End If
            ' This blocks the UI thread for 300 ms before Close becomes available.
            Threading.Thread.Sleep(300)
            ' Re-enable OK and Desable CANCEL button
            OK_Button.Enabled = True
            ' Stop cannot be pressed twice. After it only Close remains.
            Cancel_Button.Enabled = False
        Catch ex As Exception
            ErrorListMgnt.AddError("ListResultDlg- cancelling progress dialog work operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Open the dialog windows in case eror exists
    ''' </summary>
    Private Sub Error_Button_Click(sender As System.Object, e As System.EventArgs) Handles Error_Button.Click
        Try
            If Not ErrorListMgnt.theErrorList Is Nothing Then
                ErrorListMgnt.theErrorList.Display()
                ' The button stays enabled only if stateErrorList returns True after the list was
                ' shown.
                Me.Error_Button.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
            Else
                Me.Error_Button.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ListResultDlg- displaying error view operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel the work if not already cancelled and close the dialog
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Cancel the work if still running
            If Not askCancelProgress Then CancelWorker()
            ' Set as closing Result to dialog checked
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ErrorListMgnt.AddError("ListResultDlg- validating selection operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel background worker
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' Close progress Job
            CancelWorker()
        Catch ex As Exception
            ErrorListMgnt.AddError("ListResultDlg- stopping progress dialog work operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#End Region

#Region "Form Management"

    ''' <summary>
    ''' Prevent the user from closing the dialog while the progress has not been cancelled
    ''' </summary>
    Private Sub DialogListResult_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Title-bar close and Alt+F4 are refused until a stop was asked. Closes for other
            ' reasons are let through and logged.
            If e.CloseReason = CloseReason.UserClosing And Not askCancelProgress And Me.DialogResult <> DialogResult.OK And Me.DialogResult <> DialogResult.Abort Then
                e.Cancel = True
            Else
                logIt("Ending list result progress dialog at: " & Now.ToString)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ListResultDlg- closing window dialog operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Reload the dialog labels according to the key pressed
    ''' </summary>
    Private Sub DialogListResult_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Check key pressed and reload dialog box labels if necessary
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ListResultDlg- opening language window operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs after every key release, whether or not the labels were reloaded.
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Log the start of the dialog and reset the cancel flag
    ''' </summary>
    Private Sub DialogListResult_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            logIt("Starting list result progress dialog at: " & Now.ToString)
            ' Loading the same instance again clears a previous stop request, so closing is
            ' blocked again until a new stop.
            askCancelProgress = False
        Catch ex As Exception
            ErrorListMgnt.AddError("ListResultDlg- loading window operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#End Region

    Private Sub ListViewResult_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewResult.SelectedIndexChanged

    End Sub

End Class
