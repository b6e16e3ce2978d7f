' A login dialog that collects a user name and password and closes with OK or Cancel as its
' DialogResult. The constructor loads the form's label texts through LibraryTool helpers,
' optionally forcing a load first, and logs failures only when tracing is on. Both text boxes
' apply one shared rule that enables OK only when a user name is present and, unless empty
' passwords are accepted, a password too. Load runs that rule once, so OK starts in the right
' state. Two check boxes toggle password masking and a mode that fills and locks the user name.
' Every handler except Load wraps its work in Try and reports exceptions through AddError.
Imports LibraryTool

Public Class DialogLogin
    ''' <summary>
    ''' Some labels' information
    ''' </summary>
    Private Const InfoLabel As String = "LoginDlg"

    ''' <summary>
    ''' When False, logIt writes nothing; the constructor sets it from traceActivity.
    ''' </summary>
    Private _logActivity As Boolean = False
    Public Property logActivity As Boolean
        Get
            Return Me._logActivity
        End Get
        Set(value As Boolean)
            Me._logActivity = value
        End Set
    End Property

    ''' <summary>
    ''' Read only when a key is released, where it is passed on to CheckDisplayLanguageKeyPress.
    ''' </summary>
    Private _addTitleInfo As Boolean = False
    Public Property addTitleInfo As Boolean
        Get
            Return Me._addTitleInfo
        End Get
        Set(value As Boolean)
            Me._addTitleInfo = value
        End Set
    End Property

    ''' <summary>
    ''' When True, a non-empty user name alone enables OK. It is read only inside the text-changed
    ''' handlers, so changing it after Load takes effect at the next text change.
    ''' </summary>
    Private _acceptEmptyPassword As Boolean = False
    Public Property acceptEmptyPassword As Boolean
        Get
            Return Me._acceptEmptyPassword
        End Get
        Set(value As Boolean)
            Me._acceptEmptyPassword = value
        End Set
    End Property

    ''' <summary>
    ''' Displaying information concerning the Form class activity.
    ''' </summary>
    ''' <param name="theInformation">Information to be displayed</param>
    ''' <remarks></remarks>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity Then
                ' Entries are written under the InfoLabel source as Information entries.
                WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ' A failure while logging is reported through AddError instead, so it never escapes to
            ' the caller.
            AddError("LoginDlg- unable to log information: " + theInformation + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Initialize class instance
    ''' </summary>
    '''<param name="traceActivity"> Trace activity information if true (default false)</param>
    ''' <param name="forceLabels">Force labels information reading (default no force reading)</param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal traceActivity As Boolean = False,
                   Optional ByVal forceLabels As Boolean = False)
        Try
            ' Must run first, because the label helpers below read the controls and components it
            ' creates.
            Me.InitializeComponent()

            ' Set before the label steps so that their failures are logged when tracing is
            ' requested.
            logActivity = traceActivity

            'Will we force Windows' labels only?
            If (forceLabels) Then
                logIt("Force loading Labels from Form: " + Name)
                ' The forced load runs before the regular read, and a False result is only logged.
                If (Not (GetObjectForm(Me, Me.components, Nothing, True, False))) Then
                    logIt("Unable to force current Form's labels loading: " + Name)
                End If
            End If

            'Reading labels' information, if necessary of course ;)
            If (Not (ReadLabelWindow(Me, Me.components, Nothing, True, False))) Then
                ' The regular read runs whether or not the forced load succeeded. A failure here
                ' is only logged, and the dialog still opens.
                logIt("Unable to read labels' Text dialog: " + Name)
            End If
        Catch ex As Exception
            'An error occurs at initialization...
            AddError("LoginDlg- allocating window dialog operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' OK button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Try
            ' Setting DialogResult on a form shown with ShowDialog closes it and returns this
            ' value to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            'An error occurs at button OK...
            AddError("LoginDlg- Ok button operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel button click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            'An error occurs at button CANCEL...
            AddError("LoginDlg- Cancel button operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DialogLogin_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            ' Each key release is handed to CheckDisplayLanguageKeyPress. A False result is
            ' logged, and NotBusy runs in Finally whatever the outcome.
            If (Not (CheckDisplayLanguageKeyPress(Me, Me.components, e, addTitleInfo, False))) Then
                logIt("Unable to reload Windows' Labels: " + Me.Name)
            End If
        Catch ex As Exception
            AddError("LoginDlg- opening language window operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            'Always useful... if needed ? ;)
            NotBusy(False, False)
        End Try
    End Sub

    Private Sub DialogLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Calls the text-changed handler directly so OK is disabled while the fields are still
        ' empty. The two text handlers hold the same logic, so either one would do.
        UsernameTextBox_TextChanged(UsernameTextBox, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Enable or not the text changing
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub UsernameTextBox_TextChanged(sender As Object, e As EventArgs) Handles UsernameTextBox.TextChanged
        Try
            ' OK is disabled first and re-enabled only when the rule holds. With user name "bob"
            ' and an empty password, OK stays disabled if acceptEmptyPassword is False and becomes
            ' enabled if it is True.
            OK.Enabled = False
            If (UsernameTextBox.Text.Length > 0) Then
                If (Not (acceptEmptyPassword)) Then
                    If (PasswordTextBox.Text.Length > 0) Then
                        OK.Enabled = True
                    End If
                Else
                    ' all is OK...
                    OK.Enabled = True
                End If
            End If
        Catch ex As Exception
            AddError("LoginDlg- changing login text operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Enable or not the text changing
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PasswordTextBox_TextChanged(sender As Object, e As EventArgs) Handles PasswordTextBox.TextChanged
        Try
            ' Same rule as the user name handler. The two must stay identical because a change to
            ' either field recomputes OK.
            OK.Enabled = False
            If (UsernameTextBox.Text.Length > 0) Then
                If (Not (acceptEmptyPassword)) Then
                    If (PasswordTextBox.Text.Length > 0) Then
                        OK.Enabled = True
                    End If
                Else
                    ' all is OK...
                    OK.Enabled = True
                End If
            End If
        Catch ex As Exception
            AddError("LoginDlg- changing password text operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub CheckHideChar_CheckedChanged(sender As Object, e As EventArgs) Handles CheckHideChar.CheckedChanged
        Try
            If (CheckHideChar.Checked) Then
                ' While this box is checked, each typed character shows as an asterisk.
                PasswordTextBox.PasswordChar = "*"c
            Else
                ' ChrW(0) turns masking off, so the password is shown as plain text.
                PasswordTextBox.PasswordChar = ChrW(0)
            End If
        Catch ex As Exception
            AddError("LoginDlg- changing visible or not field's characters operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub CheckAdminMode_CheckedChanged(sender As Object, e As EventArgs) Handles CheckAdminMode.CheckedChanged
        Try
            If (CheckAdminMode.Checked) Then
                ' Setting Text raises UsernameTextBox_TextChanged, so OK is recomputed against the
                ' text returned by GetMessage.
                UsernameTextBox.Text = GetMessage(75, Nothing)
            End If
            ' Unchecking re-enables the box but leaves the filled-in text in place.
            UsernameTextBox.Enabled = (Not (CheckAdminMode.Checked))
        Catch ex As Exception
            AddError("LoginDlg- checking administrator mode operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
End Class
