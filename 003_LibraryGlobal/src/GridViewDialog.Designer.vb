<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridViewDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridViewDialog))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.DataGVlist = New System.Windows.Forms.DataGridView()
        Me.ToolBarDataGVlist = New System.Windows.Forms.ToolStrip()
        Me.ToolDataGVlistLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolDataGVlistSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolDataGVlistPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarDataGVlistSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolDataGVlistImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolDataGVlistExport = New System.Windows.Forms.ToolStripButton()
        Me.RowCountLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.LayoutCommand.SuspendLayout()
        CType(Me.DataGVlist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolBarDataGVlist.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(295, 313)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = Global.LibraryGlobal.My.Resources.Resources.Yes
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(5, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Valider"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Valide la sélection et ferme la fenêtre")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = Global.LibraryGlobal.My.Resources.Resources.Cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(105, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Fermer"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Ferme la fenêtre")
        '
        'DataGVlist
        '
        Me.DataGVlist.AllowUserToAddRows = False
        Me.DataGVlist.AllowUserToDeleteRows = False
        Me.DataGVlist.AllowUserToOrderColumns = True
        Me.DataGVlist.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGVlist.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllHeaders
        Me.DataGVlist.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGVlist.Location = New System.Drawing.Point(8, 27)
        Me.DataGVlist.Margin = New System.Windows.Forms.Padding(2)
        Me.DataGVlist.MultiSelect = False
        Me.DataGVlist.Name = "DataGVlist"
        Me.DataGVlist.ReadOnly = True
        Me.DataGVlist.RowTemplate.Height = 24
        Me.DataGVlist.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGVlist.Size = New System.Drawing.Size(487, 278)
        Me.DataGVlist.TabIndex = 0
        '
        'ToolBarDataGVlist
        '
        Me.ToolBarDataGVlist.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarDataGVlist.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDataGVlistLabel, Me.ToolDataGVlistSearch, Me.ToolDataGVlistPrint, Me.ToolBarDataGVlistSeparator, Me.ToolDataGVlistImport, Me.ToolDataGVlistExport, Me.RowCountLabel})
        Me.ToolBarDataGVlist.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarDataGVlist.Name = "ToolBarDataGVlist"
        Me.ToolBarDataGVlist.Size = New System.Drawing.Size(505, 25)
        Me.ToolBarDataGVlist.TabIndex = 126
        Me.ToolBarDataGVlist.Text = "Barre d'icones Tableau"
        '
        'ToolDataGVlistLabel
        '
        Me.ToolDataGVlistLabel.Name = "ToolDataGVlistLabel"
        Me.ToolDataGVlistLabel.Size = New System.Drawing.Size(266, 22)
        Me.ToolDataGVlistLabel.Text = "Liste des données, sélectionnez l'une d'entre elles"
        '
        'ToolDataGVlistSearch
        '
        Me.ToolDataGVlistSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolDataGVlistSearch.Image = Global.LibraryGlobal.My.Resources.Resources.View
        Me.ToolDataGVlistSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolDataGVlistSearch.Name = "ToolDataGVlistSearch"
        Me.ToolDataGVlistSearch.Size = New System.Drawing.Size(23, 22)
        Me.ToolDataGVlistSearch.ToolTipText = "Rechercher une information dans le tableau..."
        '
        'ToolDataGVlistPrint
        '
        Me.ToolDataGVlistPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolDataGVlistPrint.Image = CType(resources.GetObject("ToolDataGVlistPrint.Image"), System.Drawing.Image)
        Me.ToolDataGVlistPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolDataGVlistPrint.Name = "ToolDataGVlistPrint"
        Me.ToolDataGVlistPrint.Size = New System.Drawing.Size(23, 22)
        Me.ToolDataGVlistPrint.ToolTipText = "Imprimer le contenu du tableau..."
        '
        'ToolBarDataGVlistSeparator
        '
        Me.ToolBarDataGVlistSeparator.Name = "ToolBarDataGVlistSeparator"
        Me.ToolBarDataGVlistSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'ToolDataGVlistImport
        '
        Me.ToolDataGVlistImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolDataGVlistImport.Image = CType(resources.GetObject("ToolDataGVlistImport.Image"), System.Drawing.Image)
        Me.ToolDataGVlistImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolDataGVlistImport.Name = "ToolDataGVlistImport"
        Me.ToolDataGVlistImport.Size = New System.Drawing.Size(23, 22)
        Me.ToolDataGVlistImport.ToolTipText = "Importer le contenu du tableau à partir d'un fichier CSV/TSV..."
        '
        'ToolDataGVlistExport
        '
        Me.ToolDataGVlistExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolDataGVlistExport.Image = CType(resources.GetObject("ToolDataGVlistExport.Image"), System.Drawing.Image)
        Me.ToolDataGVlistExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolDataGVlistExport.Name = "ToolDataGVlistExport"
        Me.ToolDataGVlistExport.Size = New System.Drawing.Size(23, 22)
        Me.ToolDataGVlistExport.ToolTipText = "Exporter le tableau vers un fichier CSV..."
        '
        'RowCountLabel
        '
        Me.RowCountLabel.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.RowCountLabel.Name = "RowCountLabel"
        Me.RowCountLabel.Size = New System.Drawing.Size(13, 22)
        Me.RowCountLabel.Text = "0"
        '
        'LabelInfo
        '
        Me.LabelInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfo.AutoEllipsis = True
        Me.LabelInfo.Location = New System.Drawing.Point(10, 318)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelInfo.Size = New System.Drawing.Size(279, 30)
        Me.LabelInfo.TabIndex = 127
        Me.LabelInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GridViewDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(505, 362)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.ToolBarDataGVlist)
        Me.Controls.Add(Me.DataGVlist)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GridViewDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tableau de Données"
        Me.LayoutCommand.ResumeLayout(False)
        CType(Me.DataGVlist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolBarDataGVlist.ResumeLayout(False)
        Me.ToolBarDataGVlist.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Public WithEvents DataGVlist As System.Windows.Forms.DataGridView
    Friend WithEvents ToolBarDataGVlist As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolDataGVlistExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolDataGVlistPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents ToolDataGVlistSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarDataGVlistSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolDataGVlistImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents RowCountLabel As System.Windows.Forms.ToolStripLabel
    Public WithEvents OK_Button As System.Windows.Forms.Button
    Public WithEvents Cancel_Button As System.Windows.Forms.Button
    Public WithEvents ToolDataGVlistLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LabelInfo As System.Windows.Forms.Label
End Class
