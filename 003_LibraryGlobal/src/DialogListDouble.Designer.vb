<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogListDouble
    Inherits System.Windows.Forms.Form

    'Form écrase le méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE: la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l’aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l’aide de l’éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogListDouble))
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SplitContainerDoubleList = New System.Windows.Forms.SplitContainer()
        Me.theListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LabelList1 = New System.Windows.Forms.Label()
        Me.theListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LabelList2 = New System.Windows.Forms.Label()
        Me.LayoutCommand.SuspendLayout()
        CType(Me.SplitContainerDoubleList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerDoubleList.Panel1.SuspendLayout()
        Me.SplitContainerDoubleList.Panel2.SuspendLayout()
        Me.SplitContainerDoubleList.SuspendLayout()
        Me.SuspendLayout()
        '
        'LayoutCommand
        '
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.71795!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.28205!))
        Me.LayoutCommand.Controls.Add(Me.OK_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.LayoutCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LayoutCommand.Location = New System.Drawing.Point(3, 272)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(429, 40)
        Me.LayoutCommand.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK_Button.Image = CType(resources.GetObject("OK_Button.Image"), System.Drawing.Image)
        Me.OK_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OK_Button.Location = New System.Drawing.Point(59, 5)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 30)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Valider"
        Me.OK_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancel_Button.Image = CType(resources.GetObject("Cancel_Button.Image"), System.Drawing.Image)
        Me.Cancel_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Cancel_Button.Location = New System.Drawing.Point(274, 5)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 30)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Annuler"
        Me.Cancel_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SplitContainerDoubleList
        '
        Me.SplitContainerDoubleList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerDoubleList.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainerDoubleList.Name = "SplitContainerDoubleList"
        '
        'SplitContainerDoubleList.Panel1
        '
        Me.SplitContainerDoubleList.Panel1.Controls.Add(Me.theListView1)
        Me.SplitContainerDoubleList.Panel1.Controls.Add(Me.LabelList1)
        Me.SplitContainerDoubleList.Panel1.Margin = New System.Windows.Forms.Padding(3)
        Me.SplitContainerDoubleList.Panel1.Padding = New System.Windows.Forms.Padding(3)
        '
        'SplitContainerDoubleList.Panel2
        '
        Me.SplitContainerDoubleList.Panel2.Controls.Add(Me.theListView2)
        Me.SplitContainerDoubleList.Panel2.Controls.Add(Me.LabelList2)
        Me.SplitContainerDoubleList.Panel2.Margin = New System.Windows.Forms.Padding(3)
        Me.SplitContainerDoubleList.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitContainerDoubleList.Size = New System.Drawing.Size(429, 269)
        Me.SplitContainerDoubleList.SplitterDistance = 205
        Me.SplitContainerDoubleList.SplitterWidth = 9
        Me.SplitContainerDoubleList.TabIndex = 3
        '
        'theListView1
        '
        Me.theListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.theListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.theListView1.FullRowSelect = True
        Me.theListView1.GridLines = True
        Me.theListView1.HideSelection = False
        Me.theListView1.Location = New System.Drawing.Point(3, 16)
        Me.theListView1.MultiSelect = False
        Me.theListView1.Name = "theListView1"
        Me.theListView1.Size = New System.Drawing.Size(199, 250)
        Me.theListView1.TabIndex = 3
        Me.theListView1.UseCompatibleStateImageBehavior = False
        Me.theListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Information"
        Me.ColumnHeader1.Width = 90
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Valeur"
        Me.ColumnHeader2.Width = 90
        '
        'LabelList1
        '
        Me.LabelList1.AutoEllipsis = True
        Me.LabelList1.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelList1.Location = New System.Drawing.Point(3, 3)
        Me.LabelList1.Name = "LabelList1"
        Me.LabelList1.Size = New System.Drawing.Size(199, 13)
        Me.LabelList1.TabIndex = 1
        Me.LabelList1.Text = "Information..."
        '
        'theListView2
        '
        Me.theListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.theListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.theListView2.FullRowSelect = True
        Me.theListView2.GridLines = True
        Me.theListView2.HideSelection = False
        Me.theListView2.Location = New System.Drawing.Point(3, 16)
        Me.theListView2.MultiSelect = False
        Me.theListView2.Name = "theListView2"
        Me.theListView2.Size = New System.Drawing.Size(209, 250)
        Me.theListView2.TabIndex = 4
        Me.theListView2.UseCompatibleStateImageBehavior = False
        Me.theListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Information"
        Me.ColumnHeader3.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Valeur"
        Me.ColumnHeader4.Width = 90
        '
        'LabelList2
        '
        Me.LabelList2.AutoEllipsis = True
        Me.LabelList2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelList2.Location = New System.Drawing.Point(3, 3)
        Me.LabelList2.Name = "LabelList2"
        Me.LabelList2.Size = New System.Drawing.Size(209, 13)
        Me.LabelList2.TabIndex = 2
        Me.LabelList2.Text = "Information..."
        '
        'DialogListDouble
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 315)
        Me.Controls.Add(Me.SplitContainerDoubleList)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogListDouble"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Liste des Informations"
        Me.LayoutCommand.ResumeLayout(False)
        Me.SplitContainerDoubleList.Panel1.ResumeLayout(False)
        Me.SplitContainerDoubleList.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerDoubleList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerDoubleList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Public WithEvents theListView1 As System.Windows.Forms.ListView
    Public WithEvents theListView2 As System.Windows.Forms.ListView
    Public WithEvents LabelList1 As System.Windows.Forms.Label
    Public WithEvents LabelList2 As System.Windows.Forms.Label
    Public WithEvents SplitContainerDoubleList As SplitContainer
End Class
