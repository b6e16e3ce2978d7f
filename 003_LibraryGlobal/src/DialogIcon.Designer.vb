<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogIcon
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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogIcon))
        LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        OK_Button = New System.Windows.Forms.Button()
        Cancel_Button = New System.Windows.Forms.Button()
        ListIconView = New System.Windows.Forms.ListView()
        HeaderImage = New System.Windows.Forms.ColumnHeader()
        LabelIconSelection = New System.Windows.Forms.Label()
        ToolTipLanguage = New System.Windows.Forms.ToolTip(components)
        CheckSortIconListAZ = New System.Windows.Forms.RadioButton()
        CheckSortIconListZA = New System.Windows.Forms.RadioButton()
        CheckSortIconListNone = New System.Windows.Forms.RadioButton()
        LayoutCommand.SuspendLayout()
        SuspendLayout()
        ' 
        ' LayoutCommand
        ' 
        LayoutCommand.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        LayoutCommand.ColumnCount = 2
        LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F))
        LayoutCommand.Controls.Add(OK_Button, 0, 0)
        LayoutCommand.Controls.Add(Cancel_Button, 1, 0)
        LayoutCommand.Location = New System.Drawing.Point(273, 349)
        LayoutCommand.Name = "LayoutCommand"
        LayoutCommand.RowCount = 1
        LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F))
        LayoutCommand.Size = New System.Drawing.Size(200, 40)
        LayoutCommand.TabIndex = 1
        ' 
        ' OK_Button
        ' 
        OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        OK_Button.Enabled = False
        OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        OK_Button.Image = CType(resources.GetObject("OK_Button.Image"), System.Drawing.Image)
        OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        OK_Button.Location = New System.Drawing.Point(5, 5)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New System.Drawing.Size(90, 30)
        OK_Button.TabIndex = 0
        OK_Button.Text = "Valider"
        OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Cancel_Button.Location = New System.Drawing.Point(105, 5)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Cancel_Button.TabIndex = 1
        Cancel_Button.Text = "Annuler"
        Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' 
        ' ListIconView
        ' 
        ListIconView.Alignment = System.Windows.Forms.ListViewAlignment.SnapToGrid
        ListIconView.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        ListIconView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {HeaderImage})
        ListIconView.HideSelection = False
        ListIconView.Location = New System.Drawing.Point(15, 32)
        ListIconView.Margin = New System.Windows.Forms.Padding(20)
        ListIconView.MultiSelect = False
        ListIconView.Name = "ListIconView"
        ListIconView.ShowGroups = False
        ListIconView.Size = New System.Drawing.Size(458, 285)
        ListIconView.TabIndex = 0
        ListIconView.UseCompatibleStateImageBehavior = False
        ListIconView.View = System.Windows.Forms.View.SmallIcon
        ' 
        ' HeaderImage
        ' 
        HeaderImage.Text = "Image"
        ' 
        ' LabelIconSelection
        ' 
        LabelIconSelection.BackColor = System.Drawing.Color.Transparent
        LabelIconSelection.Dock = System.Windows.Forms.DockStyle.Top
        LabelIconSelection.Location = New System.Drawing.Point(3, 3)
        LabelIconSelection.Name = "LabelIconSelection"
        LabelIconSelection.Size = New System.Drawing.Size(482, 26)
        LabelIconSelection.TabIndex = 3
        LabelIconSelection.Text = "Sélectionnez une icone dans la liste ci-dessous :"
        LabelIconSelection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ' 
        ' CheckSortIconListAZ
        ' 
        CheckSortIconListAZ.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        CheckSortIconListAZ.AutoSize = True
        CheckSortIconListAZ.Location = New System.Drawing.Point(16, 323)
        CheckSortIconListAZ.Name = "CheckSortIconListAZ"
        CheckSortIconListAZ.Size = New System.Drawing.Size(66, 17)
        CheckSortIconListAZ.TabIndex = 5
        CheckSortIconListAZ.Text = "Trier A-Z"
        CheckSortIconListAZ.UseVisualStyleBackColor = True
        ' 
        ' CheckSortIconListZA
        ' 
        CheckSortIconListZA.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        CheckSortIconListZA.AutoSize = True
        CheckSortIconListZA.Location = New System.Drawing.Point(108, 323)
        CheckSortIconListZA.Name = "CheckSortIconListZA"
        CheckSortIconListZA.Size = New System.Drawing.Size(66, 17)
        CheckSortIconListZA.TabIndex = 6
        CheckSortIconListZA.Text = "Trier Z-A"
        CheckSortIconListZA.UseVisualStyleBackColor = True
        ' 
        ' CheckSortIconListNone
        ' 
        CheckSortIconListNone.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        CheckSortIconListNone.AutoSize = True
        CheckSortIconListNone.Checked = True
        CheckSortIconListNone.Location = New System.Drawing.Point(204, 323)
        CheckSortIconListNone.Name = "CheckSortIconListNone"
        CheckSortIconListNone.Size = New System.Drawing.Size(65, 17)
        CheckSortIconListNone.TabIndex = 7
        CheckSortIconListNone.TabStop = True
        CheckSortIconListNone.Text = "Non trier"
        CheckSortIconListNone.UseVisualStyleBackColor = True
        ' 
        ' DialogIcon
        ' 
        AcceptButton = OK_Button
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        CancelButton = Cancel_Button
        ClientSize = New System.Drawing.Size(488, 395)
        Controls.Add(CheckSortIconListNone)
        Controls.Add(CheckSortIconListZA)
        Controls.Add(CheckSortIconListAZ)
        Controls.Add(ListIconView)
        Controls.Add(LayoutCommand)
        Controls.Add(LabelIconSelection)
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        KeyPreview = True
        MinimizeBox = False
        MinimumSize = New System.Drawing.Size(350, 200)
        Name = "DialogIcon"
        Padding = New System.Windows.Forms.Padding(3)
        ShowInTaskbar = False
        SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "Selection d'une Icone"
        LayoutCommand.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents LayoutCommand As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents ListIconView As ListView
    Friend WithEvents LabelIconSelection As Label
    Friend WithEvents HeaderImage As ColumnHeader
    Friend WithEvents ToolTipLanguage As ToolTip
    Friend WithEvents CheckSortIconListAZ As RadioButton
    Friend WithEvents CheckSortIconListZA As RadioButton
    Friend WithEvents CheckSortIconListNone As RadioButton
End Class
