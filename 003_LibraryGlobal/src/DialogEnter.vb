Imports LibraryGlobal.CryptMgnt.PasswordAdvisor

''' <summary>
''' Modal input dialog for one value. The caller sets acceptEmptyValue before showing it and reads
''' TextInfo.Text once it returns OK.
''' </summary>
Public Class DialogEnter

    ''' <summary>
    ''' This tag is passed with every log entry from this dialog.
    ''' </summary>
    Private Const InfoLabel As String = "EnterDlg"

    ' activity log
    Public Property logActivity As Boolean = False
    ' add title info
    Public Property addTitleInfo As Boolean = False
    ' accept empty value
    Public Property acceptEmptyValue As Boolean = False

    ' Logging a displayed message
    Private Sub logIt(theInformation As String)
        ' A logging failure is reported through AddError and never thrown back to the dialog.
        Try
            ' if trace activity is selected
            If logActivity Then
                ' then log the informations
                WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ' error when logging an informaton
            AddError("EnterDlg- unable to log information: " & theInformation & "|" & ex.Message, _
                     False, _
                     False, _
                     True, _
                     True, _
                     TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' intialize a new instance of DialogEnter object
    ''' </summary>
    ''' <param name="traceActivity">
    ''' activity traced
    ''' default value :False
    ''' </param>
    ''' <param name="forceLabels">
    ''' force toloading of labels
    ''' default value :False
    ''' </param>
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        ' InitializeComponent must run before the label calls, since they walk the controls and
        ' components it creates. logActivity is set before forceLabels so those steps can be
        ' logged. A failure is only recorded, so the caller still gets an instance.
        Try

            ' By default, initialize here
            InitializeComponent()

            ' trace activity
            logActivity = traceActivity

            ' if force loading label is called
            If forceLabels Then

                ' log the activity
                logIt("Force loading Labels from Form: " & Name)

                ' read the labels' Text  in Form
                If Not GetObjectForm(Me, components, Nothing, True, False) Then

                    ' unable to force display form's labels
                    logIt("Unable to force current Form's labels loading: " & Name)

                End If
            End If

            ' read and refresh all labels which in the dialog window
            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then

                ' unable to read and refresh the language labels
                logIt("Unable to read labels' Text dialog: " & Name)

            End If

        Catch ex As Exception

            ' error on initialize new DialogEnter object
            AddError("EnterDlg- allocating window dialog operation failed.|" & ex.Message, _
                     False, _
                     False, _
                     True, _
                     True, _
                     TypeOfLog.LogError)

        End Try

    End Sub

    ' Set focus and intializing list
    Private Sub DialogEnter_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' Activated runs after Load and each time the window regains focus. It replaces the Load
        ' state with the text-based rule, so text set before showing is already counted.
        Try
            ' Input used value
            TextIsChanged()

        Catch ex As Exception

            ' error on activating form operation
            AddError("EnterDlg- activating window operation failed.|" & ex.Message, _
                     False, _
                     False, _
                     True, _
                     True, _
                     TypeOfLog.LogError)

        End Try

    End Sub

    ' Check Key pressed By user
    Private Sub DialogEnter_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        ' KeyPreview is on, so the form gets this KeyUp even while TextInfo has focus and the
        ' language shortcut works from any control.
        Try

            ' Check key for language pressed key:
            ' - ctrl+alt+l: langage selection
            If Not CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then

                ' Log error message
                logIt("Unable to reload Windows' Labels: " & Name)

            End If

        Catch ex As Exception

            ' error on KeyUp event
            AddError("EnterDlg- opening language window operation failed.|" & ex.Message, _
                     False, _
                     False, _
                     True, _
                     True, _
                     TypeOfLog.LogError)

        Finally

            ' This runs after every key release, even when the language check failed or threw.
            NotBusy(False, False)

        End Try

    End Sub

    ' on loading dialog
    Private Sub DialogEnter_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The state is computed from the text given before showing, as the Activated handler
        ' does; Mono without a window manager raises no Activated.
        Try
            ' enable or disable Ok button
            TextIsChanged()

        Catch ex As Exception

            ' error on loading window
            AddError("EnterDlg- loading window operation failed.|" & ex.Message, _
                     False, _
                     False, _
                     True, _
                     True, _
                     TypeOfLog.LogError)

        End Try

    End Sub

    ' Text value is changed
    Private Sub TextIsChanged()

        ' The OK rule is acceptEmptyValue or a non-empty text. Only the length is checked, so "
        ' " counts as a value.
        Try

            ' if accept empty variable
            If acceptEmptyValue Then

                ' then enable button
                OK_Button.Enabled = True

            Else

                ' else enable button when a value is entered
                OK_Button.Enabled = (TextInfo.Text.Length > 0)

            End If

            ' show password strength
            Select Case CheckStrength(TextInfo.Text)

                ' Each image index equals the score's rank; ImageListIcon holds keys Level0 to
                ' Level6 at indexes 0 to 6. A score with no Case here leaves the previous image in
                ' place.
                Case PasswordScore.Blank ' blank
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(0)

                Case PasswordScore.VeryWeak ' very weak
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(1)

                Case PasswordScore.Weak ' weak
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(2)

                Case PasswordScore.Medium ' medium
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(3)

                Case PasswordScore.Strong ' strong
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(4)

                Case PasswordScore.VeryStrong ' very strong
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(5)

                Case PasswordScore.VeryVeryStrong ' very very strong
                    PicturePasswordStrength.Image = ImageListIcon.Images.Item(6)

            End Select

        Catch ex As Exception

            ' change textinfo operation failed
            AddError("EnterDlg- changing text value operation failed.|" & ex.Message, _
                     True, _
                     False, _
                     True, _
                     True, _
                     TypeOfLog.LogError)

        End Try

    End Sub

    ' New value is entered
    Private Sub TextInfo_TextChanged(sender As Object, e As EventArgs) Handles TextInfo.TextChanged

        Try

            ' text is changed
            TextIsChanged()

        Catch ex As Exception

            ' change textinfo operation failed
            AddError("EnterDlg- changing text operation failed.|" & ex.Message, _
                     True, _
                     False, _
                     True, _
                     True, _
                     TypeOfLog.LogError)

        End Try

    End Sub

    ' Hide or show entered characters
    Private Sub CheckHideChar_CheckedChanged(sender As Object, e As EventArgs) Handles CheckHideChar.CheckedChanged

        ' NullChar restores plain display. CheckHideChar and PicturePasswordStrength start hidden,
        ' so the caller must make them visible to offer masking and the strength icon.
        Try
            ' if entered characters should be hide
            If CheckHideChar.Checked Then

                ' hidding characters
                TextInfo.PasswordChar = "*"c

            Else

                ' displaying characters
                TextInfo.PasswordChar = ControlChars.NullChar

            End If

        Catch ex As Exception

            ' change visible/non visible operation failed
            AddError("EnterDlg- changing visible or not field's characters operation failed.|" & ex.Message, _
                     True, _
                     False, _
                     True, _
                     True, _
                     TypeOfLog.LogError)

        End Try

    End Sub

    ' Ok button is pressed
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Setting DialogResult on a modal form closes it.
        Try
            ' return answer
            DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception

            ' ok button operation failed
            AddError("EnterDlg- Ok button operation failed.|" & ex.Message, _
                     True, _
                     False, _
                     True, _
                     True, _
                     TypeOfLog.LogError)

        End Try

    End Sub

    ' Cancel button is pressed
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        ' Cancel_Button also carries DialogResult.Cancel and is the form's CancelButton, so Escape
        ' gives the same result.
        Try
            ' return cancel
            DialogResult = Windows.Forms.DialogResult.Cancel

        Catch ex As Exception

            ' cancel button failed
            AddError("EnterDlg- Cancel button operation failed.|" & ex.Message, _
                     True, _
                     False, _
                     True, _
                     True, _
                     TypeOfLog.LogError)

        End Try

    End Sub

    'reflect text change of information label to tooltip
    Private Sub LabelInfo_TextChanged(sender As Object, e As EventArgs) Handles LabelInfo.TextChanged

        ' LabelInfo uses AutoEllipsis, so the tooltip shows the full text when the label cuts it
        ' off.
        Try

            ' change text to tooltip
            ToolTipLanguage.SetToolTip(LabelInfo, LabelInfo.Text)

        Catch ex As Exception

            ' error when setting tooltip
            AddError("EnterDlg- changing texte label operation failed.|" & ex.Message, _
                     True, _
                     False, _
                     True, _
                     True, _
                     TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub LabelInfo_Click(sender As Object, e As EventArgs) Handles LabelInfo.Click

    End Sub

End Class
