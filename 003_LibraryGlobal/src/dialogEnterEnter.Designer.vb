<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogEnterEnter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogEnterEnter))
        Me.TextInfo1 = New System.Windows.Forms.TextBox()
        Me.LabelInfo1 = New System.Windows.Forms.Label()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TextInfo2 = New System.Windows.Forms.TextBox()
        Me.CheckHideChar = New System.Windows.Forms.CheckBox()
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelInfo2 = New System.Windows.Forms.Label()
        Me.LayoutCommand.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextInfo1
        '
        Me.TextInfo1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextInfo1.Location = New System.Drawing.Point(12, 40)
        Me.TextInfo1.Name = "TextInfo1"
        Me.TextInfo1.Size = New System.Drawing.Size(292, 20)
        Me.TextInfo1.TabIndex = 0
        Me.ToolTipLanguage.SetToolTip(Me.TextInfo1, "Champ de saisie de l'information")
        '
        'LabelInfo1
        '
        Me.LabelInfo1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfo1.AutoEllipsis = True
        Me.LabelInfo1.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfo1.Location = New System.Drawing.Point(12, 9)
        Me.LabelInfo1.Name = "LabelInfo1"
        Me.LabelInfo1.Size = New System.Drawing.Size(290, 28)
        Me.LabelInfo1.TabIndex = 2
        Me.LabelInfo1.Text = "Saisissez la première information"
        Me.LabelInfo1.TextAlign = System.Drawing.ContentAlignment.BottomLeft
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
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "Valider"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Valider la saisie")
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
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Fermer sans validation")
        '
        'TextInfo2
        '
        Me.TextInfo2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextInfo2.Location = New System.Drawing.Point(11, 78)
        Me.TextInfo2.Name = "TextInfo2"
        Me.TextInfo2.Size = New System.Drawing.Size(292, 20)
        Me.TextInfo2.TabIndex = 1
        Me.ToolTipLanguage.SetToolTip(Me.TextInfo2, "Champ de saisie de l'information")
        '
        'CheckHideChar
        '
        Me.CheckHideChar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckHideChar.AutoEllipsis = True
        Me.CheckHideChar.Location = New System.Drawing.Point(11, 102)
        Me.CheckHideChar.Name = "CheckHideChar"
        Me.CheckHideChar.Size = New System.Drawing.Size(291, 16)
        Me.CheckHideChar.TabIndex = 6
        Me.CheckHideChar.Text = "Cacher la saisie des caractères"
        Me.ToolTipLanguage.SetToolTip(Me.CheckHideChar, "Les caractères saisies sont remplacés par des étoiles")
        Me.CheckHideChar.UseVisualStyleBackColor = True
        Me.CheckHideChar.Visible = False
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(114, 119)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 3
        '
        'LabelInfo2
        '
        Me.LabelInfo2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfo2.AutoEllipsis = True
        Me.LabelInfo2.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfo2.Location = New System.Drawing.Point(11, 62)
        Me.LabelInfo2.Name = "LabelInfo2"
        Me.LabelInfo2.Size = New System.Drawing.Size(291, 13)
        Me.LabelInfo2.TabIndex = 5
        Me.LabelInfo2.Text = "Saisissez la seconde information"
        '
        'DialogEnterEnter
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(314, 160)
        Me.Controls.Add(Me.CheckHideChar)
        Me.Controls.Add(Me.LabelInfo2)
        Me.Controls.Add(Me.TextInfo2)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Controls.Add(Me.LabelInfo1)
        Me.Controls.Add(Me.TextInfo1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogEnterEnter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Complétez les champs"
        Me.LayoutCommand.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextInfo1 As System.Windows.Forms.TextBox
    Friend WithEvents LabelInfo1 As System.Windows.Forms.Label
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelInfo2 As System.Windows.Forms.Label
    Friend WithEvents TextInfo2 As System.Windows.Forms.TextBox
    Friend WithEvents CheckHideChar As System.Windows.Forms.CheckBox

End Class
