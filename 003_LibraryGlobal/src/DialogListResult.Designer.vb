<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogListResult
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogListResult))
        Me.ListViewResult = New System.Windows.Forms.ListView()
        Me.ColumnHeaderLabel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.Error_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelProgressInfo = New System.Windows.Forms.Label()
        Me.theProgressBar = New System.Windows.Forms.ProgressBar()
        Me.LabelProgressMsg = New System.Windows.Forms.Label()
        Me.LayoutCommand.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListViewResult
        '
        Me.ListViewResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewResult.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderLabel, Me.ColumnHeaderStatus})
        Me.ListViewResult.Location = New System.Drawing.Point(16, 40)
        Me.ListViewResult.Name = "ListViewResult"
        Me.ListViewResult.Size = New System.Drawing.Size(426, 213)
        Me.ListViewResult.TabIndex = 0
        Me.ListViewResult.UseCompatibleStateImageBehavior = False
        Me.ListViewResult.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderLabel
        '
        Me.ColumnHeaderLabel.Text = "Information"
        Me.ColumnHeaderLabel.Width = 290
        '
        'ColumnHeaderStatus
        '
        Me.ColumnHeaderStatus.Text = "Status"
        Me.ColumnHeaderStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeaderStatus.Width = 110
        '
        'LayoutCommand
        '
        Me.LayoutCommand.ColumnCount = 3
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.LayoutCommand.Controls.Add(Me.Error_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 1, 0)
        Me.LayoutCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LayoutCommand.Location = New System.Drawing.Point(3, 297)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(451, 40)
        Me.LayoutCommand.TabIndex = 1
        '
        'Error_Button
        '
        Me.Error_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Error_Button.Enabled = False
        Me.Error_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Error_Button.Image = My.Resources.Resources.Warning
        Me.Error_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Error_Button.Location = New System.Drawing.Point(30, 5)
        Me.Error_Button.Name = "Error_Button"
        Me.Error_Button.Size = New System.Drawing.Size(90, 30)
        Me.Error_Button.TabIndex = 2
        Me.Error_Button.Text = "Erreur"
        Me.Error_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(330, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Arrêter"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = CType(resources.GetObject("OK_Button.Image"), System.Drawing.Image)
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(180, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Fermer"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelProgressInfo
        '
        Me.LabelProgressInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelProgressInfo.AutoSize = True
        Me.LabelProgressInfo.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.LabelProgressInfo.Location = New System.Drawing.Point(414, 272)
        Me.LabelProgressInfo.Name = "LabelProgressInfo"
        Me.LabelProgressInfo.Size = New System.Drawing.Size(21, 13)
        Me.LabelProgressInfo.TabIndex = 9
        Me.LabelProgressInfo.Text = "0%"
        Me.LabelProgressInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipLanguage.SetToolTip(Me.LabelProgressInfo, "% de réalisation du traitement")
        '
        'theProgressBar
        '
        Me.theProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.theProgressBar.Location = New System.Drawing.Point(15, 265)
        Me.theProgressBar.Name = "theProgressBar"
        Me.theProgressBar.Size = New System.Drawing.Size(393, 26)
        Me.theProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.theProgressBar.TabIndex = 8
        Me.ToolTipLanguage.SetToolTip(Me.theProgressBar, "Visuel de progression du traitement")
        '
        'LabelProgressMsg
        '
        Me.LabelProgressMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelProgressMsg.AutoEllipsis = True
        Me.LabelProgressMsg.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelProgressMsg.Location = New System.Drawing.Point(16, 16)
        Me.LabelProgressMsg.Name = "LabelProgressMsg"
        Me.LabelProgressMsg.Size = New System.Drawing.Size(426, 21)
        Me.LabelProgressMsg.TabIndex = 10
        Me.LabelProgressMsg.Text = "Veuillez patienter svp..."
        '
        'DialogListResult
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New System.Drawing.Size(457, 340)
        Me.Controls.Add(Me.LabelProgressMsg)
        Me.Controls.Add(Me.LabelProgressInfo)
        Me.Controls.Add(Me.theProgressBar)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Controls.Add(Me.ListViewResult)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogListResult"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "Résultats du traitement en cours"
        Me.LayoutCommand.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListViewResult As System.Windows.Forms.ListView
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderLabel As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents LabelProgressInfo As System.Windows.Forms.Label
    Friend WithEvents theProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents LabelProgressMsg As System.Windows.Forms.Label
    Friend WithEvents Error_Button As System.Windows.Forms.Button
End Class
