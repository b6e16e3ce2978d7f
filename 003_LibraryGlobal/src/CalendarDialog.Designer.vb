<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalendarDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalendarDialog))
        Me.MenuContextDay = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuDayFirst = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDaySeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuDayStartWeekEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDayEndWeekEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDaySeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuDayColorWeekEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDayFontTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonDay1 = New System.Windows.Forms.Button()
        Me.ButtonDay2 = New System.Windows.Forms.Button()
        Me.ButtonDay3 = New System.Windows.Forms.Button()
        Me.ButtonDay4 = New System.Windows.Forms.Button()
        Me.ButtonDay5 = New System.Windows.Forms.Button()
        Me.ButtonDay6 = New System.Windows.Forms.Button()
        Me.ButtonDay7 = New System.Windows.Forms.Button()
        Me.ButtonCollapseExpandCalendar = New System.Windows.Forms.Button()
        Me.ImageListDialog = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuContextHour = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuHourWorkStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHourWorkEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHourSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuHourColorIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHourColorOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHourSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuHourFontTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel()
        Me.LabelWeekInfo = New System.Windows.Forms.Label()
        Me.ButtonWeekNext = New System.Windows.Forms.Button()
        Me.ButtonWeekPrevious = New System.Windows.Forms.Button()
        Me.TableWeekDay = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelCalendarWeek = New System.Windows.Forms.Panel()
        Me.SplitCalendar = New System.Windows.Forms.SplitContainer()
        Me.theMonthCalendar = New System.Windows.Forms.MonthCalendar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.MenuContextDay.SuspendLayout()
        Me.MenuContextHour.SuspendLayout()
        Me.TableWeekDay.SuspendLayout()
        CType(Me.SplitCalendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitCalendar.Panel1.SuspendLayout()
        Me.SplitCalendar.Panel2.SuspendLayout()
        Me.SplitCalendar.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuContextDay
        '
        Me.MenuContextDay.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuDayFirst, Me.MenuDaySeparator1, Me.MenuDayStartWeekEnd, Me.MenuDayEndWeekEnd, Me.MenuDaySeparator2, Me.MenuDayColorWeekEnd, Me.MenuDayFontTitle})
        Me.MenuContextDay.Name = "ContextMenuDay"
        Me.MenuContextDay.Size = New System.Drawing.Size(236, 126)
        '
        'MenuDayFirst
        '
        Me.MenuDayFirst.Checked = True
        Me.MenuDayFirst.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MenuDayFirst.Name = "MenuDayFirst"
        Me.MenuDayFirst.Size = New System.Drawing.Size(235, 22)
        Me.MenuDayFirst.Text = "Premier jour de la semaine"
        '
        'MenuDaySeparator1
        '
        Me.MenuDaySeparator1.Name = "MenuDaySeparator1"
        Me.MenuDaySeparator1.Size = New System.Drawing.Size(232, 6)
        '
        'MenuDayStartWeekEnd
        '
        Me.MenuDayStartWeekEnd.Name = "MenuDayStartWeekEnd"
        Me.MenuDayStartWeekEnd.Size = New System.Drawing.Size(235, 22)
        Me.MenuDayStartWeekEnd.Text = "Début du Week-End"
        '
        'MenuDayEndWeekEnd
        '
        Me.MenuDayEndWeekEnd.Name = "MenuDayEndWeekEnd"
        Me.MenuDayEndWeekEnd.Size = New System.Drawing.Size(235, 22)
        Me.MenuDayEndWeekEnd.Text = "Fin du Week-End"
        '
        'MenuDaySeparator2
        '
        Me.MenuDaySeparator2.Name = "MenuDaySeparator2"
        Me.MenuDaySeparator2.Size = New System.Drawing.Size(232, 6)
        '
        'MenuDayColorWeekEnd
        '
        Me.MenuDayColorWeekEnd.Name = "MenuDayColorWeekEnd"
        Me.MenuDayColorWeekEnd.Size = New System.Drawing.Size(235, 22)
        Me.MenuDayColorWeekEnd.Text = "Couleur du Week-End..."
        '
        'MenuDayFontTitle
        '
        Me.MenuDayFontTitle.Name = "MenuDayFontTitle"
        Me.MenuDayFontTitle.Size = New System.Drawing.Size(235, 22)
        Me.MenuDayFontTitle.Text = "Police de caractère des Titres..."
        '
        'ButtonDay1
        '
        Me.ButtonDay1.BackColor = System.Drawing.SystemColors.Window
        Me.ButtonDay1.ContextMenuStrip = Me.MenuContextDay
        Me.ButtonDay1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonDay1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonDay1.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonDay1.FlatAppearance.BorderSize = 0
        Me.ButtonDay1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDay1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDay1.Location = New System.Drawing.Point(3, 3)
        Me.ButtonDay1.Name = "ButtonDay1"
        Me.ButtonDay1.Size = New System.Drawing.Size(70, 26)
        Me.ButtonDay1.TabIndex = 0
        Me.ButtonDay1.Tag = "0]|[0"
        Me.ButtonDay1.Text = "Lundi"
        Me.ToolTipLanguage.SetToolTip(Me.ButtonDay1, "Dimanche")
        Me.ButtonDay1.UseVisualStyleBackColor = False
        '
        'ButtonDay2
        '
        Me.ButtonDay2.BackColor = System.Drawing.SystemColors.Window
        Me.ButtonDay2.ContextMenuStrip = Me.MenuContextDay
        Me.ButtonDay2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonDay2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonDay2.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonDay2.FlatAppearance.BorderSize = 0
        Me.ButtonDay2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDay2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDay2.Location = New System.Drawing.Point(79, 3)
        Me.ButtonDay2.Name = "ButtonDay2"
        Me.ButtonDay2.Size = New System.Drawing.Size(70, 26)
        Me.ButtonDay2.TabIndex = 1
        Me.ButtonDay2.Text = "Mardi"
        Me.ToolTipLanguage.SetToolTip(Me.ButtonDay2, "Lundi")
        Me.ButtonDay2.UseVisualStyleBackColor = False
        '
        'ButtonDay3
        '
        Me.ButtonDay3.BackColor = System.Drawing.SystemColors.Window
        Me.ButtonDay3.ContextMenuStrip = Me.MenuContextDay
        Me.ButtonDay3.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonDay3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonDay3.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonDay3.FlatAppearance.BorderSize = 0
        Me.ButtonDay3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDay3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDay3.Location = New System.Drawing.Point(155, 3)
        Me.ButtonDay3.Name = "ButtonDay3"
        Me.ButtonDay3.Size = New System.Drawing.Size(70, 26)
        Me.ButtonDay3.TabIndex = 2
        Me.ButtonDay3.Text = "Mercredi"
        Me.ToolTipLanguage.SetToolTip(Me.ButtonDay3, "Mardi")
        Me.ButtonDay3.UseVisualStyleBackColor = False
        '
        'ButtonDay4
        '
        Me.ButtonDay4.BackColor = System.Drawing.SystemColors.Window
        Me.ButtonDay4.ContextMenuStrip = Me.MenuContextDay
        Me.ButtonDay4.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonDay4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonDay4.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonDay4.FlatAppearance.BorderSize = 0
        Me.ButtonDay4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDay4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDay4.Location = New System.Drawing.Point(231, 3)
        Me.ButtonDay4.Name = "ButtonDay4"
        Me.ButtonDay4.Size = New System.Drawing.Size(70, 26)
        Me.ButtonDay4.TabIndex = 3
        Me.ButtonDay4.Text = "Jeudi"
        Me.ToolTipLanguage.SetToolTip(Me.ButtonDay4, "Mercredi")
        Me.ButtonDay4.UseVisualStyleBackColor = False
        '
        'ButtonDay5
        '
        Me.ButtonDay5.BackColor = System.Drawing.SystemColors.Window
        Me.ButtonDay5.ContextMenuStrip = Me.MenuContextDay
        Me.ButtonDay5.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonDay5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonDay5.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonDay5.FlatAppearance.BorderSize = 0
        Me.ButtonDay5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDay5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDay5.Location = New System.Drawing.Point(307, 3)
        Me.ButtonDay5.Name = "ButtonDay5"
        Me.ButtonDay5.Size = New System.Drawing.Size(70, 26)
        Me.ButtonDay5.TabIndex = 4
        Me.ButtonDay5.Text = "Vendredi"
        Me.ToolTipLanguage.SetToolTip(Me.ButtonDay5, "Jeudi")
        Me.ButtonDay5.UseVisualStyleBackColor = False
        '
        'ButtonDay6
        '
        Me.ButtonDay6.BackColor = System.Drawing.Color.AliceBlue
        Me.ButtonDay6.ContextMenuStrip = Me.MenuContextDay
        Me.ButtonDay6.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonDay6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonDay6.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonDay6.FlatAppearance.BorderSize = 0
        Me.ButtonDay6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDay6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDay6.Location = New System.Drawing.Point(383, 3)
        Me.ButtonDay6.Name = "ButtonDay6"
        Me.ButtonDay6.Size = New System.Drawing.Size(70, 26)
        Me.ButtonDay6.TabIndex = 5
        Me.ButtonDay6.Tag = ""
        Me.ButtonDay6.Text = "Samedi"
        Me.ToolTipLanguage.SetToolTip(Me.ButtonDay6, "Vendredi")
        Me.ButtonDay6.UseVisualStyleBackColor = False
        '
        'ButtonDay7
        '
        Me.ButtonDay7.BackColor = System.Drawing.Color.AliceBlue
        Me.ButtonDay7.ContextMenuStrip = Me.MenuContextDay
        Me.ButtonDay7.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonDay7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonDay7.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonDay7.FlatAppearance.BorderSize = 0
        Me.ButtonDay7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDay7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDay7.Location = New System.Drawing.Point(459, 3)
        Me.ButtonDay7.Name = "ButtonDay7"
        Me.ButtonDay7.Size = New System.Drawing.Size(73, 26)
        Me.ButtonDay7.TabIndex = 6
        Me.ButtonDay7.Tag = ""
        Me.ButtonDay7.Text = "Dimanche"
        Me.ToolTipLanguage.SetToolTip(Me.ButtonDay7, "Samedi")
        Me.ButtonDay7.UseVisualStyleBackColor = False
        '
        'ButtonCollapseExpandCalendar
        '
        Me.ButtonCollapseExpandCalendar.FlatAppearance.BorderSize = 0
        Me.ButtonCollapseExpandCalendar.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ButtonCollapseExpandCalendar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonCollapseExpandCalendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCollapseExpandCalendar.ImageKey = "SplitLeft"
        Me.ButtonCollapseExpandCalendar.ImageList = Me.ImageListDialog
        Me.ButtonCollapseExpandCalendar.Location = New System.Drawing.Point(3, 3)
        Me.ButtonCollapseExpandCalendar.Name = "ButtonCollapseExpandCalendar"
        Me.ButtonCollapseExpandCalendar.Size = New System.Drawing.Size(23, 23)
        Me.ButtonCollapseExpandCalendar.TabIndex = 18
        Me.ButtonCollapseExpandCalendar.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTipLanguage.SetToolTip(Me.ButtonCollapseExpandCalendar, "Réduire/Afficher le volet des mois")
        Me.ButtonCollapseExpandCalendar.UseVisualStyleBackColor = False
        '
        'ImageListDialog
        '
        Me.ImageListDialog.ImageStream = CType(resources.GetObject("ImageListDialog.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListDialog.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListDialog.Images.SetKeyName(0, "Left")
        Me.ImageListDialog.Images.SetKeyName(1, "Right")
        Me.ImageListDialog.Images.SetKeyName(2, "SplitLeft")
        Me.ImageListDialog.Images.SetKeyName(3, "SplitRight")
        '
        'MenuContextHour
        '
        Me.MenuContextHour.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuHourWorkStart, Me.MenuHourWorkEnd, Me.MenuHourSeparator1, Me.MenuHourColorIn, Me.MenuHourColorOut, Me.MenuHourSeparator2, Me.MenuHourFontTitle})
        Me.MenuContextHour.Name = "ContextMenuDay"
        Me.MenuContextHour.Size = New System.Drawing.Size(243, 126)
        '
        'MenuHourWorkStart
        '
        Me.MenuHourWorkStart.Name = "MenuHourWorkStart"
        Me.MenuHourWorkStart.Size = New System.Drawing.Size(242, 22)
        Me.MenuHourWorkStart.Tag = "7"
        Me.MenuHourWorkStart.Text = "Début Heure d'Activité"
        '
        'MenuHourWorkEnd
        '
        Me.MenuHourWorkEnd.Name = "MenuHourWorkEnd"
        Me.MenuHourWorkEnd.Size = New System.Drawing.Size(242, 22)
        Me.MenuHourWorkEnd.Tag = "19"
        Me.MenuHourWorkEnd.Text = "Fin Heure d'Activité"
        '
        'MenuHourSeparator1
        '
        Me.MenuHourSeparator1.Name = "MenuHourSeparator1"
        Me.MenuHourSeparator1.Size = New System.Drawing.Size(239, 6)
        '
        'MenuHourColorIn
        '
        Me.MenuHourColorIn.Name = "MenuHourColorIn"
        Me.MenuHourColorIn.Size = New System.Drawing.Size(242, 22)
        Me.MenuHourColorIn.Text = "Couleur des Heures d'activités..."
        '
        'MenuHourColorOut
        '
        Me.MenuHourColorOut.Name = "MenuHourColorOut"
        Me.MenuHourColorOut.Size = New System.Drawing.Size(242, 22)
        Me.MenuHourColorOut.Text = "Couleur des Heures creuses..."
        '
        'MenuHourSeparator2
        '
        Me.MenuHourSeparator2.Name = "MenuHourSeparator2"
        Me.MenuHourSeparator2.Size = New System.Drawing.Size(239, 6)
        '
        'MenuHourFontTitle
        '
        Me.MenuHourFontTitle.Name = "MenuHourFontTitle"
        Me.MenuHourFontTitle.Size = New System.Drawing.Size(242, 22)
        Me.MenuHourFontTitle.Text = "Police de caractère des Titres..."
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 332)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(761, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(761, 25)
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightToolStripPanel.Location = New System.Drawing.Point(736, 25)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(25, 307)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 25)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 307)
        '
        'ContentPanel
        '
        Me.ContentPanel.AutoScroll = True
        Me.ContentPanel.Size = New System.Drawing.Size(736, 307)
        '
        'LabelWeekInfo
        '
        Me.LabelWeekInfo.AutoSize = True
        Me.LabelWeekInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelWeekInfo.Location = New System.Drawing.Point(63, 9)
        Me.LabelWeekInfo.Name = "LabelWeekInfo"
        Me.LabelWeekInfo.Size = New System.Drawing.Size(24, 20)
        Me.LabelWeekInfo.TabIndex = 16
        Me.LabelWeekInfo.Text = "..."
        '
        'ButtonWeekNext
        '
        Me.ButtonWeekNext.BackColor = System.Drawing.Color.Transparent
        Me.ButtonWeekNext.FlatAppearance.BorderSize = 0
        Me.ButtonWeekNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonWeekNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonWeekNext.ImageKey = "Right"
        Me.ButtonWeekNext.ImageList = Me.ImageListDialog
        Me.ButtonWeekNext.Location = New System.Drawing.Point(32, 6)
        Me.ButtonWeekNext.Name = "ButtonWeekNext"
        Me.ButtonWeekNext.Size = New System.Drawing.Size(23, 27)
        Me.ButtonWeekNext.TabIndex = 15
        Me.ButtonWeekNext.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonWeekNext.UseVisualStyleBackColor = False
        '
        'ButtonWeekPrevious
        '
        Me.ButtonWeekPrevious.BackColor = System.Drawing.Color.Transparent
        Me.ButtonWeekPrevious.FlatAppearance.BorderSize = 0
        Me.ButtonWeekPrevious.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonWeekPrevious.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonWeekPrevious.ImageKey = "Left"
        Me.ButtonWeekPrevious.ImageList = Me.ImageListDialog
        Me.ButtonWeekPrevious.Location = New System.Drawing.Point(5, 6)
        Me.ButtonWeekPrevious.Name = "ButtonWeekPrevious"
        Me.ButtonWeekPrevious.Size = New System.Drawing.Size(23, 27)
        Me.ButtonWeekPrevious.TabIndex = 14
        Me.ButtonWeekPrevious.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonWeekPrevious.UseVisualStyleBackColor = False
        '
        'TableWeekDay
        '
        Me.TableWeekDay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableWeekDay.ColumnCount = 7
        Me.TableWeekDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableWeekDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableWeekDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableWeekDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableWeekDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableWeekDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableWeekDay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableWeekDay.Controls.Add(Me.ButtonDay1, 0, 0)
        Me.TableWeekDay.Controls.Add(Me.ButtonDay2, 1, 0)
        Me.TableWeekDay.Controls.Add(Me.ButtonDay3, 2, 0)
        Me.TableWeekDay.Controls.Add(Me.ButtonDay4, 3, 0)
        Me.TableWeekDay.Controls.Add(Me.ButtonDay5, 4, 0)
        Me.TableWeekDay.Controls.Add(Me.ButtonDay6, 5, 0)
        Me.TableWeekDay.Controls.Add(Me.ButtonDay7, 6, 0)
        Me.TableWeekDay.Location = New System.Drawing.Point(50, 0)
        Me.TableWeekDay.Name = "TableWeekDay"
        Me.TableWeekDay.RowCount = 1
        Me.TableWeekDay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableWeekDay.Size = New System.Drawing.Size(535, 32)
        Me.TableWeekDay.TabIndex = 13
        Me.TableWeekDay.Tag = ""
        '
        'PanelCalendarWeek
        '
        Me.PanelCalendarWeek.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelCalendarWeek.AutoScroll = True
        Me.PanelCalendarWeek.BackColor = System.Drawing.SystemColors.Window
        Me.PanelCalendarWeek.Location = New System.Drawing.Point(10, 67)
        Me.PanelCalendarWeek.Name = "PanelCalendarWeek"
        Me.PanelCalendarWeek.Size = New System.Drawing.Size(604, 296)
        Me.PanelCalendarWeek.TabIndex = 12
        '
        'SplitCalendar
        '
        Me.SplitCalendar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitCalendar.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitCalendar.IsSplitterFixed = True
        Me.SplitCalendar.Location = New System.Drawing.Point(0, 0)
        Me.SplitCalendar.Name = "SplitCalendar"
        '
        'SplitCalendar.Panel1
        '
        Me.SplitCalendar.Panel1.AutoScroll = True
        Me.SplitCalendar.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.SplitCalendar.Panel1.Controls.Add(Me.ButtonCollapseExpandCalendar)
        Me.SplitCalendar.Panel1.Controls.Add(Me.theMonthCalendar)
        '
        'SplitCalendar.Panel2
        '
        Me.SplitCalendar.Panel2.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.SplitCalendar.Panel2.Controls.Add(Me.PanelCalendarWeek)
        Me.SplitCalendar.Panel2.Controls.Add(Me.Panel1)
        Me.SplitCalendar.Panel2.Controls.Add(Me.ButtonWeekPrevious)
        Me.SplitCalendar.Panel2.Controls.Add(Me.LabelWeekInfo)
        Me.SplitCalendar.Panel2.Controls.Add(Me.ButtonWeekNext)
        Me.SplitCalendar.Panel2MinSize = 341
        Me.SplitCalendar.Size = New System.Drawing.Size(895, 367)
        Me.SplitCalendar.SplitterDistance = 255
        Me.SplitCalendar.SplitterWidth = 5
        Me.SplitCalendar.TabIndex = 17
        '
        'theMonthCalendar
        '
        Me.theMonthCalendar.CalendarDimensions = New System.Drawing.Size(1, 2)
        Me.theMonthCalendar.FirstDayOfWeek = System.Windows.Forms.Day.Monday
        Me.theMonthCalendar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.theMonthCalendar.Location = New System.Drawing.Point(3, 26)
        Me.theMonthCalendar.Name = "theMonthCalendar"
        Me.theMonthCalendar.ShowWeekNumbers = True
        Me.theMonthCalendar.TabIndex = 17
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.TableWeekDay)
        Me.Panel1.Location = New System.Drawing.Point(10, 35)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(604, 32)
        Me.Panel1.TabIndex = 13
        '
        'CalendarDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(895, 367)
        Me.Controls.Add(Me.SplitCalendar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(738, 290)
        Me.Name = "CalendarDialog"
        Me.Text = "Semaine d'Activité"
        Me.MenuContextDay.ResumeLayout(False)
        Me.MenuContextHour.ResumeLayout(False)
        Me.TableWeekDay.ResumeLayout(False)
        Me.SplitCalendar.Panel1.ResumeLayout(False)
        Me.SplitCalendar.Panel2.ResumeLayout(False)
        Me.SplitCalendar.Panel2.PerformLayout()
        CType(Me.SplitCalendar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitCalendar.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MenuContextDay As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuDayFirst As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDaySeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuDayStartWeekEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDayEndWeekEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDaySeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuDayColorWeekEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDayFontTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents MenuContextHour As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuHourWorkStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHourWorkEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHourSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuHourColorIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHourColorOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHourSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuHourFontTitle As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents LabelWeekInfo As System.Windows.Forms.Label
    Friend WithEvents ButtonWeekNext As System.Windows.Forms.Button
    Friend WithEvents ButtonWeekPrevious As System.Windows.Forms.Button
    Friend WithEvents TableWeekDay As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButtonDay1 As System.Windows.Forms.Button
    Friend WithEvents ButtonDay2 As System.Windows.Forms.Button
    Friend WithEvents ButtonDay3 As System.Windows.Forms.Button
    Friend WithEvents ButtonDay4 As System.Windows.Forms.Button
    Friend WithEvents ButtonDay5 As System.Windows.Forms.Button
    Friend WithEvents ButtonDay6 As System.Windows.Forms.Button
    Friend WithEvents ButtonDay7 As System.Windows.Forms.Button
    Friend WithEvents PanelCalendarWeek As System.Windows.Forms.Panel
    Friend WithEvents SplitCalendar As System.Windows.Forms.SplitContainer
    Friend WithEvents theMonthCalendar As System.Windows.Forms.MonthCalendar
    Friend WithEvents ButtonCollapseExpandCalendar As System.Windows.Forms.Button
    Friend WithEvents ImageListDialog As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
