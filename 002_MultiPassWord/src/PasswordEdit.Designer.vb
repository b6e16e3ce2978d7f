<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PasswordEdit
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PasswordEdit))
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextPasswordFile = New System.Windows.Forms.TextBox()
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelPasswordTitle = New System.Windows.Forms.Label()
        Me.LabelPasswordLogin = New System.Windows.Forms.Label()
        Me.TextPasswordTitle = New System.Windows.Forms.TextBox()
        Me.TextPasswordLogin = New System.Windows.Forms.TextBox()
        Me.TextPasswordPassword = New System.Windows.Forms.TextBox()
        Me.TextPasswordDate = New System.Windows.Forms.DateTimePicker()
        Me.TextPasswordWeb = New System.Windows.Forms.TextBox()
        Me.LabelPasswordInfo = New System.Windows.Forms.Label()
        Me.CheckPasswordDate = New System.Windows.Forms.CheckBox()
        Me.TextPasswordNote = New System.Windows.Forms.TextBox()
        Me.TextPasswordPhone = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LabelPasswordPhone = New System.Windows.Forms.Label()
        Me.ButtonSelectFile = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabelPasswordNote = New System.Windows.Forms.Label()
        Me.LabelPasswordFile = New System.Windows.Forms.Label()
        Me.LabelPasswordWeb = New System.Windows.Forms.Label()
        Me.LabelPasswordDate = New System.Windows.Forms.Label()
        Me.LabelPasswordPassword = New System.Windows.Forms.Label()
        Me.LayoutCommand.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextPasswordFile
        '
        Me.TextPasswordFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextPasswordFile.Location = New System.Drawing.Point(234, 175)
        Me.TextPasswordFile.Name = "TextPasswordFile"
        Me.TextPasswordFile.Size = New System.Drawing.Size(308, 20)
        Me.TextPasswordFile.TabIndex = 15
        Me.ToolTipLanguage.SetToolTip(Me.TextPasswordFile, "Fichier attaché au mot de passe")
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(379, 311)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 2
        '
        'LabelPasswordTitle
        '
        Me.LabelPasswordTitle.AutoEllipsis = True
        Me.LabelPasswordTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPasswordTitle.Location = New System.Drawing.Point(12, 51)
        Me.LabelPasswordTitle.Name = "LabelPasswordTitle"
        Me.LabelPasswordTitle.Size = New System.Drawing.Size(216, 19)
        Me.LabelPasswordTitle.TabIndex = 3
        Me.LabelPasswordTitle.Text = "Titre"
        Me.LabelPasswordTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPasswordLogin
        '
        Me.LabelPasswordLogin.AutoEllipsis = True
        Me.LabelPasswordLogin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPasswordLogin.Location = New System.Drawing.Point(12, 74)
        Me.LabelPasswordLogin.Name = "LabelPasswordLogin"
        Me.LabelPasswordLogin.Size = New System.Drawing.Size(216, 19)
        Me.LabelPasswordLogin.TabIndex = 4
        Me.LabelPasswordLogin.Text = "Login / Pseudo / Email / Identifiant"
        Me.LabelPasswordLogin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextPasswordTitle
        '
        Me.TextPasswordTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextPasswordTitle.Location = New System.Drawing.Point(234, 50)
        Me.TextPasswordTitle.Name = "TextPasswordTitle"
        Me.TextPasswordTitle.Size = New System.Drawing.Size(339, 20)
        Me.TextPasswordTitle.TabIndex = 9
        '
        'TextPasswordLogin
        '
        Me.TextPasswordLogin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextPasswordLogin.Location = New System.Drawing.Point(234, 75)
        Me.TextPasswordLogin.Name = "TextPasswordLogin"
        Me.TextPasswordLogin.Size = New System.Drawing.Size(339, 20)
        Me.TextPasswordLogin.TabIndex = 10
        '
        'TextPasswordPassword
        '
        Me.TextPasswordPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextPasswordPassword.Location = New System.Drawing.Point(234, 100)
        Me.TextPasswordPassword.Name = "TextPasswordPassword"
        Me.TextPasswordPassword.Size = New System.Drawing.Size(339, 20)
        Me.TextPasswordPassword.TabIndex = 11
        '
        'TextPasswordDate
        '
        Me.TextPasswordDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextPasswordDate.Enabled = False
        Me.TextPasswordDate.Location = New System.Drawing.Point(234, 125)
        Me.TextPasswordDate.Name = "TextPasswordDate"
        Me.TextPasswordDate.Size = New System.Drawing.Size(339, 20)
        Me.TextPasswordDate.TabIndex = 13
        '
        'TextPasswordWeb
        '
        Me.TextPasswordWeb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextPasswordWeb.Location = New System.Drawing.Point(234, 150)
        Me.TextPasswordWeb.Name = "TextPasswordWeb"
        Me.TextPasswordWeb.Size = New System.Drawing.Size(339, 20)
        Me.TextPasswordWeb.TabIndex = 14
        '
        'LabelPasswordInfo
        '
        Me.LabelPasswordInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelPasswordInfo.AutoEllipsis = True
        Me.LabelPasswordInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPasswordInfo.Location = New System.Drawing.Point(56, 3)
        Me.LabelPasswordInfo.Name = "LabelPasswordInfo"
        Me.LabelPasswordInfo.Size = New System.Drawing.Size(516, 44)
        Me.LabelPasswordInfo.TabIndex = 15
        Me.LabelPasswordInfo.Text = "Saisissez les informations du mot de passe"
        Me.LabelPasswordInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckPasswordDate
        '
        Me.CheckPasswordDate.AutoSize = True
        Me.CheckPasswordDate.Location = New System.Drawing.Point(213, 127)
        Me.CheckPasswordDate.Name = "CheckPasswordDate"
        Me.CheckPasswordDate.Size = New System.Drawing.Size(15, 14)
        Me.CheckPasswordDate.TabIndex = 12
        Me.CheckPasswordDate.UseVisualStyleBackColor = True
        '
        'TextPasswordNote
        '
        Me.TextPasswordNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextPasswordNote.Location = New System.Drawing.Point(234, 231)
        Me.TextPasswordNote.Multiline = True
        Me.TextPasswordNote.Name = "TextPasswordNote"
        Me.TextPasswordNote.Size = New System.Drawing.Size(339, 68)
        Me.TextPasswordNote.TabIndex = 18
        '
        'TextPasswordPhone
        '
        Me.TextPasswordPhone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextPasswordPhone.Location = New System.Drawing.Point(234, 202)
        Me.TextPasswordPhone.Name = "TextPasswordPhone"
        Me.TextPasswordPhone.Size = New System.Drawing.Size(338, 20)
        Me.TextPasswordPhone.TabIndex = 17
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = CType(resources.GetObject("OK_Button.Image"), System.Drawing.Image)
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(5, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Valider"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Valider les saisies pour enregistrement définitif")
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
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Fermer sans validation")
        '
        'LabelPasswordPhone
        '
        Me.LabelPasswordPhone.AutoEllipsis = True
        Me.LabelPasswordPhone.Image = My.Resources.Resources.Dial
        Me.LabelPasswordPhone.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPasswordPhone.Location = New System.Drawing.Point(12, 203)
        Me.LabelPasswordPhone.Name = "LabelPasswordPhone"
        Me.LabelPasswordPhone.Size = New System.Drawing.Size(216, 19)
        Me.LabelPasswordPhone.TabIndex = 28
        Me.LabelPasswordPhone.Text = "Téléphone"
        Me.LabelPasswordPhone.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonSelectFile
        '
        Me.ButtonSelectFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelectFile.Image = CType(resources.GetObject("ButtonSelectFile.Image"), System.Drawing.Image)
        Me.ButtonSelectFile.Location = New System.Drawing.Point(548, 174)
        Me.ButtonSelectFile.Name = "ButtonSelectFile"
        Me.ButtonSelectFile.Size = New System.Drawing.Size(25, 22)
        Me.ButtonSelectFile.TabIndex = 16
        Me.ToolTipLanguage.SetToolTip(Me.ButtonSelectFile, "Sélection d'un fichier...")
        Me.ButtonSelectFile.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(4, 3)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 18
        Me.PictureBox1.TabStop = False
        '
        'LabelPasswordNote
        '
        Me.LabelPasswordNote.AutoEllipsis = True
        Me.LabelPasswordNote.Image = My.Resources.Resources.notepad
        Me.LabelPasswordNote.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPasswordNote.Location = New System.Drawing.Point(12, 231)
        Me.LabelPasswordNote.Name = "LabelPasswordNote"
        Me.LabelPasswordNote.Size = New System.Drawing.Size(216, 19)
        Me.LabelPasswordNote.TabIndex = 17
        Me.LabelPasswordNote.Text = "Note"
        Me.LabelPasswordNote.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPasswordFile
        '
        Me.LabelPasswordFile.AutoEllipsis = True
        Me.LabelPasswordFile.Image = My.Resources.Resources.Text
        Me.LabelPasswordFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPasswordFile.Location = New System.Drawing.Point(12, 174)
        Me.LabelPasswordFile.Name = "LabelPasswordFile"
        Me.LabelPasswordFile.Size = New System.Drawing.Size(216, 19)
        Me.LabelPasswordFile.TabIndex = 8
        Me.LabelPasswordFile.Text = "Fichier Lié"
        Me.LabelPasswordFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPasswordWeb
        '
        Me.LabelPasswordWeb.AutoEllipsis = True
        Me.LabelPasswordWeb.Image = My.Resources.Resources.html_page
        Me.LabelPasswordWeb.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPasswordWeb.Location = New System.Drawing.Point(12, 149)
        Me.LabelPasswordWeb.Name = "LabelPasswordWeb"
        Me.LabelPasswordWeb.Size = New System.Drawing.Size(216, 19)
        Me.LabelPasswordWeb.TabIndex = 7
        Me.LabelPasswordWeb.Text = "Site Web"
        Me.LabelPasswordWeb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPasswordDate
        '
        Me.LabelPasswordDate.AutoEllipsis = True
        Me.LabelPasswordDate.Image = My.Resources.Resources.Calendar
        Me.LabelPasswordDate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPasswordDate.Location = New System.Drawing.Point(12, 124)
        Me.LabelPasswordDate.Name = "LabelPasswordDate"
        Me.LabelPasswordDate.Size = New System.Drawing.Size(195, 19)
        Me.LabelPasswordDate.TabIndex = 6
        Me.LabelPasswordDate.Text = "Date Limite"
        Me.LabelPasswordDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelPasswordPassword
        '
        Me.LabelPasswordPassword.AutoEllipsis = True
        Me.LabelPasswordPassword.Image = My.Resources.Resources.Key
        Me.LabelPasswordPassword.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelPasswordPassword.Location = New System.Drawing.Point(12, 99)
        Me.LabelPasswordPassword.Name = "LabelPasswordPassword"
        Me.LabelPasswordPassword.Size = New System.Drawing.Size(216, 19)
        Me.LabelPasswordPassword.TabIndex = 5
        Me.LabelPasswordPassword.Text = "Mot de Passe / Clé / Password"
        Me.LabelPasswordPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PasswordEdit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(585, 357)
        Me.Controls.Add(Me.TextPasswordPhone)
        Me.Controls.Add(Me.LabelPasswordPhone)
        Me.Controls.Add(Me.ButtonSelectFile)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TextPasswordNote)
        Me.Controls.Add(Me.LabelPasswordNote)
        Me.Controls.Add(Me.CheckPasswordDate)
        Me.Controls.Add(Me.LabelPasswordInfo)
        Me.Controls.Add(Me.TextPasswordFile)
        Me.Controls.Add(Me.TextPasswordWeb)
        Me.Controls.Add(Me.TextPasswordDate)
        Me.Controls.Add(Me.TextPasswordPassword)
        Me.Controls.Add(Me.TextPasswordLogin)
        Me.Controls.Add(Me.TextPasswordTitle)
        Me.Controls.Add(Me.LabelPasswordFile)
        Me.Controls.Add(Me.LabelPasswordWeb)
        Me.Controls.Add(Me.LabelPasswordDate)
        Me.Controls.Add(Me.LabelPasswordPassword)
        Me.Controls.Add(Me.LabelPasswordLogin)
        Me.Controls.Add(Me.LabelPasswordTitle)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "PasswordEdit"
        Me.Text = "Password Edition"
        Me.LayoutCommand.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelPasswordTitle As System.Windows.Forms.Label
    Friend WithEvents LabelPasswordLogin As System.Windows.Forms.Label
    Friend WithEvents LabelPasswordPassword As System.Windows.Forms.Label
    Friend WithEvents LabelPasswordDate As System.Windows.Forms.Label
    Friend WithEvents LabelPasswordWeb As System.Windows.Forms.Label
    Friend WithEvents LabelPasswordFile As System.Windows.Forms.Label
    Friend WithEvents TextPasswordTitle As System.Windows.Forms.TextBox
    Friend WithEvents TextPasswordLogin As System.Windows.Forms.TextBox
    Friend WithEvents TextPasswordPassword As System.Windows.Forms.TextBox
    Friend WithEvents TextPasswordDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextPasswordWeb As System.Windows.Forms.TextBox
    Friend WithEvents TextPasswordFile As System.Windows.Forms.TextBox
    Friend WithEvents LabelPasswordInfo As System.Windows.Forms.Label
    Friend WithEvents CheckPasswordDate As System.Windows.Forms.CheckBox
    Friend WithEvents LabelPasswordNote As System.Windows.Forms.Label
    Friend WithEvents TextPasswordNote As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonSelectFile As System.Windows.Forms.Button
    Friend WithEvents LabelPasswordPhone As System.Windows.Forms.Label
    Friend WithEvents TextPasswordPhone As System.Windows.Forms.TextBox
End Class
