<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogLogEvent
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogLogEvent))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonEmtyLog = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ToolLog = New System.Windows.Forms.ToolStrip()
        Me.ToolLabelLog = New System.Windows.Forms.ToolStripLabel()
        Me.ButtonSearchLog = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorLog1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonPreviewLog = New System.Windows.Forms.ToolStripButton()
        Me.ButtonPrintLog = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorLog2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonExportLog = New System.Windows.Forms.ToolStripButton()
        Me.ToolTextLogNb = New System.Windows.Forms.ToolStripLabel()
        Me.ToolSeparatorLog3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonMailLog = New System.Windows.Forms.ToolStripButton()
        Me.ButtonMailOpinion = New System.Windows.Forms.ToolStripButton()
        Me.DataGridLog = New System.Windows.Forms.DataGridView()
        Me.ColCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColHour = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColInformation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDomain = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CheckedListDomain = New System.Windows.Forms.CheckedListBox()
        Me.ToolTipLog = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureStateLog = New System.Windows.Forms.PictureBox()
        Me.SplitContainerLog = New System.Windows.Forms.SplitContainer()
        Me.ToolDomain = New System.Windows.Forms.ToolStrip()
        Me.ToolDomainLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ButtonSelectUnselect = New System.Windows.Forms.ToolStripButton()
        Me.ToolTextDomainNb = New System.Windows.Forms.ToolStripLabel()
        Me.LinkLogFile = New System.Windows.Forms.LinkLabel()
        Me.StatusInfobar = New System.Windows.Forms.StatusStrip()
        Me.StatusInfoErrorButton = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusInfoLabel = New System.Windows.Forms.ToolStripLabel()
        Me.LayoutCommand.SuspendLayout()
        Me.ToolLog.SuspendLayout()
        CType(Me.DataGridLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureStateLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerLog.Panel1.SuspendLayout()
        Me.SplitContainerLog.Panel2.SuspendLayout()
        Me.SplitContainerLog.SuspendLayout()
        Me.ToolDomain.SuspendLayout()
        Me.StatusInfobar.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.ButtonEmtyLog, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(439, 289)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 0
        '
        'ButtonEmtyLog
        '
        Me.ButtonEmtyLog.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonEmtyLog.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ButtonEmtyLog.Enabled = False
        Me.ButtonEmtyLog.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonEmtyLog.Image = My.Resources.Resources.Trash
        Me.ButtonEmtyLog.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonEmtyLog.Location = New System.Drawing.Point(5, 5)
        Me.ButtonEmtyLog.Name = "ButtonEmtyLog"
        Me.ButtonEmtyLog.Size = New System.Drawing.Size(90, 30)
        Me.ButtonEmtyLog.TabIndex = 1
        Me.ButtonEmtyLog.Text = "Vider..."
        Me.ButtonEmtyLog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLog.SetToolTip(Me.ButtonEmtyLog, "Supprime toutes les traces d'activités...")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(105, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Fermer"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLog.SetToolTip(Me.Cancel_Button, "Ferme la fenêtre")
        '
        'ToolLog
        '
        Me.ToolLog.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ToolLog.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolLabelLog, Me.ButtonSearchLog, Me.ToolSeparatorLog1, Me.ButtonPreviewLog, Me.ButtonPrintLog, Me.ToolSeparatorLog2, Me.ButtonExportLog, Me.ToolTextLogNb, Me.ToolSeparatorLog3, Me.ButtonMailLog, Me.ButtonMailOpinion})
        Me.ToolLog.Location = New System.Drawing.Point(0, 0)
        Me.ToolLog.Name = "ToolLog"
        Me.ToolLog.Size = New System.Drawing.Size(408, 25)
        Me.ToolLog.TabIndex = 7
        '
        'ToolLabelLog
        '
        Me.ToolLabelLog.Name = "ToolLabelLog"
        Me.ToolLabelLog.Size = New System.Drawing.Size(142, 22)
        Me.ToolLabelLog.Text = "Liste des traces d'activités"
        '
        'ButtonSearchLog
        '
        Me.ButtonSearchLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonSearchLog.Image = My.Resources.Resources.Search
        Me.ButtonSearchLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonSearchLog.Name = "ButtonSearchLog"
        Me.ButtonSearchLog.Size = New System.Drawing.Size(23, 22)
        Me.ButtonSearchLog.Text = "Chercher"
        Me.ButtonSearchLog.ToolTipText = "Rechercher une information dans le tableau"
        '
        'ToolSeparatorLog1
        '
        Me.ToolSeparatorLog1.Name = "ToolSeparatorLog1"
        Me.ToolSeparatorLog1.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonPreviewLog
        '
        Me.ButtonPreviewLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPreviewLog.Image = CType(resources.GetObject("ButtonPreviewLog.Image"), System.Drawing.Image)
        Me.ButtonPreviewLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPreviewLog.Name = "ButtonPreviewLog"
        Me.ButtonPreviewLog.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPreviewLog.Text = "Aperçu"
        Me.ButtonPreviewLog.ToolTipText = "Aperçu avant impression..."
        '
        'ButtonPrintLog
        '
        Me.ButtonPrintLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPrintLog.Image = CType(resources.GetObject("ButtonPrintLog.Image"), System.Drawing.Image)
        Me.ButtonPrintLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPrintLog.Name = "ButtonPrintLog"
        Me.ButtonPrintLog.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPrintLog.Text = "Imprimer"
        Me.ButtonPrintLog.ToolTipText = "Imprimer le tableau des traces..."
        '
        'ToolSeparatorLog2
        '
        Me.ToolSeparatorLog2.Name = "ToolSeparatorLog2"
        Me.ToolSeparatorLog2.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonExportLog
        '
        Me.ButtonExportLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonExportLog.Image = CType(resources.GetObject("ButtonExportLog.Image"), System.Drawing.Image)
        Me.ButtonExportLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonExportLog.Name = "ButtonExportLog"
        Me.ButtonExportLog.Size = New System.Drawing.Size(23, 22)
        Me.ButtonExportLog.Text = "Exporter"
        Me.ButtonExportLog.ToolTipText = "Exporter le tableau vers CSV..."
        '
        'ToolTextLogNb
        '
        Me.ToolTextLogNb.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolTextLogNb.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolTextLogNb.Name = "ToolTextLogNb"
        Me.ToolTextLogNb.Size = New System.Drawing.Size(13, 22)
        Me.ToolTextLogNb.Text = "0"
        Me.ToolTextLogNb.ToolTipText = "Nombre de traces pour le(s) Domaine(s) sélectionné(s)"
        '
        'ToolSeparatorLog3
        '
        Me.ToolSeparatorLog3.Name = "ToolSeparatorLog3"
        Me.ToolSeparatorLog3.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonMailLog
        '
        Me.ButtonMailLog.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonMailLog.Image = CType(resources.GetObject("ButtonMailLog.Image"), System.Drawing.Image)
        Me.ButtonMailLog.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonMailLog.Name = "ButtonMailLog"
        Me.ButtonMailLog.Size = New System.Drawing.Size(23, 22)
        Me.ButtonMailLog.Text = "Email"
        Me.ButtonMailLog.ToolTipText = "Envoyer les Traces d'activités par email à l'éditeur..."
        '
        'ButtonMailOpinion
        '
        Me.ButtonMailOpinion.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonMailOpinion.Image = My.Resources.Resources.comment_x16
        Me.ButtonMailOpinion.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonMailOpinion.Name = "ButtonMailOpinion"
        Me.ButtonMailOpinion.Size = New System.Drawing.Size(23, 22)
        Me.ButtonMailOpinion.Text = "Opinion"
        Me.ButtonMailOpinion.ToolTipText = "Donnez votre avis sur le logiciel..."
        '
        'DataGridLog
        '
        Me.DataGridLog.AllowUserToAddRows = False
        Me.DataGridLog.AllowUserToDeleteRows = False
        Me.DataGridLog.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridLog.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridLog.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCount, Me.ColHour, Me.ColDate, Me.ColInformation, Me.ColDomain})
        Me.DataGridLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridLog.Location = New System.Drawing.Point(0, 25)
        Me.DataGridLog.Name = "DataGridLog"
        Me.DataGridLog.ReadOnly = True
        Me.DataGridLog.RowTemplate.Height = 24
        Me.DataGridLog.Size = New System.Drawing.Size(408, 234)
        Me.DataGridLog.TabIndex = 6
        Me.ToolTipLog.SetToolTip(Me.DataGridLog, "Tableau des traces d'activités et autre évènement")
        '
        'ColCount
        '
        Me.ColCount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.ColCount.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColCount.Frozen = True
        Me.ColCount.HeaderText = "Index"
        Me.ColCount.MinimumWidth = 10
        Me.ColCount.Name = "ColCount"
        Me.ColCount.ReadOnly = True
        Me.ColCount.Width = 58
        '
        'ColHour
        '
        Me.ColHour.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColHour.DefaultCellStyle = DataGridViewCellStyle4
        Me.ColHour.Frozen = True
        Me.ColHour.HeaderText = "Heure"
        Me.ColHour.MinimumWidth = 10
        Me.ColHour.Name = "ColHour"
        Me.ColHour.ReadOnly = True
        Me.ColHour.Width = 61
        '
        'ColDate
        '
        Me.ColDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.ColDate.DefaultCellStyle = DataGridViewCellStyle5
        Me.ColDate.HeaderText = "Date"
        Me.ColDate.Name = "ColDate"
        Me.ColDate.ReadOnly = True
        Me.ColDate.Width = 55
        '
        'ColInformation
        '
        Me.ColInformation.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ColInformation.HeaderText = "Information"
        Me.ColInformation.MinimumWidth = 10
        Me.ColInformation.Name = "ColInformation"
        Me.ColInformation.ReadOnly = True
        Me.ColInformation.Width = 84
        '
        'ColDomain
        '
        Me.ColDomain.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.ColDomain.HeaderText = "Domaine"
        Me.ColDomain.MinimumWidth = 10
        Me.ColDomain.Name = "ColDomain"
        Me.ColDomain.ReadOnly = True
        Me.ColDomain.Width = 74
        '
        'CheckedListDomain
        '
        Me.CheckedListDomain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.CheckedListDomain.CheckOnClick = True
        Me.CheckedListDomain.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CheckedListDomain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CheckedListDomain.FormattingEnabled = True
        Me.CheckedListDomain.Location = New System.Drawing.Point(0, 25)
        Me.CheckedListDomain.Name = "CheckedListDomain"
        Me.CheckedListDomain.Size = New System.Drawing.Size(204, 234)
        Me.CheckedListDomain.Sorted = True
        Me.CheckedListDomain.TabIndex = 0
        Me.ToolTipLog.SetToolTip(Me.CheckedListDomain, "Liste des Domaines d'activité")
        '
        'PictureStateLog
        '
        Me.PictureStateLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureStateLog.Image = CType(resources.GetObject("PictureStateLog.Image"), System.Drawing.Image)
        Me.PictureStateLog.Location = New System.Drawing.Point(614, 6)
        Me.PictureStateLog.Name = "PictureStateLog"
        Me.PictureStateLog.Size = New System.Drawing.Size(16, 16)
        Me.PictureStateLog.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureStateLog.TabIndex = 11
        Me.PictureStateLog.TabStop = False
        Me.ToolTipLog.SetToolTip(Me.PictureStateLog, "Enregistrement arrêté des traces d'activité logicielle")
        Me.PictureStateLog.Visible = False
        '
        'SplitContainerLog
        '
        Me.SplitContainerLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerLog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainerLog.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainerLog.Location = New System.Drawing.Point(6, 25)
        Me.SplitContainerLog.Name = "SplitContainerLog"
        '
        'SplitContainerLog.Panel1
        '
        Me.SplitContainerLog.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.SplitContainerLog.Panel1.Controls.Add(Me.CheckedListDomain)
        Me.SplitContainerLog.Panel1.Controls.Add(Me.ToolDomain)
        Me.SplitContainerLog.Panel1MinSize = 150
        '
        'SplitContainerLog.Panel2
        '
        Me.SplitContainerLog.Panel2.Controls.Add(Me.DataGridLog)
        Me.SplitContainerLog.Panel2.Controls.Add(Me.ToolLog)
        Me.SplitContainerLog.Panel2MinSize = 350
        Me.SplitContainerLog.Size = New System.Drawing.Size(629, 263)
        Me.SplitContainerLog.SplitterDistance = 208
        Me.SplitContainerLog.SplitterWidth = 9
        Me.SplitContainerLog.TabIndex = 10
        '
        'ToolDomain
        '
        Me.ToolDomain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolDomain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDomainLabel, Me.ButtonSelectUnselect, Me.ToolTextDomainNb})
        Me.ToolDomain.Location = New System.Drawing.Point(0, 0)
        Me.ToolDomain.Name = "ToolDomain"
        Me.ToolDomain.Size = New System.Drawing.Size(204, 25)
        Me.ToolDomain.TabIndex = 13
        '
        'ToolDomainLabel
        '
        Me.ToolDomainLabel.Name = "ToolDomainLabel"
        Me.ToolDomainLabel.Size = New System.Drawing.Size(109, 22)
        Me.ToolDomainLabel.Text = "Groupes d'Activités"
        '
        'ButtonSelectUnselect
        '
        Me.ButtonSelectUnselect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonSelectUnselect.Image = My.Resources.Resources.SelectHand
        Me.ButtonSelectUnselect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonSelectUnselect.Name = "ButtonSelectUnselect"
        Me.ButtonSelectUnselect.Size = New System.Drawing.Size(23, 22)
        Me.ButtonSelectUnselect.Text = "Selection"
        Me.ButtonSelectUnselect.ToolTipText = "Sélectionne ou déselectionne l'ensemble des domaines"
        '
        'ToolTextDomainNb
        '
        Me.ToolTextDomainNb.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolTextDomainNb.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolTextDomainNb.Name = "ToolTextDomainNb"
        Me.ToolTextDomainNb.Size = New System.Drawing.Size(13, 22)
        Me.ToolTextDomainNb.Text = "0"
        Me.ToolTextDomainNb.ToolTipText = "Nombre de Domaine(s)"
        '
        'LinkLogFile
        '
        Me.LinkLogFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLogFile.AutoEllipsis = True
        Me.LinkLogFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLogFile.Location = New System.Drawing.Point(5, 3)
        Me.LinkLogFile.Name = "LinkLogFile"
        Me.LinkLogFile.Size = New System.Drawing.Size(603, 19)
        Me.LinkLogFile.TabIndex = 12
        '
        'StatusInfobar
        '
        Me.StatusInfobar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusInfoErrorButton, Me.StatusInfoLabel})
        Me.StatusInfobar.Location = New System.Drawing.Point(0, 331)
        Me.StatusInfobar.Name = "StatusInfobar"
        Me.StatusInfobar.Size = New System.Drawing.Size(641, 22)
        Me.StatusInfobar.TabIndex = 44
        '
        'StatusInfoErrorButton
        '
        Me.StatusInfoErrorButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StatusInfoErrorButton.Enabled = False
        Me.StatusInfoErrorButton.Image = CType(resources.GetObject("StatusInfoErrorButton.Image"), System.Drawing.Image)
        Me.StatusInfoErrorButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StatusInfoErrorButton.Name = "StatusInfoErrorButton"
        Me.StatusInfoErrorButton.Size = New System.Drawing.Size(16, 17)
        Me.StatusInfoErrorButton.Text = "Erreur"
        Me.StatusInfoErrorButton.ToolTipText = "Affichage des dernières erreurs survenues à l'exécution du programme..."
        '
        'StatusInfoLabel
        '
        Me.StatusInfoLabel.Name = "StatusInfoLabel"
        Me.StatusInfoLabel.Size = New System.Drawing.Size(91, 20)
        Me.StatusInfoLabel.Text = "                            "
        '
        'DialogLogEvent
        '
        Me.AcceptButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(641, 353)
        Me.Controls.Add(Me.LinkLogFile)
        Me.Controls.Add(Me.PictureStateLog)
        Me.Controls.Add(Me.SplitContainerLog)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Controls.Add(Me.StatusInfobar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "DialogLogEvent"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trace et Evénement Logiciel"
        Me.LayoutCommand.ResumeLayout(False)
        Me.ToolLog.ResumeLayout(False)
        Me.ToolLog.PerformLayout()
        CType(Me.DataGridLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureStateLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerLog.Panel1.ResumeLayout(False)
        Me.SplitContainerLog.Panel1.PerformLayout()
        Me.SplitContainerLog.Panel2.ResumeLayout(False)
        Me.SplitContainerLog.Panel2.PerformLayout()
        CType(Me.SplitContainerLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerLog.ResumeLayout(False)
        Me.ToolDomain.ResumeLayout(False)
        Me.ToolDomain.PerformLayout()
        Me.StatusInfobar.ResumeLayout(False)
        Me.StatusInfobar.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolLog As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolLabelLog As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ButtonPreviewLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonPrintLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparatorLog1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonExportLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckedListDomain As System.Windows.Forms.CheckedListBox
    Friend WithEvents ToolTipLog As System.Windows.Forms.ToolTip
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Public WithEvents DataGridLog As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainerLog As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureStateLog As System.Windows.Forms.PictureBox
    Friend WithEvents ToolSeparatorLog2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonMailLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents LinkLogFile As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonSearchLog As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparatorLog3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolDomain As System.Windows.Forms.ToolStrip
    Friend WithEvents ButtonSelectUnselect As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTextDomainNb As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolTextLogNb As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolDomainLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ButtonEmtyLog As System.Windows.Forms.Button
    Friend WithEvents ColCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColHour As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColInformation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColDomain As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ButtonMailOpinion As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusInfobar As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusInfoErrorButton As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusInfoLabel As System.Windows.Forms.ToolStripLabel
End Class
