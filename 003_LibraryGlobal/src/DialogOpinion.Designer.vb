<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogOpinion
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogOpinion))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LabelMessage = New System.Windows.Forms.Label()
        Me.TextMessage = New System.Windows.Forms.TextBox()
        Me.TextSubject = New System.Windows.Forms.TextBox()
        Me.LabelSubject = New System.Windows.Forms.Label()
        Me.LabelTo = New System.Windows.Forms.Label()
        Me.TextTo = New System.Windows.Forms.TextBox()
        Me.LabelFrom = New System.Windows.Forms.Label()
        Me.TextFrom = New System.Windows.Forms.TextBox()
        Me.CheckSSL = New System.Windows.Forms.CheckBox()
        Me.LabelSMTP = New System.Windows.Forms.Label()
        Me.TextSMTP = New System.Windows.Forms.TextBox()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabPageEmail = New System.Windows.Forms.TabPage()
        Me.CheckCopyMsg = New System.Windows.Forms.CheckBox()
        Me.CheckSystemInfo = New System.Windows.Forms.CheckBox()
        Me.TextFromName = New System.Windows.Forms.TextBox()
        Me.TextSignature = New System.Windows.Forms.TextBox()
        Me.LabelSignature = New System.Windows.Forms.Label()
        Me.TextMissing = New System.Windows.Forms.TextBox()
        Me.LabelMissing = New System.Windows.Forms.Label()
        Me.TextNotUseful = New System.Windows.Forms.TextBox()
        Me.LabelNotUseful = New System.Windows.Forms.Label()
        Me.TextUseful = New System.Windows.Forms.TextBox()
        Me.LabelUseful = New System.Windows.Forms.Label()
        Me.LabelRate = New System.Windows.Forms.Label()
        Me.TabPageAccount = New System.Windows.Forms.TabPage()
        Me.CheckDefaultEmail = New System.Windows.Forms.CheckBox()
        Me.CheckPasswordDisplay = New System.Windows.Forms.CheckBox()
        Me.CheckPassword = New System.Windows.Forms.CheckBox()
        Me.TextPassword = New System.Windows.Forms.TextBox()
        Me.LabelPassword = New System.Windows.Forms.Label()
        Me.TextLogin = New System.Windows.Forms.TextBox()
        Me.LabelLogin = New System.Windows.Forms.Label()
        Me.LabelSeconde = New System.Windows.Forms.Label()
        Me.TextTimeOut = New System.Windows.Forms.TextBox()
        Me.LabelTimeOut = New System.Windows.Forms.Label()
        Me.TextPort = New System.Windows.Forms.TextBox()
        Me.LabelPort = New System.Windows.Forms.Label()
        Me.CheckAuthentication = New System.Windows.Forms.CheckBox()
        Me.Save_Button = New System.Windows.Forms.Button()
        Me.ButtonSimplyMail = New System.Windows.Forms.Button()
        Me.TabSendEmail = New System.Windows.Forms.TabControl()
        Me.LayoutCommand.SuspendLayout()
        Me.TabPageEmail.SuspendLayout()
        Me.TabPageAccount.SuspendLayout()
        Me.TabSendEmail.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(388, 413)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = My.Resources.Resources.eMail
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(5, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Envoyer"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Votre avis ser envoyé par email...")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(105, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelMessage
        '
        Me.LabelMessage.AutoEllipsis = True
        Me.LabelMessage.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.LabelMessage.Location = New System.Drawing.Point(10, 254)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.Size = New System.Drawing.Size(151, 58)
        Me.LabelMessage.TabIndex = 10
        Me.LabelMessage.Text = "Remarque complémentaire :"
        Me.LabelMessage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextMessage
        '
        Me.TextMessage.AcceptsReturn = True
        Me.TextMessage.AcceptsTab = True
        Me.TextMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextMessage.Location = New System.Drawing.Point(167, 254)
        Me.TextMessage.Multiline = True
        Me.TextMessage.Name = "TextMessage"
        Me.TextMessage.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextMessage.Size = New System.Drawing.Size(386, 81)
        Me.TextMessage.TabIndex = 3
        '
        'TextSubject
        '
        Me.TextSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextSubject.Enabled = False
        Me.TextSubject.Location = New System.Drawing.Point(167, 125)
        Me.TextSubject.Name = "TextSubject"
        Me.TextSubject.Size = New System.Drawing.Size(386, 20)
        Me.TextSubject.TabIndex = 8
        Me.TextSubject.Text = "Avis sur le logiciel"
        '
        'LabelSubject
        '
        Me.LabelSubject.AutoEllipsis = True
        Me.LabelSubject.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelSubject.Location = New System.Drawing.Point(10, 129)
        Me.LabelSubject.Name = "LabelSubject"
        Me.LabelSubject.Size = New System.Drawing.Size(151, 13)
        Me.LabelSubject.TabIndex = 10
        Me.LabelSubject.Text = "Sujet :"
        Me.LabelSubject.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelTo
        '
        Me.LabelTo.AutoEllipsis = True
        Me.LabelTo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelTo.Location = New System.Drawing.Point(10, 103)
        Me.LabelTo.Name = "LabelTo"
        Me.LabelTo.Size = New System.Drawing.Size(151, 13)
        Me.LabelTo.TabIndex = 9
        Me.LabelTo.Text = "Destinataire :"
        Me.LabelTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextTo
        '
        Me.TextTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextTo.Enabled = False
        Me.TextTo.Location = New System.Drawing.Point(167, 99)
        Me.TextTo.Name = "TextTo"
        Me.TextTo.Size = New System.Drawing.Size(386, 20)
        Me.TextTo.TabIndex = 7
        Me.TextTo.Text = "contact@vendor.example"
        '
        'LabelFrom
        '
        Me.LabelFrom.AutoEllipsis = True
        Me.LabelFrom.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelFrom.Location = New System.Drawing.Point(10, 50)
        Me.LabelFrom.Name = "LabelFrom"
        Me.LabelFrom.Size = New System.Drawing.Size(151, 13)
        Me.LabelFrom.TabIndex = 9
        Me.LabelFrom.Text = "Votre email :"
        Me.LabelFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextFrom
        '
        Me.TextFrom.Location = New System.Drawing.Point(167, 46)
        Me.TextFrom.Name = "TextFrom"
        Me.TextFrom.Size = New System.Drawing.Size(201, 20)
        Me.TextFrom.TabIndex = 2
        Me.TextFrom.Text = "...@gmail.com"
        '
        'CheckSSL
        '
        Me.CheckSSL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckSSL.AutoEllipsis = True
        Me.CheckSSL.Checked = True
        Me.CheckSSL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckSSL.Location = New System.Drawing.Point(130, 88)
        Me.CheckSSL.Name = "CheckSSL"
        Me.CheckSSL.Size = New System.Drawing.Size(409, 17)
        Me.CheckSSL.TabIndex = 2
        Me.CheckSSL.Text = "Le serveur requiert une connexion sécurisée (SSL/TSL)"
        Me.ToolTipLanguage.SetToolTip(Me.CheckSSL, "La majorité des serveurs nécessitent un accès chiffré")
        Me.CheckSSL.UseVisualStyleBackColor = True
        '
        'LabelSMTP
        '
        Me.LabelSMTP.AutoEllipsis = True
        Me.LabelSMTP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelSMTP.Location = New System.Drawing.Point(15, 66)
        Me.LabelSMTP.Name = "LabelSMTP"
        Me.LabelSMTP.Size = New System.Drawing.Size(112, 13)
        Me.LabelSMTP.TabIndex = 4
        Me.LabelSMTP.Text = "Serveur de courrier :"
        Me.LabelSMTP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextSMTP
        '
        Me.TextSMTP.Location = New System.Drawing.Point(130, 62)
        Me.TextSMTP.Name = "TextSMTP"
        Me.TextSMTP.Size = New System.Drawing.Size(212, 20)
        Me.TextSMTP.TabIndex = 1
        Me.TextSMTP.Text = "smtp.gmail.com"
        Me.ToolTipLanguage.SetToolTip(Me.TextSMTP, "Serveur de messagerie sortant")
        '
        'TabPageEmail
        '
        Me.TabPageEmail.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageEmail.Controls.Add(Me.CheckCopyMsg)
        Me.TabPageEmail.Controls.Add(Me.CheckSystemInfo)
        Me.TabPageEmail.Controls.Add(Me.TextFromName)
        Me.TabPageEmail.Controls.Add(Me.TextSignature)
        Me.TabPageEmail.Controls.Add(Me.LabelSignature)
        Me.TabPageEmail.Controls.Add(Me.TextMissing)
        Me.TabPageEmail.Controls.Add(Me.LabelMissing)
        Me.TabPageEmail.Controls.Add(Me.TextNotUseful)
        Me.TabPageEmail.Controls.Add(Me.LabelNotUseful)
        Me.TabPageEmail.Controls.Add(Me.TextUseful)
        Me.TabPageEmail.Controls.Add(Me.LabelUseful)
        Me.TabPageEmail.Controls.Add(Me.LabelRate)
        Me.TabPageEmail.Controls.Add(Me.TextMessage)
        Me.TabPageEmail.Controls.Add(Me.LabelFrom)
        Me.TabPageEmail.Controls.Add(Me.LabelMessage)
        Me.TabPageEmail.Controls.Add(Me.TextFrom)
        Me.TabPageEmail.Controls.Add(Me.TextSubject)
        Me.TabPageEmail.Controls.Add(Me.LabelTo)
        Me.TabPageEmail.Controls.Add(Me.LabelSubject)
        Me.TabPageEmail.Controls.Add(Me.TextTo)
        Me.TabPageEmail.Location = New System.Drawing.Point(4, 22)
        Me.TabPageEmail.Name = "TabPageEmail"
        Me.TabPageEmail.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageEmail.Size = New System.Drawing.Size(563, 366)
        Me.TabPageEmail.TabIndex = 0
        Me.TabPageEmail.Text = "Envoyer un Avis par Email"
        Me.ToolTipLanguage.SetToolTip(Me.TabPageEmail, "Contenu à envoyer par email")
        '
        'CheckCopyMsg
        '
        Me.CheckCopyMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckCopyMsg.Location = New System.Drawing.Point(167, 74)
        Me.CheckCopyMsg.Name = "CheckCopyMsg"
        Me.CheckCopyMsg.Size = New System.Drawing.Size(386, 17)
        Me.CheckCopyMsg.TabIndex = 31
        Me.CheckCopyMsg.Text = "Envoyer une copie du message vers mon adresse email"
        Me.CheckCopyMsg.UseVisualStyleBackColor = True
        '
        'CheckSystemInfo
        '
        Me.CheckSystemInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckSystemInfo.Location = New System.Drawing.Point(167, 234)
        Me.CheckSystemInfo.Name = "CheckSystemInfo"
        Me.CheckSystemInfo.Size = New System.Drawing.Size(386, 17)
        Me.CheckSystemInfo.TabIndex = 30
        Me.CheckSystemInfo.Text = "Ajouter au message les informations du système de l'ordinateur"
        Me.CheckSystemInfo.UseVisualStyleBackColor = True
        '
        'TextFromName
        '
        Me.TextFromName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextFromName.Location = New System.Drawing.Point(372, 46)
        Me.TextFromName.Name = "TextFromName"
        Me.TextFromName.Size = New System.Drawing.Size(181, 20)
        Me.TextFromName.TabIndex = 3
        Me.TextFromName.Text = "..."
        Me.ToolTipLanguage.SetToolTip(Me.TextFromName, "Nom complet")
        '
        'TextSignature
        '
        Me.TextSignature.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextSignature.Location = New System.Drawing.Point(167, 340)
        Me.TextSignature.Name = "TextSignature"
        Me.TextSignature.Size = New System.Drawing.Size(386, 20)
        Me.TextSignature.TabIndex = 4
        '
        'LabelSignature
        '
        Me.LabelSignature.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelSignature.AutoEllipsis = True
        Me.LabelSignature.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelSignature.Location = New System.Drawing.Point(10, 344)
        Me.LabelSignature.Name = "LabelSignature"
        Me.LabelSignature.Size = New System.Drawing.Size(151, 13)
        Me.LabelSignature.TabIndex = 18
        Me.LabelSignature.Text = "Signature :"
        Me.LabelSignature.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextMissing
        '
        Me.TextMissing.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextMissing.Location = New System.Drawing.Point(167, 204)
        Me.TextMissing.Name = "TextMissing"
        Me.TextMissing.Size = New System.Drawing.Size(386, 20)
        Me.TextMissing.TabIndex = 2
        '
        'LabelMissing
        '
        Me.LabelMissing.AutoEllipsis = True
        Me.LabelMissing.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelMissing.Location = New System.Drawing.Point(10, 208)
        Me.LabelMissing.Name = "LabelMissing"
        Me.LabelMissing.Size = New System.Drawing.Size(151, 13)
        Me.LabelMissing.TabIndex = 16
        Me.LabelMissing.Text = "Ce qu'il MANQUE :"
        Me.LabelMissing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextNotUseful
        '
        Me.TextNotUseful.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextNotUseful.Location = New System.Drawing.Point(167, 178)
        Me.TextNotUseful.Name = "TextNotUseful"
        Me.TextNotUseful.Size = New System.Drawing.Size(386, 20)
        Me.TextNotUseful.TabIndex = 1
        '
        'LabelNotUseful
        '
        Me.LabelNotUseful.AutoEllipsis = True
        Me.LabelNotUseful.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelNotUseful.Location = New System.Drawing.Point(10, 182)
        Me.LabelNotUseful.Name = "LabelNotUseful"
        Me.LabelNotUseful.Size = New System.Drawing.Size(151, 13)
        Me.LabelNotUseful.TabIndex = 14
        Me.LabelNotUseful.Text = "Ce qui est le MOINS utile :"
        Me.LabelNotUseful.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextUseful
        '
        Me.TextUseful.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextUseful.Location = New System.Drawing.Point(167, 152)
        Me.TextUseful.Name = "TextUseful"
        Me.TextUseful.Size = New System.Drawing.Size(386, 20)
        Me.TextUseful.TabIndex = 0
        '
        'LabelUseful
        '
        Me.LabelUseful.AutoEllipsis = True
        Me.LabelUseful.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelUseful.Location = New System.Drawing.Point(10, 156)
        Me.LabelUseful.Name = "LabelUseful"
        Me.LabelUseful.Size = New System.Drawing.Size(151, 13)
        Me.LabelUseful.TabIndex = 12
        Me.LabelUseful.Text = "Ce qui est le PLUS utile :"
        Me.LabelUseful.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelRate
        '
        Me.LabelRate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelRate.AutoEllipsis = True
        Me.LabelRate.Font = New System.Drawing.Font("Trebuchet MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRate.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LabelRate.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.LabelRate.Location = New System.Drawing.Point(10, 7)
        Me.LabelRate.Name = "LabelRate"
        Me.LabelRate.Size = New System.Drawing.Size(543, 24)
        Me.LabelRate.TabIndex = 11
        Me.LabelRate.Text = "Participez à l'Evolution du Logiciel. Donnez votre Avis !"
        Me.LabelRate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPageAccount
        '
        Me.TabPageAccount.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageAccount.Controls.Add(Me.CheckDefaultEmail)
        Me.TabPageAccount.Controls.Add(Me.CheckPasswordDisplay)
        Me.TabPageAccount.Controls.Add(Me.CheckPassword)
        Me.TabPageAccount.Controls.Add(Me.TextPassword)
        Me.TabPageAccount.Controls.Add(Me.LabelPassword)
        Me.TabPageAccount.Controls.Add(Me.TextLogin)
        Me.TabPageAccount.Controls.Add(Me.LabelLogin)
        Me.TabPageAccount.Controls.Add(Me.LabelSeconde)
        Me.TabPageAccount.Controls.Add(Me.TextTimeOut)
        Me.TabPageAccount.Controls.Add(Me.LabelTimeOut)
        Me.TabPageAccount.Controls.Add(Me.TextPort)
        Me.TabPageAccount.Controls.Add(Me.LabelPort)
        Me.TabPageAccount.Controls.Add(Me.CheckAuthentication)
        Me.TabPageAccount.Controls.Add(Me.CheckSSL)
        Me.TabPageAccount.Controls.Add(Me.TextSMTP)
        Me.TabPageAccount.Controls.Add(Me.LabelSMTP)
        Me.TabPageAccount.Controls.Add(Me.Save_Button)
        Me.TabPageAccount.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAccount.Name = "TabPageAccount"
        Me.TabPageAccount.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAccount.Size = New System.Drawing.Size(563, 366)
        Me.TabPageAccount.TabIndex = 1
        Me.TabPageAccount.Text = "Compte de Messagerie"
        Me.ToolTipLanguage.SetToolTip(Me.TabPageAccount, "Pour établir la connexion à un compte de messagerie")
        '
        'CheckDefaultEmail
        '
        Me.CheckDefaultEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckDefaultEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckDefaultEmail.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.CheckDefaultEmail.Location = New System.Drawing.Point(6, 19)
        Me.CheckDefaultEmail.Name = "CheckDefaultEmail"
        Me.CheckDefaultEmail.Size = New System.Drawing.Size(551, 17)
        Me.CheckDefaultEmail.TabIndex = 30
        Me.CheckDefaultEmail.Text = "Utiliser mon Outil de Messagerie par défaut défini dans mon environnement Windows"
        Me.CheckDefaultEmail.UseVisualStyleBackColor = True
        '
        'CheckPasswordDisplay
        '
        Me.CheckPasswordDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckPasswordDisplay.Location = New System.Drawing.Point(308, 250)
        Me.CheckPasswordDisplay.Name = "CheckPasswordDisplay"
        Me.CheckPasswordDisplay.Size = New System.Drawing.Size(234, 17)
        Me.CheckPasswordDisplay.TabIndex = 29
        Me.CheckPasswordDisplay.Text = "Afficher en clair le mot de passe"
        Me.CheckPasswordDisplay.UseVisualStyleBackColor = True
        '
        'CheckPassword
        '
        Me.CheckPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckPassword.Checked = True
        Me.CheckPassword.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPassword.Location = New System.Drawing.Point(308, 225)
        Me.CheckPassword.Name = "CheckPassword"
        Me.CheckPassword.Size = New System.Drawing.Size(234, 17)
        Me.CheckPassword.TabIndex = 24
        Me.CheckPassword.Text = "Mémoriser le mot de passe"
        Me.CheckPassword.UseVisualStyleBackColor = True
        '
        'TextPassword
        '
        Me.TextPassword.Location = New System.Drawing.Point(130, 248)
        Me.TextPassword.Name = "TextPassword"
        Me.TextPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextPassword.Size = New System.Drawing.Size(166, 20)
        Me.TextPassword.TabIndex = 23
        Me.ToolTipLanguage.SetToolTip(Me.TextPassword, "Mot de passe de connexion au serveur")
        '
        'LabelPassword
        '
        Me.LabelPassword.AutoEllipsis = True
        Me.LabelPassword.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPassword.Location = New System.Drawing.Point(15, 252)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(112, 13)
        Me.LabelPassword.TabIndex = 22
        Me.LabelPassword.Text = "Mot de Passe :"
        Me.LabelPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextLogin
        '
        Me.TextLogin.Location = New System.Drawing.Point(130, 223)
        Me.TextLogin.Name = "TextLogin"
        Me.TextLogin.Size = New System.Drawing.Size(166, 20)
        Me.TextLogin.TabIndex = 21
        Me.ToolTipLanguage.SetToolTip(Me.TextLogin, "Login d'accès au serveur")
        '
        'LabelLogin
        '
        Me.LabelLogin.AutoEllipsis = True
        Me.LabelLogin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelLogin.Location = New System.Drawing.Point(15, 227)
        Me.LabelLogin.Name = "LabelLogin"
        Me.LabelLogin.Size = New System.Drawing.Size(112, 13)
        Me.LabelLogin.TabIndex = 20
        Me.LabelLogin.Text = "Nom utilisateur :"
        Me.LabelLogin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelSeconde
        '
        Me.LabelSeconde.AutoEllipsis = True
        Me.LabelSeconde.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelSeconde.Location = New System.Drawing.Point(179, 141)
        Me.LabelSeconde.Name = "LabelSeconde"
        Me.LabelSeconde.Size = New System.Drawing.Size(97, 13)
        Me.LabelSeconde.TabIndex = 19
        Me.LabelSeconde.Text = "secondes"
        Me.LabelSeconde.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextTimeOut
        '
        Me.TextTimeOut.Location = New System.Drawing.Point(130, 137)
        Me.TextTimeOut.Name = "TextTimeOut"
        Me.TextTimeOut.Size = New System.Drawing.Size(40, 20)
        Me.TextTimeOut.TabIndex = 18
        Me.TextTimeOut.Text = "300"
        Me.TextTimeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTipLanguage.SetToolTip(Me.TextTimeOut, "Certain serveur nécessite plusieurs dizaines de secondes")
        '
        'LabelTimeOut
        '
        Me.LabelTimeOut.AutoEllipsis = True
        Me.LabelTimeOut.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelTimeOut.Location = New System.Drawing.Point(15, 141)
        Me.LabelTimeOut.Name = "LabelTimeOut"
        Me.LabelTimeOut.Size = New System.Drawing.Size(112, 13)
        Me.LabelTimeOut.TabIndex = 17
        Me.LabelTimeOut.Text = "Délai d'attente :"
        Me.LabelTimeOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPort
        '
        Me.TextPort.Location = New System.Drawing.Point(130, 112)
        Me.TextPort.Name = "TextPort"
        Me.TextPort.Size = New System.Drawing.Size(40, 20)
        Me.TextPort.TabIndex = 16
        Me.TextPort.Text = "587"
        Me.ToolTipLanguage.SetToolTip(Me.TextPort, "Le port peut différer en fonction des serveurs SMTP : 25, 587, 465 ou ...")
        '
        'LabelPort
        '
        Me.LabelPort.AutoEllipsis = True
        Me.LabelPort.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPort.Location = New System.Drawing.Point(15, 116)
        Me.LabelPort.Name = "LabelPort"
        Me.LabelPort.Size = New System.Drawing.Size(112, 13)
        Me.LabelPort.TabIndex = 15
        Me.LabelPort.Text = "Numéro de port :"
        Me.LabelPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckAuthentication
        '
        Me.CheckAuthentication.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckAuthentication.Checked = True
        Me.CheckAuthentication.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckAuthentication.Location = New System.Drawing.Point(18, 199)
        Me.CheckAuthentication.Name = "CheckAuthentication"
        Me.CheckAuthentication.Size = New System.Drawing.Size(524, 17)
        Me.CheckAuthentication.TabIndex = 14
        Me.CheckAuthentication.Text = "Connexion - le serveur requiert une authentification :"
        Me.CheckAuthentication.UseVisualStyleBackColor = True
        '
        'Save_Button
        '
        Me.Save_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Save_Button.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Save_Button.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Save_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Save_Button.Image = My.Resources.Resources.RedPin
        Me.Save_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Save_Button.Location = New System.Drawing.Point(6, 330)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(110, 30)
        Me.Save_Button.TabIndex = 26
        Me.Save_Button.Text = "Enregistrer"
        Me.Save_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Save_Button, "Conserve la configuration dans le fichier Préférences")
        '
        'ButtonSimplyMail
        '
        Me.ButtonSimplyMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonSimplyMail.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonSimplyMail.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonSimplyMail.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSimplyMail.Image = My.Resources.Resources.emailx16
        Me.ButtonSimplyMail.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSimplyMail.Location = New System.Drawing.Point(12, 418)
        Me.ButtonSimplyMail.Name = "ButtonSimplyMail"
        Me.ButtonSimplyMail.Size = New System.Drawing.Size(196, 30)
        Me.ButtonSimplyMail.TabIndex = 27
        Me.ButtonSimplyMail.Text = "Envoyer un email tout de suite !"
        Me.ButtonSimplyMail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonSimplyMail, "Envoyer directement un email depuis votre outil par défaut...")
        '
        'TabSendEmail
        '
        Me.TabSendEmail.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabSendEmail.Controls.Add(Me.TabPageEmail)
        Me.TabSendEmail.Controls.Add(Me.TabPageAccount)
        Me.TabSendEmail.Location = New System.Drawing.Point(12, 12)
        Me.TabSendEmail.Name = "TabSendEmail"
        Me.TabSendEmail.SelectedIndex = 0
        Me.TabSendEmail.Size = New System.Drawing.Size(571, 392)
        Me.TabSendEmail.TabIndex = 19
        '
        'DialogOpinion
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(591, 456)
        Me.Controls.Add(Me.ButtonSimplyMail)
        Me.Controls.Add(Me.TabSendEmail)
        Me.Controls.Add(Me.LayoutCommand)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "DialogOpinion"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Votre Avis d'Utilisateur"
        Me.LayoutCommand.ResumeLayout(False)
        Me.TabPageEmail.ResumeLayout(False)
        Me.TabPageEmail.PerformLayout()
        Me.TabPageAccount.ResumeLayout(False)
        Me.TabPageAccount.PerformLayout()
        Me.TabSendEmail.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelSMTP As System.Windows.Forms.Label
    Friend WithEvents TextSMTP As System.Windows.Forms.TextBox
    Friend WithEvents TextMessage As System.Windows.Forms.TextBox
    Friend WithEvents LabelFrom As System.Windows.Forms.Label
    Friend WithEvents TextFrom As System.Windows.Forms.TextBox
    Friend WithEvents LabelTo As System.Windows.Forms.Label
    Friend WithEvents TextTo As System.Windows.Forms.TextBox
    Friend WithEvents CheckSSL As System.Windows.Forms.CheckBox
    Friend WithEvents LabelSubject As System.Windows.Forms.Label
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents TextSubject As System.Windows.Forms.TextBox
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents TabSendEmail As System.Windows.Forms.TabControl
    Friend WithEvents TabPageEmail As System.Windows.Forms.TabPage
    Friend WithEvents TabPageAccount As System.Windows.Forms.TabPage
    Friend WithEvents CheckAuthentication As System.Windows.Forms.CheckBox
    Friend WithEvents LabelPort As System.Windows.Forms.Label
    Friend WithEvents TextPort As System.Windows.Forms.TextBox
    Friend WithEvents TextTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents LabelTimeOut As System.Windows.Forms.Label
    Friend WithEvents LabelSeconde As System.Windows.Forms.Label
    Friend WithEvents LabelLogin As System.Windows.Forms.Label
    Friend WithEvents TextLogin As System.Windows.Forms.TextBox
    Friend WithEvents TextPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents CheckPassword As System.Windows.Forms.CheckBox
    Friend WithEvents LabelRate As System.Windows.Forms.Label
    Friend WithEvents LabelUseful As System.Windows.Forms.Label
    Friend WithEvents TextUseful As System.Windows.Forms.TextBox
    Friend WithEvents TextNotUseful As System.Windows.Forms.TextBox
    Friend WithEvents LabelNotUseful As System.Windows.Forms.Label
    Friend WithEvents TextMissing As System.Windows.Forms.TextBox
    Friend WithEvents LabelMissing As System.Windows.Forms.Label
    Friend WithEvents TextSignature As System.Windows.Forms.TextBox
    Friend WithEvents LabelSignature As System.Windows.Forms.Label
    Friend WithEvents Save_Button As Button
    Friend WithEvents CheckPasswordDisplay As CheckBox
    Public WithEvents TextFromName As TextBox
    Friend WithEvents CheckSystemInfo As CheckBox
    Friend WithEvents CheckCopyMsg As CheckBox
    Friend WithEvents CheckDefaultEmail As CheckBox
    Friend WithEvents ButtonSimplyMail As Button
End Class
