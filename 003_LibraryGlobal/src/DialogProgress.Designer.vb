<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogProgress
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogProgress))
        Me.LabelProgressInfo = New System.Windows.Forms.Label()
        Me.theProgressBar = New System.Windows.Forms.ProgressBar()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LabelProgressMsg = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelProgressInfo
        '
        Me.LabelProgressInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelProgressInfo.BackColor = System.Drawing.Color.Transparent
        Me.LabelProgressInfo.Image = My.Resources.Resources.Busy
        Me.LabelProgressInfo.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.LabelProgressInfo.Location = New System.Drawing.Point(13, 61)
        Me.LabelProgressInfo.Name = "LabelProgressInfo"
        Me.LabelProgressInfo.Size = New System.Drawing.Size(177, 37)
        Me.LabelProgressInfo.TabIndex = 7
        Me.LabelProgressInfo.Text = "0%"
        Me.ToolTipLanguage.SetToolTip(Me.LabelProgressInfo, "% de réalisation du traitement")
        '
        'theProgressBar
        '
        Me.theProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.theProgressBar.Location = New System.Drawing.Point(13, 29)
        Me.theProgressBar.Name = "theProgressBar"
        Me.theProgressBar.Size = New System.Drawing.Size(272, 26)
        Me.theProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.theProgressBar.TabIndex = 4
        Me.ToolTipLanguage.SetToolTip(Me.theProgressBar, "Visuel de progression du traitement")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(196, 69)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Demande l'annulation du traitement en cours")
        '
        'LabelProgressMsg
        '
        Me.LabelProgressMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelProgressMsg.AutoEllipsis = True
        Me.LabelProgressMsg.BackColor = System.Drawing.Color.Transparent
        Me.LabelProgressMsg.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelProgressMsg.Location = New System.Drawing.Point(12, 5)
        Me.LabelProgressMsg.Name = "LabelProgressMsg"
        Me.LabelProgressMsg.Size = New System.Drawing.Size(273, 21)
        Me.LabelProgressMsg.TabIndex = 5
        Me.LabelProgressMsg.Text = "Veuillez patienter svp..."
        '
        'DialogProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(298, 107)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelProgressInfo)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.LabelProgressMsg)
        Me.Controls.Add(Me.theProgressBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogProgress"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Veuillez patienter svp..."
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelProgressInfo As Label
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents LabelProgressMsg As Label
    Friend WithEvents theProgressBar As ProgressBar
    Friend WithEvents ToolTipLanguage As ToolTip
End Class
