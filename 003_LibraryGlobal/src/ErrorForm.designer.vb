<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ErrorForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ErrorForm))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.Clear_Button = New System.Windows.Forms.Button()
        Me.Close_Button = New System.Windows.Forms.Button()
        Me.DataGridError = New System.Windows.Forms.DataGridView()
        Me.ColHour = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColMessage = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDetail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolError = New System.Windows.Forms.ToolStrip()
        Me.ToolLabelError = New System.Windows.Forms.ToolStripLabel()
        Me.ButtonPreviewError = New System.Windows.Forms.ToolStripButton()
        Me.ButtonPrintError = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorError = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonExportError = New System.Windows.Forms.ToolStripButton()
        Me.CountErrorLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolTipError = New System.Windows.Forms.ToolTip(Me.components)
        Me.LinkErrorFile = New System.Windows.Forms.LinkLabel()
        Me.LayoutCommand.SuspendLayout()
        CType(Me.DataGridError, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolError.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.Clear_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Close_Button, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(475, 287)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 0
        '
        'Clear_Button
        '
        Me.Clear_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Clear_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Clear_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Clear_Button.Image = CType(resources.GetObject("Clear_Button.Image"), System.Drawing.Image)
        Me.Clear_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Clear_Button.Location = New System.Drawing.Point(5, 5)
        Me.Clear_Button.Name = "Clear_Button"
        Me.Clear_Button.Size = New System.Drawing.Size(90, 30)
        Me.Clear_Button.TabIndex = 1
        Me.Clear_Button.Text = "Effacer liste"
        Me.Clear_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipError.SetToolTip(Me.Clear_Button, "Ferme la fenêtre et vide les erreurs")
        '
        'Close_Button
        '
        Me.Close_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Close_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Close_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Close_Button.Image = CType(resources.GetObject("Close_Button.Image"), System.Drawing.Image)
        Me.Close_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Close_Button.Location = New System.Drawing.Point(105, 5)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(90, 30)
        Me.Close_Button.TabIndex = 0
        Me.Close_Button.Text = "Fermer"
        Me.Close_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipError.SetToolTip(Me.Close_Button, "Ferme la fenêtre")
        '
        'DataGridError
        '
        Me.DataGridError.AllowUserToAddRows = False
        Me.DataGridError.AllowUserToDeleteRows = False
        Me.DataGridError.AllowUserToOrderColumns = True
        Me.DataGridError.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridError.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridError.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridError.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColHour, Me.ColDate, Me.ColMessage, Me.ColDetail})
        Me.DataGridError.Location = New System.Drawing.Point(12, 38)
        Me.DataGridError.Name = "DataGridError"
        Me.DataGridError.Size = New System.Drawing.Size(653, 243)
        Me.DataGridError.TabIndex = 0
        '
        'ColHour
        '
        Me.ColHour.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColHour.Frozen = True
        Me.ColHour.HeaderText = "Heure"
        Me.ColHour.Name = "ColHour"
        Me.ColHour.Width = 61
        '
        'ColDate
        '
        Me.ColDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDate.Frozen = True
        Me.ColDate.HeaderText = "Date"
        Me.ColDate.Name = "ColDate"
        Me.ColDate.ReadOnly = True
        Me.ColDate.Width = 55
        '
        'ColMessage
        '
        Me.ColMessage.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColMessage.HeaderText = "Message"
        Me.ColMessage.Name = "ColMessage"
        Me.ColMessage.Width = 75
        '
        'ColDetail
        '
        Me.ColDetail.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColDetail.HeaderText = "Détails"
        Me.ColDetail.Name = "ColDetail"
        Me.ColDetail.Width = 64
        '
        'ToolError
        '
        Me.ToolError.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolError.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolLabelError, Me.ButtonPreviewError, Me.ButtonPrintError, Me.ToolSeparatorError, Me.ButtonExportError, Me.CountErrorLabel})
        Me.ToolError.Location = New System.Drawing.Point(0, 0)
        Me.ToolError.Name = "ToolError"
        Me.ToolError.Size = New System.Drawing.Size(677, 25)
        Me.ToolError.TabIndex = 5
        Me.ToolError.Text = "Barre d'icones Erreur"
        '
        'ToolLabelError
        '
        Me.ToolLabelError.Name = "ToolLabelError"
        Me.ToolLabelError.Size = New System.Drawing.Size(206, 22)
        Me.ToolLabelError.Text = "Liste des derniers messages d'erreurs :"
        '
        'ButtonPreviewError
        '
        Me.ButtonPreviewError.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPreviewError.Image = CType(resources.GetObject("ButtonPreviewError.Image"), System.Drawing.Image)
        Me.ButtonPreviewError.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPreviewError.Name = "ButtonPreviewError"
        Me.ButtonPreviewError.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPreviewError.Text = "Aperçu"
        Me.ButtonPreviewError.ToolTipText = "Aperçu avant impression..."
        '
        'ButtonPrintError
        '
        Me.ButtonPrintError.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPrintError.Image = CType(resources.GetObject("ButtonPrintError.Image"), System.Drawing.Image)
        Me.ButtonPrintError.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPrintError.Name = "ButtonPrintError"
        Me.ButtonPrintError.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPrintError.Text = "Imprimer"
        Me.ButtonPrintError.ToolTipText = "Imprimer le tableau des erreurs..."
        '
        'ToolSeparatorError
        '
        Me.ToolSeparatorError.Name = "ToolSeparatorError"
        Me.ToolSeparatorError.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonExportError
        '
        Me.ButtonExportError.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonExportError.Image = CType(resources.GetObject("ButtonExportError.Image"), System.Drawing.Image)
        Me.ButtonExportError.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonExportError.Name = "ButtonExportError"
        Me.ButtonExportError.Size = New System.Drawing.Size(23, 22)
        Me.ButtonExportError.Text = "Exporter"
        Me.ButtonExportError.ToolTipText = "Exporter dans un fichier CSV..."
        '
        'CountErrorLabel
        '
        Me.CountErrorLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.CountErrorLabel.Name = "CountErrorLabel"
        Me.CountErrorLabel.Size = New System.Drawing.Size(13, 22)
        Me.CountErrorLabel.Text = "0"
        '
        'LinkErrorFile
        '
        Me.LinkErrorFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkErrorFile.AutoEllipsis = True
        Me.LinkErrorFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkErrorFile.Location = New System.Drawing.Point(12, 287)
        Me.LinkErrorFile.Name = "LinkErrorFile"
        Me.LinkErrorFile.Size = New System.Drawing.Size(457, 19)
        Me.LinkErrorFile.TabIndex = 13
        '
        'ErrorForm
        '
        Me.AcceptButton = Me.Close_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Close_Button
        Me.ClientSize = New System.Drawing.Size(677, 328)
        Me.Controls.Add(Me.LinkErrorFile)
        Me.Controls.Add(Me.ToolError)
        Me.Controls.Add(Me.DataGridError)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(150, 100)
        Me.Name = "ErrorForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Erreurs Logicielles"
        Me.LayoutCommand.ResumeLayout(False)
        CType(Me.DataGridError, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolError.ResumeLayout(False)
        Me.ToolError.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Clear_Button As System.Windows.Forms.Button
    Friend WithEvents Close_Button As System.Windows.Forms.Button
    Friend WithEvents DataGridError As System.Windows.Forms.DataGridView
    Friend WithEvents ToolError As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolLabelError As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ButtonPreviewError As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonPrintError As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparatorError As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonExportError As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTipError As System.Windows.Forms.ToolTip
    Friend WithEvents ColHour As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColMessage As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDetail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LinkErrorFile As System.Windows.Forms.LinkLabel
    Friend WithEvents CountErrorLabel As System.Windows.Forms.ToolStripLabel
End Class
