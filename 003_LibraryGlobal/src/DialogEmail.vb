''' <summary>
''' Modal dialog that collects an email and its outgoing server settings. OK is enabled only when
''' CheckOk accepts the current input.
''' </summary>
Public Class DialogEmail

#Region "Constante"
    ''' <summary>
    ''' Prefix used on every log line and error recorded by this dialog.
    ''' </summary>
    Private Const InfoLabel As String = "EmailDlg"
#End Region

#Region "Declaration des variables"
    ''' <summary>
    ''' Off by default. The constructor's traceActivity parameter sets it.
    ''' </summary>
    Private _logActivity As Boolean = False 'Indique s'il est nécessaire de tracer l'activité
#End Region

#Region "Proprietes de Classe"
    '******************************************************************************
    'Objet        : logActivity
    'But          : Accède à la variable membre de classe logActivity
    'Renvoi       : variable membre logActivity (Boolean)
    'Date dr MAJ  : 31/05/2022
    '******************************************************************************
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property
#End Region

#Region "Trace"
    Private Sub logIt(ByVal theInformation As String)
        Try
            ' Writes happen only when logActivity is True. A failure while logging goes to the
            ' error list instead of propagating to the caller.
            If logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
#End Region

#Region "Constructeur"

    '**************************************************************************
    'Objet        : Sub New
    'But          : Alloue les ressources pour afficher la fenêtre
    'Param entrée : traceActivity  = Pour tracer les traces internes à la classe
    '             : forceLabels = Pour détecter et forcer les labels
    '             : theHelpUrl  = URL ou fichier HTML d'aide, ou Nothing si non applicable
    'Date        : 31/05/2022
    '**************************************************************************
    Public Sub New(Optional ByVal traceActivity As Boolean = False,
                   Optional ByVal forceLabels As Boolean = False,
                   Optional ByVal theHelpUrl As String = Nothing)
        ' Any exception here is recorded and not rethrown, so the caller still gets a form
        ' instance.
        Try
            '##################################################################################################
            'This call is required by the Windows Form Designer.
            InitializeComponent()
            'Add any initialization after the InitializeComponent() call.
            '##################################################################################################
            logActivity = traceActivity    'set log capability according to input parameter

            ' Len returns 0 for Nothing as well as for "". In either case the help button stays
            ' hidden and its Tag stays Nothing.
            If Len(theHelpUrl) > 0 Then
                ButtonHelp.Tag = theHelpUrl
                ButtonHelp.Visible = True
            End If

            'Relire les labels pour appliquer la traduction si besoin
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' Forced label loading runs before ReadLabelWindow. A failure in either call is
                ' only logged, and the dialog still opens.
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read labels' Email dialog.")
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try


    End Sub

#End Region

#Region "Test des valeurs"
    '*******************************************************************************
    'Objet      : CheckOk
    'But        : Vérifie que les valeurs saisies sont conformes pour envoyer l'email
    'Param entrée:
    'Params sortie : N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub CheckOk()
        Try
            ' Sending is disabled first, so any early exit or exception below leaves OK_Button
            ' disabled. It is enabled only when every check passes.
            OK_Button.Enabled = False
            ' Or does not short-circuit in VB, so both sides are always evaluated.
            If Len(TextSMTP.Text) <= 0 Or Not IsNumeric(TextPort.Text) Then Exit Sub
            If Not IsNumeric(TextPort.Text) Then Exit Sub
            If Not IsNumeric(TextTimeOut.Text) Then Exit Sub
            ' Login and password are required only when CheckAuthentication is checked. Sending
            ' then stays off until both hold text.
            If CheckAuthentication.Checked AndAlso (Len(TextLogin.Text) <= 0 Or Len(TextPassword.Text) <= 0) Then Exit Sub
            If Len(TextFrom.Text) <= 0 Then Exit Sub
            If Not EmailMgnt.IsEmail(TextFrom.Text) Then Exit Sub
            If Len(TextTo.Text) <= 0 Then Exit Sub
            ' The whole To text goes to IsEmail as a single string, even when it holds several
            ' addresses separated by ';'.
            If Not EmailMgnt.IsEmail(TextTo.Text) Then Exit Sub
            If Len(TextSubject.Text) <= 0 Then Exit Sub
            OK_Button.Enabled = True
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- checking values operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
#End Region

#Region "Evènements"

    '*******************************************************************************
    'Objet      : TextTO_TextChanged
    'But        : Evènement de changement du champ texte "To"
    'Param entrée:
    '           :sender (Object)
    '           : EventArgs (e)
    'Param sortie: N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub TextTO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextTo.TextChanged
        Try
            CheckOk()
            ToolTipLanguage.SetToolTip(TextTo, LabelTo.Text.Trim & " #" & Split(TextTo.Text, ";").Length.ToString)
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- changing To: content operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '*******************************************************************************
    'Objet      : Text_TextChanged
    'But        : Evènement de changement du champ texte de type String sauf "To"
    'Param entrée:
    '           :sender (Object)
    '           : EventArgs (e)
    'Param sortie: N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub Text_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextSMTP.TextChanged, TextFrom.TextChanged, TextSubject.TextChanged, TextPort.TextChanged, TextTimeOut.TextChanged, TextLogin.TextChanged, TextPassword.TextChanged
        Try
            CheckOk()
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- changing Text content operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '*******************************************************************************
    'Objet      : ButtonHelpClick
    'But        : Affiche l'aide en cliquant sur l'icône Aide
    'Param entrée:
    '           :sender (Object)
    '           : EventArgs (e)
    'Param sortie: N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub ButtonHelp_Click(sender As Object, e As EventArgs) Handles ButtonHelp.Click
        Try
            ' Tag is Nothing only when the constructor received no help URL. The button is then
            ' disabled instead of opening anything.
            If ButtonHelp.Tag Is Nothing Then
                ButtonHelp.Enabled = False
                Exit Sub
            End If
            ' The URL or HTML file is opened by the program the system associates with it.
            Process.Start(ButtonHelp.Tag.ToString)
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- accessing to help window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '*******************************************************************************
    'Objet      : OK_Button_Click
    'But        : Valide l'affichage de la fenêtre
    'Param entrée:
    '           : sender (Object)
    '           : EventArgs (e)
    'Param sortie: N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Try
            ' OK_Button has no DialogResult in the designer, so setting it here is what closes the
            ' modal dialog with OK.
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- validating email operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '*******************************************************************************
    'Objet      : Cancel_Button_Click
    'But        : Annule l'affichage de la fenêtre
    'Param entrée:
    '           : sender (Object)
    '           : EventArgs (e)
    'Param sortie: N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Try
            ' Cancel_Button already carries DialogResult.Cancel and is the form's CancelButton, so
            ' Escape closes the dialog the same way.
            DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- cancelling email operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '*******************************************************************************
    'Objet      : EmailDialog_FormClosing
    'But        : Se produit lorsque la fenêtre est fermée
    'Param entrée: 
    '           :sender (Object)
    '           : EventArgs (e)
    'Param sortie: N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub DialogEmail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'rien
    End Sub

    'choix de langue
    '*******************************************************************************
    'Objet      : EmailDialog_KeyUp
    'But        : Evènement sur touche CTRL+L pour choisir dynamiquement la langue
    'Param entrée:
    '           :  sender (Object)
    '           : KeyEventArgs (e)
    'Param sortie: N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub EmailDialog_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' KeyPreview is set on the form, so this handler receives key releases from every
            ' child control.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The busy state is always cleared after the language handling, even when it fails.
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    '*******************************************************************************
    'Objet      : EMailDialog_Load
    'But        : Affichage de la fenêtre
    'Param entrée:
    '           :  sender (Object)
    '           : EventArgs (e)
    'Param sortie: N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub EMailDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'rien
    End Sub

    '*******************************************************************************
    'Objet      : ButtonAddFile_Click
    'But        : Ajout d'un fichier à envoyer
    'Param entrée:
    '           :  sender (Object)
    '           : EventArgs (e)
    'Param sortie: N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub ButtonAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddFile.Click
        Try
            ' The current attachment path is passed in as the starting value. An empty result
            ' leaves the existing path unchanged.
            Dim myFile As String = DialogMgnt.DialogFileOpen("", "", TextAttachedFile.Text, Nothing, Nothing, False, False, True, True)
            If Len(myFile) > 0 Then TextAttachedFile.Text = myFile
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- selecting attached file operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '*******************************************************************************
    'Objet      : CheckAuthentication_CheckedChanged
    'But        : Mise à jour de la connexion à un le serveur d'emails
    'Param entrée:
    '           :  sender (Object)
    '           : EventArgs (e)
    'Param sortie: N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub CheckAuthentication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckAuthentication.CheckedChanged
        Try
            ' The login, password and remember-password controls are enabled and disabled together
            ' with the authentication checkbox.
            TextLogin.Enabled = CheckAuthentication.Checked
            TextPassword.Enabled = CheckAuthentication.Checked
            CheckPassword.Enabled = CheckAuthentication.Checked
            CheckOk()
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- setting authentication choice operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '*******************************************************************************
    'Objet      : SaveButton_Click
    'But        : Sauvegarde de la configuration dans les préférences
    'Param entrée:
    '           :  sender (Object)
    '           : EventArgs (e)
    'Param sortie: N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub Save_Button_Click(sender As Object, e As EventArgs) Handles Save_Button.Click
        Try
            ' Busy is paired with NotBusy in Finally, so the busy state is cleared even if saving
            ' throws.
            BusyMgnt.Busy(Nothing, False, False)
            ' The whole form is passed in, not separate values.
            EmailMgnt.SaveEmailConfiguration(Me, Nothing)
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- saving email configuration operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    '*******************************************************************************
    'Objet      : CheckPasswordDisplay_CheckedChanged
    'But        : Choix d'affichage du mot de passe dans la fenêtre
    'Param entrée:
    '           :  sender (Object)
    '           : EventArgs (e)
    'Param sortie: N/A
    'Date       : 31/05/2022
    '*******************************************************************************
    Private Sub CheckPasswordDisplay_CheckedChanged(sender As Object, e As EventArgs) Handles CheckPasswordDisplay.CheckedChanged
        Try
            ' Clearing PasswordChar shows the password in clear text. Unchecking puts back the '*'
            ' mask that the designer sets.
            TextPassword.PasswordChar = CChar(If(CheckPasswordDisplay.Checked, "", "*"))
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- setting to display password operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
#End Region

End Class
