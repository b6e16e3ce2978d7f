<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ExportOptionDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportOptionDialog))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextCSVvalue = New System.Windows.Forms.TextBox()
        Me.ButtonSelectFile = New System.Windows.Forms.Button()
        Me.PictureImportOption = New System.Windows.Forms.PictureBox()
        Me.CheckBoxHeader = New System.Windows.Forms.CheckBox()
        Me.RadioButtonCSV = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTSV = New System.Windows.Forms.RadioButton()
        Me.LabelSeparatedChar = New System.Windows.Forms.Label()
        Me.TextDestinationFile = New System.Windows.Forms.TextBox()
        Me.LabelDestinationFile = New System.Windows.Forms.Label()
        Me.ListCategories = New System.Windows.Forms.CheckedListBox()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.CommandSelectCategory = New System.Windows.Forms.ToolStrip()
        Me.ButtonAllCheck = New System.Windows.Forms.ToolStripButton()
        Me.ButtonAllUnCheck = New System.Windows.Forms.ToolStripButton()
        Me.LabelSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.LabelSelectList = New System.Windows.Forms.ToolStripLabel()
        Me.CheckAutoOpen = New System.Windows.Forms.CheckBox()
        Me.LayoutCommand.SuspendLayout()
        CType(Me.PictureImportOption, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommandSelectCategory.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.ButtonOK, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.ButtonCancel, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(303, 378)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 31
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonOK.AutoSize = True
        Me.ButtonOK.Enabled = False
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonOK.Image = CType(resources.GetObject("ButtonOK.Image"), System.Drawing.Image)
        Me.ButtonOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonOK.Location = New System.Drawing.Point(5, 5)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(90, 30)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "Valider"
        Me.ButtonOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonOK, "Ferme et valide les choix effectués")
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCancel.AutoSize = True
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonCancel.Image = CType(resources.GetObject("ButtonCancel.Image"), System.Drawing.Image)
        Me.ButtonCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCancel.Location = New System.Drawing.Point(105, 5)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(90, 30)
        Me.ButtonCancel.TabIndex = 0
        Me.ButtonCancel.Text = "Fermer"
        Me.ButtonCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonCancel, "Ferme la fenêtre sans prendre en compte les éventuels changements")
        '
        'TextCSVvalue
        '
        Me.TextCSVvalue.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextCSVvalue.Location = New System.Drawing.Point(219, 40)
        Me.TextCSVvalue.Margin = New System.Windows.Forms.Padding(2)
        Me.TextCSVvalue.MaxLength = 5
        Me.TextCSVvalue.Name = "TextCSVvalue"
        Me.TextCSVvalue.Size = New System.Drawing.Size(24, 23)
        Me.TextCSVvalue.TabIndex = 30
        Me.TextCSVvalue.Text = ";"
        Me.TextCSVvalue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTipLanguage.SetToolTip(Me.TextCSVvalue, "Désigne le caractère séparant les champs d'information du fichier")
        '
        'ButtonSelectFile
        '
        Me.ButtonSelectFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelectFile.FlatAppearance.BorderSize = 0
        Me.ButtonSelectFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSelectFile.Image = CType(resources.GetObject("ButtonSelectFile.Image"), System.Drawing.Image)
        Me.ButtonSelectFile.Location = New System.Drawing.Point(474, 130)
        Me.ButtonSelectFile.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonSelectFile.Name = "ButtonSelectFile"
        Me.ButtonSelectFile.Size = New System.Drawing.Size(19, 20)
        Me.ButtonSelectFile.TabIndex = 36
        Me.ToolTipLanguage.SetToolTip(Me.ButtonSelectFile, "Permet de sélectionner le fichier à importer")
        Me.ButtonSelectFile.UseVisualStyleBackColor = True
        '
        'PictureImportOption
        '
        Me.PictureImportOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureImportOption.Image = CType(resources.GetObject("PictureImportOption.Image"), System.Drawing.Image)
        Me.PictureImportOption.Location = New System.Drawing.Point(450, 15)
        Me.PictureImportOption.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureImportOption.Name = "PictureImportOption"
        Me.PictureImportOption.Size = New System.Drawing.Size(48, 48)
        Me.PictureImportOption.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureImportOption.TabIndex = 41
        Me.PictureImportOption.TabStop = False
        '
        'CheckBoxHeader
        '
        Me.CheckBoxHeader.AutoSize = True
        Me.CheckBoxHeader.Checked = True
        Me.CheckBoxHeader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBoxHeader.Location = New System.Drawing.Point(13, 75)
        Me.CheckBoxHeader.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBoxHeader.Name = "CheckBoxHeader"
        Me.CheckBoxHeader.Size = New System.Drawing.Size(328, 17)
        Me.CheckBoxHeader.TabIndex = 38
        Me.CheckBoxHeader.Text = "La première ligne contient un Entête de désignation des champs"
        Me.CheckBoxHeader.UseVisualStyleBackColor = True
        '
        'RadioButtonCSV
        '
        Me.RadioButtonCSV.AutoSize = True
        Me.RadioButtonCSV.Checked = True
        Me.RadioButtonCSV.Location = New System.Drawing.Point(172, 42)
        Me.RadioButtonCSV.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtonCSV.Name = "RadioButtonCSV"
        Me.RadioButtonCSV.Size = New System.Drawing.Size(46, 17)
        Me.RadioButtonCSV.TabIndex = 37
        Me.RadioButtonCSV.TabStop = True
        Me.RadioButtonCSV.Text = "CSV"
        Me.RadioButtonCSV.UseVisualStyleBackColor = True
        '
        'RadioButtonTSV
        '
        Me.RadioButtonTSV.AutoSize = True
        Me.RadioButtonTSV.Location = New System.Drawing.Point(120, 42)
        Me.RadioButtonTSV.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtonTSV.Name = "RadioButtonTSV"
        Me.RadioButtonTSV.Size = New System.Drawing.Size(46, 17)
        Me.RadioButtonTSV.TabIndex = 35
        Me.RadioButtonTSV.Text = "TSV"
        Me.RadioButtonTSV.UseVisualStyleBackColor = True
        '
        'LabelSeparatedChar
        '
        Me.LabelSeparatedChar.AutoSize = True
        Me.LabelSeparatedChar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelSeparatedChar.Location = New System.Drawing.Point(11, 18)
        Me.LabelSeparatedChar.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelSeparatedChar.Name = "LabelSeparatedChar"
        Me.LabelSeparatedChar.Size = New System.Drawing.Size(319, 13)
        Me.LabelSeparatedChar.TabIndex = 33
        Me.LabelSeparatedChar.Text = "Caractère de séparation des enregistrements du fichier à exporter :"
        '
        'TextDestinationFile
        '
        Me.TextDestinationFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextDestinationFile.Location = New System.Drawing.Point(25, 131)
        Me.TextDestinationFile.Margin = New System.Windows.Forms.Padding(2)
        Me.TextDestinationFile.Name = "TextDestinationFile"
        Me.TextDestinationFile.ReadOnly = True
        Me.TextDestinationFile.Size = New System.Drawing.Size(445, 20)
        Me.TextDestinationFile.TabIndex = 34
        '
        'LabelDestinationFile
        '
        Me.LabelDestinationFile.AutoSize = True
        Me.LabelDestinationFile.Location = New System.Drawing.Point(11, 112)
        Me.LabelDestinationFile.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelDestinationFile.Name = "LabelDestinationFile"
        Me.LabelDestinationFile.Size = New System.Drawing.Size(164, 13)
        Me.LabelDestinationFile.TabIndex = 32
        Me.LabelDestinationFile.Text = "Fichier Destination des données :"
        Me.LabelDestinationFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListCategories
        '
        Me.ListCategories.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListCategories.CheckOnClick = True
        Me.ListCategories.IntegralHeight = False
        Me.ListCategories.Location = New System.Drawing.Point(25, 192)
        Me.ListCategories.MultiColumn = True
        Me.ListCategories.Name = "ListCategories"
        Me.ListCategories.ScrollAlwaysVisible = True
        Me.ListCategories.Size = New System.Drawing.Size(445, 139)
        Me.ListCategories.Sorted = True
        Me.ListCategories.TabIndex = 42
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonHelp.AutoSize = True
        Me.ButtonHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonHelp.Image = My.Resources.Resources.Help
        Me.ButtonHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHelp.Location = New System.Drawing.Point(3, 383)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(90, 30)
        Me.ButtonHelp.TabIndex = 44
        Me.ButtonHelp.Text = "Aide"
        Me.ButtonHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonHelp.Visible = False
        '
        'CommandSelectCategory
        '
        Me.CommandSelectCategory.Dock = System.Windows.Forms.DockStyle.None
        Me.CommandSelectCategory.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CommandSelectCategory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonAllCheck, Me.ButtonAllUnCheck, Me.LabelSeparator, Me.LabelSelectList})
        Me.CommandSelectCategory.Location = New System.Drawing.Point(13, 163)
        Me.CommandSelectCategory.Name = "CommandSelectCategory"
        Me.CommandSelectCategory.Size = New System.Drawing.Size(315, 25)
        Me.CommandSelectCategory.TabIndex = 45
        Me.CommandSelectCategory.Text = "Barre d'icones Commande"
        '
        'ButtonAllCheck
        '
        Me.ButtonAllCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonAllCheck.Image = CType(resources.GetObject("ButtonAllCheck.Image"), System.Drawing.Image)
        Me.ButtonAllCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonAllCheck.Name = "ButtonAllCheck"
        Me.ButtonAllCheck.Size = New System.Drawing.Size(23, 22)
        Me.ButtonAllCheck.ToolTipText = "Pose une coche sur tous les éléments de la liste"
        '
        'ButtonAllUnCheck
        '
        Me.ButtonAllUnCheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonAllUnCheck.Image = CType(resources.GetObject("ButtonAllUnCheck.Image"), System.Drawing.Image)
        Me.ButtonAllUnCheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonAllUnCheck.Name = "ButtonAllUnCheck"
        Me.ButtonAllUnCheck.Size = New System.Drawing.Size(23, 22)
        Me.ButtonAllUnCheck.ToolTipText = "Décoche tous les éléments de la liste"
        '
        'LabelSeparator
        '
        Me.LabelSeparator.Name = "LabelSeparator"
        Me.LabelSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'LabelSelectList
        '
        Me.LabelSelectList.Name = "LabelSelectList"
        Me.LabelSelectList.Size = New System.Drawing.Size(260, 22)
        Me.LabelSelectList.Text = "Sélection des Catégories de données à exporter :"
        '
        'CheckAutoOpen
        '
        Me.CheckAutoOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckAutoOpen.AutoSize = True
        Me.CheckAutoOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckAutoOpen.Location = New System.Drawing.Point(14, 345)
        Me.CheckAutoOpen.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckAutoOpen.Name = "CheckAutoOpen"
        Me.CheckAutoOpen.Size = New System.Drawing.Size(381, 17)
        Me.CheckAutoOpen.TabIndex = 46
        Me.CheckAutoOpen.Text = "Lancer l'ouverture du fichier de destination après l'exportation des données."
        Me.CheckAutoOpen.UseVisualStyleBackColor = True
        '
        'ExportOptionDialog
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(504, 420)
        Me.Controls.Add(Me.CheckAutoOpen)
        Me.Controls.Add(Me.CommandSelectCategory)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ListCategories)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Controls.Add(Me.PictureImportOption)
        Me.Controls.Add(Me.TextCSVvalue)
        Me.Controls.Add(Me.CheckBoxHeader)
        Me.Controls.Add(Me.RadioButtonCSV)
        Me.Controls.Add(Me.RadioButtonTSV)
        Me.Controls.Add(Me.LabelSeparatedChar)
        Me.Controls.Add(Me.ButtonSelectFile)
        Me.Controls.Add(Me.TextDestinationFile)
        Me.Controls.Add(Me.LabelDestinationFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(520, 410)
        Me.Name = "ExportOptionDialog"
        Me.Text = "Export CSV ou TSV : choix du fichier ASCII et options"
        Me.LayoutCommand.ResumeLayout(False)
        Me.LayoutCommand.PerformLayout()
        CType(Me.PictureImportOption, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommandSelectCategory.ResumeLayout(False)
        Me.CommandSelectCategory.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LayoutCommand As TableLayoutPanel
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ToolTipLanguage As ToolTip
    Friend WithEvents ButtonCancel As Button
    Friend WithEvents TextCSVvalue As TextBox
    Friend WithEvents ButtonSelectFile As Button
    Friend WithEvents PictureImportOption As PictureBox
    Friend WithEvents CheckBoxHeader As CheckBox
    Friend WithEvents RadioButtonCSV As RadioButton
    Friend WithEvents RadioButtonTSV As RadioButton
    Friend WithEvents LabelSeparatedChar As Label
    Friend WithEvents TextDestinationFile As TextBox
    Friend WithEvents LabelDestinationFile As Label
    Friend WithEvents ListCategories As CheckedListBox
    Friend WithEvents ButtonHelp As Button
    Friend WithEvents CommandSelectCategory As ToolStrip
    Friend WithEvents ButtonAllCheck As ToolStripButton
    Friend WithEvents ButtonAllUnCheck As ToolStripButton
    Friend WithEvents LabelSeparator As ToolStripSeparator
    Friend WithEvents LabelSelectList As ToolStripLabel
    Friend WithEvents CheckAutoOpen As CheckBox
End Class
