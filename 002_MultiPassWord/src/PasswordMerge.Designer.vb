<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PasswordMerge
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PasswordMerge))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.DatabaseMergeFileLabel = New System.Windows.Forms.Label()
        Me.DatabaseMergeFileText = New System.Windows.Forms.TextBox()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.DatabaseMergeFileButton = New System.Windows.Forms.Button()
        Me.DatabaseMergeOptionReplace = New System.Windows.Forms.RadioButton()
        Me.DatabaseMergeOptionMergeEmpty = New System.Windows.Forms.RadioButton()
        Me.DatabaseMergeOptionErase = New System.Windows.Forms.RadioButton()
        Me.DatabaseMergeOption = New System.Windows.Forms.GroupBox()
        Me.LayoutCommand.SuspendLayout()
        Me.DatabaseMergeOption.SuspendLayout()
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
        Me.LayoutCommand.Location = New System.Drawing.Point(227, 262)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 3
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = CType(resources.GetObject("OK_Button.Image"), System.Drawing.Image)
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(5, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Fusionner"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Valide les choix et réalise l'importation")
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(105, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Ferme la fenêtre et annule l'opération d'importation")
        '
        'DatabaseMergeFileLabel
        '
        Me.DatabaseMergeFileLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseMergeFileLabel.AutoEllipsis = True
        Me.DatabaseMergeFileLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DatabaseMergeFileLabel.Location = New System.Drawing.Point(12, 9)
        Me.DatabaseMergeFileLabel.Name = "DatabaseMergeFileLabel"
        Me.DatabaseMergeFileLabel.Size = New System.Drawing.Size(416, 20)
        Me.DatabaseMergeFileLabel.TabIndex = 27
        Me.DatabaseMergeFileLabel.Text = "Fichier source de la base de mots de passe à importer :"
        Me.DatabaseMergeFileLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DatabaseMergeFileText
        '
        Me.DatabaseMergeFileText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseMergeFileText.Location = New System.Drawing.Point(15, 31)
        Me.DatabaseMergeFileText.Name = "DatabaseMergeFileText"
        Me.DatabaseMergeFileText.ReadOnly = True
        Me.DatabaseMergeFileText.Size = New System.Drawing.Size(382, 20)
        Me.DatabaseMergeFileText.TabIndex = 29
        Me.ToolTipLanguage.SetToolTip(Me.DatabaseMergeFileText, "Chemin et nom complet de la base à importer")
        '
        'DatabaseMergeFileButton
        '
        Me.DatabaseMergeFileButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseMergeFileButton.AutoSize = True
        Me.DatabaseMergeFileButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DatabaseMergeFileButton.Image = My.Resources.Resources.PasswordDB
        Me.DatabaseMergeFileButton.Location = New System.Drawing.Point(403, 29)
        Me.DatabaseMergeFileButton.Name = "DatabaseMergeFileButton"
        Me.DatabaseMergeFileButton.Size = New System.Drawing.Size(25, 24)
        Me.DatabaseMergeFileButton.TabIndex = 30
        Me.ToolTipLanguage.SetToolTip(Me.DatabaseMergeFileButton, "Ouvre une fenêtre de sélection de la base à importer")
        Me.DatabaseMergeFileButton.UseVisualStyleBackColor = True
        '
        'DatabaseMergeOptionReplace
        '
        Me.DatabaseMergeOptionReplace.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseMergeOptionReplace.Location = New System.Drawing.Point(18, 37)
        Me.DatabaseMergeOptionReplace.Name = "DatabaseMergeOptionReplace"
        Me.DatabaseMergeOptionReplace.Size = New System.Drawing.Size(382, 39)
        Me.DatabaseMergeOptionReplace.TabIndex = 31
        Me.DatabaseMergeOptionReplace.Text = "Remplacez les mots de passe existants par ceux importés"
        Me.ToolTipLanguage.SetToolTip(Me.DatabaseMergeOptionReplace, "Priorité aux données importées - suppression de la Destination")
        Me.DatabaseMergeOptionReplace.UseVisualStyleBackColor = True
        '
        'DatabaseMergeOptionMergeEmpty
        '
        Me.DatabaseMergeOptionMergeEmpty.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseMergeOptionMergeEmpty.Checked = True
        Me.DatabaseMergeOptionMergeEmpty.Location = New System.Drawing.Point(18, 82)
        Me.DatabaseMergeOptionMergeEmpty.Name = "DatabaseMergeOptionMergeEmpty"
        Me.DatabaseMergeOptionMergeEmpty.Size = New System.Drawing.Size(382, 40)
        Me.DatabaseMergeOptionMergeEmpty.TabIndex = 32
        Me.DatabaseMergeOptionMergeEmpty.TabStop = True
        Me.DatabaseMergeOptionMergeEmpty.Text = "Fusionner les valeurs des mots de passe existants avec celles importées, mais uniq" &
    "uement sur les champs vides."
        Me.ToolTipLanguage.SetToolTip(Me.DatabaseMergeOptionMergeEmpty, "Priorité aux données déjà existantes - Destination")
        Me.DatabaseMergeOptionMergeEmpty.UseVisualStyleBackColor = True
        '
        'DatabaseMergeOptionErase
        '
        Me.DatabaseMergeOptionErase.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseMergeOptionErase.Location = New System.Drawing.Point(18, 128)
        Me.DatabaseMergeOptionErase.Name = "DatabaseMergeOptionErase"
        Me.DatabaseMergeOptionErase.Size = New System.Drawing.Size(382, 40)
        Me.DatabaseMergeOptionErase.TabIndex = 33
        Me.DatabaseMergeOptionErase.Text = "Fusionner les valeurs des mots de passe existants avec celles importées, mais en " &
    "écrasant les champs de destination."
        Me.ToolTipLanguage.SetToolTip(Me.DatabaseMergeOptionErase, "Priorité aux données importées - Source")
        Me.DatabaseMergeOptionErase.UseVisualStyleBackColor = True
        '
        'DatabaseMergeOption
        '
        Me.DatabaseMergeOption.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseMergeOption.Controls.Add(Me.DatabaseMergeOptionErase)
        Me.DatabaseMergeOption.Controls.Add(Me.DatabaseMergeOptionReplace)
        Me.DatabaseMergeOption.Controls.Add(Me.DatabaseMergeOptionMergeEmpty)
        Me.DatabaseMergeOption.Location = New System.Drawing.Point(12, 70)
        Me.DatabaseMergeOption.Name = "DatabaseMergeOption"
        Me.DatabaseMergeOption.Size = New System.Drawing.Size(411, 180)
        Me.DatabaseMergeOption.TabIndex = 33
        Me.DatabaseMergeOption.TabStop = False
        Me.DatabaseMergeOption.Text = " En cas d'équivalence, c'est-à-dire un mot de passe source avec le même titre que" &
    " la destination dans une catégorie de même nom, la règle de fusion est la suiva" &
    "nte : "
        '
        'PasswordMerge
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 309)
        Me.Controls.Add(Me.DatabaseMergeOption)
        Me.Controls.Add(Me.DatabaseMergeFileLabel)
        Me.Controls.Add(Me.DatabaseMergeFileText)
        Me.Controls.Add(Me.DatabaseMergeFileButton)
        Me.Controls.Add(Me.LayoutCommand)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "PasswordMerge"
        Me.Text = "Fusion avec une autre base de mots de passe"
        Me.LayoutCommand.ResumeLayout(False)
        Me.DatabaseMergeOption.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LayoutCommand As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents DatabaseMergeFileLabel As Label
    Friend WithEvents DatabaseMergeFileText As TextBox
    Friend WithEvents DatabaseMergeFileButton As Button
    Friend WithEvents ToolTipLanguage As ToolTip
    Friend WithEvents DatabaseMergeOptionReplace As RadioButton
    Friend WithEvents DatabaseMergeOptionMergeEmpty As RadioButton
    Friend WithEvents DatabaseMergeOption As GroupBox
    Friend WithEvents DatabaseMergeOptionErase As RadioButton
End Class
