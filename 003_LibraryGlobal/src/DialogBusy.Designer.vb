<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogBusy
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogBusy))
        Me.LabelProgressMsg = New System.Windows.Forms.Label()
        Me.theProgressBar = New System.Windows.Forms.ProgressBar()
        Me.LabelInfoMsg = New System.Windows.Forms.Label()
        Me.TimerProgressStatus = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'LabelProgressMsg
        '
        Me.LabelProgressMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelProgressMsg.AutoEllipsis = True
        Me.LabelProgressMsg.Image = My.Resources.Resources.Busy
        Me.LabelProgressMsg.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelProgressMsg.Location = New System.Drawing.Point(15, 77)
        Me.LabelProgressMsg.Name = "LabelProgressMsg"
        Me.LabelProgressMsg.Size = New System.Drawing.Size(257, 18)
        Me.LabelProgressMsg.TabIndex = 2
        Me.LabelProgressMsg.Text = "Veuillez patienter svp..."
        '
        'theProgressBar
        '
        Me.theProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.theProgressBar.Location = New System.Drawing.Point(15, 48)
        Me.theProgressBar.Name = "theProgressBar"
        Me.theProgressBar.Size = New System.Drawing.Size(257, 26)
        Me.theProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.theProgressBar.TabIndex = 3
        Me.ToolTipLanguage.SetToolTip(Me.theProgressBar, "Visuel de progression du traitement")
        '
        'LabelInfoMsg
        '
        Me.LabelInfoMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoMsg.AutoEllipsis = True
        Me.LabelInfoMsg.Location = New System.Drawing.Point(15, 9)
        Me.LabelInfoMsg.Name = "LabelInfoMsg"
        Me.LabelInfoMsg.Size = New System.Drawing.Size(257, 36)
        Me.LabelInfoMsg.TabIndex = 4
        Me.LabelInfoMsg.Text = "Veuillez patienter svp..."
        '
        'TimerProgressStatus
        '
        Me.TimerProgressStatus.Interval = 200
        '
        'DialogBusy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 104)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelInfoMsg)
        Me.Controls.Add(Me.theProgressBar)
        Me.Controls.Add(Me.LabelProgressMsg)
        Me.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogBusy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Traitement en cours..."
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelProgressMsg As Label
    Friend WithEvents TimerProgressStatus As Timer
    Friend WithEvents ToolTipLanguage As ToolTip
    Public WithEvents theProgressBar As ProgressBar
    Public WithEvents LabelInfoMsg As Label
End Class
