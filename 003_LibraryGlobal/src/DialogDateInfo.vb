Imports LibraryTool.DataBaseMgnt
Imports LibraryTool.ErrorListMgnt
Imports LibraryTool.LibraryDateManagement
Imports LibraryTool.LogEventManagement

Public Class DialogDateInfo

#Region "Variables"
    Private Const InfoLabel As String = "DateInfoDlg"
    Private _logActivity As Boolean = False
    Private _addTitleInfo As Boolean = False
#End Region

#Region "Properties"
    ''' <summary>
    ''' Returns or Sets 
    ''' </summary>
    ''' <value>
    ''' If true, different tasks (from startup to production) and errors' logs are added into the application log file (with log path specified). 
    ''' </value>
    ''' <returns>
    ''' If true, different tasks (from startup to production) and errors' logs are added into the application log file (with log path specified).
    ''' </returns>
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property

    ''' <summary>
    ''' Returns or Sets 
    ''' </summary>
    Public Property addTitleInfo() As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(ByVal value As Boolean)
            _addTitleInfo = value
        End Set
    End Property
#End Region

    Private Sub logIt(ByVal theInformation As String)
        ' A logging failure is reported through AddError instead of being thrown, so callers of
        ' logIt never fail because of the log.
        Try
            If logActivity Then
                WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            AddError("DateInfoDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub


    ''' <summary>
    ''' Create a New instance of a dialog to choose an information combined with a date (for exemaple, as a place to birthdate.
    ''' <param name="traceActivity">If true, will trace the different tasks from startup to production.</param>
    ''' <param name="forceLabels">Control if Form's labels (and Messages) must be forced to be loaded before loading them.</param>
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        Try
            InitializeComponent()
            ' This is set before the label loading below so that those steps are logged when
            ' traceActivity is true.
            logActivity = traceActivity

            ' The forced load must run before ReadLabelWindow so the labels it reads are already
            ' in place.
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Name)
                If Not GetObjectForm(Me, components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Name)
                End If
            End If

            ' A failed label read is only logged, and the dialog still opens with its designer
            ' texts.
            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read labels' DateInfo dialog: " & Name)
            End If
        Catch ex As Exception
            AddError("DateInfoDlg- unable to create new dialog.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

#Region "Process"
    ''' <summary>
    ''' Validate the selected date info.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' OK_Button has no DialogResult in the designer, so this assignment is what closes the
            ' modal dialog with OK.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            AddError("DateInfoDlg- validating date info selection operation failed.|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel the selected date info.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Try
            DialogResult = DialogResult.Cancel
        Catch ex As Exception
            AddError("DateInfoDlg- canceling date info selection operation failed.|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Manage specific shortcut keys to change working language and/or learning language.
    ''' </summary>
    Private Sub DialogDateInfo_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            ' addTitleInfo is passed through to the language reload.
            If Not CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Name)
            End If
        Catch ex As Exception
            AddError("DateInfoDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Finally
            ' This runs even when the language check fails or throws.
            NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Manage loading of the dialog windows.
    ''' </summary>
    Private Sub DialogDateInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Load runs when the dialog is first shown, so any date a caller sets on DateInfo
            ' before showing it is overwritten with the current date and time.
            DateInfo.Value = Now
        Catch ex As Exception
            AddError("DateInfoDlg- loading Form operation failed.|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Check if an appropriate information has been entered and enable the Save button if true.
    ''' </summary>
    Private Sub TextInfo_TextChanged(sender As Object, e As EventArgs) Handles TextInfo.TextChanged
        ' Any single character, even a space, enables OK. Since OK is also the AcceptButton and
        ' starts disabled, Enter does nothing until text is typed.
        OK_Button.Enabled = TextInfo.Text.Length > 0
    End Sub
#End Region
End Class
