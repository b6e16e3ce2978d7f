<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogCheckRelease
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogCheckRelease))
        Me.LabelInfoMsg = New System.Windows.Forms.Label()
        Me.theProgressBar = New System.Windows.Forms.ProgressBar()
        Me.CheckRelease_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'LabelInfoMsg
        '
        Me.LabelInfoMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoMsg.AutoEllipsis = True
        Me.LabelInfoMsg.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoMsg.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelInfoMsg.Location = New System.Drawing.Point(11, 12)
        Me.LabelInfoMsg.Name = "LabelInfoMsg"
        Me.LabelInfoMsg.Size = New System.Drawing.Size(297, 57)
        Me.LabelInfoMsg.TabIndex = 8
        Me.LabelInfoMsg.Tag = "0"
        Me.LabelInfoMsg.Text = "Veuillez patienter svp..."
        Me.LabelInfoMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'theProgressBar
        '
        Me.theProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.theProgressBar.Location = New System.Drawing.Point(12, 72)
        Me.theProgressBar.MarqueeAnimationSpeed = 10
        Me.theProgressBar.Maximum = 1
        Me.theProgressBar.Name = "theProgressBar"
        Me.theProgressBar.Size = New System.Drawing.Size(298, 26)
        Me.theProgressBar.Step = 1
        Me.theProgressBar.TabIndex = 7
        '
        'CheckRelease_Button
        '
        Me.CheckRelease_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckRelease_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CheckRelease_Button.Image = My.Resources.Resources.Yes
        Me.CheckRelease_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CheckRelease_Button.Location = New System.Drawing.Point(12, 106)
        Me.CheckRelease_Button.Name = "CheckRelease_Button"
        Me.CheckRelease_Button.Size = New System.Drawing.Size(90, 30)
        Me.CheckRelease_Button.TabIndex = 10
        Me.CheckRelease_Button.Text = "Vérifier..."
        Me.CheckRelease_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.CheckRelease_Button, "Vérification d'une version plus récente")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(220, 106)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 11
        Me.Cancel_Button.Text = "Fermer"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Ferme l'écran")
        '
        'DialogCheckRelease
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(320, 144)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.CheckRelease_Button)
        Me.Controls.Add(Me.LabelInfoMsg)
        Me.Controls.Add(Me.theProgressBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogCheckRelease"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vérifier la disponibilité d'une mise à jour"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelInfoMsg As System.Windows.Forms.Label
    Friend WithEvents theProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents CheckRelease_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
End Class
