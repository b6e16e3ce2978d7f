<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DialogCategoryList
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogCategoryList))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.ButtonSelect = New System.Windows.Forms.ToolStrip()
        Me.ButtonAdd = New System.Windows.Forms.ToolStripButton()
        Me.ButtonChange = New System.Windows.Forms.ToolStripButton()
        Me.ButtonDelete = New System.Windows.Forms.ToolStripButton()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.ListViewCategory = New System.Windows.Forms.ListView()
        Me.ColumnHeaderLabel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.LayoutCommand.SuspendLayout()
        Me.ButtonSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.ColumnCount = 3
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.LayoutCommand.Controls.Add(Me.ButtonHelp, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 1, 0)
        Me.LayoutCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LayoutCommand.Location = New System.Drawing.Point(0, 288)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(301, 40)
        Me.LayoutCommand.TabIndex = 1
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonHelp.Image = Global.LibraryGlobal.My.Resources.Resources.Help
        Me.ButtonHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHelp.Location = New System.Drawing.Point(6, 5)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(90, 30)
        Me.ButtonHelp.TabIndex = 10
        Me.ButtonHelp.Text = "Aide"
        Me.ButtonHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonHelp, "Affiche l'aide dédiée à cet écran")
        Me.ButtonHelp.Visible = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(206, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Annule les changements et ferme la fenêtre")
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = CType(resources.GetObject("OK_Button.Image"), System.Drawing.Image)
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(106, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Valider"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Valide les changements et ferme la fenêtre")
        '
        'ButtonSelect
        '
        Me.ButtonSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelect.Dock = System.Windows.Forms.DockStyle.None
        Me.ButtonSelect.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ButtonSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonAdd, Me.ButtonChange, Me.ButtonDelete})
        Me.ButtonSelect.Location = New System.Drawing.Point(13, 255)
        Me.ButtonSelect.Name = "ButtonSelect"
        Me.ButtonSelect.Size = New System.Drawing.Size(72, 25)
        Me.ButtonSelect.TabIndex = 9
        Me.ButtonSelect.Text = "Barre d'icones Commande"
        '
        'ButtonAdd
        '
        Me.ButtonAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonAdd.Image = CType(resources.GetObject("ButtonAdd.Image"), System.Drawing.Image)
        Me.ButtonAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(23, 22)
        Me.ButtonAdd.ToolTipText = "Ajouter..."
        '
        'ButtonChange
        '
        Me.ButtonChange.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonChange.Image = CType(resources.GetObject("ButtonChange.Image"), System.Drawing.Image)
        Me.ButtonChange.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonChange.Name = "ButtonChange"
        Me.ButtonChange.Size = New System.Drawing.Size(23, 22)
        Me.ButtonChange.ToolTipText = "Editer la sélection..."
        '
        'ButtonDelete
        '
        Me.ButtonDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonDelete.Image = CType(resources.GetObject("ButtonDelete.Image"), System.Drawing.Image)
        Me.ButtonDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(23, 22)
        Me.ButtonDelete.ToolTipText = "Supprimer la sélection...."
        '
        'LabelInfo
        '
        Me.LabelInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfo.AutoEllipsis = True
        Me.LabelInfo.Location = New System.Drawing.Point(10, 7)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(280, 14)
        Me.LabelInfo.TabIndex = 10
        Me.LabelInfo.Text = "Ajouter, éditer ou supprimer les Catégories :"
        '
        'ListViewCategory
        '
        Me.ListViewCategory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewCategory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderLabel})
        Me.ListViewCategory.FullRowSelect = True
        Me.ListViewCategory.GridLines = True
        Me.ListViewCategory.LabelEdit = True
        Me.ListViewCategory.Location = New System.Drawing.Point(12, 24)
        Me.ListViewCategory.Margin = New System.Windows.Forms.Padding(2)
        Me.ListViewCategory.Name = "ListViewCategory"
        Me.ListViewCategory.Size = New System.Drawing.Size(279, 225)
        Me.ListViewCategory.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListViewCategory.TabIndex = 0
        Me.ListViewCategory.UseCompatibleStateImageBehavior = False
        Me.ListViewCategory.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderLabel
        '
        Me.ColumnHeaderLabel.Text = "Label Catégorie"
        Me.ColumnHeaderLabel.Width = 242
        '
        'DialogCategoryList
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(301, 328)
        Me.Controls.Add(Me.ListViewCategory)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.ButtonSelect)
        Me.Controls.Add(Me.LayoutCommand)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogCategoryList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Editeur des Catégories"
        Me.LayoutCommand.ResumeLayout(False)
        Me.ButtonSelect.ResumeLayout(False)
        Me.ButtonSelect.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ButtonSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents ButtonAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonChange As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents LabelInfo As System.Windows.Forms.Label
    Friend WithEvents ListViewCategory As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderLabel As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button

End Class
