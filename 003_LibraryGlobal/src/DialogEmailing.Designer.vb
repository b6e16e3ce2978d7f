<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogEmailing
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogEmailing))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TabSendEmail = New System.Windows.Forms.TabControl()
        Me.TabPageEmail = New System.Windows.Forms.TabPage()
        Me.TextFromName = New System.Windows.Forms.TextBox()
        Me.LabelTo = New System.Windows.Forms.Label()
        Me.TextTo = New System.Windows.Forms.TextBox()
        Me.ButtonInsertTag = New System.Windows.Forms.Button()
        Me.EmailTagList = New System.Windows.Forms.ComboBox()
        Me.LabelTag = New System.Windows.Forms.Label()
        Me.TextSignature = New System.Windows.Forms.TextBox()
        Me.LabelSignature = New System.Windows.Forms.Label()
        Me.TextMessage = New System.Windows.Forms.TextBox()
        Me.ToolBarAttachedFile = New System.Windows.Forms.ToolStrip()
        Me.LabelAttachedFile = New System.Windows.Forms.ToolStripLabel()
        Me.TextAttachedFile = New System.Windows.Forms.ToolStripTextBox()
        Me.ButtonAddFile = New System.Windows.Forms.ToolStripButton()
        Me.LabelFrom = New System.Windows.Forms.Label()
        Me.LabelMessage = New System.Windows.Forms.Label()
        Me.TextFrom = New System.Windows.Forms.TextBox()
        Me.TextSubject = New System.Windows.Forms.TextBox()
        Me.LabelSubject = New System.Windows.Forms.Label()
        Me.TabPageAccount = New System.Windows.Forms.TabPage()
        Me.CheckPasswordDisplay = New System.Windows.Forms.CheckBox()
        Me.Save_Button = New System.Windows.Forms.Button()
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
        Me.CheckSSL = New System.Windows.Forms.CheckBox()
        Me.TextSMTP = New System.Windows.Forms.TextBox()
        Me.LabelSMTP = New System.Windows.Forms.Label()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.LayoutCommand.SuspendLayout()
        Me.TabSendEmail.SuspendLayout()
        Me.TabPageEmail.SuspendLayout()
        Me.ToolBarAttachedFile.SuspendLayout()
        Me.TabPageAccount.SuspendLayout()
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
        Me.LayoutCommand.Location = New System.Drawing.Point(332, 371)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 1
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
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Envoi de l'email personnalisé à chaque destinataire")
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
        Me.Cancel_Button.Text = "Fermer"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Ferme l'écran")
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
        Me.TabSendEmail.Size = New System.Drawing.Size(515, 352)
        Me.TabSendEmail.TabIndex = 76
        '
        'TabPageEmail
        '
        Me.TabPageEmail.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageEmail.Controls.Add(Me.TextFromName)
        Me.TabPageEmail.Controls.Add(Me.LabelTo)
        Me.TabPageEmail.Controls.Add(Me.TextTo)
        Me.TabPageEmail.Controls.Add(Me.ButtonInsertTag)
        Me.TabPageEmail.Controls.Add(Me.EmailTagList)
        Me.TabPageEmail.Controls.Add(Me.LabelTag)
        Me.TabPageEmail.Controls.Add(Me.TextSignature)
        Me.TabPageEmail.Controls.Add(Me.LabelSignature)
        Me.TabPageEmail.Controls.Add(Me.TextMessage)
        Me.TabPageEmail.Controls.Add(Me.ToolBarAttachedFile)
        Me.TabPageEmail.Controls.Add(Me.LabelFrom)
        Me.TabPageEmail.Controls.Add(Me.LabelMessage)
        Me.TabPageEmail.Controls.Add(Me.TextFrom)
        Me.TabPageEmail.Controls.Add(Me.TextSubject)
        Me.TabPageEmail.Controls.Add(Me.LabelSubject)
        Me.TabPageEmail.Location = New System.Drawing.Point(4, 22)
        Me.TabPageEmail.Name = "TabPageEmail"
        Me.TabPageEmail.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageEmail.Size = New System.Drawing.Size(507, 326)
        Me.TabPageEmail.TabIndex = 0
        Me.TabPageEmail.Text = "Construction du Message"
        '
        'TextFromName
        '
        Me.TextFromName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextFromName.Location = New System.Drawing.Point(344, 37)
        Me.TextFromName.Name = "TextFromName"
        Me.TextFromName.Size = New System.Drawing.Size(153, 20)
        Me.TextFromName.TabIndex = 3
        Me.TextFromName.Text = "..."
        Me.ToolTipLanguage.SetToolTip(Me.TextFromName, "Nom complet")
        '
        'LabelTo
        '
        Me.LabelTo.AutoEllipsis = True
        Me.LabelTo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelTo.Location = New System.Drawing.Point(10, 67)
        Me.LabelTo.Name = "LabelTo"
        Me.LabelTo.Size = New System.Drawing.Size(140, 13)
        Me.LabelTo.TabIndex = 80
        Me.LabelTo.Text = "Destinataire(s) :"
        Me.LabelTo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextTo
        '
        Me.TextTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextTo.Location = New System.Drawing.Point(156, 63)
        Me.TextTo.Name = "TextTo"
        Me.TextTo.ReadOnly = True
        Me.TextTo.Size = New System.Drawing.Size(341, 20)
        Me.TextTo.TabIndex = 79
        '
        'ButtonInsertTag
        '
        Me.ButtonInsertTag.FlatAppearance.BorderSize = 0
        Me.ButtonInsertTag.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonInsertTag.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonInsertTag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonInsertTag.Image = My.Resources.Resources.Tag
        Me.ButtonInsertTag.Location = New System.Drawing.Point(300, 114)
        Me.ButtonInsertTag.Name = "ButtonInsertTag"
        Me.ButtonInsertTag.Size = New System.Drawing.Size(38, 20)
        Me.ButtonInsertTag.TabIndex = 78
        Me.ToolTipLanguage.SetToolTip(Me.ButtonInsertTag, "Insère le Tag sélectionné dans le message")
        Me.ButtonInsertTag.UseVisualStyleBackColor = True
        '
        'EmailTagList
        '
        Me.EmailTagList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EmailTagList.FormattingEnabled = True
        Me.EmailTagList.Location = New System.Drawing.Point(154, 114)
        Me.EmailTagList.Name = "EmailTagList"
        Me.EmailTagList.Size = New System.Drawing.Size(138, 21)
        Me.EmailTagList.Sorted = True
        Me.EmailTagList.TabIndex = 77
        '
        'LabelTag
        '
        Me.LabelTag.AutoEllipsis = True
        Me.LabelTag.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelTag.Location = New System.Drawing.Point(6, 118)
        Me.LabelTag.Name = "LabelTag"
        Me.LabelTag.Size = New System.Drawing.Size(140, 13)
        Me.LabelTag.TabIndex = 76
        Me.LabelTag.Text = "Tag auto complété :"
        Me.LabelTag.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextSignature
        '
        Me.TextSignature.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextSignature.Location = New System.Drawing.Point(156, 300)
        Me.TextSignature.Name = "TextSignature"
        Me.TextSignature.Size = New System.Drawing.Size(341, 20)
        Me.TextSignature.TabIndex = 2
        '
        'LabelSignature
        '
        Me.LabelSignature.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelSignature.AutoEllipsis = True
        Me.LabelSignature.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelSignature.Location = New System.Drawing.Point(6, 304)
        Me.LabelSignature.Name = "LabelSignature"
        Me.LabelSignature.Size = New System.Drawing.Size(140, 13)
        Me.LabelSignature.TabIndex = 12
        Me.LabelSignature.Text = "Signature :"
        Me.LabelSignature.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextMessage
        '
        Me.TextMessage.AcceptsReturn = True
        Me.TextMessage.AcceptsTab = True
        Me.TextMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextMessage.Location = New System.Drawing.Point(156, 140)
        Me.TextMessage.Multiline = True
        Me.TextMessage.Name = "TextMessage"
        Me.TextMessage.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextMessage.Size = New System.Drawing.Size(341, 154)
        Me.TextMessage.TabIndex = 1
        '
        'ToolBarAttachedFile
        '
        Me.ToolBarAttachedFile.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarAttachedFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelAttachedFile, Me.TextAttachedFile, Me.ButtonAddFile})
        Me.ToolBarAttachedFile.Location = New System.Drawing.Point(3, 3)
        Me.ToolBarAttachedFile.Name = "ToolBarAttachedFile"
        Me.ToolBarAttachedFile.Size = New System.Drawing.Size(501, 25)
        Me.ToolBarAttachedFile.TabIndex = 11
        '
        'LabelAttachedFile
        '
        Me.LabelAttachedFile.Name = "LabelAttachedFile"
        Me.LabelAttachedFile.Size = New System.Drawing.Size(97, 22)
        Me.LabelAttachedFile.Text = "Fichier à joindre :"
        '
        'TextAttachedFile
        '
        Me.TextAttachedFile.AcceptsTab = True
        Me.TextAttachedFile.AutoToolTip = True
        Me.TextAttachedFile.Name = "TextAttachedFile"
        Me.TextAttachedFile.Size = New System.Drawing.Size(360, 25)
        '
        'ButtonAddFile
        '
        Me.ButtonAddFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonAddFile.Image = CType(resources.GetObject("ButtonAddFile.Image"), System.Drawing.Image)
        Me.ButtonAddFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonAddFile.Name = "ButtonAddFile"
        Me.ButtonAddFile.Size = New System.Drawing.Size(23, 22)
        Me.ButtonAddFile.ToolTipText = "Sélectionne un fichier sur le disque dur qui sera envoyé avec l'email"
        '
        'LabelFrom
        '
        Me.LabelFrom.AutoEllipsis = True
        Me.LabelFrom.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelFrom.Location = New System.Drawing.Point(6, 41)
        Me.LabelFrom.Name = "LabelFrom"
        Me.LabelFrom.Size = New System.Drawing.Size(140, 13)
        Me.LabelFrom.TabIndex = 9
        Me.LabelFrom.Text = "De la part de (email) :"
        Me.LabelFrom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelMessage
        '
        Me.LabelMessage.AutoEllipsis = True
        Me.LabelMessage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelMessage.Location = New System.Drawing.Point(10, 140)
        Me.LabelMessage.Name = "LabelMessage"
        Me.LabelMessage.Size = New System.Drawing.Size(140, 13)
        Me.LabelMessage.TabIndex = 10
        Me.LabelMessage.Text = "Contenu du message :"
        Me.LabelMessage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextFrom
        '
        Me.TextFrom.Location = New System.Drawing.Point(156, 37)
        Me.TextFrom.Name = "TextFrom"
        Me.TextFrom.Size = New System.Drawing.Size(182, 20)
        Me.TextFrom.TabIndex = 2
        Me.TextFrom.Text = "...@gmail.com"
        '
        'TextSubject
        '
        Me.TextSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextSubject.Location = New System.Drawing.Point(156, 88)
        Me.TextSubject.Name = "TextSubject"
        Me.TextSubject.Size = New System.Drawing.Size(341, 20)
        Me.TextSubject.TabIndex = 0
        '
        'LabelSubject
        '
        Me.LabelSubject.AutoEllipsis = True
        Me.LabelSubject.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelSubject.Location = New System.Drawing.Point(6, 92)
        Me.LabelSubject.Name = "LabelSubject"
        Me.LabelSubject.Size = New System.Drawing.Size(140, 13)
        Me.LabelSubject.TabIndex = 10
        Me.LabelSubject.Text = "Sujet :"
        Me.LabelSubject.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPageAccount
        '
        Me.TabPageAccount.BackColor = System.Drawing.SystemColors.Control
        Me.TabPageAccount.Controls.Add(Me.CheckPasswordDisplay)
        Me.TabPageAccount.Controls.Add(Me.Save_Button)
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
        Me.TabPageAccount.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAccount.Name = "TabPageAccount"
        Me.TabPageAccount.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageAccount.Size = New System.Drawing.Size(507, 326)
        Me.TabPageAccount.TabIndex = 1
        Me.TabPageAccount.Text = "Compte de Messagerie"
        '
        'CheckPasswordDisplay
        '
        Me.CheckPasswordDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckPasswordDisplay.Location = New System.Drawing.Point(302, 239)
        Me.CheckPasswordDisplay.Name = "CheckPasswordDisplay"
        Me.CheckPasswordDisplay.Size = New System.Drawing.Size(177, 17)
        Me.CheckPasswordDisplay.TabIndex = 28
        Me.CheckPasswordDisplay.Text = "Afficher en clair le mot de passe"
        Me.CheckPasswordDisplay.UseVisualStyleBackColor = True
        '
        'Save_Button
        '
        Me.Save_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Save_Button.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Save_Button.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Save_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Save_Button.Image = My.Resources.Resources.RedPin
        Me.Save_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Save_Button.Location = New System.Drawing.Point(3, 290)
        Me.Save_Button.Name = "Save_Button"
        Me.Save_Button.Size = New System.Drawing.Size(110, 30)
        Me.Save_Button.TabIndex = 27
        Me.Save_Button.Text = "Enregistrer"
        Me.Save_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Save_Button, "Conserve la configuration dans le fichier Préférences")
        '
        'CheckPassword
        '
        Me.CheckPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckPassword.Checked = True
        Me.CheckPassword.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPassword.Location = New System.Drawing.Point(302, 216)
        Me.CheckPassword.Name = "CheckPassword"
        Me.CheckPassword.Size = New System.Drawing.Size(177, 17)
        Me.CheckPassword.TabIndex = 24
        Me.CheckPassword.Text = "Mémoriser le mot de passe"
        Me.CheckPassword.UseVisualStyleBackColor = True
        '
        'TextPassword
        '
        Me.TextPassword.Location = New System.Drawing.Point(130, 237)
        Me.TextPassword.Name = "TextPassword"
        Me.TextPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextPassword.Size = New System.Drawing.Size(166, 20)
        Me.TextPassword.TabIndex = 23
        '
        'LabelPassword
        '
        Me.LabelPassword.AutoEllipsis = True
        Me.LabelPassword.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPassword.Location = New System.Drawing.Point(15, 241)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(112, 13)
        Me.LabelPassword.TabIndex = 22
        Me.LabelPassword.Text = "Mot de Passe :"
        Me.LabelPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextLogin
        '
        Me.TextLogin.Location = New System.Drawing.Point(130, 214)
        Me.TextLogin.Name = "TextLogin"
        Me.TextLogin.Size = New System.Drawing.Size(166, 20)
        Me.TextLogin.TabIndex = 21
        '
        'LabelLogin
        '
        Me.LabelLogin.AutoEllipsis = True
        Me.LabelLogin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelLogin.Location = New System.Drawing.Point(15, 218)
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
        Me.LabelSeconde.Location = New System.Drawing.Point(179, 128)
        Me.LabelSeconde.Name = "LabelSeconde"
        Me.LabelSeconde.Size = New System.Drawing.Size(97, 13)
        Me.LabelSeconde.TabIndex = 19
        Me.LabelSeconde.Text = "secondes"
        Me.LabelSeconde.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextTimeOut
        '
        Me.TextTimeOut.Location = New System.Drawing.Point(130, 124)
        Me.TextTimeOut.Name = "TextTimeOut"
        Me.TextTimeOut.Size = New System.Drawing.Size(40, 20)
        Me.TextTimeOut.TabIndex = 18
        Me.TextTimeOut.Text = "300"
        Me.TextTimeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelTimeOut
        '
        Me.LabelTimeOut.AutoEllipsis = True
        Me.LabelTimeOut.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelTimeOut.Location = New System.Drawing.Point(15, 128)
        Me.LabelTimeOut.Name = "LabelTimeOut"
        Me.LabelTimeOut.Size = New System.Drawing.Size(112, 13)
        Me.LabelTimeOut.TabIndex = 17
        Me.LabelTimeOut.Text = "Délai d'attente :"
        Me.LabelTimeOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPort
        '
        Me.TextPort.Location = New System.Drawing.Point(130, 99)
        Me.TextPort.Name = "TextPort"
        Me.TextPort.Size = New System.Drawing.Size(40, 20)
        Me.TextPort.TabIndex = 16
        Me.TextPort.Text = "587"
        Me.ToolTipLanguage.SetToolTip(Me.TextPort, "Autres numéros possibles : 25 ou 365")
        '
        'LabelPort
        '
        Me.LabelPort.AutoEllipsis = True
        Me.LabelPort.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPort.Location = New System.Drawing.Point(15, 103)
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
        Me.CheckAuthentication.Location = New System.Drawing.Point(18, 190)
        Me.CheckAuthentication.Name = "CheckAuthentication"
        Me.CheckAuthentication.Size = New System.Drawing.Size(446, 17)
        Me.CheckAuthentication.TabIndex = 14
        Me.CheckAuthentication.Text = "Connexion - le serveur requiert une authentification :"
        Me.CheckAuthentication.UseVisualStyleBackColor = True
        '
        'CheckSSL
        '
        Me.CheckSSL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckSSL.AutoEllipsis = True
        Me.CheckSSL.Checked = True
        Me.CheckSSL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckSSL.Location = New System.Drawing.Point(130, 75)
        Me.CheckSSL.Name = "CheckSSL"
        Me.CheckSSL.Size = New System.Drawing.Size(355, 17)
        Me.CheckSSL.TabIndex = 2
        Me.CheckSSL.Text = "Le serveur requiert une connexion sécurisée (SSL/TSL)"
        Me.ToolTipLanguage.SetToolTip(Me.CheckSSL, "Obligatoire avec Google Mail et Yahoo Mail !")
        Me.CheckSSL.UseVisualStyleBackColor = True
        '
        'TextSMTP
        '
        Me.TextSMTP.Location = New System.Drawing.Point(130, 49)
        Me.TextSMTP.Name = "TextSMTP"
        Me.TextSMTP.Size = New System.Drawing.Size(212, 20)
        Me.TextSMTP.TabIndex = 1
        Me.TextSMTP.Text = "smtp.gmail.com"
        Me.ToolTipLanguage.SetToolTip(Me.TextSMTP, "Serveur de messagerie sortant")
        '
        'LabelSMTP
        '
        Me.LabelSMTP.AutoEllipsis = True
        Me.LabelSMTP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelSMTP.Location = New System.Drawing.Point(15, 53)
        Me.LabelSMTP.Name = "LabelSMTP"
        Me.LabelSMTP.Size = New System.Drawing.Size(112, 13)
        Me.LabelSMTP.TabIndex = 4
        Me.LabelSMTP.Text = "Serveur de courrier :"
        Me.LabelSMTP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonHelp.AutoEllipsis = True
        Me.ButtonHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonHelp.Image = My.Resources.Resources.Help
        Me.ButtonHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHelp.Location = New System.Drawing.Point(8, 376)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(90, 30)
        Me.ButtonHelp.TabIndex = 77
        Me.ButtonHelp.Text = "Aide"
        Me.ButtonHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonHelp, "Affiche l'aide dédiée à cet écran")
        Me.ButtonHelp.Visible = False
        '
        'DialogEmailing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(533, 412)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.TabSendEmail)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "DialogEmailing"
        Me.Text = "Emailing Manager "
        Me.LayoutCommand.ResumeLayout(False)
        Me.TabSendEmail.ResumeLayout(False)
        Me.TabPageEmail.ResumeLayout(False)
        Me.TabPageEmail.PerformLayout()
        Me.ToolBarAttachedFile.ResumeLayout(False)
        Me.ToolBarAttachedFile.PerformLayout()
        Me.TabPageAccount.ResumeLayout(False)
        Me.TabPageAccount.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TabSendEmail As System.Windows.Forms.TabControl
    Friend WithEvents TabPageEmail As System.Windows.Forms.TabPage
    Friend WithEvents LabelSignature As System.Windows.Forms.Label
    Friend WithEvents ToolBarAttachedFile As System.Windows.Forms.ToolStrip
    Friend WithEvents LabelAttachedFile As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ButtonAddFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents LabelFrom As System.Windows.Forms.Label
    Friend WithEvents LabelMessage As System.Windows.Forms.Label
    Friend WithEvents LabelSubject As System.Windows.Forms.Label
    Friend WithEvents TabPageAccount As System.Windows.Forms.TabPage
    Friend WithEvents CheckPassword As System.Windows.Forms.CheckBox
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents LabelLogin As System.Windows.Forms.Label
    Friend WithEvents LabelSeconde As System.Windows.Forms.Label
    Friend WithEvents LabelTimeOut As System.Windows.Forms.Label
    Friend WithEvents LabelPort As System.Windows.Forms.Label
    Friend WithEvents LabelSMTP As System.Windows.Forms.Label
    Friend WithEvents LabelTag As System.Windows.Forms.Label
    Friend WithEvents ButtonInsertTag As System.Windows.Forms.Button
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents LabelTo As System.Windows.Forms.Label
    Friend WithEvents Save_Button As System.Windows.Forms.Button
    Public WithEvents CheckAuthentication As System.Windows.Forms.CheckBox
    Public WithEvents TextSignature As System.Windows.Forms.TextBox
    Public WithEvents TextMessage As System.Windows.Forms.TextBox
    Public WithEvents TextAttachedFile As System.Windows.Forms.ToolStripTextBox
    Public WithEvents TextFrom As System.Windows.Forms.TextBox
    Public WithEvents TextSubject As System.Windows.Forms.TextBox
    Public WithEvents TextPassword As System.Windows.Forms.TextBox
    Public WithEvents TextLogin As System.Windows.Forms.TextBox
    Public WithEvents TextTimeOut As System.Windows.Forms.TextBox
    Public WithEvents TextPort As System.Windows.Forms.TextBox
    Public WithEvents CheckSSL As System.Windows.Forms.CheckBox
    Public WithEvents TextSMTP As System.Windows.Forms.TextBox
    Public WithEvents EmailTagList As System.Windows.Forms.ComboBox
    Public WithEvents TextTo As System.Windows.Forms.TextBox
    Friend WithEvents CheckPasswordDisplay As System.Windows.Forms.CheckBox
    Public WithEvents TextFromName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button

End Class
