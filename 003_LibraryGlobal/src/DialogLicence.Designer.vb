<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DialogLicence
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogLicence))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TextApplicationDateLimit = New System.Windows.Forms.TextBox()
        Me.TextApplicationVersionMinor = New System.Windows.Forms.TextBox()
        Me.LabelApplication = New System.Windows.Forms.Label()
        Me.TextApplicationVersionMajor = New System.Windows.Forms.TextBox()
        Me.TextLabelClient2 = New System.Windows.Forms.TextBox()
        Me.TextLabelClient1 = New System.Windows.Forms.TextBox()
        Me.LabelApplicationOption = New System.Windows.Forms.Label()
        Me.LabelApplicationEdition = New System.Windows.Forms.Label()
        Me.LabelApplicationDateLimit = New System.Windows.Forms.Label()
        Me.LabelClient1 = New System.Windows.Forms.Label()
        Me.LabelClient2 = New System.Windows.Forms.Label()
        Me.LabelApplicationVersion = New System.Windows.Forms.Label()
        Me.TextApplicationEdition = New System.Windows.Forms.TextBox()
        Me.TextApplicationOption = New System.Windows.Forms.TextBox()
        Me.LabelSelection = New System.Windows.Forms.Label()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonOpenLicence = New System.Windows.Forms.Button()
        Me.CheckPublicKey = New System.Windows.Forms.CheckBox()
        Me.TextPublicKey = New System.Windows.Forms.TextBox()
        Me.LabelLicenceFile = New System.Windows.Forms.Label()
        Me.LayoutCommand.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.ColumnCount = 3
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.LayoutCommand.Controls.Add(Me.ButtonHelp, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 1, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.LayoutCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LayoutCommand.Location = New System.Drawing.Point(0, 287)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(330, 40)
        Me.LayoutCommand.TabIndex = 4
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonHelp.Image = My.Resources.Resources.Help
        Me.ButtonHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHelp.Location = New System.Drawing.Point(10, 5)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(90, 30)
        Me.ButtonHelp.TabIndex = 13
        Me.ButtonHelp.Text = "Aide"
        Me.ButtonHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonHelp, "Affiche l'aide dédiée à cet écran")
        Me.ButtonHelp.Visible = False
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = My.Resources.Resources.Unlock
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(120, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Valider"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Ferme l'écran et lance la validation de la Licence ")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = My.Resources.Resources.Cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(230, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Ferme l'écran sans réaliser de traitement")
        '
        'TextApplicationDateLimit
        '
        Me.TextApplicationDateLimit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextApplicationDateLimit.Location = New System.Drawing.Point(138, 221)
        Me.TextApplicationDateLimit.Name = "TextApplicationDateLimit"
        Me.TextApplicationDateLimit.ReadOnly = True
        Me.TextApplicationDateLimit.Size = New System.Drawing.Size(180, 20)
        Me.TextApplicationDateLimit.TabIndex = 30
        Me.TextApplicationDateLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextApplicationDateLimit.Visible = False
        '
        'TextApplicationVersionMinor
        '
        Me.TextApplicationVersionMinor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextApplicationVersionMinor.Location = New System.Drawing.Point(209, 164)
        Me.TextApplicationVersionMinor.Name = "TextApplicationVersionMinor"
        Me.TextApplicationVersionMinor.ReadOnly = True
        Me.TextApplicationVersionMinor.Size = New System.Drawing.Size(38, 20)
        Me.TextApplicationVersionMinor.TabIndex = 27
        Me.TextApplicationVersionMinor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelApplication
        '
        Me.LabelApplication.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelApplication.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelApplication.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LabelApplication.Location = New System.Drawing.Point(178, 162)
        Me.LabelApplication.Name = "LabelApplication"
        Me.LabelApplication.Size = New System.Drawing.Size(28, 24)
        Me.LabelApplication.TabIndex = 26
        Me.LabelApplication.Text = "."
        Me.LabelApplication.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextApplicationVersionMajor
        '
        Me.TextApplicationVersionMajor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextApplicationVersionMajor.Location = New System.Drawing.Point(138, 164)
        Me.TextApplicationVersionMajor.Name = "TextApplicationVersionMajor"
        Me.TextApplicationVersionMajor.ReadOnly = True
        Me.TextApplicationVersionMajor.Size = New System.Drawing.Size(38, 20)
        Me.TextApplicationVersionMajor.TabIndex = 25
        Me.TextApplicationVersionMajor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextLabelClient2
        '
        Me.TextLabelClient2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextLabelClient2.Location = New System.Drawing.Point(138, 135)
        Me.TextLabelClient2.Name = "TextLabelClient2"
        Me.TextLabelClient2.ReadOnly = True
        Me.TextLabelClient2.Size = New System.Drawing.Size(180, 20)
        Me.TextLabelClient2.TabIndex = 24
        '
        'TextLabelClient1
        '
        Me.TextLabelClient1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextLabelClient1.Location = New System.Drawing.Point(138, 107)
        Me.TextLabelClient1.Name = "TextLabelClient1"
        Me.TextLabelClient1.ReadOnly = True
        Me.TextLabelClient1.Size = New System.Drawing.Size(180, 20)
        Me.TextLabelClient1.TabIndex = 23
        '
        'LabelApplicationOption
        '
        Me.LabelApplicationOption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelApplicationOption.AutoEllipsis = True
        Me.LabelApplicationOption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelApplicationOption.Location = New System.Drawing.Point(5, 245)
        Me.LabelApplicationOption.Name = "LabelApplicationOption"
        Me.LabelApplicationOption.Size = New System.Drawing.Size(127, 24)
        Me.LabelApplicationOption.TabIndex = 29
        Me.LabelApplicationOption.Text = "Option Logicielle"
        Me.LabelApplicationOption.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelApplicationOption.Visible = False
        '
        'LabelApplicationEdition
        '
        Me.LabelApplicationEdition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelApplicationEdition.AutoEllipsis = True
        Me.LabelApplicationEdition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelApplicationEdition.Location = New System.Drawing.Point(5, 189)
        Me.LabelApplicationEdition.Name = "LabelApplicationEdition"
        Me.LabelApplicationEdition.Size = New System.Drawing.Size(127, 24)
        Me.LabelApplicationEdition.TabIndex = 22
        Me.LabelApplicationEdition.Text = "Edition Logicielle"
        Me.LabelApplicationEdition.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelApplicationEdition.Visible = False
        '
        'LabelApplicationDateLimit
        '
        Me.LabelApplicationDateLimit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelApplicationDateLimit.AutoEllipsis = True
        Me.LabelApplicationDateLimit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelApplicationDateLimit.Location = New System.Drawing.Point(5, 219)
        Me.LabelApplicationDateLimit.Name = "LabelApplicationDateLimit"
        Me.LabelApplicationDateLimit.Size = New System.Drawing.Size(127, 24)
        Me.LabelApplicationDateLimit.TabIndex = 28
        Me.LabelApplicationDateLimit.Text = "Date limite d'utilisation"
        Me.LabelApplicationDateLimit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelApplicationDateLimit.Visible = False
        '
        'LabelClient1
        '
        Me.LabelClient1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelClient1.AutoEllipsis = True
        Me.LabelClient1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelClient1.Location = New System.Drawing.Point(5, 105)
        Me.LabelClient1.Name = "LabelClient1"
        Me.LabelClient1.Size = New System.Drawing.Size(127, 24)
        Me.LabelClient1.TabIndex = 19
        Me.LabelClient1.Text = "Label Client #1"
        Me.LabelClient1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelClient2
        '
        Me.LabelClient2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelClient2.AutoEllipsis = True
        Me.LabelClient2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelClient2.Location = New System.Drawing.Point(5, 133)
        Me.LabelClient2.Name = "LabelClient2"
        Me.LabelClient2.Size = New System.Drawing.Size(127, 24)
        Me.LabelClient2.TabIndex = 20
        Me.LabelClient2.Text = "Label Client #2"
        Me.LabelClient2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelApplicationVersion
        '
        Me.LabelApplicationVersion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelApplicationVersion.AutoEllipsis = True
        Me.LabelApplicationVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelApplicationVersion.Location = New System.Drawing.Point(5, 162)
        Me.LabelApplicationVersion.Name = "LabelApplicationVersion"
        Me.LabelApplicationVersion.Size = New System.Drawing.Size(127, 24)
        Me.LabelApplicationVersion.TabIndex = 21
        Me.LabelApplicationVersion.Text = "Version logicielle"
        Me.LabelApplicationVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TextApplicationEdition
        '
        Me.TextApplicationEdition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextApplicationEdition.Location = New System.Drawing.Point(138, 193)
        Me.TextApplicationEdition.Name = "TextApplicationEdition"
        Me.TextApplicationEdition.ReadOnly = True
        Me.TextApplicationEdition.Size = New System.Drawing.Size(180, 20)
        Me.TextApplicationEdition.TabIndex = 32
        Me.TextApplicationEdition.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextApplicationEdition.Visible = False
        '
        'TextApplicationOption
        '
        Me.TextApplicationOption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextApplicationOption.Location = New System.Drawing.Point(138, 248)
        Me.TextApplicationOption.Name = "TextApplicationOption"
        Me.TextApplicationOption.ReadOnly = True
        Me.TextApplicationOption.Size = New System.Drawing.Size(180, 20)
        Me.TextApplicationOption.TabIndex = 33
        Me.TextApplicationOption.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextApplicationOption.Visible = False
        '
        'LabelSelection
        '
        Me.LabelSelection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSelection.AutoEllipsis = True
        Me.LabelSelection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSelection.Location = New System.Drawing.Point(13, 41)
        Me.LabelSelection.Name = "LabelSelection"
        Me.LabelSelection.Size = New System.Drawing.Size(194, 24)
        Me.LabelSelection.TabIndex = 34
        Me.LabelSelection.Text = "Sélectionnez le fichier Licence"
        Me.LabelSelection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonOpenLicence
        '
        Me.ButtonOpenLicence.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOpenLicence.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonOpenLicence.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonOpenLicence.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonOpenLicence.Image = My.Resources.Resources.code
        Me.ButtonOpenLicence.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOpenLicence.Location = New System.Drawing.Point(213, 40)
        Me.ButtonOpenLicence.Name = "ButtonOpenLicence"
        Me.ButtonOpenLicence.Size = New System.Drawing.Size(105, 26)
        Me.ButtonOpenLicence.TabIndex = 0
        Me.ButtonOpenLicence.Text = "Licence..."
        Me.ButtonOpenLicence.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonOpenLicence, "Pour sélectionner le fichier Licence")
        Me.ButtonOpenLicence.UseVisualStyleBackColor = False
        '
        'CheckPublicKey
        '
        Me.CheckPublicKey.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckPublicKey.Location = New System.Drawing.Point(5, 8)
        Me.CheckPublicKey.Name = "CheckPublicKey"
        Me.CheckPublicKey.Size = New System.Drawing.Size(139, 22)
        Me.CheckPublicKey.TabIndex = 35
        Me.CheckPublicKey.Text = "Votre Clef Publique"
        Me.CheckPublicKey.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.CheckPublicKey, "Uniquement, si une clef publique est nécessaire")
        Me.CheckPublicKey.UseVisualStyleBackColor = True
        '
        'TextPublicKey
        '
        Me.TextPublicKey.Enabled = False
        Me.TextPublicKey.Location = New System.Drawing.Point(150, 9)
        Me.TextPublicKey.Name = "TextPublicKey"
        Me.TextPublicKey.Size = New System.Drawing.Size(168, 20)
        Me.TextPublicKey.TabIndex = 0
        '
        'LabelLicenceFile
        '
        Me.LabelLicenceFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelLicenceFile.AutoEllipsis = True
        Me.LabelLicenceFile.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabelLicenceFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelLicenceFile.Location = New System.Drawing.Point(8, 70)
        Me.LabelLicenceFile.Name = "LabelLicenceFile"
        Me.LabelLicenceFile.Size = New System.Drawing.Size(310, 20)
        Me.LabelLicenceFile.TabIndex = 37
        '
        'DialogLicence
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(330, 327)
        Me.Controls.Add(Me.LabelLicenceFile)
        Me.Controls.Add(Me.TextPublicKey)
        Me.Controls.Add(Me.CheckPublicKey)
        Me.Controls.Add(Me.ButtonOpenLicence)
        Me.Controls.Add(Me.LabelSelection)
        Me.Controls.Add(Me.TextApplicationOption)
        Me.Controls.Add(Me.TextApplicationEdition)
        Me.Controls.Add(Me.TextApplicationDateLimit)
        Me.Controls.Add(Me.TextApplicationVersionMinor)
        Me.Controls.Add(Me.LabelApplication)
        Me.Controls.Add(Me.TextApplicationVersionMajor)
        Me.Controls.Add(Me.TextLabelClient2)
        Me.Controls.Add(Me.TextLabelClient1)
        Me.Controls.Add(Me.LabelApplicationOption)
        Me.Controls.Add(Me.LabelApplicationEdition)
        Me.Controls.Add(Me.LabelApplicationDateLimit)
        Me.Controls.Add(Me.LabelClient1)
        Me.Controls.Add(Me.LabelClient2)
        Me.Controls.Add(Me.LabelApplicationVersion)
        Me.Controls.Add(Me.LayoutCommand)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogLicence"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Validation d'une Licence Logicielle"
        Me.LayoutCommand.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TextApplicationDateLimit As System.Windows.Forms.TextBox
    Friend WithEvents TextApplicationVersionMinor As System.Windows.Forms.TextBox
    Friend WithEvents LabelApplication As System.Windows.Forms.Label
    Friend WithEvents TextApplicationVersionMajor As System.Windows.Forms.TextBox
    Friend WithEvents TextLabelClient2 As System.Windows.Forms.TextBox
    Friend WithEvents TextLabelClient1 As System.Windows.Forms.TextBox
    Friend WithEvents LabelApplicationOption As System.Windows.Forms.Label
    Friend WithEvents LabelApplicationEdition As System.Windows.Forms.Label
    Friend WithEvents LabelApplicationDateLimit As System.Windows.Forms.Label
    Friend WithEvents LabelClient1 As System.Windows.Forms.Label
    Friend WithEvents LabelClient2 As System.Windows.Forms.Label
    Friend WithEvents LabelApplicationVersion As System.Windows.Forms.Label
    Friend WithEvents TextApplicationEdition As System.Windows.Forms.TextBox
    Friend WithEvents TextApplicationOption As System.Windows.Forms.TextBox
    Friend WithEvents LabelSelection As System.Windows.Forms.Label
    Friend WithEvents ButtonOpenLicence As System.Windows.Forms.Button
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents CheckPublicKey As System.Windows.Forms.CheckBox
    Friend WithEvents TextPublicKey As System.Windows.Forms.TextBox
    Friend WithEvents LabelLicenceFile As System.Windows.Forms.Label
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button

End Class
