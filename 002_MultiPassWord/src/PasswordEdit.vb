''' <summary>
''' Class which display a form to enter some information about a password.
''' </summary>
Public Class PasswordEdit
    Const InfoLabel As String = "PsswdDlg"                                      'Label used for ToolTip information, error report, log,....

    Public Property logActivity As Boolean = False                              'Flag which set the way the activity is logged or not. TRUE =  log activity.
    Public Property addTitleInfo As Boolean = False                             'Flag which set the way Form name is displayed. TRUE ensures the title of the Form is containing the Form title (not the name). Default is false.

    ''' <summary>
    ''' Specialized function that logs information yet taking into account the setting of the class for the log for used or not
    ''' </summary>
    ''' <param name="theInformation">Information to log if log has not been deactivated by logActivty flag.</param>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity = True Then                                              'Log activity has ben activated, log it.
                LibraryGlobal.LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, System.Diagnostics.EventLogEntryType.Information, False)
            End If
        Catch excp As Exception
            ' A logging failure goes to the error list and never reaches the caller.
            LibraryGlobal.ErrorListMgnt.AddError("PsswdDlg- unable to log information: " & theInformation & "|" & excp.Message, False, False, True, True, LibraryGlobal.LogEventManagement.TypeOfLog.EventLog)
        End Try

    End Sub


    ''' <summary>
    ''' New instance of the class which display a modal Form
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        Try
            ' This call is required by the designer. In most cases do not remove it.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            logActivity = traceActivity                                             'Activate or not the log activity
            ' Labels are loaded from the form first, so the ReadLabelWindow call below works on
            ' them.
            If forceLabels = True Then                                              'Force loading of Labels from Form. Used to force loading when not in runtime (Visual studio Design mode).
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LibraryGlobal.LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) = True Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            ' This runs whether or not the forced load succeeded. A failure is only logged.
            If Not LibraryGlobal.LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) = True Then
                logIt("Unable to read Window's labels and messages: " & Me.Name)
            End If
        Catch excp As Exception
            ' Errors are recorded, not rethrown, so the caller still receives a form even if label
            ' loading failed.
            LibraryGlobal.ErrorListMgnt.AddError("PsswdDlg- unable to build new dialog.|" & excp.Message, False, False, True, True, LibraryGlobal.LogEventManagement.TypeOfLog.EventLog)
        End Try
    End Sub

    ''' <summary>
    ''' Function which enable a quick and user friendly change of display language of the Windows Form.
    ''' </summary>
    Private Sub PasswordEdit_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Try
            ' KeyPreview is set in the designer, so this sees key releases from every child
            ' control before they do.
            If Not LibraryGlobal.LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) = True Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch excp As Exception
            LibraryGlobal.ErrorListMgnt.AddError("PsswdDlg- opening language window operation failed.|" & excp.Message, False, False, True, True, LibraryGlobal.LogEventManagement.TypeOfLog.EventLog)
        Finally
            ' This runs after every key release, whether or not a language change happened.
            LibraryGlobal.BusyMgnt.NotBusy(False, False)
        End Try

    End Sub

    ''' <summary>
    ''' Actions to do before displaying the form
    ''' </summary>
    Private Sub PasswordEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Validity of Form according to data entered
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Cancel_Button already carries DialogResult.Cancel in the designer. OK must set its
            ' result here.
            DialogResult = DialogResult.OK
            Close()
        Catch excp As Exception
            LibraryGlobal.ErrorListMgnt.AddError("PsswdDlg- validating Form operation failed.|" & excp.Message, True, False, True, True, LibraryGlobal.LogEventManagement.TypeOfLog.EventLog)
        End Try
    End Sub

    ''' <summary>
    ''' Action to do when Cancelling Form
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            DialogResult = DialogResult.Cancel
            Close()
        Catch excp As Exception
            LibraryGlobal.ErrorListMgnt.AddError("PsswdDlg- cancelling Form operation failed.|" & excp.Message, True, False, True, True, LibraryGlobal.LogEventManagement.TypeOfLog.EventLog)
        End Try
    End Sub

    ''' <summary>
    ''' Ensures that a title is filled in before validating data.
    ''' </summary>
    Private Sub TextPasswordTitle_TextChanged(sender As Object, e As EventArgs) Handles TextPasswordTitle.TextChanged
        Try
            ' The designer starts OK_Button disabled, so a title assigned by the caller before
            ' showing the form raises this event and enables it. Len returns 0 for Nothing, and a
            ' title of spaces only still counts as filled.
            OK_Button.Enabled = False
            If Not Len(TextPasswordTitle.Text) = 0 Then
                ' AcceptButton is OK_Button, so Enter confirms the form only while this stays
                ' enabled.
                OK_Button.Enabled = True
            End If
        Catch excp As Exception
            LibraryGlobal.ErrorListMgnt.AddError("PsswdDlg- editing label operation failed.|" & excp.Message, True, False, True, True, LibraryGlobal.LogEventManagement.TypeOfLog.EventLog)
        End Try
    End Sub

    ''' <summary>
    ''' Checking date to see if it is enambled
    ''' </summary>
    Private Sub CheckPasswordDate_CheckedChanged(sender As Object, e As EventArgs) Handles CheckPasswordDate.CheckedChanged
        Try
            ' The date picker starts disabled in the designer. Unchecking only disables it and
            ' keeps its last value.
            TextPasswordDate.Enabled = CheckPasswordDate.Checked
        Catch excp As Exception
            LibraryGlobal.ErrorListMgnt.AddError("PsswdDlg- checking date operation failed.|" & excp.Message, True, False, True, True, LibraryGlobal.LogEventManagement.TypeOfLog.EventLog)
        End Try
    End Sub

    ''' <summary>
    ''' Action to do when selecting file
    ''' </summary>
    Private Sub ButtonSelectFile_Click(sender As Object, e As EventArgs) Handles ButtonSelectFile.Click
        Try
            ' The current path is passed as the starting point. An empty result leaves the
            ' existing path in place.
            Dim FileSelected As String = LibraryGlobal.DialogMgnt.DialogFileOpen("", "", TextPasswordFile.Text, Nothing, Nothing, False, False, True, True)
            ' An empty selection, such as a cancelled dialog, never overwrites the field.
            If Not Len(FileSelected) = 0 Then
                TextPasswordFile.Text = FileSelected
            End If
        Catch excp As Exception
            LibraryGlobal.ErrorListMgnt.AddError("PsswdDlg- checking date operation failed.|" & excp.Message, True, False, True, True, LibraryGlobal.LogEventManagement.TypeOfLog.EventLog)
        End Try
    End Sub


End Class
