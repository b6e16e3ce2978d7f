<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportOptionDialog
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportOptionDialog))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.TextCSVvalue = New System.Windows.Forms.TextBox
        Me.ButtonSelectFile = New System.Windows.Forms.Button
        Me.LabelFileSize = New System.Windows.Forms.Label
        Me.CheckBoxMultiLine = New System.Windows.Forms.CheckBox
        Me.CheckBoxHeader = New System.Windows.Forms.CheckBox
        Me.RadioButtonCSV = New System.Windows.Forms.RadioButton
        Me.RadioButtonTSV = New System.Windows.Forms.RadioButton
        Me.LabelSeparatedChar = New System.Windows.Forms.Label
        Me.TextSourceFile = New System.Windows.Forms.TextBox
        Me.LabelSourceFile = New System.Windows.Forms.Label
        Me.PictureImportOption = New System.Windows.Forms.PictureBox
        Me.LayoutCommand.SuspendLayout()
        CType(Me.PictureImportOption, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.LayoutCommand.Location = New System.Drawing.Point(301, 169)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 6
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
        Me.TextCSVvalue.Location = New System.Drawing.Point(217, 37)
        Me.TextCSVvalue.Margin = New System.Windows.Forms.Padding(2)
        Me.TextCSVvalue.MaxLength = 5
        Me.TextCSVvalue.Name = "TextCSVvalue"
        Me.TextCSVvalue.Size = New System.Drawing.Size(24, 23)
        Me.TextCSVvalue.TabIndex = 0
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
        Me.ButtonSelectFile.Location = New System.Drawing.Point(475, 141)
        Me.ButtonSelectFile.Margin = New System.Windows.Forms.Padding(2)
        Me.ButtonSelectFile.Name = "ButtonSelectFile"
        Me.ButtonSelectFile.Size = New System.Drawing.Size(19, 20)
        Me.ButtonSelectFile.TabIndex = 21
        Me.ToolTipLanguage.SetToolTip(Me.ButtonSelectFile, "Permet de sélectionner le fichier à importer")
        Me.ButtonSelectFile.UseVisualStyleBackColor = True
        '
        'LabelFileSize
        '
        Me.LabelFileSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelFileSize.AutoSize = True
        Me.LabelFileSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelFileSize.Location = New System.Drawing.Point(443, 126)
        Me.LabelFileSize.Name = "LabelFileSize"
        Me.LabelFileSize.Size = New System.Drawing.Size(29, 13)
        Me.LabelFileSize.TabIndex = 26
        Me.LabelFileSize.Text = "0 Ko"
        Me.LabelFileSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CheckBoxMultiLine
        '
        Me.CheckBoxMultiLine.AutoSize = True
        Me.CheckBoxMultiLine.Location = New System.Drawing.Point(11, 93)
        Me.CheckBoxMultiLine.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBoxMultiLine.Name = "CheckBoxMultiLine"
        Me.CheckBoxMultiLine.Size = New System.Drawing.Size(363, 17)
        Me.CheckBoxMultiLine.TabIndex = 25
        Me.CheckBoxMultiLine.Text = "Certains champs sont en multi-lignes et encadrés par des double-quotes"
        Me.CheckBoxMultiLine.UseVisualStyleBackColor = True
        '
        'CheckBoxHeader
        '
        Me.CheckBoxHeader.AutoSize = True
        Me.CheckBoxHeader.Checked = True
        Me.CheckBoxHeader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxHeader.Location = New System.Drawing.Point(11, 72)
        Me.CheckBoxHeader.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBoxHeader.Name = "CheckBoxHeader"
        Me.CheckBoxHeader.Size = New System.Drawing.Size(328, 17)
        Me.CheckBoxHeader.TabIndex = 24
        Me.CheckBoxHeader.Text = "La première ligne contient un Entête de désignation des champs"
        Me.CheckBoxHeader.UseVisualStyleBackColor = True
        '
        'RadioButtonCSV
        '
        Me.RadioButtonCSV.AutoSize = True
        Me.RadioButtonCSV.Checked = True
        Me.RadioButtonCSV.Location = New System.Drawing.Point(170, 39)
        Me.RadioButtonCSV.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtonCSV.Name = "RadioButtonCSV"
        Me.RadioButtonCSV.Size = New System.Drawing.Size(46, 17)
        Me.RadioButtonCSV.TabIndex = 22
        Me.RadioButtonCSV.TabStop = True
        Me.RadioButtonCSV.Text = "CSV"
        Me.RadioButtonCSV.UseVisualStyleBackColor = True
        '
        'RadioButtonTSV
        '
        Me.RadioButtonTSV.AutoSize = True
        Me.RadioButtonTSV.Location = New System.Drawing.Point(118, 39)
        Me.RadioButtonTSV.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtonTSV.Name = "RadioButtonTSV"
        Me.RadioButtonTSV.Size = New System.Drawing.Size(46, 17)
        Me.RadioButtonTSV.TabIndex = 20
        Me.RadioButtonTSV.Text = "TSV"
        Me.RadioButtonTSV.UseVisualStyleBackColor = True
        '
        'LabelSeparatedChar
        '
        Me.LabelSeparatedChar.AutoSize = True
        Me.LabelSeparatedChar.Location = New System.Drawing.Point(9, 15)
        Me.LabelSeparatedChar.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelSeparatedChar.Name = "LabelSeparatedChar"
        Me.LabelSeparatedChar.Size = New System.Drawing.Size(318, 13)
        Me.LabelSeparatedChar.TabIndex = 18
        Me.LabelSeparatedChar.Text = "Caractère de séparation des enregistrements du fichier à importer :"
        '
        'TextSourceFile
        '
        Me.TextSourceFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextSourceFile.Location = New System.Drawing.Point(23, 144)
        Me.TextSourceFile.Margin = New System.Windows.Forms.Padding(2)
        Me.TextSourceFile.Name = "TextSourceFile"
        Me.TextSourceFile.ReadOnly = True
        Me.TextSourceFile.Size = New System.Drawing.Size(448, 20)
        Me.TextSourceFile.TabIndex = 19
        '
        'LabelSourceFile
        '
        Me.LabelSourceFile.AutoSize = True
        Me.LabelSourceFile.Location = New System.Drawing.Point(9, 127)
        Me.LabelSourceFile.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LabelSourceFile.Name = "LabelSourceFile"
        Me.LabelSourceFile.Size = New System.Drawing.Size(145, 13)
        Me.LabelSourceFile.TabIndex = 17
        Me.LabelSourceFile.Text = "Fichier Source des données :"
        Me.LabelSourceFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureImportOption
        '
        Me.PictureImportOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureImportOption.Image = CType(resources.GetObject("PictureImportOption.Image"), System.Drawing.Image)
        Me.PictureImportOption.Location = New System.Drawing.Point(446, 8)
        Me.PictureImportOption.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureImportOption.Name = "PictureImportOption"
        Me.PictureImportOption.Size = New System.Drawing.Size(48, 48)
        Me.PictureImportOption.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureImportOption.TabIndex = 29
        Me.PictureImportOption.TabStop = False
        '
        'ImportOptionDialog
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(504, 212)
        Me.Controls.Add(Me.PictureImportOption)
        Me.Controls.Add(Me.LabelFileSize)
        Me.Controls.Add(Me.CheckBoxMultiLine)
        Me.Controls.Add(Me.TextCSVvalue)
        Me.Controls.Add(Me.CheckBoxHeader)
        Me.Controls.Add(Me.RadioButtonCSV)
        Me.Controls.Add(Me.RadioButtonTSV)
        Me.Controls.Add(Me.LabelSeparatedChar)
        Me.Controls.Add(Me.ButtonSelectFile)
        Me.Controls.Add(Me.TextSourceFile)
        Me.Controls.Add(Me.LabelSourceFile)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(520, 250)
        Me.Name = "ImportOptionDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import CSV ou TSV : choix du fichier ASCII et options"
        Me.LayoutCommand.ResumeLayout(False)
        Me.LayoutCommand.PerformLayout()
        CType(Me.PictureImportOption, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents LabelFileSize As System.Windows.Forms.Label
    Friend WithEvents CheckBoxMultiLine As System.Windows.Forms.CheckBox
    Friend WithEvents TextCSVvalue As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxHeader As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonCSV As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTSV As System.Windows.Forms.RadioButton
    Friend WithEvents LabelSeparatedChar As System.Windows.Forms.Label
    Friend WithEvents ButtonSelectFile As System.Windows.Forms.Button
    Friend WithEvents TextSourceFile As System.Windows.Forms.TextBox
    Friend WithEvents LabelSourceFile As System.Windows.Forms.Label
    Friend WithEvents PictureImportOption As System.Windows.Forms.PictureBox

End Class
