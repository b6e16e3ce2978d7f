Namespace DataGridViewPrinter
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridViewPrinterOptionsDialog
    Inherits System.Windows.Forms.Form

#Region "IDisposable Support"
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                components.Dispose()
                If m_Font IsNot Nothing Then m_Font.Dispose()
                m_Font = Nothing
                If m_TitleFont IsNot Nothing Then m_TitleFont.Dispose()
                m_TitleFont = Nothing
            End If
        Catch ex As Exception
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Overloads Sub Dispose() Implements IDisposable.Dispose
        Try
            Dispose(True)
            GC.SuppressFinalize(Me)
        Catch ex As Exception
        End Try
    End Sub

#End Region

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridViewPrinterOptionsDialog))
        Me.chklst = New System.Windows.Forms.CheckedListBox()
        Me.lblColumnsToPrint = New System.Windows.Forms.Label()
        Me.gboxRowsToPrint = New System.Windows.Forms.GroupBox()
        Me.rdoSelectedRows = New System.Windows.Forms.RadioButton()
        Me.rdoAllRows = New System.Windows.Forms.RadioButton()
        Me.btnFont = New System.Windows.Forms.Button()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.CheckBoxCenterReportOnPage = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSelectColumns = New System.Windows.Forms.CheckBox()
        Me.ButtonClearAll = New System.Windows.Forms.Button()
        Me.CheckBoxPrintRowColors = New System.Windows.Forms.CheckBox()
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.Ok_Button = New System.Windows.Forms.Button()
        Me.Close_Button = New System.Windows.Forms.Button()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnTitleFont = New System.Windows.Forms.Button()
        Me.ButtonClearTitle = New System.Windows.Forms.Button()
        Me.ThePrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.gboxRowsToPrint.SuspendLayout()
        Me.LayoutCommand.SuspendLayout()
        Me.SuspendLayout()
        '
        'chklst
        '
        Me.chklst.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklst.CheckOnClick = True
        Me.chklst.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chklst.FormattingEnabled = True
        Me.chklst.Location = New System.Drawing.Point(12, 29)
        Me.chklst.Name = "chklst"
        Me.chklst.Size = New System.Drawing.Size(232, 259)
        Me.chklst.TabIndex = 0
        '
        'lblColumnsToPrint
        '
        Me.lblColumnsToPrint.AutoSize = True
        Me.lblColumnsToPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumnsToPrint.Location = New System.Drawing.Point(14, 11)
        Me.lblColumnsToPrint.Name = "lblColumnsToPrint"
        Me.lblColumnsToPrint.Size = New System.Drawing.Size(136, 13)
        Me.lblColumnsToPrint.TabIndex = 7
        Me.lblColumnsToPrint.Text = "Colonne(s) à imprimer :"
        '
        'gboxRowsToPrint
        '
        Me.gboxRowsToPrint.Controls.Add(Me.rdoSelectedRows)
        Me.gboxRowsToPrint.Controls.Add(Me.rdoAllRows)
        Me.gboxRowsToPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gboxRowsToPrint.Location = New System.Drawing.Point(252, 193)
        Me.gboxRowsToPrint.Name = "gboxRowsToPrint"
        Me.gboxRowsToPrint.Size = New System.Drawing.Size(226, 55)
        Me.gboxRowsToPrint.TabIndex = 8
        Me.gboxRowsToPrint.TabStop = False
        Me.gboxRowsToPrint.Text = "Lignes à imprimer"
        Me.gboxRowsToPrint.Visible = False
        '
        'rdoSelectedRows
        '
        Me.rdoSelectedRows.AutoSize = True
        Me.rdoSelectedRows.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoSelectedRows.Location = New System.Drawing.Point(113, 19)
        Me.rdoSelectedRows.Name = "rdoSelectedRows"
        Me.rdoSelectedRows.Size = New System.Drawing.Size(92, 17)
        Me.rdoSelectedRows.TabIndex = 1
        Me.rdoSelectedRows.Text = "Selectionnées"
        Me.rdoSelectedRows.UseVisualStyleBackColor = True
        '
        'rdoAllRows
        '
        Me.rdoAllRows.AutoSize = True
        Me.rdoAllRows.Checked = True
        Me.rdoAllRows.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoAllRows.Location = New System.Drawing.Point(40, 19)
        Me.rdoAllRows.Name = "rdoAllRows"
        Me.rdoAllRows.Size = New System.Drawing.Size(58, 17)
        Me.rdoAllRows.TabIndex = 0
        Me.rdoAllRows.TabStop = True
        Me.rdoAllRows.Text = "Toutes"
        Me.rdoAllRows.UseVisualStyleBackColor = True
        '
        'btnFont
        '
        Me.btnFont.BackColor = System.Drawing.SystemColors.Control
        Me.btnFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnFont.FlatAppearance.BorderSize = 0
        Me.btnFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFont.Image = CType(resources.GetObject("btnFont.Image"), System.Drawing.Image)
        Me.btnFont.Location = New System.Drawing.Point(221, 1)
        Me.btnFont.Name = "btnFont"
        Me.btnFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnFont.Size = New System.Drawing.Size(23, 27)
        Me.btnFont.TabIndex = 9
        Me.ToolTipLanguage.SetToolTip(Me.btnFont, "Police des données du tableau")
        Me.btnFont.UseVisualStyleBackColor = False
        '
        'txtTitle
        '
        Me.txtTitle.AcceptsReturn = True
        Me.txtTitle.Location = New System.Drawing.Point(255, 29)
        Me.txtTitle.Multiline = True
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtTitle.Size = New System.Drawing.Size(223, 75)
        Me.txtTitle.TabIndex = 10
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(252, 11)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(41, 13)
        Me.lblTitle.TabIndex = 11
        Me.lblTitle.Text = "Titre :"
        '
        'CheckBoxCenterReportOnPage
        '
        Me.CheckBoxCenterReportOnPage.AutoSize = True
        Me.CheckBoxCenterReportOnPage.Checked = True
        Me.CheckBoxCenterReportOnPage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCenterReportOnPage.Location = New System.Drawing.Point(255, 124)
        Me.CheckBoxCenterReportOnPage.Name = "CheckBoxCenterReportOnPage"
        Me.CheckBoxCenterReportOnPage.Size = New System.Drawing.Size(164, 17)
        Me.CheckBoxCenterReportOnPage.TabIndex = 12
        Me.CheckBoxCenterReportOnPage.Text = "Centrer le tableau sur la page"
        Me.CheckBoxCenterReportOnPage.UseVisualStyleBackColor = True
        '
        'CheckBoxSelectColumns
        '
        Me.CheckBoxSelectColumns.AutoSize = True
        Me.CheckBoxSelectColumns.Location = New System.Drawing.Point(148, 10)
        Me.CheckBoxSelectColumns.Name = "CheckBoxSelectColumns"
        Me.CheckBoxSelectColumns.Size = New System.Drawing.Size(48, 17)
        Me.CheckBoxSelectColumns.TabIndex = 13
        Me.CheckBoxSelectColumns.Text = "Tout"
        Me.CheckBoxSelectColumns.UseVisualStyleBackColor = True
        '
        'ButtonClearAll
        '
        Me.ButtonClearAll.FlatAppearance.BorderSize = 0
        Me.ButtonClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonClearAll.Image = CType(resources.GetObject("ButtonClearAll.Image"), System.Drawing.Image)
        Me.ButtonClearAll.Location = New System.Drawing.Point(198, 1)
        Me.ButtonClearAll.Name = "ButtonClearAll"
        Me.ButtonClearAll.Size = New System.Drawing.Size(23, 27)
        Me.ButtonClearAll.TabIndex = 15
        Me.ToolTipLanguage.SetToolTip(Me.ButtonClearAll, "Déselectionne toutes les colonnes de la liste")
        Me.ButtonClearAll.UseVisualStyleBackColor = True
        '
        'CheckBoxPrintRowColors
        '
        Me.CheckBoxPrintRowColors.AutoSize = True
        Me.CheckBoxPrintRowColors.Checked = True
        Me.CheckBoxPrintRowColors.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPrintRowColors.Location = New System.Drawing.Point(255, 147)
        Me.CheckBoxPrintRowColors.Name = "CheckBoxPrintRowColors"
        Me.CheckBoxPrintRowColors.Size = New System.Drawing.Size(174, 17)
        Me.CheckBoxPrintRowColors.TabIndex = 16
        Me.CheckBoxPrintRowColors.Text = "Imprimer les couleurs des lignes"
        Me.CheckBoxPrintRowColors.UseVisualStyleBackColor = True
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Controls.Add(Me.Ok_Button, 0, 0)
        Me.LayoutCommand.Controls.Add(Me.Close_Button, 1, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(290, 264)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 17
        '
        'Ok_Button
        '
        Me.Ok_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Ok_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Ok_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Ok_Button.Image = My.Resources.Resources.Yes
        Me.Ok_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Ok_Button.Location = New System.Drawing.Point(5, 5)
        Me.Ok_Button.Name = "Ok_Button"
        Me.Ok_Button.Size = New System.Drawing.Size(90, 30)
        Me.Ok_Button.TabIndex = 1
        Me.Ok_Button.Text = "Valider"
        Me.Ok_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Ok_Button, "Validation des choix effectués")
        '
        'Close_Button
        '
        Me.Close_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Close_Button.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Close_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_Button.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Close_Button.Image = My.Resources.Resources.Cancel
        Me.Close_Button.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Close_Button.Location = New System.Drawing.Point(105, 5)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(90, 30)
        Me.Close_Button.TabIndex = 0
        Me.Close_Button.Text = "Annuler"
        Me.Close_Button.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.Close_Button, "Fermer la fenêtre sans validation")
        '
        'btnTitleFont
        '
        Me.btnTitleFont.BackColor = System.Drawing.SystemColors.Control
        Me.btnTitleFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTitleFont.FlatAppearance.BorderSize = 0
        Me.btnTitleFont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTitleFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.btnTitleFont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTitleFont.Image = CType(resources.GetObject("btnTitleFont.Image"), System.Drawing.Image)
        Me.btnTitleFont.Location = New System.Drawing.Point(455, 1)
        Me.btnTitleFont.Name = "btnTitleFont"
        Me.btnTitleFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnTitleFont.Size = New System.Drawing.Size(23, 27)
        Me.btnTitleFont.TabIndex = 18
        Me.ToolTipLanguage.SetToolTip(Me.btnTitleFont, "Choix de la police de caractères du titre")
        Me.btnTitleFont.UseVisualStyleBackColor = False
        '
        'ButtonClearTitle
        '
        Me.ButtonClearTitle.FlatAppearance.BorderSize = 0
        Me.ButtonClearTitle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonClearTitle.Image = CType(resources.GetObject("ButtonClearTitle.Image"), System.Drawing.Image)
        Me.ButtonClearTitle.Location = New System.Drawing.Point(432, 1)
        Me.ButtonClearTitle.Name = "ButtonClearTitle"
        Me.ButtonClearTitle.Size = New System.Drawing.Size(23, 27)
        Me.ButtonClearTitle.TabIndex = 19
        Me.ToolTipLanguage.SetToolTip(Me.ButtonClearTitle, "Vide la zone du Titre")
        Me.ButtonClearTitle.UseVisualStyleBackColor = True
        '
        'ThePrintDocument
        '
        '
        'GridViewPrinterOptionsDialog
        '
        Me.AcceptButton = Me.Ok_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Close_Button
        Me.ClientSize = New System.Drawing.Size(491, 305)
        Me.Controls.Add(Me.ButtonClearTitle)
        Me.Controls.Add(Me.btnTitleFont)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Controls.Add(Me.CheckBoxPrintRowColors)
        Me.Controls.Add(Me.ButtonClearAll)
        Me.Controls.Add(Me.CheckBoxSelectColumns)
        Me.Controls.Add(Me.CheckBoxCenterReportOnPage)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.btnFont)
        Me.Controls.Add(Me.gboxRowsToPrint)
        Me.Controls.Add(Me.lblColumnsToPrint)
        Me.Controls.Add(Me.chklst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "GridViewPrinterOptionsDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options d'impression"
        Me.gboxRowsToPrint.ResumeLayout(False)
        Me.gboxRowsToPrint.PerformLayout()
        Me.LayoutCommand.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chklst As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblColumnsToPrint As System.Windows.Forms.Label
    Friend WithEvents gboxRowsToPrint As System.Windows.Forms.GroupBox
    Friend WithEvents rdoAllRows As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSelectedRows As System.Windows.Forms.RadioButton
    Protected WithEvents btnFont As System.Windows.Forms.Button
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCenterReportOnPage As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSelectColumns As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonClearAll As System.Windows.Forms.Button
    Friend WithEvents CheckBoxPrintRowColors As System.Windows.Forms.CheckBox
    Friend WithEvents LayoutCommand As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Ok_Button As System.Windows.Forms.Button
    Friend WithEvents Close_Button As System.Windows.Forms.Button
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents ThePrintDocument As System.Drawing.Printing.PrintDocument
    Protected WithEvents btnTitleFont As System.Windows.Forms.Button
    Friend WithEvents ButtonClearTitle As System.Windows.Forms.Button
End Class
End Namespace
