<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogListCheck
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogListCheck))
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.ListBoxChecked = New System.Windows.Forms.CheckedListBox()
        Me.ButtonSelect = New System.Windows.Forms.ToolStrip()
        Me.ButtonAllCheck = New System.Windows.Forms.ToolStripButton()
        Me.ButtonAllUnCheck = New System.Windows.Forms.ToolStripButton()
        Me.ButtonAllSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonAdd = New System.Windows.Forms.ToolStripButton()
        Me.ButtonChange = New System.Windows.Forms.ToolStripButton()
        Me.ButtonDelete = New System.Windows.Forms.ToolStripButton()
        Me.ButtonUp = New System.Windows.Forms.ToolStripButton()
        Me.ButtonUpTop = New System.Windows.Forms.ToolStripButton()
        Me.ButtonDownBottom = New System.Windows.Forms.ToolStripButton()
        Me.ButtonDown = New System.Windows.Forms.ToolStripButton()
        Me.ButtonSort = New System.Windows.Forms.ToolStrip()
        Me.CheckBoxOther = New System.Windows.Forms.CheckBox()
        Me.LayoutCommand.SuspendLayout()
        Me.ButtonSelect.SuspendLayout()
        Me.ButtonSort.SuspendLayout()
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
        Me.LayoutCommand.Location = New System.Drawing.Point(0, 305)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(306, 40)
        Me.LayoutCommand.TabIndex = 0
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonHelp.Image = My.Resources.Resources.Help
        Me.ButtonHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHelp.Location = New System.Drawing.Point(7, 5)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(90, 30)
        Me.ButtonHelp.TabIndex = 9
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
        Me.Cancel_Button.Image = My.Resources.Resources.Cancel
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(210, 5)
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
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = My.Resources.Resources.GreenTag
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(109, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Valider"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.OK_Button, "Valide les changements et ferme la fenêtre")
        '
        'LabelInfo
        '
        Me.LabelInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelInfo.Location = New System.Drawing.Point(4, 8)
        Me.LabelInfo.Name = "LabelInfo"
        Me.LabelInfo.Size = New System.Drawing.Size(294, 13)
        Me.LabelInfo.TabIndex = 4
        Me.LabelInfo.Text = "Sélectionnez au moins un élément de la liste :"
        '
        'ListBoxChecked
        '
        Me.ListBoxChecked.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBoxChecked.FormattingEnabled = True
        Me.ListBoxChecked.Location = New System.Drawing.Point(10, 25)
        Me.ListBoxChecked.Name = "ListBoxChecked"
        Me.ListBoxChecked.Size = New System.Drawing.Size(288, 214)
        Me.ListBoxChecked.TabIndex = 0
        '
        'ButtonSelect
        '
        Me.ButtonSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelect.Dock = System.Windows.Forms.DockStyle.None
        Me.ButtonSelect.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ButtonSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonAllCheck, Me.ButtonAllUnCheck, Me.ButtonAllSeparator, Me.ButtonAdd, Me.ButtonChange, Me.ButtonDelete})
        Me.ButtonSelect.Location = New System.Drawing.Point(10, 243)
        Me.ButtonSelect.Name = "ButtonSelect"
        Me.ButtonSelect.Size = New System.Drawing.Size(124, 25)
        Me.ButtonSelect.TabIndex = 8
        Me.ButtonSelect.Text = "Barre d'icones Commande"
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
        'ButtonAllSeparator
        '
        Me.ButtonAllSeparator.Name = "ButtonAllSeparator"
        Me.ButtonAllSeparator.Size = New System.Drawing.Size(6, 25)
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
        'ButtonUp
        '
        Me.ButtonUp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ButtonUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonUp.Image = CType(resources.GetObject("ButtonUp.Image"), System.Drawing.Image)
        Me.ButtonUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonUp.Name = "ButtonUp"
        Me.ButtonUp.Size = New System.Drawing.Size(23, 22)
        Me.ButtonUp.ToolTipText = "Déplace d'une position vers le haut"
        '
        'ButtonUpTop
        '
        Me.ButtonUpTop.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ButtonUpTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonUpTop.Image = CType(resources.GetObject("ButtonUpTop.Image"), System.Drawing.Image)
        Me.ButtonUpTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonUpTop.Name = "ButtonUpTop"
        Me.ButtonUpTop.Size = New System.Drawing.Size(23, 22)
        Me.ButtonUpTop.ToolTipText = "Déplace au début de la liste"
        '
        'ButtonDownBottom
        '
        Me.ButtonDownBottom.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ButtonDownBottom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonDownBottom.Image = CType(resources.GetObject("ButtonDownBottom.Image"), System.Drawing.Image)
        Me.ButtonDownBottom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonDownBottom.Name = "ButtonDownBottom"
        Me.ButtonDownBottom.Size = New System.Drawing.Size(23, 22)
        Me.ButtonDownBottom.ToolTipText = "Déplace en fin de la liste"
        '
        'ButtonDown
        '
        Me.ButtonDown.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ButtonDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonDown.Image = CType(resources.GetObject("ButtonDown.Image"), System.Drawing.Image)
        Me.ButtonDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonDown.Name = "ButtonDown"
        Me.ButtonDown.Size = New System.Drawing.Size(23, 22)
        Me.ButtonDown.ToolTipText = "Déplace d'une position vers le bas"
        '
        'ButtonSort
        '
        Me.ButtonSort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSort.Dock = System.Windows.Forms.DockStyle.None
        Me.ButtonSort.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ButtonSort.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonUp, Me.ButtonUpTop, Me.ButtonDownBottom, Me.ButtonDown})
        Me.ButtonSort.Location = New System.Drawing.Point(202, 243)
        Me.ButtonSort.Name = "ButtonSort"
        Me.ButtonSort.Size = New System.Drawing.Size(95, 25)
        Me.ButtonSort.TabIndex = 7
        Me.ButtonSort.Text = "Barre d'icones  Déplacement"
        '
        'CheckBoxOther
        '
        Me.CheckBoxOther.AutoEllipsis = True
        Me.CheckBoxOther.Location = New System.Drawing.Point(10, 277)
        Me.CheckBoxOther.Name = "CheckBoxOther"
        Me.CheckBoxOther.Size = New System.Drawing.Size(284, 18)
        Me.CheckBoxOther.TabIndex = 9
        Me.CheckBoxOther.Text = "Autre choix global..."
        Me.CheckBoxOther.UseVisualStyleBackColor = True
        Me.CheckBoxOther.Visible = False
        '
        'DialogListCheck
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(306, 345)
        Me.Controls.Add(Me.CheckBoxOther)
        Me.Controls.Add(Me.ButtonSelect)
        Me.Controls.Add(Me.ButtonSort)
        Me.Controls.Add(Me.ListBoxChecked)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.LayoutCommand)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogListCheck"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Faites vos choix par sélection"
        Me.LayoutCommand.ResumeLayout(False)
        Me.ButtonSelect.ResumeLayout(False)
        Me.ButtonSelect.PerformLayout()
        Me.ButtonSort.ResumeLayout(False)
        Me.ButtonSort.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents LabelInfo As System.Windows.Forms.Label
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents ListBoxChecked As System.Windows.Forms.CheckedListBox
    Friend WithEvents ButtonSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents ButtonAllCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonAllUnCheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonAllSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonChange As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonUpTop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonDownBottom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonSort As System.Windows.Forms.ToolStrip
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents CheckBoxOther As System.Windows.Forms.CheckBox
End Class
