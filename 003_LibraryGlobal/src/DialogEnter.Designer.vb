<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogEnter
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogEnter))
        Me.TextInfo = New System.Windows.Forms.TextBox()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckHideChar = New System.Windows.Forms.CheckBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PicturePasswordStrength = New System.Windows.Forms.PictureBox()
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.ImageListIcon = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.PicturePasswordStrength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutCommand.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextInfo
        '
        Me.TextInfo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TextInfo.Location = New System.Drawing.Point(12, 37)
        Me.TextInfo.Name = "TextInfo"
        Me.TextInfo.Size = New System.Drawing.Size(282, 20)
        Me.TextInfo.TabIndex = 0
        Me.ToolTipLanguage.SetToolTip(Me.TextInfo, "Champ de saisie de l'information")
        '
        'LabelInfo
        '
        Me.LabelInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfo.AutoEllipsis = True
        Me.LabelInfo.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfo.Location = New System.Drawing.Point(12, 8)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(282, 26)
        Me.LabelInfo.TabIndex = 2
        Me.LabelInfo.Text = "Saisissez une information"
        Me.LabelInfo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'CheckHideChar
        '
        Me.CheckHideChar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CheckHideChar.AutoEllipsis = True
        Me.CheckHideChar.Location = New System.Drawing.Point(12, 60)
        Me.CheckHideChar.Name = "CheckHideChar"
        Me.CheckHideChar.Size = New System.Drawing.Size(267, 16)
        Me.CheckHideChar.TabIndex = 4
        Me.CheckHideChar.Text = "Cacher la saisie des caractères"
        Me.ToolTipLanguage.SetToolTip(Me.CheckHideChar, "Les caractères saisies sont remplacés par des étoiles")
        Me.CheckHideChar.UseVisualStyleBackColor = True
        Me.CheckHideChar.Visible = False
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = My.Resources.Resources.Yes
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(5, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Valider"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Valider la saisie")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = My.Resources.Resources.Cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(105, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Fermer sans validation")
        '
        'PicturePasswordStrength
        '
        Me.PicturePasswordStrength.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PicturePasswordStrength.BackColor = System.Drawing.Color.Transparent
        Me.PicturePasswordStrength.Image = CType(resources.GetObject("PicturePasswordStrength.Image"), System.Drawing.Image)
        Me.PicturePasswordStrength.Location = New System.Drawing.Point(278, 60)
        Me.PicturePasswordStrength.Name = "PicturePasswordStrength"
        Me.PicturePasswordStrength.Size = New System.Drawing.Size(16, 16)
        Me.PicturePasswordStrength.TabIndex = 26
        Me.PicturePasswordStrength.TabStop = False
        Me.ToolTipLanguage.SetToolTip(Me.PicturePasswordStrength, "Estimation de resistance du mot de passe")
        Me.PicturePasswordStrength.Visible = False
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(105, 82)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 3
        '
        'ImageListIcon
        '
        Me.ImageListIcon.ImageStream = CType(resources.GetObject("ImageListIcon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListIcon.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListIcon.Images.SetKeyName(0, "Level0")
        Me.ImageListIcon.Images.SetKeyName(1, "Level1")
        Me.ImageListIcon.Images.SetKeyName(2, "Level2")
        Me.ImageListIcon.Images.SetKeyName(3, "Level3")
        Me.ImageListIcon.Images.SetKeyName(4, "Level4")
        Me.ImageListIcon.Images.SetKeyName(5, "Level5")
        Me.ImageListIcon.Images.SetKeyName(6, "Level6")
        '
        'DialogEnter
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(306, 124)
        Me.Controls.Add(Me.PicturePasswordStrength)
        Me.Controls.Add(Me.CheckHideChar)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.TextInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogEnter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Répondre à la demande"
        CType(Me.PicturePasswordStrength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutCommand.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextInfo As System.Windows.Forms.TextBox
    Friend WithEvents LabelInfo As System.Windows.Forms.Label
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents LayoutCommand As TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents CheckHideChar As System.Windows.Forms.CheckBox
    Friend WithEvents PicturePasswordStrength As System.Windows.Forms.PictureBox
    Friend WithEvents ImageListIcon As System.Windows.Forms.ImageList

End Class
