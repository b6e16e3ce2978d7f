''' <summary>
''' Dialog for choosing an external link target: the user picks a kind of target with the
''' SelectButton* controls, then types the link or browses for it, and closes with OK or Cancel. The
''' constructor loads the window's labels for the current language, optionally forcing them from the
''' form first. Every selection change runs checkSelectData, which decides whether the browse
''' button, the parameters box and OK are enabled. ButtonSelectData opens a file or folder picker
''' that matches the checked kind and writes the chosen path into TextBoxLink. Each text change
''' re-evaluates OK, so OK stays disabled while the link is empty or only a scheme.
''' </summary>
Public Class DialogExternalLink
#Region "Internal constant for logging"
    ''' <summary>
    ''' Source label passed to WriteTheLog, so every entry from logIt is tagged as coming from this
    ''' dialog.
    ''' </summary>
    Private Const InfoLabel As String = "LinkDlg"
#End Region


    'Internal variable for tracing activity
    Private Property logActivity As Boolean = False


    ''' <summary>
    ''' Writes only when logActivity is true; a failure while writing is passed to AddError with the
    ''' lost text, so logging never throws to the caller.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If Me.logActivity Then WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            AddError("LinkDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub


    ''' <summary>
    ''' logActivity is assigned after InitializeComponent, so anything logIt is asked to write
    ''' during InitializeComponent is skipped because tracing is still False.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        MyBase.New()

        Try
            InitializeComponent()
            Me.logActivity = traceActivity
            'Force language local variable loading from this window options
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' With forceLabels, GetObjectForm runs before ReadLabelWindow, so the labels are
                ' loaded from this form before they are applied; a failure is only logged and
                ' construction continues.
                If Not GetObjectForm(Me, components, Nothing, True, False) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If
            'Set dialog labels to current language
            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then logIt("Unable to read Window's labels and messages: " & Me.Name)
        Catch ex As Exception
            ' Any exception is reported here rather than thrown, so the dialog can still be shown,
            ' possibly with labels not translated.
            AddError("LinkDlg- unable to create new dialog.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Public Sub checkSelectData()
        'Handle linking data selection
        Try
            Me.OK_Button.Enabled = False
            Me.ButtonSelectData.Enabled = False
            Me.TextBoxParameters.Enabled = False
            ' Drops a bare scheme left by a web kind, so a non-web kind never starts with a
            ' placeholder that would count as a link.
            If Me.TextBoxLink.Text = "http://" Or Me.TextBoxLink.Text = "https://" Then Me.TextBoxLink.Text = ""
            If Me.SelectButtonFile.Checked Or Me.SelectButtonFolder.Checked Or Me.SelectButtonImage.Checked Then
                logIt("Choose File, Image or Folder...")
                Me.ButtonSelectData.Enabled = True
            End If
            If Me.SelectButtonProgram.Checked Then
                logIt("Choose Program...")
                Me.ButtonSelectData.Enabled = True
                Me.TextBoxParameters.Enabled = True
            End If
            If Me.SelectButtonImageWeb.Checked Or Me.SelectButtonWeb.Checked Then
                logIt("Choose Web...")
                Me.TextBoxParameters.Enabled = True
                ' Pre-fills the scheme only when the box is empty, so an existing address is kept
                ' when switching between the two web kinds.
                If Len(Me.TextBoxLink.Text) <= 0 Then Me.TextBoxLink.Text = "https://"
            End If
            If Len(Me.TextBoxLink.Text) > 0 And Me.TextBoxLink.Text <> "https://" And Me.TextBoxLink.Text <> "http://" Then Me.OK_Button.Enabled = True
        Catch ex As Exception
            AddError("LinkDlg- unable to check selection status|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Setting DialogResult closes the dialog when it is shown with ShowDialog and returns OK to
    ''' the caller.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Try
            'Transfer the result and validate the window
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            AddError("LinkDlg- validating data operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Try
            'Close the window none result given
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            AddError("LinkDlg- cancelling data operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' After any key release the language window check runs; NotBusy is called in Finally so it
    ''' happens even when the check throws.
    ''' </summary>
    Private Sub ExternalLinkDialog_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            'Check if language Window is required to be opened
            If Not CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then logIt("Unable to reload Windows' Labels: " & Me.Name)
        Catch ex As Exception
            AddError("LinkDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            NotBusy(False, False)
        End Try
    End Sub

    Private Sub ExternalLinkDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            'Nothing to do for now
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only the first checked kind in the order File, Image, Folder, Program opens a picker; other
    ''' kinds do nothing. An empty result, such as a cancelled picker, leaves the current link text
    ''' unchanged.
    ''' </summary>
    Private Sub ButtonSelectData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSelectData.Click
        Try
            Dim resultValue As String = Nothing

            If Me.SelectButtonFile.Checked Then
                logIt("Select file...")
                resultValue = DialogFileOpen(currentLanguage.GetMessage(22, Nothing, False), "", Nothing, currentLanguage.GetMessage(LanguageMgnt.Translation.ID.DialogSelFile, Nothing, False), Nothing, False, False, True, True)
                If Len(resultValue) > 0 Then Me.TextBoxLink.Text = resultValue
            ElseIf Me.SelectButtonImage.Checked Then
                logIt("Select image...")
                ' The image filter is the image type text and message 22 joined with "|", so the
                ' picker offers both entries.
                resultValue = DialogFileOpen(currentLanguage.GetMessage(LanguageMgnt.Translation.ID.TypeImage, Nothing, False) & "|" & currentLanguage.GetMessage(22, Nothing, False), "", Nothing, currentLanguage.GetMessage(LanguageMgnt.Translation.ID.DialogSelFile, Nothing, False), Nothing, False, False, True, True)
                If Len(resultValue) > 0 Then Me.TextBoxLink.Text = resultValue
            ElseIf Me.SelectButtonFolder.Checked Then
                logIt("Select folder...")
                ' The folder picker starts at the user's Desktop.
                resultValue = DialogFolderSelect(currentLanguage.GetMessage(14, Nothing, False), Environment.SpecialFolder.Desktop, Nothing, True, False)
                If Len(resultValue) > 0 Then Me.TextBoxLink.Text = resultValue
            ElseIf Me.SelectButtonProgram.Checked Then
                logIt("Select application...")
                ' The program filter is message 25 and message 22 joined with "|".
                resultValue = DialogFileOpen(currentLanguage.GetMessage(25, Nothing, False) & "|" & currentLanguage.GetMessage(22, Nothing, False), "", Nothing, currentLanguage.GetMessage(LanguageMgnt.Translation.ID.DialogSelFile, Nothing, False), Nothing, False, False, True, True)
                If Len(resultValue) > 0 Then Me.TextBoxLink.Text = resultValue
            End If

        Catch ex As Exception
            AddError("LinkDlg- unable to select information|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Each selection handler only recomputes the enabled state through checkSelectData; the picked
    ''' kind is read from the Checked values, not from the sender.
    ''' </summary>
    Private Sub SelectButtonFile_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButtonFile.CheckedChanged
        checkSelectData()

    End Sub

    Private Sub SelectButtonFolder_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButtonFolder.CheckedChanged
        checkSelectData()

    End Sub

    Private Sub SelectButtonUndefined_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButtonUndefined.CheckedChanged
        checkSelectData()
    End Sub

    Private Sub SelectButtonWeb_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButtonWeb.CheckedChanged
        checkSelectData()
    End Sub

    Private Sub SelectButtonEmail_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButtonEmail.CheckedChanged
        checkSelectData()
    End Sub

    Private Sub SelectButtonProgram_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButtonProgram.CheckedChanged
        checkSelectData()
    End Sub

    Private Sub SelectButtonImageWeb_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButtonImageWeb.CheckedChanged
        checkSelectData()
    End Sub

    Private Sub SelectButtonImage_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SelectButtonImage.CheckedChanged
        checkSelectData()
    End Sub

    ''' <summary>
    ''' The rule matches the end of checkSelectData, so typing or browsing keeps OK in step with the
    ''' last selection check.
    ''' </summary>
    Private Sub TextBoxLink_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxLink.TextChanged
        'Handle OK Button enable status
        Try
            ' OK follows the link text, so it is disabled again when the text is emptied or only a
            ' scheme is left.
            Me.OK_Button.Enabled = (Len(Me.TextBoxLink.Text) > 0 And Me.TextBoxLink.Text <> "http://" And Me.TextBoxLink.Text <> "https://")
        Catch ex As Exception
            AddError("LinkDlg- Changing Text Link window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub


    ''' <summary>
    ''' Inserts text built from a date into TextNotes through the shared InsertNotesFromDate
    ''' routine.
    ''' </summary>
    Private Sub ToolNotesDate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolNotesDate.Click
        Call InsertNotesFromDate(Me.TextNotes)
    End Sub

    ''' <summary>
    ''' Inserts text taken from a file into TextNotes through InsertNotesFromFile.
    ''' </summary>
    Private Sub ToolNotesFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolNotesFile.Click
        Call InsertNotesFromFile(Me.TextNotes)
    End Sub

End Class
