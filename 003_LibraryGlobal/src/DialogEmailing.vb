' Collects the SMTP settings, addresses, subject, message and optional attachment for an outgoing
' email in a modal dialog, and keeps the OK button enabled only while those fields pass
' validation. Every text box change and the authentication toggle run one shared validation
' routine, CheckOk, so the button state always reflects the latest input. The constructor sets
' logging and the optional help link before loading localized labels. Form size is restored on
' Load and stored on FormClosing. Any exception in a handler is reported through ErrorListMgnt
' instead of being rethrown.
Imports System.Diagnostics
Imports System.ComponentModel
Imports System.Windows.Forms

Public Class DialogEmailing

    ''' <summary>
    ''' Prefix used both as the log source and at the start of every error message from this dialog,
    ''' so entries can be traced to it.
    ''' </summary>
    Private Const InfoLabel As String = "CpyEmailingDlg"

    ''' <summary>
    ''' Gates logIt: when False, diagnostic messages are dropped, while errors still go to
    ''' ErrorListMgnt.
    ''' </summary>
    Private _logActivity As Boolean = False
    Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to the language key handler on KeyUp; it is never set inside this class.
    ''' </summary>
    Private _addTitleInfo As Boolean = False
    Property addTitleInfo() As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(ByVal value As Boolean)
            _addTitleInfo = value
        End Set
    End Property

    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False, Optional ByVal theHelpUrl As String = Nothing)

        Try

            ' This call is required by the designer.
            InitializeComponent()

            ' Must be assigned before the label loading below, because logIt reads this flag to
            ' decide whether those failures are written.
            logActivity = traceActivity

            ' load help url
            If Len(theHelpUrl) > 0 Then

                ' The URL is kept in the button's Tag; ButtonHelp_Click reads it back, and the
                ' button only becomes visible when a non-empty URL was given.
                ButtonHelp.Tag = theHelpUrl
                ButtonHelp.Visible = True

            End If

            ' Add any initialization code after InitializeComponent().
            If forceLabels Then

                logIt("Force loading Labels from Form: " & Me.Name)
                ' A False return is only logged, and construction carries on with whatever labels
                ' the designer set.
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) Then

                    logIt("Unable to force current Form's labels loading: " & Me.Name)

                End If

            End If

            ' Load window labels
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then

                ' Case of Failure (bypassed)
                logIt("Unable to read Window's labels and messages: " & Me.Name)

            End If

        Catch ex As Exception

            ' Any failure during construction is recorded rather than thrown, so the caller still
            ' gets a form, possibly with default labels.
            ErrorListMgnt.AddError(InfoLabel & "- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    Private Sub logIt(ByVal theInformation As String)

        Try

            ' The write is wrapped so that a failing log call cannot break the handler that asked
            ' for it.
            If logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    ''' <summary>
    ''' Sets OK_Button.Enabled from the current field values: the button is disabled first, and each
    ''' rule exits early, so it ends enabled only when every check below passes.
    ''' </summary>
    Private Sub CheckOk()

        Try

            ' case of Error (bypassed)
            OK_Button.Enabled = False

            ' The server name must be non-empty and the port must be numeric.
            If (Len(TextSMTP.Text) <= 0 Or Not IsNumeric(TextPort.Text)) Then Exit Sub
            If Not IsNumeric(TextPort.Text) Then Exit Sub
            If Not IsNumeric(TextTimeOut.Text) Then Exit Sub
            ' Login and password are only required while authentication is ticked; otherwise their
            ' contents are ignored.
            If CheckAuthentication.Checked Then
                If Len(TextLogin.Text) <= 0 Or Len(TextPassword.Text) <= 0 Then Exit Sub
            End If

            ' Case of Error (bypassed)
            If Len(TextFrom.Text) <= 0 Then Exit Sub
            ' Case of Error (bypassed)
            If Not EmailMgnt.IsEmail(TextFrom.Text) Then Exit Sub

            ' Case of Error (bypassed)
            If Len(TextTo.Text) <= 0 Then Exit Sub
            ' Case of Error (bypassed)
            If Not EmailMgnt.IsEmail(TextTo.Text) Then Exit Sub

            ' Case of Error (bypassed)
            If Len(TextSubject.Text) <= 0 Then Exit Sub

            ' Reached only when all checks passed; the message body and the attachment are not
            ' validated.
            OK_Button.Enabled = True

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- checking values operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    Private Sub TextTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextTo.TextChanged

        Try

            CheckOk()

            ToolTipLanguage.SetToolTip(TextTo, LabelTo.Text.Trim & " #" & Split(TextTo.Text, ";").Length.ToString)

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- changing To: content operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    ''' <summary>
    ''' One handler serves every other text field; TextMessage is included although CheckOk does not
    ''' look at its contents.
    ''' </summary>
    Private Sub Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    TextFrom.TextChanged, TextSubject.TextChanged, TextSMTP.TextChanged, TextPort.TextChanged, _
    TextTimeOut.TextChanged, TextLogin.TextChanged, TextPassword.TextChanged, TextMessage.TextChanged

        Try

            CheckOk()

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- changing Text content operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click

        Try

            ' case of Error (Bypassed)
            If ButtonHelp.Tag Is Nothing Then

                ' With no URL stored, the button is disabled so that it cannot be clicked again.
                ButtonHelp.Enabled = False

            Else

                ' Process.Start hands the stored string to the shell, which opens it with the
                ' program registered for it.
                Process.Start(ButtonHelp.Tag.ToString)

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- accessing to help window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try

            ' Setting DialogResult closes a dialog shown with ShowDialog and returns OK to the
            ' caller, which then reads the fields.
            Me.DialogResult = DialogResult.OK

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- validating selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try

            Me.DialogResult = DialogResult.Cancel

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- cancelling selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    ''' <summary>
    ''' Inserts the selected tag name, wrapped in angle brackets, at the caret or over the selected
    ''' text in the message.
    ''' </summary>
    Private Sub ButtonInsertTag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonInsertTag.Click

        Try

            If EmailTagList.Text.Length > 0 Then

                Dim wTag As String = "<" & EmailTagList.Text & ">"

                ' Padding is only considered when the caret is beyond position 1, so an insertion
                ' at the very start is never padded.
                If TextMessage.SelectionStart > 1 Then

                    ' Adds a space before the tag when the character before the caret is not a
                    ' space, e.g. caret after "Hello" in "Hello world" with tag Name gives "
                    ' <Name>".
                    If Microsoft.VisualBasic.Right(TextMessage.Text.Substring(0, TextMessage.SelectionStart), 1) <> " " Then wTag = " " & wTag

                    ' Adds a space after the tag when the next character is not a space; in the
                    ' example above the next character is a space, so the text becomes "Hello
                    ' <Name> world".
                    If Microsoft.VisualBasic.Left(TextMessage.Text.Substring(TextMessage.SelectionStart), 1) <> " " Then wTag = wTag & " "

                End If

                TextMessage.SelectedText = wTag
                ' Focus goes back to the message box so the user can keep typing after the
                ' inserted tag.
                TextMessage.Focus()

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- inserting tag into message content operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    Private Sub CompanyEmailingDialog_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub CompanyEmailingDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            ' Stores the current window size, which LoadFormSizePrefs restores on the next Load.
            PreferencesMgnt.SaveFormSizePrefs(Me)

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- closing window operation failed: |" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub CompanyEmailingDialog_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            ' A False return is only logged; the dialog stays open with its current labels.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then

                logIt("Unable to reload Windows' Labels: " & Me.Name)

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        Finally

            ' Runs on every key release, even when the language call failed, so any busy state is
            ' always cleared.
            BusyMgnt.NotBusy(False, False)

        End Try
    End Sub

    Private Sub CompanyEmailingDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' load the screen dimension
            PreferencesMgnt.LoadFormSizePrefs(Me)

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- loading window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub ButtonAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddFile.Click

        Try

            ' The current attachment path is passed in; a blank result (for example a cancelled
            ' dialog) leaves the existing path unchanged.
            Dim wFileName As String = DialogMgnt.DialogFileOpen("", "", TextAttachedFile.Text, Nothing, Nothing, False, False, True, True)

            If Len(wFileName) > 0 Then TextAttachedFile.Text = wFileName

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- selecting attached file operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    Private Sub CheckAuthentication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAuthentication.CheckedChanged

        Try

            ' The login controls are enabled only while authentication is ticked, and CheckOk runs
            ' again because the required fields change with it.
            TextLogin.Enabled = CheckAuthentication.Checked
            TextPassword.Enabled = CheckAuthentication.Checked
            CheckPassword.Enabled = CheckAuthentication.Checked

            CheckOk()

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- setting authentication choice operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    Private Sub Save_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Button.Click

        Try

            ' Busy is paired with NotBusy in Finally, so the busy state is cleared even when
            ' saving throws.
            BusyMgnt.Busy(Nothing, False, False)

            ' The whole form is handed over, and the save reads the configuration from it.
            EmailMgnt.SaveEmailingConfiguration(Me, Nothing)

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- saving email configuration operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        Finally

            BusyMgnt.NotBusy(False, False)

        End Try

    End Sub

    Private Sub CheckPasswordDisplay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPasswordDisplay.CheckedChanged

        Try

            ' The password is shown when the display box is ticked and masked with asterisks
            ' otherwise.
            TextPassword.PasswordChar = If(CheckPasswordDisplay.Checked, "", "*")

        Catch ex As Exception

            ErrorListMgnt.AddError(InfoLabel & "- setting to display password operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

End Class
