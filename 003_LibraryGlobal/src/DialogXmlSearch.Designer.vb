<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogXmlSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogXmlSearch))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.LabelInfoSearch = New System.Windows.Forms.Label()
        Me.TextInfoSearch = New System.Windows.Forms.TextBox()
        Me.CheckUpper = New System.Windows.Forms.CheckBox()
        Me.GroupSearch = New System.Windows.Forms.GroupBox()
        Me.CheckStopOnFirst = New System.Windows.Forms.CheckBox()
        Me.CheckWord = New System.Windows.Forms.CheckBox()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.LayoutCommand.SuspendLayout()
        Me.GroupSearch.SuspendLayout()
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
        Me.LayoutCommand.Location = New System.Drawing.Point(118, 216)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = My.Resources.Resources.Search
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(5, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "Rechercher"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Lance la recherche...")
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
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Cancel_Button, "Annule toute opération")
        '
        'LabelInfo
        '
        Me.LabelInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfo.AutoEllipsis = True
        Me.LabelInfo.Font = New System.Drawing.Font("Trebuchet MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInfo.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.LabelInfo.Location = New System.Drawing.Point(12, 9)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(296, 47)
        Me.LabelInfo.TabIndex = 12
        Me.LabelInfo.Text = "Rechercher dans la base"
        Me.LabelInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelInfoSearch
        '
        Me.LabelInfoSearch.AutoEllipsis = True
        Me.LabelInfoSearch.BackColor = System.Drawing.Color.Transparent
        Me.LabelInfoSearch.Location = New System.Drawing.Point(13, 56)
        Me.LabelInfoSearch.Name = "LabelInfoSearch"
        Me.LabelInfoSearch.Size = New System.Drawing.Size(290, 13)
        Me.LabelInfoSearch.TabIndex = 14
        Me.LabelInfoSearch.Text = "Saisissez le texte à rechercher  :"
        '
        'TextInfoSearch
        '
        Me.TextInfoSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextInfoSearch.Location = New System.Drawing.Point(16, 72)
        Me.TextInfoSearch.Name = "TextInfoSearch"
        Me.TextInfoSearch.Size = New System.Drawing.Size(287, 20)
        Me.TextInfoSearch.TabIndex = 0
        '
        'CheckUpper
        '
        Me.CheckUpper.AutoSize = True
        Me.CheckUpper.Location = New System.Drawing.Point(23, 28)
        Me.CheckUpper.Name = "CheckUpper"
        Me.CheckUpper.Size = New System.Drawing.Size(225, 17)
        Me.CheckUpper.TabIndex = 15
        Me.CheckUpper.Text = "Respecter la casse (majuscule/minuscule)"
        Me.ToolTipLanguage.SetToolTip(Me.CheckUpper, "La recherche est effectué en respectant les majuscules minuscules de la saisie")
        Me.CheckUpper.UseVisualStyleBackColor = True
        '
        'GroupSearch
        '
        Me.GroupSearch.Controls.Add(Me.CheckStopOnFirst)
        Me.GroupSearch.Controls.Add(Me.CheckWord)
        Me.GroupSearch.Controls.Add(Me.CheckUpper)
        Me.GroupSearch.Location = New System.Drawing.Point(16, 101)
        Me.GroupSearch.Name = "GroupSearch"
        Me.GroupSearch.Size = New System.Drawing.Size(289, 105)
        Me.GroupSearch.TabIndex = 16
        Me.GroupSearch.TabStop = False
        Me.GroupSearch.Text = " Options de Recherche "
        '
        'CheckStopOnFirst
        '
        Me.CheckStopOnFirst.AutoSize = True
        Me.CheckStopOnFirst.Checked = True
        Me.CheckStopOnFirst.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckStopOnFirst.Location = New System.Drawing.Point(23, 74)
        Me.CheckStopOnFirst.Name = "CheckStopOnFirst"
        Me.CheckStopOnFirst.Size = New System.Drawing.Size(244, 17)
        Me.CheckStopOnFirst.TabIndex = 17
        Me.CheckStopOnFirst.Text = "Arrêter la recherche au premier élément trouvé"
        Me.ToolTipLanguage.SetToolTip(Me.CheckStopOnFirst, "N'effectue pas de recherche au-delà du premier élément trouvé")
        Me.CheckStopOnFirst.UseVisualStyleBackColor = True
        '
        'CheckWord
        '
        Me.CheckWord.AutoSize = True
        Me.CheckWord.Location = New System.Drawing.Point(23, 51)
        Me.CheckWord.Name = "CheckWord"
        Me.CheckWord.Size = New System.Drawing.Size(73, 17)
        Me.CheckWord.TabIndex = 16
        Me.CheckWord.Text = "Mot entier"
        Me.ToolTipLanguage.SetToolTip(Me.CheckWord, "Recherche d'un texte avec un correspondance précise et unique")
        Me.CheckWord.UseVisualStyleBackColor = True
        '
        'DialogXmlSearch
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(320, 257)
        Me.Controls.Add(Me.GroupSearch)
        Me.Controls.Add(Me.LabelInfoSearch)
        Me.Controls.Add(Me.TextInfoSearch)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.LayoutCommand)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "DialogXmlSearch"
        Me.Text = "Recherche une information"
        Me.LayoutCommand.ResumeLayout(False)
        Me.GroupSearch.ResumeLayout(False)
        Me.GroupSearch.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelInfo As Label
    Friend WithEvents LabelInfoSearch As Label
    Friend WithEvents TextInfoSearch As TextBox
    Friend WithEvents CheckUpper As CheckBox
    Friend WithEvents GroupSearch As GroupBox
    Friend WithEvents CheckWord As CheckBox
    Friend WithEvents ToolTipLanguage As ToolTip
    Friend WithEvents CheckStopOnFirst As CheckBox
End Class
