<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridViewSearchDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridViewSearchDialog))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblColumnsToSearch = New System.Windows.Forms.Label()
        Me.chkColumnsList = New System.Windows.Forms.CheckedListBox()
        Me.TextBoxSearched = New System.Windows.Forms.TextBox()
        Me.lblSearchedText = New System.Windows.Forms.Label()
        Me.CheckStrict = New System.Windows.Forms.CheckBox()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBoxUcase = New System.Windows.Forms.CheckBox()
        Me.DataGVresult = New System.Windows.Forms.DataGridView()
        Me.ButtonSelectAll = New System.Windows.Forms.Button()
        Me.ButtonClearAll = New System.Windows.Forms.Button()
        Me.ToolBarResult = New System.Windows.Forms.ToolStrip()
        Me.ToolResultLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolResultPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolResultExport = New System.Windows.Forms.ToolStripButton()
        Me.LayoutCommand.SuspendLayout()
        CType(Me.DataGVresult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolBarResult.SuspendLayout()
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
        Me.LayoutCommand.Location = New System.Drawing.Point(312, 253)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = My.Resources.Resources.View
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(5, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Rechercher"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Execute la recherche sur les colonnes")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = My.Resources.Resources.Cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(105, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Fermer"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Ferme la fenêtre")
        '
        'lblColumnsToSearch
        '
        Me.lblColumnsToSearch.AutoSize = True
        Me.lblColumnsToSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumnsToSearch.Location = New System.Drawing.Point(10, 18)
        Me.lblColumnsToSearch.Name = "lblColumnsToSearch"
        Me.lblColumnsToSearch.Size = New System.Drawing.Size(154, 13)
        Me.lblColumnsToSearch.TabIndex = 17
        Me.lblColumnsToSearch.Text = "Colonne(s) de recherche :"
        Me.lblColumnsToSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkColumnsList
        '
        Me.chkColumnsList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkColumnsList.CheckOnClick = True
        Me.chkColumnsList.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkColumnsList.FormattingEnabled = True
        Me.chkColumnsList.Location = New System.Drawing.Point(10, 37)
        Me.chkColumnsList.Name = "chkColumnsList"
        Me.chkColumnsList.Size = New System.Drawing.Size(206, 214)
        Me.chkColumnsList.TabIndex = 16
        '
        'TextBoxSearched
        '
        Me.TextBoxSearched.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxSearched.Location = New System.Drawing.Point(227, 37)
        Me.TextBoxSearched.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxSearched.Name = "TextBoxSearched"
        Me.TextBoxSearched.Size = New System.Drawing.Size(277, 20)
        Me.TextBoxSearched.TabIndex = 0
        Me.ToolTipLanguage.SetToolTip(Me.TextBoxSearched, "Champ de saisie du texte ou de l'expression à rechercher")
        '
        'lblSearchedText
        '
        Me.lblSearchedText.AutoSize = True
        Me.lblSearchedText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchedText.Location = New System.Drawing.Point(227, 18)
        Me.lblSearchedText.Name = "lblSearchedText"
        Me.lblSearchedText.Size = New System.Drawing.Size(154, 13)
        Me.lblSearchedText.TabIndex = 21
        Me.lblSearchedText.Text = "Information à rechercher :"
        Me.lblSearchedText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckStrict
        '
        Me.CheckStrict.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckStrict.AutoSize = True
        Me.CheckStrict.Location = New System.Drawing.Point(376, 59)
        Me.CheckStrict.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckStrict.Name = "CheckStrict"
        Me.CheckStrict.Size = New System.Drawing.Size(56, 17)
        Me.CheckStrict.TabIndex = 22
        Me.CheckStrict.Text = "Stricte"
        Me.ToolTipLanguage.SetToolTip(Me.CheckStrict, "Recherche avec une égalité complète entre la source et chaque cellule du tableau")
        Me.CheckStrict.UseVisualStyleBackColor = True
        '
        'CheckBoxUcase
        '
        Me.CheckBoxUcase.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxUcase.AutoSize = True
        Me.CheckBoxUcase.Checked = True
        Me.CheckBoxUcase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxUcase.Location = New System.Drawing.Point(436, 59)
        Me.CheckBoxUcase.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBoxUcase.Name = "CheckBoxUcase"
        Me.CheckBoxUcase.Size = New System.Drawing.Size(74, 17)
        Me.CheckBoxUcase.TabIndex = 23
        Me.CheckBoxUcase.Text = "Majuscule"
        Me.ToolTipLanguage.SetToolTip(Me.CheckBoxUcase, "Recherche sans différence Majuscule/Minuscule")
        Me.CheckBoxUcase.UseVisualStyleBackColor = True
        '
        'DataGVresult
        '
        Me.DataGVresult.AllowUserToAddRows = False
        Me.DataGVresult.AllowUserToDeleteRows = False
        Me.DataGVresult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGVresult.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGVresult.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGVresult.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGVresult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGVresult.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGVresult.Enabled = False
        Me.DataGVresult.Location = New System.Drawing.Point(227, 107)
        Me.DataGVresult.Margin = New System.Windows.Forms.Padding(0)
        Me.DataGVresult.MultiSelect = False
        Me.DataGVresult.Name = "DataGVresult"
        Me.DataGVresult.ReadOnly = True
        Me.DataGVresult.RowTemplate.Height = 24
        Me.DataGVresult.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGVresult.Size = New System.Drawing.Size(279, 137)
        Me.DataGVresult.TabIndex = 25
        Me.ToolTipLanguage.SetToolTip(Me.DataGVresult, "Tableau des résultats de la recherche")
        '
        'ButtonSelectAll
        '
        Me.ButtonSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelectAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSelectAll.Image = CType(resources.GetObject("ButtonSelectAll.Image"), System.Drawing.Image)
        Me.ButtonSelectAll.Location = New System.Drawing.Point(39, 257)
        Me.ButtonSelectAll.Name = "ButtonSelectAll"
        Me.ButtonSelectAll.Size = New System.Drawing.Size(23, 27)
        Me.ButtonSelectAll.TabIndex = 26
        Me.ToolTipLanguage.SetToolTip(Me.ButtonSelectAll, "Sélectionner toutes les colonnes")
        Me.ButtonSelectAll.UseVisualStyleBackColor = True
        '
        'ButtonClearAll
        '
        Me.ButtonClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonClearAll.Image = CType(resources.GetObject("ButtonClearAll.Image"), System.Drawing.Image)
        Me.ButtonClearAll.Location = New System.Drawing.Point(10, 257)
        Me.ButtonClearAll.Name = "ButtonClearAll"
        Me.ButtonClearAll.Size = New System.Drawing.Size(23, 27)
        Me.ButtonClearAll.TabIndex = 19
        Me.ToolTipLanguage.SetToolTip(Me.ButtonClearAll, "Déselectionner toutes les colonnes")
        Me.ButtonClearAll.UseVisualStyleBackColor = True
        '
        'ToolBarResult
        '
        Me.ToolBarResult.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBarResult.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarResult.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolResultLabel, Me.ToolResultPrint, Me.ToolResultExport})
        Me.ToolBarResult.Location = New System.Drawing.Point(227, 80)
        Me.ToolBarResult.Name = "ToolBarResult"
        Me.ToolBarResult.Size = New System.Drawing.Size(117, 25)
        Me.ToolBarResult.TabIndex = 99
        '
        'ToolResultLabel
        '
        Me.ToolResultLabel.Name = "ToolResultLabel"
        Me.ToolResultLabel.Size = New System.Drawing.Size(68, 22)
        Me.ToolResultLabel.Text = "Résultat(s) :"
        '
        'ToolResultPrint
        '
        Me.ToolResultPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolResultPrint.Enabled = False
        Me.ToolResultPrint.Image = CType(resources.GetObject("ToolResultPrint.Image"), System.Drawing.Image)
        Me.ToolResultPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolResultPrint.Name = "ToolResultPrint"
        Me.ToolResultPrint.Size = New System.Drawing.Size(23, 22)
        Me.ToolResultPrint.ToolTipText = "Imprimer le résultat..."
        '
        'ToolResultExport
        '
        Me.ToolResultExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolResultExport.Enabled = False
        Me.ToolResultExport.Image = CType(resources.GetObject("ToolResultExport.Image"), System.Drawing.Image)
        Me.ToolResultExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolResultExport.Name = "ToolResultExport"
        Me.ToolResultExport.Size = New System.Drawing.Size(23, 22)
        Me.ToolResultExport.ToolTipText = "Exporter dans un fichier CSV..."
        '
        'GridViewSearchDialog
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(515, 296)
        Me.Controls.Add(Me.ToolBarResult)
        Me.Controls.Add(Me.ButtonSelectAll)
        Me.Controls.Add(Me.DataGVresult)
        Me.Controls.Add(Me.CheckBoxUcase)
        Me.Controls.Add(Me.CheckStrict)
        Me.Controls.Add(Me.lblSearchedText)
        Me.Controls.Add(Me.TextBoxSearched)
        Me.Controls.Add(Me.ButtonClearAll)
        Me.Controls.Add(Me.lblColumnsToSearch)
        Me.Controls.Add(Me.chkColumnsList)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(531, 334)
        Me.Name = "GridViewSearchDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Recherche dans un Tableau"
        Me.LayoutCommand.ResumeLayout(False)
        CType(Me.DataGVresult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolBarResult.ResumeLayout(False)
        Me.ToolBarResult.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents ButtonClearAll As Button
    Friend WithEvents lblColumnsToSearch As Label
    Friend WithEvents chkColumnsList As CheckedListBox
    Friend WithEvents TextBoxSearched As TextBox
    Friend WithEvents lblSearchedText As Label
    Friend WithEvents CheckStrict As CheckBox
    Friend WithEvents ToolTipLanguage As ToolTip
    Friend WithEvents CheckBoxUcase As CheckBox
    Friend WithEvents ButtonSelectAll As Button
    Friend WithEvents ToolBarResult As ToolStrip
    Friend WithEvents ToolResultLabel As ToolStripLabel
    Friend WithEvents ToolResultExport As ToolStripButton
    Friend WithEvents ToolResultPrint As ToolStripButton
    Public WithEvents DataGVresult As DataGridView
End Class
