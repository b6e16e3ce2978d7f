<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogDecimal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogDecimal))
        Me.TextInfo = New System.Windows.Forms.TextBox()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelCurrency1 = New System.Windows.Forms.Label()
        Me.LayoutCommand.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextInfo
        '
        Me.TextInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextInfo.CausesValidation = False
        Me.TextInfo.Location = New System.Drawing.Point(156, 16)
        Me.TextInfo.Name = "TextInfo"
        Me.TextInfo.Size = New System.Drawing.Size(133, 20)
        Me.TextInfo.TabIndex = 0
        Me.ToolTipLanguage.SetToolTip(Me.TextInfo, "Champ de saisie de l'information")
        '
        'LabelInfo
        '
        Me.LabelInfo.AutoEllipsis = True
        Me.LabelInfo.Location = New System.Drawing.Point(2, 19)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(148, 15)
        Me.LabelInfo.TabIndex = 2
        Me.LabelInfo.Text = "Saisissez la valeur :"
        Me.LabelInfo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ToolTipLanguage
        '
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = CType(resources.GetObject("OK_Button.Image"), System.Drawing.Image)
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(6, 5)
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
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(110, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Fermer sans validation")
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(95, 49)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(207, 40)
        Me.LayoutCommand.TabIndex = 3
        '
        'LabelCurrency1
        '
        Me.LabelCurrency1.AutoEllipsis = True
        Me.LabelCurrency1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCurrency1.Location = New System.Drawing.Point(290, 19)
        Me.LabelCurrency1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelCurrency1.Name = "LabelCurrency1"
        Me.LabelCurrency1.Size = New System.Drawing.Size(22, 15)
        Me.LabelCurrency1.TabIndex = 160
        Me.LabelCurrency1.Text = "€"
        Me.LabelCurrency1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelCurrency1.Visible = False
        '
        'DialogDecimal
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(314, 101)
        Me.Controls.Add(Me.LabelCurrency1)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.TextInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogDecimal"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Répondre à la demande"
        Me.LayoutCommand.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextInfo As System.Windows.Forms.TextBox
    Friend WithEvents LabelInfo As System.Windows.Forms.Label
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelCurrency1 As System.Windows.Forms.Label

End Class
