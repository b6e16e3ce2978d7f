' Runs a dialog that collects an opinion email's addresses, subject and direct SMTP settings, and
' either closes with OK or hands the message to the system's default mail client. Every text
' change re-runs CheckOk, which keeps OK disabled until each field rule passes. The default-email
' checkbox switches the SMTP and sender fields on or off, and the authentication checkbox does the
' same for the login fields. Labels come from the labels file at construction and may be reloaded
' on a key press. Every handler catches its own exceptions and reports them through AddError
' instead of letting them reach the caller.
Option Explicit On
Imports LibraryGlobal.BusyMgnt
Imports LibraryGlobal.EmailMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.LogEventManagement

Public Class DialogOpinion

#Region "Logging information"
  ''' <summary>
  ''' Passed as the second argument to WriteTheLog for every entry logIt writes.
  ''' </summary>
  Private Const InfoLabel As String = "OpinionDlg"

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
  ''' Writes only while logActivity is True; a logging failure is reported through AddError, so
  ''' callers of logIt never see an exception.
  ''' </summary>
  Private Sub logIt(ByVal theInformation As String)
    'Log Event if required
    Try
      If logActivity Then
        LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
      End If
    Catch ex As Exception
      AddError("OpinionDlg- unable to log information: " + theInformation + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try
  End Sub
#End Region

#Region "Control bar locations"

  ''' <summary>
  ''' traceActivity is stored before any logIt call, so messages raised while loading labels are
  ''' logged only when tracing was requested.
  ''' </summary>
  Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)


    Try
      ' Cet appel est requis par le concepteur.
      InitializeComponent()

      ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
      Me.logActivity = traceActivity

      ' The forced load runs before the normal ReadLabelWindow read below, so both are applied
      ' when forceLabels is True.
      If forceLabels Then
        ' Read labels from Labels' file
        logIt("Force loading Labels from Form: " + Me.Name)
        If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) Then
          logIt("Unable to force current Form's labels loading: " + Me.Name)
        End If
      End If

      ' Read labels from Labels' file
      If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
        logIt("Unable to read labels' Email dialog.")
      End If

    Catch ex As Exception
      ' Because the exception is swallowed here, the caller can still receive a partly initialised
      ' form.
      AddError("OpinionDlg- allocating window dialog operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try

  End Sub

  ''' <summary>
  ''' Ticking CheckDefaultEmail disables every sender, server and credential control, and unticking
  ''' re-enables them all. The login controls are re-enabled even if CheckAuthentication is
  ''' unticked.
  ''' </summary>
  Private Sub SetDefaultEmailToolUsing()
    Dim isUsing As Boolean

    Try
      isUsing = CheckDefaultEmail.Checked

      ' Setting objects for sending email straight from OpinionDlg
      TextFrom.Enabled = Not isUsing
      TextFromName.Enabled = Not isUsing
      CheckCopyMsg.Enabled = Not isUsing

      TextSMTP.Enabled = Not isUsing
      CheckSSL.Enabled = Not isUsing
      TextPort.Enabled = Not isUsing
      TextTimeOut.Enabled = Not isUsing

      CheckAuthentication.Enabled = Not isUsing
      TextLogin.Enabled = Not isUsing
      TextPassword.Enabled = Not isUsing
      CheckPassword.Enabled = Not isUsing
      CheckPasswordDisplay.Enabled = Not isUsing

    Catch ex As Exception
      AddError("OpinionDlg- setting default email tool using operation failed: " + CStr(CheckDefaultEmail.Checked) + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try

  End Sub

  ''' <summary>
  ''' OK is disabled first and each rule exits early, so OK ends enabled only when every rule
  ''' passes. Example: server "smtp.host", port "25", timeout "abc" stops at the timeout test and OK
  ''' stays off. CheckDefaultEmail is not consulted, so the server fields are required even when the
  ''' default mail tool is chosen.
  ''' </summary>
  Private Sub CheckOk()

    Try
      ' Pré-requis pour activer OK
      ' Bouton ok est inactif à l'origine
      OK_Button.Enabled = False

      ' Y'a du texte dans "serveur"
      If Not (Len(TextSMTP.Text) > 0 And IsNumeric(TextPort.Text)) Then
        Exit Sub
      End If

      If Not (IsNumeric(TextPort.Text)) Then
        Exit Sub
      End If
      If Not (IsNumeric(TextTimeOut.Text)) Then
        Exit Sub
      End If

      'Contrôle du login et du password
      If CheckAuthentication.Checked AndAlso Not (Len(TextLogin.Text) > 0 And Len(TextPassword.Text) > 0) Then
        ' Login and password are required only while CheckAuthentication is ticked.
        Exit Sub
      End If

      ' The sender must be non-empty and accepted by EmailMgnt.IsEmail; the recipient below
      ' follows the same two rules.
      If Len(Me.TextFrom.Text) <= 0 Then
        Exit Sub
      End If
      If Not (EmailMgnt.IsEmail(Me.TextFrom.Text)) Then
        Exit Sub
      End If


      If Len(Me.TextTo.Text) <= 0 Then
        Exit Sub
      End If
      If Not (EmailMgnt.IsEmail(Me.TextTo.Text)) Then
        Exit Sub
      End If

      ' The subject only needs to be non-empty.
      If Len(Me.TextSubject.Text) <= 0 Then
        Exit Sub
      End If

      ' Certaines conditions sont remplies : OK peut être activé
      OK_Button.Enabled = True
    Catch ex As Exception
      AddError("OpinionDlg- checking values operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try

  End Sub

#End Region

#Region "Email sending operations"

  ''' <summary>
  ''' Only the subject is escaped, so "A &amp; B" becomes "A%20%26%20B", while TextTo is inserted
  ''' unchanged. After a 500 ms pause the dialog closes with Cancel, the same result the Cancel
  ''' button gives.
  ''' </summary>
  Private Sub ButtonSimplyMail_Click(sender As Object, e As EventArgs) Handles ButtonSimplyMail.Click
    Try
      Process.Start("mailto:" & Me.TextTo.Text & "?subject=" & Uri.EscapeDataString(Me.TextSubject.Text))
      Call System.Threading.Thread.Sleep(500)
      Me.DialogResult = DialogResult.Cancel
    Catch ex As Exception
      AddError("OpinionDlg- sending email from default tool operation failed." + "|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try
  End Sub

  ''' <summary>
  ''' Nothing is sent here; setting DialogResult closes a modally shown dialog and returns OK to its
  ''' caller.
  ''' </summary>
  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Try
      Me.DialogResult = DialogResult.OK
      Exit Sub

    Catch ex As Exception
      AddError("OpinionDlg- validating email operation failed." + "|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
      Exit Sub
    End Try

  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Try
      Me.DialogResult = DialogResult.Cancel
      Exit Sub
    Catch ex As Exception
      AddError("OpinionDlg- cancelling email operation failed." + "|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
      Exit Sub
    End Try
  End Sub
#End Region

#Region "Load email document window"

  ''' <summary>
  ''' Each released key is passed to CheckDisplayLanguageKeyPress, which may reload the labels.
  ''' NotBusy runs in Finally, so the busy state is cleared even when that call throws.
  ''' </summary>
  Private Sub DialogOpinion_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    Try
      If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then
        logIt("Unable to reload Windows' Labels: " + Me.Name)
      End If

    Catch ex As Exception
      AddError("OpinionDlg- opening language window operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
    Finally
      BusyMgnt.NotBusy(False, False)
    End Try

  End Sub

  Private Sub DialogOpinion_Load(sender As Object, e As EventArgs) Handles Me.Load
  End Sub

  ''' <summary>
  ''' OK is re-evaluated whenever a text that CheckOk reads changes.
  ''' </summary>
  Private Sub Text_TextChanged(sender As Object, e As EventArgs) Handles TextSubject.TextChanged, TextTo.TextChanged, TextFrom.TextChanged, TextSMTP.TextChanged, TextPort.TextChanged, TextTimeOut.TextChanged, TextLogin.TextChanged, TextPassword.TextChanged

    Try
      CheckOk()
    Catch ex As Exception
      AddError("OpinionDlg- text changing operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try

  End Sub

  ''' <summary>
  ''' CheckOk must run again because whether login and password are required depends on this
  ''' checkbox.
  ''' </summary>
  Private Sub CheckAuthentication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAuthentication.CheckedChanged

    Try
      TextLogin.Enabled = CheckAuthentication.Checked
      TextPassword.Enabled = CheckAuthentication.Checked
      CheckPassword.Enabled = CheckAuthentication.Checked
      CheckOk()
    Catch ex As Exception
      AddError("OpinionDlg- setting authentication choice operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try

  End Sub

  ''' <summary>
  ''' Busy is set before saving and cleared in Finally, so the busy state never outlives the save,
  ''' whether it succeeds or throws.
  ''' </summary>
  Private Sub Save_Button_Click(sender As Object, e As EventArgs) Handles Save_Button.Click
    ' Enter the information related to the server
    Try
      BusyMgnt.Busy(Nothing, False, False)
      EmailMgnt.SaveOpinionConfiguration(Me, "Opinion")
      Exit Sub

    Catch ex As Exception
      AddError("OpinionDlg- saving email configuration operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
      Exit Sub
    Finally
      BusyMgnt.NotBusy(False, False)
    End Try
  End Sub

  Private Sub CheckPasswordDisplay_CheckedChanged(sender As Object, e As EventArgs) Handles CheckPasswordDisplay.CheckedChanged

    Try
      ' When the box is ticked the password is shown as typed; otherwise each character is masked
      ' with an asterisk.
      TextPassword.PasswordChar = If(CheckPasswordDisplay.Checked = True, "", "*")
    Catch ex As Exception
      AddError("OpinionDlg- setting to display password operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try

  End Sub

  ''' <summary>
  ''' Only the enabled state of the controls changes here. CheckOk is not re-run, so the OK button
  ''' keeps its state.
  ''' </summary>
  Private Sub CheckDefaultEmail_CheckedChanged(sender As Object, e As EventArgs) Handles CheckDefaultEmail.CheckedChanged

    Try
      SetDefaultEmailToolUsing()

    Catch ex As Exception
      AddError("OpinionDlg- setting default email tool operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try

  End Sub

#End Region

End Class
