' Runs a dialog that collects one or two text values and returns OK or Cancel to the caller
' through DialogResult. The constructor builds the controls, sets tracing and loads the form's
' label texts. The three public flags shape behaviour after that. Both text boxes share one rule
' for enabling the OK button, checked again on every edit. When the hide-characters checkbox is
' visible, the OK handler repeats the match check, so the two entries must be equal. The checkbox
' masks both boxes together, and a key release on the form reloads the display language labels.
Imports LibraryTool


Public Class DialogEnterEnter
    ''' <summary>
    ''' Source label passed to WriteTheLog for every message this dialog traces.
    ''' </summary>
    Private Const InfoLabel As String = "EnterDlg2"

    Public Property logActivity As Boolean = False
    Public Property addTitleInfo As Boolean = False
    ''' <summary>
    ''' When True, the second box may stay empty. It is read only inside the TextChanged handlers,
    ''' so changing it takes effect at the next edit.
    ''' </summary>
    Public Property acceptOnlyFirstValue As Boolean = False


    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        ' Cet appel est requis par le concepteur.
        Try
            InitializeComponent()

            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
            logActivity = traceActivity

            ' logActivity is already set at this point, so these traces follow the traceActivity
            ' argument. A failure here is only traced, and label reading below still runs.
            If forceLabels Then
                Call logIt("Force loading Labels from Form: " & Me.Name)

                If Not GetObjectForm(Me, components, Nothing, True, False) Then
                    ' that's OK
                    Call logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then
                ' that's OK
                Call logIt("Unable to read labels' Text dialog: " & Me.Name)
            End If

        Catch ex As Exception

            ' Any exception from building the controls or loading labels is reported and not
            ' rethrown, so the dialog object is still returned to the caller.
            AddError("EnterDlg2- allocating window text dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    Private Sub logIt(ByVal theInformation As String)
        Try
            ' Tracing stays silent unless logActivity is True. A failure while writing the log is
            ' still reported through AddError.
            If logActivity Then
                WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If

        Catch ex As Exception
            AddError("EnterDlg2- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DialogEnterEnter_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' addTitleInfo is passed on to the language reload, which decides from the key event
            ' whether to act.
            If Not CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                ' Ok
                Call logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            AddError("EnterDlg2- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs whether the language reload succeeded, failed or threw.
            NotBusy(False, False)
        End Try

    End Sub

    Private Sub DialogEnterEnter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub TextInfo1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextInfo1.TextChanged
        Try
            ' Example: acceptOnlyFirstValue True, CheckHideChar visible, first box "ab", second
            ' box empty. The first step enables OK, the second-field check is skipped, and then
            ' the mismatch check disables it again. So a visible checkbox forces matching entries
            ' even when only the first value is required.
            OK_Button.Enabled = If(TextInfo1.Text.Length > 0, True, False)

            If OK_Button.Enabled Then
                ' verify second field
                If Not acceptOnlyFirstValue Then OK_Button.Enabled = If(TextInfo2.Text.Length > 0, True, False)
            End If

            If CheckHideChar.Visible Then
                ' cas special mot de passe...
                If TextInfo1.Text <> TextInfo2.Text Then
                    OK_Button.Enabled = False
                End If
            End If


        Catch ex As Exception
            AddError("EnterDlg2- changing first text operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub TextInfo2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextInfo2.TextChanged
        Try
            ' Same rule as the first box's handler. The two handlers must stay identical, or the
            ' button state would depend on which box was edited last.
            OK_Button.Enabled = If(TextInfo1.Text.Length > 0, True, False)

            If OK_Button.Enabled Then
                ' verify second field
                If Not acceptOnlyFirstValue Then OK_Button.Enabled = If(TextInfo2.Text.Length > 0, True, False)
            End If

            If CheckHideChar.Visible Then
                ' cas special mot de passe...
                If TextInfo1.Text <> TextInfo2.Text Then
                    OK_Button.Enabled = False
                End If
            End If


        Catch ex As Exception
            AddError("EnterDlg2- changing second text operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' cas special mot de passe...
            If CheckHideChar.Visible Then
                ' cas special mot de passe...
                If TextInfo1.Text <> TextInfo2.Text Then
                    ' Leaves DialogResult unset, so the dialog stays open while the entries
                    ' differ.
                    Exit Sub
                End If
            End If

            ' Setting DialogResult closes a form shown with ShowDialog and hands OK back to the
            ' caller.
            Me.DialogResult = DialogResult.OK

            ' Close form
        Catch ex As Exception
            AddError("EnterDlg2- Ok button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' Cancel is returned without looking at either text box.
            Me.DialogResult = DialogResult.Cancel

            ' Close form
        Catch ex As Exception
            AddError("EnterDlg2- Cancel button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub


    Private Sub CheckHideChar_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckHideChar.CheckedChanged
        Try
            If CheckHideChar.Checked Then
                TextInfo1.PasswordChar = "*"
                TextInfo2.PasswordChar = "*"
            Else
                ' Chr(0) removes the masking so typed characters are shown again.
                TextInfo1.PasswordChar = Chr(0)
                TextInfo2.PasswordChar = Chr(0)
            End If

        Catch ex As Exception
            AddError("EnterDlg2- changing visible or not field's characters operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

End Class
