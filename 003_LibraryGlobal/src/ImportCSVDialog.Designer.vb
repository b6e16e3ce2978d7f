<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportCSVDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportCSVDialog))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ImageListTabPage = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipImport = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabPageSource = New System.Windows.Forms.TabPage()
        Me.LabelSeparatorExample = New System.Windows.Forms.Label()
        Me.ButtonReloadingFile = New System.Windows.Forms.Button()
        Me.TextSourceFile = New System.Windows.Forms.TextBox()
        Me.ButtonSelectFile = New System.Windows.Forms.Button()
        Me.LabelNbRecord = New System.Windows.Forms.Label()
        Me.DataGridImport = New System.Windows.Forms.DataGridView()
        Me.LabelTableControl = New System.Windows.Forms.Label()
        Me.LabelSourceFile = New System.Windows.Forms.Label()
        Me.LabelFileSize = New System.Windows.Forms.Label()
        Me.CheckBoxMultiLine = New System.Windows.Forms.CheckBox()
        Me.LabelSeparatedChar = New System.Windows.Forms.Label()
        Me.TextCSVvalue = New System.Windows.Forms.TextBox()
        Me.RadioButtonTSV = New System.Windows.Forms.RadioButton()
        Me.CheckBoxHeader = New System.Windows.Forms.CheckBox()
        Me.RadioButtonCSV = New System.Windows.Forms.RadioButton()
        Me.TabPageAssociation = New System.Windows.Forms.TabPage()
        Me.SplitContainerFieldPage = New System.Windows.Forms.SplitContainer()
        Me.ListHeaderSource = New System.Windows.Forms.ListView()
        Me.ColumnHeaderSource = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ListFieldDestination = New System.Windows.Forms.ListView()
        Me.ColumnHeaderDestination = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeaderAssociated = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PanelCommandFieldPage = New System.Windows.Forms.Panel()
        Me.ButtonAssociatedAuto = New System.Windows.Forms.Button()
        Me.ButtonUnassociatedAll = New System.Windows.Forms.Button()
        Me.ButtonUnassociatedIt = New System.Windows.Forms.Button()
        Me.ButtonAssociatedItMore = New System.Windows.Forms.Button()
        Me.ButtonAssociatedAll = New System.Windows.Forms.Button()
        Me.ButtonAssociatedIt = New System.Windows.Forms.Button()
        Me.ToolBarAssociation = New System.Windows.Forms.ToolStrip()
        Me.ToolButtonOpenAssociation = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonSaveAssociation = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonInitAssociation = New System.Windows.Forms.ToolStripButton()
        Me.TabPageResult = New System.Windows.Forms.TabPage()
        Me.LabelNbResult = New System.Windows.Forms.Label()
        Me.LabelInfoResult = New System.Windows.Forms.Label()
        Me.DataGridResult = New System.Windows.Forms.DataGridView()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.ButtonPrevious = New System.Windows.Forms.Button()
        Me.ButtonNext = New System.Windows.Forms.Button()
        Me.PictureStepNext = New System.Windows.Forms.PictureBox()
        Me.PictureStepPrevious = New System.Windows.Forms.PictureBox()
        Me.TabControlImport = New ControlTabLess.TabLessControl()
        Me.PanelStepNextPrevious = New System.Windows.Forms.Panel()
        Me.LabelStepInformation = New System.Windows.Forms.Label()
        Me.LayoutCommand.SuspendLayout()
        Me.TabPageSource.SuspendLayout()
        CType(Me.DataGridImport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageAssociation.SuspendLayout()
        CType(Me.SplitContainerFieldPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerFieldPage.Panel1.SuspendLayout()
        Me.SplitContainerFieldPage.Panel2.SuspendLayout()
        Me.SplitContainerFieldPage.SuspendLayout()
        Me.PanelCommandFieldPage.SuspendLayout()
        Me.ToolBarAssociation.SuspendLayout()
        Me.TabPageResult.SuspendLayout()
        CType(Me.DataGridResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureStepNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureStepPrevious, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlImport.SuspendLayout()
        Me.PanelStepNextPrevious.SuspendLayout()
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
        Me.LayoutCommand.Location = New System.Drawing.Point(335, 350)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 5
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
        Me.ToolTipImport.SetToolTip(Me.ButtonOK, "Valide les choix et importe les données")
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
        Me.ToolTipImport.SetToolTip(Me.ButtonCancel, "Ferme la fenêtre sans importer de données")
        '
        'ImageListTabPage
        '
        Me.ImageListTabPage.ImageStream = CType(resources.GetObject("ImageListTabPage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTabPage.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTabPage.Images.SetKeyName(0, "step1")
        Me.ImageListTabPage.Images.SetKeyName(1, "step2")
        Me.ImageListTabPage.Images.SetKeyName(2, "step3")
        Me.ImageListTabPage.Images.SetKeyName(3, "step4")
        Me.ImageListTabPage.Images.SetKeyName(4, "stop")
        Me.ImageListTabPage.Images.SetKeyName(5, "Previous")
        Me.ImageListTabPage.Images.SetKeyName(6, "PreviousPlus")
        Me.ImageListTabPage.Images.SetKeyName(7, "Next")
        Me.ImageListTabPage.Images.SetKeyName(8, "NextPlus")
        '
        'TabPageSource
        '
        Me.TabPageSource.Controls.Add(Me.LabelSeparatorExample)
        Me.TabPageSource.Controls.Add(Me.ButtonReloadingFile)
        Me.TabPageSource.Controls.Add(Me.TextSourceFile)
        Me.TabPageSource.Controls.Add(Me.ButtonSelectFile)
        Me.TabPageSource.Controls.Add(Me.LabelNbRecord)
        Me.TabPageSource.Controls.Add(Me.DataGridImport)
        Me.TabPageSource.Controls.Add(Me.LabelTableControl)
        Me.TabPageSource.Controls.Add(Me.LabelSourceFile)
        Me.TabPageSource.Controls.Add(Me.LabelFileSize)
        Me.TabPageSource.Controls.Add(Me.CheckBoxMultiLine)
        Me.TabPageSource.Controls.Add(Me.LabelSeparatedChar)
        Me.TabPageSource.Controls.Add(Me.TextCSVvalue)
        Me.TabPageSource.Controls.Add(Me.RadioButtonTSV)
        Me.TabPageSource.Controls.Add(Me.CheckBoxHeader)
        Me.TabPageSource.Controls.Add(Me.RadioButtonCSV)
        Me.TabPageSource.ImageKey = "step1"
        Me.TabPageSource.Location = New System.Drawing.Point(4, 26)
        Me.TabPageSource.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageSource.Name = "TabPageSource"
        Me.TabPageSource.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPageSource.Size = New System.Drawing.Size(516, 270)
        Me.TabPageSource.TabIndex = 0
        Me.TabPageSource.Text = "Source"
        Me.ToolTipImport.SetToolTip(Me.TabPageSource, "Choix des Options et de la Source des Données")
        '
        'LabelSeparatorExample
        '
        Me.LabelSeparatorExample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSeparatorExample.AutoEllipsis = True
        Me.LabelSeparatorExample.BackColor = System.Drawing.Color.Transparent
        Me.LabelSeparatorExample.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSeparatorExample.Location = New System.Drawing.Point(385, 10)
        Me.LabelSeparatorExample.Name = "LabelSeparatorExample"
        Me.LabelSeparatorExample.Size = New System.Drawing.Size(121, 17)
        Me.LabelSeparatorExample.TabIndex = 20
        Me.LabelSeparatorExample.Text = """;""    ,    ;    |     ]["
        Me.LabelSeparatorExample.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipImport.SetToolTip(Me.LabelSeparatorExample, "Exemple de séparateur ")
        '
        'ButtonReloadingFile
        '
        Me.ButtonReloadingFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonReloadingFile.Enabled = False
        Me.ButtonReloadingFile.FlatAppearance.BorderSize = 0
        Me.ButtonReloadingFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonReloadingFile.Image = My.Resources.Resources.refresh
        Me.ButtonReloadingFile.Location = New System.Drawing.Point(478, 103)
        Me.ButtonReloadingFile.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonReloadingFile.Name = "ButtonReloadingFile"
        Me.ButtonReloadingFile.Size = New System.Drawing.Size(25, 22)
        Me.ButtonReloadingFile.TabIndex = 19
        Me.ToolTipImport.SetToolTip(Me.ButtonReloadingFile, "Rechargement du contenu du fichier déjà sélectionné")
        Me.ButtonReloadingFile.UseVisualStyleBackColor = True
        '
        'TextSourceFile
        '
        Me.TextSourceFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextSourceFile.Location = New System.Drawing.Point(14, 104)
        Me.TextSourceFile.Margin = New System.Windows.Forms.Padding(2)
        Me.TextSourceFile.Name = "TextSourceFile"
        Me.TextSourceFile.ReadOnly = True
        Me.TextSourceFile.Size = New System.Drawing.Size(431, 20)
        Me.TextSourceFile.TabIndex = 9
        '
        'ButtonSelectFile
        '
        Me.ButtonSelectFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelectFile.FlatAppearance.BorderSize = 0
        Me.ButtonSelectFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSelectFile.Image = CType(resources.GetObject("ButtonSelectFile.Image"), System.Drawing.Image)
        Me.ButtonSelectFile.Location = New System.Drawing.Point(449, 103)
        Me.ButtonSelectFile.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonSelectFile.Name = "ButtonSelectFile"
        Me.ButtonSelectFile.Size = New System.Drawing.Size(25, 22)
        Me.ButtonSelectFile.TabIndex = 10
        Me.ToolTipImport.SetToolTip(Me.ButtonSelectFile, "Sélection d'un fichier sur le disque dur")
        Me.ButtonSelectFile.UseVisualStyleBackColor = True
        '
        'LabelNbRecord
        '
        Me.LabelNbRecord.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelNbRecord.AutoSize = True
        Me.LabelNbRecord.BackColor = System.Drawing.Color.Transparent
        Me.LabelNbRecord.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNbRecord.Location = New System.Drawing.Point(486, 134)
        Me.LabelNbRecord.Name = "LabelNbRecord"
        Me.LabelNbRecord.Size = New System.Drawing.Size(13, 13)
        Me.LabelNbRecord.TabIndex = 18
        Me.LabelNbRecord.Text = "0"
        Me.LabelNbRecord.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipImport.SetToolTip(Me.LabelNbRecord, "Nombre d'enregistrements reconnus dans le fichier Source")
        Me.LabelNbRecord.Visible = False
        '
        'DataGridImport
        '
        Me.DataGridImport.AllowUserToAddRows = False
        Me.DataGridImport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridImport.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridImport.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridImport.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridImport.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridImport.Location = New System.Drawing.Point(10, 151)
        Me.DataGridImport.Margin = New System.Windows.Forms.Padding(2)
        Me.DataGridImport.Name = "DataGridImport"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridImport.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridImport.RowTemplate.Height = 24
        Me.DataGridImport.Size = New System.Drawing.Size(496, 111)
        Me.DataGridImport.TabIndex = 15
        '
        'LabelTableControl
        '
        Me.LabelTableControl.AutoEllipsis = True
        Me.LabelTableControl.AutoSize = True
        Me.LabelTableControl.BackColor = System.Drawing.Color.Transparent
        Me.LabelTableControl.Location = New System.Drawing.Point(10, 133)
        Me.LabelTableControl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelTableControl.Name = "LabelTableControl"
        Me.LabelTableControl.Size = New System.Drawing.Size(334, 13)
        Me.LabelTableControl.TabIndex = 17
        Me.LabelTableControl.Text = "Tableau de contrôle de bonne lecture du contenu du Fichier Source :"
        '
        'LabelSourceFile
        '
        Me.LabelSourceFile.AutoSize = True
        Me.LabelSourceFile.BackColor = System.Drawing.Color.Transparent
        Me.LabelSourceFile.Location = New System.Drawing.Point(10, 87)
        Me.LabelSourceFile.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelSourceFile.Name = "LabelSourceFile"
        Me.LabelSourceFile.Size = New System.Drawing.Size(194, 13)
        Me.LabelSourceFile.TabIndex = 8
        Me.LabelSourceFile.Text = "Fichier Source des données à importer :"
        Me.LabelSourceFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelFileSize
        '
        Me.LabelFileSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelFileSize.AutoSize = True
        Me.LabelFileSize.BackColor = System.Drawing.Color.Transparent
        Me.LabelFileSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFileSize.Location = New System.Drawing.Point(416, 87)
        Me.LabelFileSize.Name = "LabelFileSize"
        Me.LabelFileSize.Size = New System.Drawing.Size(29, 13)
        Me.LabelFileSize.TabIndex = 16
        Me.LabelFileSize.Text = "0 Ko"
        Me.LabelFileSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipImport.SetToolTip(Me.LabelFileSize, "Information sur le fichier source")
        Me.LabelFileSize.Visible = False
        '
        'CheckBoxMultiLine
        '
        Me.CheckBoxMultiLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxMultiLine.AutoEllipsis = True
        Me.CheckBoxMultiLine.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxMultiLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxMultiLine.Location = New System.Drawing.Point(14, 59)
        Me.CheckBoxMultiLine.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBoxMultiLine.Name = "CheckBoxMultiLine"
        Me.CheckBoxMultiLine.Size = New System.Drawing.Size(492, 17)
        Me.CheckBoxMultiLine.TabIndex = 14
        Me.CheckBoxMultiLine.Text = "Certains champs sont en multi-lignes et encadrés par des double-quotes"
        Me.CheckBoxMultiLine.UseVisualStyleBackColor = False
        '
        'LabelSeparatedChar
        '
        Me.LabelSeparatedChar.AutoEllipsis = True
        Me.LabelSeparatedChar.BackColor = System.Drawing.Color.Transparent
        Me.LabelSeparatedChar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSeparatedChar.Location = New System.Drawing.Point(11, 10)
        Me.LabelSeparatedChar.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelSeparatedChar.Name = "LabelSeparatedChar"
        Me.LabelSeparatedChar.Size = New System.Drawing.Size(236, 15)
        Me.LabelSeparatedChar.TabIndex = 9
        Me.LabelSeparatedChar.Text = "Caractère de séparation des enregistrements :"
        Me.LabelSeparatedChar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextCSVvalue
        '
        Me.TextCSVvalue.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextCSVvalue.Location = New System.Drawing.Point(356, 6)
        Me.TextCSVvalue.Margin = New System.Windows.Forms.Padding(2)
        Me.TextCSVvalue.MaxLength = 5
        Me.TextCSVvalue.Name = "TextCSVvalue"
        Me.TextCSVvalue.Size = New System.Drawing.Size(24, 23)
        Me.TextCSVvalue.TabIndex = 0
        Me.TextCSVvalue.Text = ";"
        Me.TextCSVvalue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTipImport.SetToolTip(Me.TextCSVvalue, "Caractère de séparation à utiliser")
        '
        'RadioButtonTSV
        '
        Me.RadioButtonTSV.AutoSize = True
        Me.RadioButtonTSV.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonTSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonTSV.Location = New System.Drawing.Point(252, 9)
        Me.RadioButtonTSV.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtonTSV.Name = "RadioButtonTSV"
        Me.RadioButtonTSV.Size = New System.Drawing.Size(46, 17)
        Me.RadioButtonTSV.TabIndex = 10
        Me.RadioButtonTSV.Text = "TSV"
        Me.ToolTipImport.SetToolTip(Me.RadioButtonTSV, "Tabulated Separated Value")
        Me.RadioButtonTSV.UseVisualStyleBackColor = False
        '
        'CheckBoxHeader
        '
        Me.CheckBoxHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxHeader.AutoEllipsis = True
        Me.CheckBoxHeader.BackColor = System.Drawing.Color.Transparent
        Me.CheckBoxHeader.Checked = True
        Me.CheckBoxHeader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxHeader.Location = New System.Drawing.Point(14, 37)
        Me.CheckBoxHeader.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBoxHeader.Name = "CheckBoxHeader"
        Me.CheckBoxHeader.Size = New System.Drawing.Size(492, 17)
        Me.CheckBoxHeader.TabIndex = 13
        Me.CheckBoxHeader.Text = "La première ligne contient un Entête de désignation des champs"
        Me.CheckBoxHeader.UseVisualStyleBackColor = False
        '
        'RadioButtonCSV
        '
        Me.RadioButtonCSV.AutoSize = True
        Me.RadioButtonCSV.BackColor = System.Drawing.Color.Transparent
        Me.RadioButtonCSV.Checked = True
        Me.RadioButtonCSV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButtonCSV.Location = New System.Drawing.Point(307, 9)
        Me.RadioButtonCSV.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtonCSV.Name = "RadioButtonCSV"
        Me.RadioButtonCSV.Size = New System.Drawing.Size(46, 17)
        Me.RadioButtonCSV.TabIndex = 11
        Me.RadioButtonCSV.TabStop = True
        Me.RadioButtonCSV.Text = "CSV"
        Me.ToolTipImport.SetToolTip(Me.RadioButtonCSV, "Comma Separated Value")
        Me.RadioButtonCSV.UseVisualStyleBackColor = False
        '
        'TabPageAssociation
        '
        Me.TabPageAssociation.BackColor = System.Drawing.Color.Transparent
        Me.TabPageAssociation.Controls.Add(Me.SplitContainerFieldPage)
        Me.TabPageAssociation.ImageKey = "step2"
        Me.TabPageAssociation.Location = New System.Drawing.Point(4, 26)
        Me.TabPageAssociation.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageAssociation.Name = "TabPageAssociation"
        Me.TabPageAssociation.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPageAssociation.Size = New System.Drawing.Size(516, 270)
        Me.TabPageAssociation.TabIndex = 1
        Me.TabPageAssociation.Text = "Association"
        Me.ToolTipImport.SetToolTip(Me.TabPageAssociation, "Association des Champs Source et Destination")
        '
        'SplitContainerFieldPage
        '
        Me.SplitContainerFieldPage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainerFieldPage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerFieldPage.Location = New System.Drawing.Point(2, 2)
        Me.SplitContainerFieldPage.Margin = New System.Windows.Forms.Padding(2)
        Me.SplitContainerFieldPage.Name = "SplitContainerFieldPage"
        '
        'SplitContainerFieldPage.Panel1
        '
        Me.SplitContainerFieldPage.Panel1.Controls.Add(Me.ListHeaderSource)
        Me.SplitContainerFieldPage.Panel1MinSize = 100
        '
        'SplitContainerFieldPage.Panel2
        '
        Me.SplitContainerFieldPage.Panel2.Controls.Add(Me.ListFieldDestination)
        Me.SplitContainerFieldPage.Panel2.Controls.Add(Me.PanelCommandFieldPage)
        Me.SplitContainerFieldPage.Panel2.Controls.Add(Me.ToolBarAssociation)
        Me.SplitContainerFieldPage.Panel2MinSize = 100
        Me.SplitContainerFieldPage.Size = New System.Drawing.Size(512, 266)
        Me.SplitContainerFieldPage.SplitterDistance = 168
        Me.SplitContainerFieldPage.SplitterWidth = 11
        Me.SplitContainerFieldPage.TabIndex = 0
        '
        'ListHeaderSource
        '
        Me.ListHeaderSource.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListHeaderSource.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderSource})
        Me.ListHeaderSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListHeaderSource.FullRowSelect = True
        Me.ListHeaderSource.GridLines = True
        Me.ListHeaderSource.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListHeaderSource.HideSelection = False
        Me.ListHeaderSource.Location = New System.Drawing.Point(0, 0)
        Me.ListHeaderSource.Margin = New System.Windows.Forms.Padding(2)
        Me.ListHeaderSource.Name = "ListHeaderSource"
        Me.ListHeaderSource.Size = New System.Drawing.Size(164, 262)
        Me.ListHeaderSource.TabIndex = 2
        Me.ListHeaderSource.UseCompatibleStateImageBehavior = False
        Me.ListHeaderSource.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderSource
        '
        Me.ColumnHeaderSource.Text = "Source"
        Me.ColumnHeaderSource.Width = 140
        '
        'ListFieldDestination
        '
        Me.ListFieldDestination.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderDestination, Me.ColumnHeaderAssociated})
        Me.ListFieldDestination.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListFieldDestination.FullRowSelect = True
        Me.ListFieldDestination.GridLines = True
        Me.ListFieldDestination.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListFieldDestination.HideSelection = False
        Me.ListFieldDestination.Location = New System.Drawing.Point(36, 25)
        Me.ListFieldDestination.Margin = New System.Windows.Forms.Padding(2)
        Me.ListFieldDestination.Name = "ListFieldDestination"
        Me.ListFieldDestination.Size = New System.Drawing.Size(293, 237)
        Me.ListFieldDestination.TabIndex = 1
        Me.ListFieldDestination.UseCompatibleStateImageBehavior = False
        Me.ListFieldDestination.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderDestination
        '
        Me.ColumnHeaderDestination.Text = "Destination"
        Me.ColumnHeaderDestination.Width = 120
        '
        'ColumnHeaderAssociated
        '
        Me.ColumnHeaderAssociated.Text = "Association"
        Me.ColumnHeaderAssociated.Width = 130
        '
        'PanelCommandFieldPage
        '
        Me.PanelCommandFieldPage.Controls.Add(Me.ButtonAssociatedAuto)
        Me.PanelCommandFieldPage.Controls.Add(Me.ButtonUnassociatedAll)
        Me.PanelCommandFieldPage.Controls.Add(Me.ButtonUnassociatedIt)
        Me.PanelCommandFieldPage.Controls.Add(Me.ButtonAssociatedItMore)
        Me.PanelCommandFieldPage.Controls.Add(Me.ButtonAssociatedAll)
        Me.PanelCommandFieldPage.Controls.Add(Me.ButtonAssociatedIt)
        Me.PanelCommandFieldPage.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelCommandFieldPage.Location = New System.Drawing.Point(0, 25)
        Me.PanelCommandFieldPage.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelCommandFieldPage.Name = "PanelCommandFieldPage"
        Me.PanelCommandFieldPage.Size = New System.Drawing.Size(36, 237)
        Me.PanelCommandFieldPage.TabIndex = 0
        '
        'ButtonAssociatedAuto
        '
        Me.ButtonAssociatedAuto.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonAssociatedAuto.FlatAppearance.BorderSize = 0
        Me.ButtonAssociatedAuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAssociatedAuto.Image = My.Resources.Resources.Sync
        Me.ButtonAssociatedAuto.Location = New System.Drawing.Point(0, 90)
        Me.ButtonAssociatedAuto.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonAssociatedAuto.Name = "ButtonAssociatedAuto"
        Me.ButtonAssociatedAuto.Size = New System.Drawing.Size(36, 29)
        Me.ButtonAssociatedAuto.TabIndex = 9
        Me.ToolTipImport.SetToolTip(Me.ButtonAssociatedAuto, "Essai d'association automatique sur les destinations vides !")
        Me.ButtonAssociatedAuto.UseVisualStyleBackColor = True
        '
        'ButtonUnassociatedAll
        '
        Me.ButtonUnassociatedAll.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonUnassociatedAll.FlatAppearance.BorderSize = 0
        Me.ButtonUnassociatedAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonUnassociatedAll.Image = My.Resources.Resources.LeftYellowPlus
        Me.ButtonUnassociatedAll.Location = New System.Drawing.Point(0, 177)
        Me.ButtonUnassociatedAll.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonUnassociatedAll.Name = "ButtonUnassociatedAll"
        Me.ButtonUnassociatedAll.Size = New System.Drawing.Size(36, 30)
        Me.ButtonUnassociatedAll.TabIndex = 8
        Me.ToolTipImport.SetToolTip(Me.ButtonUnassociatedAll, "Supprime toutes les Associations des champs Destination")
        Me.ButtonUnassociatedAll.UseVisualStyleBackColor = True
        '
        'ButtonUnassociatedIt
        '
        Me.ButtonUnassociatedIt.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonUnassociatedIt.FlatAppearance.BorderSize = 0
        Me.ButtonUnassociatedIt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonUnassociatedIt.Image = My.Resources.Resources.LeftYellow
        Me.ButtonUnassociatedIt.Location = New System.Drawing.Point(0, 207)
        Me.ButtonUnassociatedIt.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonUnassociatedIt.Name = "ButtonUnassociatedIt"
        Me.ButtonUnassociatedIt.Size = New System.Drawing.Size(36, 30)
        Me.ButtonUnassociatedIt.TabIndex = 7
        Me.ToolTipImport.SetToolTip(Me.ButtonUnassociatedIt, "Supprime l'Association des champs sélectionnés de la liste Destination")
        Me.ButtonUnassociatedIt.UseVisualStyleBackColor = True
        '
        'ButtonAssociatedItMore
        '
        Me.ButtonAssociatedItMore.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonAssociatedItMore.FlatAppearance.BorderSize = 0
        Me.ButtonAssociatedItMore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAssociatedItMore.Image = My.Resources.Resources.RightGreenDouble
        Me.ButtonAssociatedItMore.Location = New System.Drawing.Point(0, 60)
        Me.ButtonAssociatedItMore.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonAssociatedItMore.Name = "ButtonAssociatedItMore"
        Me.ButtonAssociatedItMore.Size = New System.Drawing.Size(36, 30)
        Me.ButtonAssociatedItMore.TabIndex = 3
        Me.ToolTipImport.SetToolTip(Me.ButtonAssociatedItMore, "Association du champ sélectionné Source au champ sélectionné Destination sans sup" & _
                "primer l'Association existante")
        Me.ButtonAssociatedItMore.UseVisualStyleBackColor = True
        '
        'ButtonAssociatedAll
        '
        Me.ButtonAssociatedAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonAssociatedAll.FlatAppearance.BorderSize = 0
        Me.ButtonAssociatedAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAssociatedAll.Image = My.Resources.Resources.RightGreenPlus
        Me.ButtonAssociatedAll.Location = New System.Drawing.Point(0, 30)
        Me.ButtonAssociatedAll.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonAssociatedAll.Name = "ButtonAssociatedAll"
        Me.ButtonAssociatedAll.Size = New System.Drawing.Size(36, 30)
        Me.ButtonAssociatedAll.TabIndex = 2
        Me.ToolTipImport.SetToolTip(Me.ButtonAssociatedAll, "Association automatique de tous les champs Source aux champs Destinations")
        Me.ButtonAssociatedAll.UseVisualStyleBackColor = True
        '
        'ButtonAssociatedIt
        '
        Me.ButtonAssociatedIt.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonAssociatedIt.FlatAppearance.BorderSize = 0
        Me.ButtonAssociatedIt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonAssociatedIt.Image = My.Resources.Resources.RightGreen
        Me.ButtonAssociatedIt.Location = New System.Drawing.Point(0, 0)
        Me.ButtonAssociatedIt.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonAssociatedIt.Name = "ButtonAssociatedIt"
        Me.ButtonAssociatedIt.Size = New System.Drawing.Size(36, 30)
        Me.ButtonAssociatedIt.TabIndex = 1
        Me.ToolTipImport.SetToolTip(Me.ButtonAssociatedIt, "Association du champ sélectionné Source au champ sélectionné Destination")
        Me.ButtonAssociatedIt.UseVisualStyleBackColor = True
        '
        'ToolBarAssociation
        '
        Me.ToolBarAssociation.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolBarAssociation.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolButtonOpenAssociation, Me.ToolButtonSaveAssociation, Me.ToolButtonInitAssociation})
        Me.ToolBarAssociation.Location = New System.Drawing.Point(0, 0)
        Me.ToolBarAssociation.Name = "ToolBarAssociation"
        Me.ToolBarAssociation.Size = New System.Drawing.Size(329, 25)
        Me.ToolBarAssociation.TabIndex = 2
        Me.ToolTipImport.SetToolTip(Me.ToolBarAssociation, "Barre d'icones Etape 2")
        '
        'ToolButtonOpenAssociation
        '
        Me.ToolButtonOpenAssociation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonOpenAssociation.Image = CType(resources.GetObject("ToolButtonOpenAssociation.Image"), System.Drawing.Image)
        Me.ToolButtonOpenAssociation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonOpenAssociation.Name = "ToolButtonOpenAssociation"
        Me.ToolButtonOpenAssociation.Size = New System.Drawing.Size(23, 22)
        Me.ToolButtonOpenAssociation.Text = "Charger"
        Me.ToolButtonOpenAssociation.ToolTipText = "Ouvre un fichier de configuration d'Associations"
        '
        'ToolButtonSaveAssociation
        '
        Me.ToolButtonSaveAssociation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonSaveAssociation.Image = CType(resources.GetObject("ToolButtonSaveAssociation.Image"), System.Drawing.Image)
        Me.ToolButtonSaveAssociation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonSaveAssociation.Name = "ToolButtonSaveAssociation"
        Me.ToolButtonSaveAssociation.Size = New System.Drawing.Size(23, 22)
        Me.ToolButtonSaveAssociation.Text = "Sauver"
        Me.ToolButtonSaveAssociation.ToolTipText = "Enregistre dans un fichier de configuration les Associations"
        '
        'ToolButtonInitAssociation
        '
        Me.ToolButtonInitAssociation.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolButtonInitAssociation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonInitAssociation.Image = CType(resources.GetObject("ToolButtonInitAssociation.Image"), System.Drawing.Image)
        Me.ToolButtonInitAssociation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonInitAssociation.Name = "ToolButtonInitAssociation"
        Me.ToolButtonInitAssociation.Size = New System.Drawing.Size(23, 22)
        Me.ToolButtonInitAssociation.Text = "Initialiser"
        Me.ToolButtonInitAssociation.ToolTipText = "Initialisation à nul du tableau des Associations"
        '
        'TabPageResult
        '
        Me.TabPageResult.Controls.Add(Me.LabelNbResult)
        Me.TabPageResult.Controls.Add(Me.LabelInfoResult)
        Me.TabPageResult.Controls.Add(Me.DataGridResult)
        Me.TabPageResult.ImageKey = "step3"
        Me.TabPageResult.Location = New System.Drawing.Point(4, 26)
        Me.TabPageResult.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageResult.Name = "TabPageResult"
        Me.TabPageResult.Size = New System.Drawing.Size(516, 270)
        Me.TabPageResult.TabIndex = 2
        Me.TabPageResult.Text = "Importation"
        Me.ToolTipImport.SetToolTip(Me.TabPageResult, "Contrôle et Validation avant Importation")
        '
        'LabelNbResult
        '
        Me.LabelNbResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelNbResult.AutoEllipsis = True
        Me.LabelNbResult.BackColor = System.Drawing.Color.Transparent
        Me.LabelNbResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNbResult.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelNbResult.Location = New System.Drawing.Point(474, 5)
        Me.LabelNbResult.Name = "LabelNbResult"
        Me.LabelNbResult.Size = New System.Drawing.Size(35, 20)
        Me.LabelNbResult.TabIndex = 19
        Me.LabelNbResult.Text = "0"
        Me.LabelNbResult.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipImport.SetToolTip(Me.LabelNbResult, "Nombre d'enregitrements associés à importer")
        '
        'LabelInfoResult
        '
        Me.LabelInfoResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfoResult.AutoEllipsis = True
        Me.LabelInfoResult.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoResult.Location = New System.Drawing.Point(2, 5)
        Me.LabelInfoResult.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelInfoResult.Name = "LabelInfoResult"
        Me.LabelInfoResult.Size = New System.Drawing.Size(467, 20)
        Me.LabelInfoResult.TabIndex = 17
        Me.LabelInfoResult.Text = "Tableau du résultat des associations, vous pouvez contrôler et supprimer des ligne" & _
            "s, puis validez."
        Me.LabelInfoResult.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataGridResult
        '
        Me.DataGridResult.AllowUserToAddRows = False
        Me.DataGridResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridResult.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridResult.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridResult.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridResult.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridResult.Location = New System.Drawing.Point(9, 29)
        Me.DataGridResult.Margin = New System.Windows.Forms.Padding(2)
        Me.DataGridResult.Name = "DataGridResult"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridResult.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridResult.RowTemplate.Height = 24
        Me.DataGridResult.Size = New System.Drawing.Size(500, 233)
        Me.DataGridResult.TabIndex = 16
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonHelp.AutoSize = True
        Me.ButtonHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonHelp.Image = My.Resources.Resources.Help
        Me.ButtonHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHelp.Location = New System.Drawing.Point(10, 355)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(90, 30)
        Me.ButtonHelp.TabIndex = 12
        Me.ButtonHelp.Text = "Aide"
        Me.ButtonHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipImport.SetToolTip(Me.ButtonHelp, "Affiche l'aide dédiée à cet écran")
        Me.ButtonHelp.Visible = False
        '
        'ButtonPrevious
        '
        Me.ButtonPrevious.Dock = System.Windows.Forms.DockStyle.Left
        Me.ButtonPrevious.Enabled = False
        Me.ButtonPrevious.FlatAppearance.BorderSize = 0
        Me.ButtonPrevious.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonPrevious.ImageKey = "PreviousPlus"
        Me.ButtonPrevious.ImageList = Me.ImageListTabPage
        Me.ButtonPrevious.Location = New System.Drawing.Point(32, 0)
        Me.ButtonPrevious.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonPrevious.Name = "ButtonPrevious"
        Me.ButtonPrevious.Size = New System.Drawing.Size(34, 28)
        Me.ButtonPrevious.TabIndex = 9
        Me.ToolTipImport.SetToolTip(Me.ButtonPrevious, "Revenir à l'étape précédente...")
        Me.ButtonPrevious.UseVisualStyleBackColor = True
        '
        'ButtonNext
        '
        Me.ButtonNext.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonNext.Enabled = False
        Me.ButtonNext.FlatAppearance.BorderSize = 0
        Me.ButtonNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonNext.ImageKey = "NextPlus"
        Me.ButtonNext.ImageList = Me.ImageListTabPage
        Me.ButtonNext.Location = New System.Drawing.Point(457, 0)
        Me.ButtonNext.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonNext.Name = "ButtonNext"
        Me.ButtonNext.Size = New System.Drawing.Size(34, 28)
        Me.ButtonNext.TabIndex = 8
        Me.ToolTipImport.SetToolTip(Me.ButtonNext, "Aller à l'étape suivante...")
        Me.ButtonNext.UseVisualStyleBackColor = True
        '
        'PictureStepNext
        '
        Me.PictureStepNext.Dock = System.Windows.Forms.DockStyle.Right
        Me.PictureStepNext.Image = CType(resources.GetObject("PictureStepNext.Image"), System.Drawing.Image)
        Me.PictureStepNext.Location = New System.Drawing.Point(491, 0)
        Me.PictureStepNext.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureStepNext.Name = "PictureStepNext"
        Me.PictureStepNext.Size = New System.Drawing.Size(32, 28)
        Me.PictureStepNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureStepNext.TabIndex = 12
        Me.PictureStepNext.TabStop = False
        Me.ToolTipImport.SetToolTip(Me.PictureStepNext, "Numéro de l'étape suivante")
        '
        'PictureStepPrevious
        '
        Me.PictureStepPrevious.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureStepPrevious.Image = CType(resources.GetObject("PictureStepPrevious.Image"), System.Drawing.Image)
        Me.PictureStepPrevious.Location = New System.Drawing.Point(0, 0)
        Me.PictureStepPrevious.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureStepPrevious.Name = "PictureStepPrevious"
        Me.PictureStepPrevious.Size = New System.Drawing.Size(32, 28)
        Me.PictureStepPrevious.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureStepPrevious.TabIndex = 10
        Me.PictureStepPrevious.TabStop = False
        Me.ToolTipImport.SetToolTip(Me.PictureStepPrevious, "Numéro de l'étape précédente")
        '
        'TabControlImport
        '
        Me.TabControlImport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlImport.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.TabControlImport.Controls.Add(Me.TabPageSource)
        Me.TabControlImport.Controls.Add(Me.TabPageAssociation)
        Me.TabControlImport.Controls.Add(Me.TabPageResult)
        Me.TabControlImport.ImageList = Me.ImageListTabPage
        Me.TabControlImport.Location = New System.Drawing.Point(9, 10)
        Me.TabControlImport.Margin = New System.Windows.Forms.Padding(2)
        Me.TabControlImport.Name = "TabControlImport"
        Me.TabControlImport.SelectedIndex = 0
        Me.TabControlImport.ShowToolTips = True
        Me.TabControlImport.Size = New System.Drawing.Size(524, 300)
        Me.TabControlImport.TabIndex = 7
        '
        'PanelStepNextPrevious
        '
        Me.PanelStepNextPrevious.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelStepNextPrevious.BackColor = System.Drawing.SystemColors.Window
        Me.PanelStepNextPrevious.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelStepNextPrevious.Controls.Add(Me.LabelStepInformation)
        Me.PanelStepNextPrevious.Controls.Add(Me.ButtonPrevious)
        Me.PanelStepNextPrevious.Controls.Add(Me.ButtonNext)
        Me.PanelStepNextPrevious.Controls.Add(Me.PictureStepNext)
        Me.PanelStepNextPrevious.Controls.Add(Me.PictureStepPrevious)
        Me.PanelStepNextPrevious.Location = New System.Drawing.Point(9, 311)
        Me.PanelStepNextPrevious.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelStepNextPrevious.Name = "PanelStepNextPrevious"
        Me.PanelStepNextPrevious.Size = New System.Drawing.Size(525, 30)
        Me.PanelStepNextPrevious.TabIndex = 11
        '
        'LabelStepInformation
        '
        Me.LabelStepInformation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelStepInformation.AutoEllipsis = True
        Me.LabelStepInformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelStepInformation.Location = New System.Drawing.Point(74, 1)
        Me.LabelStepInformation.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelStepInformation.Name = "LabelStepInformation"
        Me.LabelStepInformation.Size = New System.Drawing.Size(374, 27)
        Me.LabelStepInformation.TabIndex = 12
        Me.LabelStepInformation.Text = "Information"
        Me.LabelStepInformation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImportCSVDialog
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(538, 393)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.PanelStepNextPrevious)
        Me.Controls.Add(Me.TabControlImport)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(399, 299)
        Me.Name = "ImportCSVDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Assistant d'importation de données ASCII : CSV ou TSV"
        Me.LayoutCommand.ResumeLayout(False)
        Me.LayoutCommand.PerformLayout()
        Me.TabPageSource.ResumeLayout(False)
        Me.TabPageSource.PerformLayout()
        CType(Me.DataGridImport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageAssociation.ResumeLayout(False)
        Me.SplitContainerFieldPage.Panel1.ResumeLayout(False)
        Me.SplitContainerFieldPage.Panel2.ResumeLayout(False)
        Me.SplitContainerFieldPage.Panel2.PerformLayout()
        CType(Me.SplitContainerFieldPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerFieldPage.ResumeLayout(False)
        Me.PanelCommandFieldPage.ResumeLayout(False)
        Me.ToolBarAssociation.ResumeLayout(False)
        Me.ToolBarAssociation.PerformLayout()
        Me.TabPageResult.ResumeLayout(False)
        CType(Me.DataGridResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureStepNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureStepPrevious, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlImport.ResumeLayout(False)
        Me.PanelStepNextPrevious.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As TableLayoutPanel
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ImageListTabPage As System.Windows.Forms.ImageList
    Friend WithEvents ButtonSelectFile As System.Windows.Forms.Button
    Friend WithEvents TextSourceFile As System.Windows.Forms.TextBox
    Friend WithEvents LabelSourceFile As Label
    Friend WithEvents LabelSeparatedChar As Label
    Friend WithEvents RadioButtonTSV As RadioButton
    Friend WithEvents ToolTipImport As ToolTip
    Friend WithEvents RadioButtonCSV As RadioButton
    Friend WithEvents TextCSVvalue As TextBox
    Friend WithEvents CheckBoxHeader As CheckBox
    Friend WithEvents CheckBoxMultiLine As CheckBox
    Friend WithEvents DataGridImport As DataGridView
    Friend WithEvents LabelFileSize As Label
    Friend WithEvents LabelTableControl As Label
    Friend WithEvents LabelNbRecord As Label
    Friend WithEvents SplitContainerFieldPage As SplitContainer
    Friend WithEvents PanelCommandFieldPage As Panel
    Friend WithEvents ListFieldDestination As ListView
    Friend WithEvents ButtonAssociatedIt As System.Windows.Forms.Button
    Friend WithEvents ButtonAssociatedAll As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderDestination As ColumnHeader
    Friend WithEvents ColumnHeaderAssociated As ColumnHeader
    Friend WithEvents ListHeaderSource As ListView
    Friend WithEvents ColumnHeaderSource As ColumnHeader
    Friend WithEvents ButtonAssociatedItMore As Button
    Friend WithEvents ButtonUnassociatedAll As Button
    Friend WithEvents ButtonUnassociatedIt As Button
    Friend WithEvents DataGridResult As DataGridView
    Friend WithEvents ToolBarAssociation As ToolStrip
    Friend WithEvents ToolButtonOpenAssociation As ToolStripButton
    Friend WithEvents ToolButtonSaveAssociation As ToolStripButton
    Friend WithEvents ToolButtonInitAssociation As ToolStripButton
    Friend WithEvents TabControlImport As ControlTabLess.TabLessControl
    Friend WithEvents TabPageSource As System.Windows.Forms.TabPage
    Friend WithEvents TabPageAssociation As System.Windows.Forms.TabPage
    Friend WithEvents TabPageResult As System.Windows.Forms.TabPage
    Friend WithEvents ButtonNext As System.Windows.Forms.Button
    Friend WithEvents ButtonPrevious As System.Windows.Forms.Button
    Friend WithEvents PictureStepPrevious As PictureBox
    Friend WithEvents PanelStepNextPrevious As Panel
    Friend WithEvents LabelStepInformation As Label
    Friend WithEvents PictureStepNext As PictureBox
    Friend WithEvents LabelInfoResult As Label
    Friend WithEvents LabelNbResult As Label
    Friend WithEvents ButtonAssociatedAuto As Button
    Friend WithEvents ButtonReloadingFile As Button
    Friend WithEvents LabelSeparatorExample As Label
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
End Class
