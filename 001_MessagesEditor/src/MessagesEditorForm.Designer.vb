<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessagesEditorForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MessagesEditorForm))
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelCountMsg = New System.Windows.Forms.Label()
        Me.CheckBoxGenericLabels = New System.Windows.Forms.CheckBox()
        Me.CheckBoxScreenLabels = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSpecificLabels = New System.Windows.Forms.CheckBox()
        Me.GroupGenericDisplay = New System.Windows.Forms.GroupBox()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.DBListLanguage = New System.Windows.Forms.ComboBox()
        Me.CheckBoxScreenLabelsText = New System.Windows.Forms.CheckBox()
        Me.CheckBoxScreenLabelsID = New System.Windows.Forms.CheckBox()
        Me.StatusMain = New System.Windows.Forms.StatusStrip()
        Me.ButtonStatusAlert = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ButtonStatusError = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ButtonStatusTrace = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ButtonStatusMyDocuments = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusOptionSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonStatusTraceActivate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusTraceDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelStatusInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelStatusDir = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuDatabaseObject = New System.Windows.Forms.MenuStrip()
        Me.MenuDatabaseMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDatabaseNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDatabaseOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDatabaseClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDatabaseSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuDatabaseDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDatabaseSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuRecentFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuSepRecentFile = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuDatabaseExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDisplayMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDisplayToolBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDisplayStatusBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuIDisplayMenuSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuDisplayLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuDisplayLanguageList = New System.Windows.Forms.ToolStripComboBox()
        Me.MenuHelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpCheckVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpWebSite = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetBlog = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuHelpDonation = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpLicence = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuHelpSystemInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuHelpHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerStatusError = New System.Windows.Forms.Timer(Me.components)
        Me.MainToolBar = New System.Windows.Forms.ToolStrip()
        Me.ToolButtonQuit = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolButtonOpenDatabase = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonCloseDatabase = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolButtonDisplayDatabase = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolButtonWebSite = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonPaypalDonate = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolButtonHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolButtonAbout = New System.Windows.Forms.ToolStripButton()
        Me.LabelDatabaseFile = New System.Windows.Forms.Label()
        Me.WebAdvert = New System.Windows.Forms.WebBrowser()
        Me.PanelWebBrowser = New System.Windows.Forms.Panel()
        Me.DatabaseFileText = New System.Windows.Forms.TextBox()
        Me.ToolSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMainRelease = New System.Windows.Forms.ToolStripButton()
        Me.GroupGenericDisplay.SuspendLayout()
        Me.StatusMain.SuspendLayout()
        Me.MenuDatabaseObject.SuspendLayout()
        Me.MainToolBar.SuspendLayout()
        Me.PanelWebBrowser.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTipLanguage
        '
        Me.ToolTipLanguage.ShowAlways = True
        '
        'LabelCountMsg
        '
        Me.LabelCountMsg.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelCountMsg.AutoEllipsis = True
        Me.LabelCountMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCountMsg.Location = New System.Drawing.Point(676, 52)
        Me.LabelCountMsg.Name = "LabelCountMsg"
        Me.LabelCountMsg.Size = New System.Drawing.Size(61, 20)
        Me.LabelCountMsg.TabIndex = 44
        Me.LabelCountMsg.Text = "0"
        Me.LabelCountMsg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.LabelCountMsg, "Nombre de messages total de la Base sélectionnée")
        Me.LabelCountMsg.Visible = False
        '
        'CheckBoxGenericLabels
        '
        Me.CheckBoxGenericLabels.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxGenericLabels.AutoEllipsis = True
        Me.CheckBoxGenericLabels.Checked = True
        Me.CheckBoxGenericLabels.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxGenericLabels.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxGenericLabels.Location = New System.Drawing.Point(16, 60)
        Me.CheckBoxGenericLabels.Name = "CheckBoxGenericLabels"
        Me.CheckBoxGenericLabels.Size = New System.Drawing.Size(302, 20)
        Me.CheckBoxGenericLabels.TabIndex = 32
        Me.CheckBoxGenericLabels.Text = "Message Générique Application : identifiant numérique unique global"
        Me.CheckBoxGenericLabels.UseVisualStyleBackColor = True
        '
        'CheckBoxScreenLabels
        '
        Me.CheckBoxScreenLabels.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxScreenLabels.AutoEllipsis = True
        Me.CheckBoxScreenLabels.Checked = True
        Me.CheckBoxScreenLabels.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxScreenLabels.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxScreenLabels.Location = New System.Drawing.Point(16, 97)
        Me.CheckBoxScreenLabels.Name = "CheckBoxScreenLabels"
        Me.CheckBoxScreenLabels.Size = New System.Drawing.Size(302, 20)
        Me.CheckBoxScreenLabels.TabIndex = 33
        Me.CheckBoxScreenLabels.Text = "Message Ecran : en liaison avec un identifiant catégorie (écran) unique"
        Me.CheckBoxScreenLabels.UseVisualStyleBackColor = True
        '
        'CheckBoxSpecificLabels
        '
        Me.CheckBoxSpecificLabels.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxSpecificLabels.AutoEllipsis = True
        Me.CheckBoxSpecificLabels.Checked = True
        Me.CheckBoxSpecificLabels.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxSpecificLabels.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxSpecificLabels.Location = New System.Drawing.Point(16, 184)
        Me.CheckBoxSpecificLabels.Name = "CheckBoxSpecificLabels"
        Me.CheckBoxSpecificLabels.Size = New System.Drawing.Size(302, 33)
        Me.CheckBoxSpecificLabels.TabIndex = 34
        Me.CheckBoxSpecificLabels.Text = "Message Spécifique Application : en liaison avec un identifiant numérique dans un" & _
            "e catégorie (classe) unique"
        Me.CheckBoxSpecificLabels.UseVisualStyleBackColor = True
        '
        'GroupGenericDisplay
        '
        Me.GroupGenericDisplay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupGenericDisplay.Controls.Add(Me.LabelTitle)
        Me.GroupGenericDisplay.Controls.Add(Me.DBListLanguage)
        Me.GroupGenericDisplay.Controls.Add(Me.CheckBoxScreenLabelsText)
        Me.GroupGenericDisplay.Controls.Add(Me.CheckBoxScreenLabelsID)
        Me.GroupGenericDisplay.Controls.Add(Me.CheckBoxSpecificLabels)
        Me.GroupGenericDisplay.Controls.Add(Me.CheckBoxScreenLabels)
        Me.GroupGenericDisplay.Controls.Add(Me.CheckBoxGenericLabels)
        Me.GroupGenericDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupGenericDisplay.Location = New System.Drawing.Point(743, 84)
        Me.GroupGenericDisplay.Name = "GroupGenericDisplay"
        Me.GroupGenericDisplay.Size = New System.Drawing.Size(330, 229)
        Me.GroupGenericDisplay.TabIndex = 35
        Me.GroupGenericDisplay.TabStop = False
        Me.GroupGenericDisplay.Text = " Choix d'Affichage "
        Me.GroupGenericDisplay.Visible = False
        '
        'LabelTitle
        '
        Me.LabelTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelTitle.AutoEllipsis = True
        Me.LabelTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitle.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LabelTitle.Location = New System.Drawing.Point(186, 24)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(138, 21)
        Me.LabelTitle.TabIndex = 39
        Me.LabelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DBListLanguage
        '
        Me.DBListLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DBListLanguage.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DBListLanguage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBListLanguage.FormattingEnabled = True
        Me.DBListLanguage.Location = New System.Drawing.Point(16, 24)
        Me.DBListLanguage.Name = "DBListLanguage"
        Me.DBListLanguage.Size = New System.Drawing.Size(161, 21)
        Me.DBListLanguage.Sorted = True
        Me.DBListLanguage.TabIndex = 38
        '
        'CheckBoxScreenLabelsText
        '
        Me.CheckBoxScreenLabelsText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxScreenLabelsText.AutoEllipsis = True
        Me.CheckBoxScreenLabelsText.Checked = True
        Me.CheckBoxScreenLabelsText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxScreenLabelsText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxScreenLabelsText.Location = New System.Drawing.Point(36, 145)
        Me.CheckBoxScreenLabelsText.Name = "CheckBoxScreenLabelsText"
        Me.CheckBoxScreenLabelsText.Size = New System.Drawing.Size(282, 18)
        Me.CheckBoxScreenLabelsText.TabIndex = 36
        Me.CheckBoxScreenLabelsText.Text = "Label et Tip : identifiant textuel unique associé à un objet graphique"
        Me.CheckBoxScreenLabelsText.UseVisualStyleBackColor = True
        '
        'CheckBoxScreenLabelsID
        '
        Me.CheckBoxScreenLabelsID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxScreenLabelsID.AutoEllipsis = True
        Me.CheckBoxScreenLabelsID.Checked = True
        Me.CheckBoxScreenLabelsID.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxScreenLabelsID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxScreenLabelsID.Location = New System.Drawing.Point(36, 120)
        Me.CheckBoxScreenLabelsID.Name = "CheckBoxScreenLabelsID"
        Me.CheckBoxScreenLabelsID.Size = New System.Drawing.Size(282, 18)
        Me.CheckBoxScreenLabelsID.TabIndex = 35
        Me.CheckBoxScreenLabelsID.Text = "Message : identifiant numérique unique"
        Me.CheckBoxScreenLabelsID.UseVisualStyleBackColor = True
        '
        'StatusMain
        '
        Me.StatusMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonStatusAlert, Me.ButtonStatusError, Me.ButtonStatusTrace, Me.LabelStatusInfo, Me.LabelStatusDir})
        Me.StatusMain.Location = New System.Drawing.Point(0, 328)
        Me.StatusMain.Name = "StatusMain"
        Me.StatusMain.ShowItemToolTips = True
        Me.StatusMain.Size = New System.Drawing.Size(744, 22)
        Me.StatusMain.TabIndex = 37
        '
        'ButtonStatusAlert
        '
        Me.ButtonStatusAlert.Enabled = False
        Me.ButtonStatusAlert.Image = CType(resources.GetObject("ButtonStatusAlert.Image"), System.Drawing.Image)
        Me.ButtonStatusAlert.Name = "ButtonStatusAlert"
        Me.ButtonStatusAlert.ShowDropDownArrow = False
        Me.ButtonStatusAlert.Size = New System.Drawing.Size(20, 20)
        Me.ButtonStatusAlert.ToolTipText = "Votre attention est requise"
        '
        'ButtonStatusError
        '
        Me.ButtonStatusError.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonStatusError.Enabled = False
        Me.ButtonStatusError.Image = CType(resources.GetObject("ButtonStatusError.Image"), System.Drawing.Image)
        Me.ButtonStatusError.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonStatusError.Name = "ButtonStatusError"
        Me.ButtonStatusError.Size = New System.Drawing.Size(16, 17)
        Me.ButtonStatusError.ToolTipText = "Affichage des erreurs survenues à l'exécution du programme..."
        '
        'ButtonStatusTrace
        '
        Me.ButtonStatusTrace.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonStatusTrace.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonStatusMyDocuments, Me.ButtonStatusOptionSeparator1, Me.ButtonStatusTraceActivate, Me.ButtonStatusTraceDisplay})
        Me.ButtonStatusTrace.Image = CType(resources.GetObject("ButtonStatusTrace.Image"), System.Drawing.Image)
        Me.ButtonStatusTrace.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonStatusTrace.Name = "ButtonStatusTrace"
        Me.ButtonStatusTrace.Size = New System.Drawing.Size(29, 20)
        Me.ButtonStatusTrace.ToolTipText = "Options et Traces"
        '
        'ButtonStatusMyDocuments
        '
        Me.ButtonStatusMyDocuments.Checked = True
        Me.ButtonStatusMyDocuments.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusMyDocuments.Name = "ButtonStatusMyDocuments"
        Me.ButtonStatusMyDocuments.Size = New System.Drawing.Size(385, 22)
        Me.ButtonStatusMyDocuments.Text = "&Utiliser ou non le dossier Mes Documents pour les données"
        '
        'ButtonStatusOptionSeparator1
        '
        Me.ButtonStatusOptionSeparator1.Name = "ButtonStatusOptionSeparator1"
        Me.ButtonStatusOptionSeparator1.Size = New System.Drawing.Size(382, 6)
        '
        'ButtonStatusTraceActivate
        '
        Me.ButtonStatusTraceActivate.Checked = True
        Me.ButtonStatusTraceActivate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusTraceActivate.Name = "ButtonStatusTraceActivate"
        Me.ButtonStatusTraceActivate.Size = New System.Drawing.Size(385, 22)
        Me.ButtonStatusTraceActivate.Text = "&Activer ou non l'enregistrement des traces d'activités"
        '
        'ButtonStatusTraceDisplay
        '
        Me.ButtonStatusTraceDisplay.Enabled = False
        Me.ButtonStatusTraceDisplay.Image = CType(resources.GetObject("ButtonStatusTraceDisplay.Image"), System.Drawing.Image)
        Me.ButtonStatusTraceDisplay.Name = "ButtonStatusTraceDisplay"
        Me.ButtonStatusTraceDisplay.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.ButtonStatusTraceDisplay.Size = New System.Drawing.Size(385, 22)
        Me.ButtonStatusTraceDisplay.Text = "&Ouvrir la fenêtre des traces d'activités..."
        '
        'LabelStatusInfo
        '
        Me.LabelStatusInfo.DoubleClickEnabled = True
        Me.LabelStatusInfo.Image = Global.MessagesEditor.My.Resources.Resources.comment_16x16
        Me.LabelStatusInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelStatusInfo.Name = "LabelStatusInfo"
        Me.LabelStatusInfo.Size = New System.Drawing.Size(332, 17)
        Me.LabelStatusInfo.Spring = True
        Me.LabelStatusInfo.Text = "    "
        Me.LabelStatusInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelStatusInfo.ToolTipText = "Zone d'affichage d'information sur le traitement logiciel en cours"
        '
        'LabelStatusDir
        '
        Me.LabelStatusDir.Image = Global.MessagesEditor.My.Resources.Resources.folder
        Me.LabelStatusDir.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelStatusDir.IsLink = True
        Me.LabelStatusDir.Name = "LabelStatusDir"
        Me.LabelStatusDir.Size = New System.Drawing.Size(332, 17)
        Me.LabelStatusDir.Spring = True
        Me.LabelStatusDir.ToolTipText = "Dossier par défaut pour les données"
        '
        'MenuDatabaseObject
        '
        Me.MenuDatabaseObject.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuDatabaseMenu, Me.MenuDisplayMenu, Me.MenuHelpMenu})
        Me.MenuDatabaseObject.Location = New System.Drawing.Point(0, 0)
        Me.MenuDatabaseObject.Name = "MenuDatabaseObject"
        Me.MenuDatabaseObject.Size = New System.Drawing.Size(744, 24)
        Me.MenuDatabaseObject.TabIndex = 38
        Me.MenuDatabaseObject.Text = "Menu"
        '
        'MenuDatabaseMenu
        '
        Me.MenuDatabaseMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuDatabaseNew, Me.MenuDatabaseOpen, Me.MenuDatabaseClose, Me.MenuDatabaseSeparator1, Me.MenuDatabaseDisplay, Me.MenuDatabaseSeparator2, Me.FileMenuRecentFile1, Me.FileMenuRecentFile2, Me.FileMenuRecentFile3, Me.FileMenuRecentFile4, Me.FileMenuRecentFile5, Me.FileMenuSepRecentFile, Me.MenuDatabaseExit})
        Me.MenuDatabaseMenu.Name = "MenuDatabaseMenu"
        Me.MenuDatabaseMenu.Size = New System.Drawing.Size(61, 20)
        Me.MenuDatabaseMenu.Text = "&FICHIER"
        '
        'MenuDatabaseNew
        '
        Me.MenuDatabaseNew.Image = Global.MessagesEditor.My.Resources.Resources.database_add_16x16
        Me.MenuDatabaseNew.Name = "MenuDatabaseNew"
        Me.MenuDatabaseNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.MenuDatabaseNew.Size = New System.Drawing.Size(174, 22)
        Me.MenuDatabaseNew.Text = "&Nouveau..."
        '
        'MenuDatabaseOpen
        '
        Me.MenuDatabaseOpen.Image = Global.MessagesEditor.My.Resources.Resources.database_export_16x16
        Me.MenuDatabaseOpen.Name = "MenuDatabaseOpen"
        Me.MenuDatabaseOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MenuDatabaseOpen.Size = New System.Drawing.Size(174, 22)
        Me.MenuDatabaseOpen.Text = "&Ouvrir..."
        '
        'MenuDatabaseClose
        '
        Me.MenuDatabaseClose.Enabled = False
        Me.MenuDatabaseClose.Image = Global.MessagesEditor.My.Resources.Resources.database_stop_16x16
        Me.MenuDatabaseClose.Name = "MenuDatabaseClose"
        Me.MenuDatabaseClose.Size = New System.Drawing.Size(174, 22)
        Me.MenuDatabaseClose.Text = "&Fermer"
        '
        'MenuDatabaseSeparator1
        '
        Me.MenuDatabaseSeparator1.Name = "MenuDatabaseSeparator1"
        Me.MenuDatabaseSeparator1.Size = New System.Drawing.Size(171, 6)
        '
        'MenuDatabaseDisplay
        '
        Me.MenuDatabaseDisplay.Enabled = False
        Me.MenuDatabaseDisplay.Image = Global.MessagesEditor.My.Resources.Resources.database_display_16x16
        Me.MenuDatabaseDisplay.Name = "MenuDatabaseDisplay"
        Me.MenuDatabaseDisplay.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.MenuDatabaseDisplay.Size = New System.Drawing.Size(174, 22)
        Me.MenuDatabaseDisplay.Text = "&Afficher..."
        '
        'MenuDatabaseSeparator2
        '
        Me.MenuDatabaseSeparator2.Name = "MenuDatabaseSeparator2"
        Me.MenuDatabaseSeparator2.Size = New System.Drawing.Size(171, 6)
        '
        'FileMenuRecentFile1
        '
        Me.FileMenuRecentFile1.Image = Global.MessagesEditor.My.Resources.Resources.databaseMark
        Me.FileMenuRecentFile1.Name = "FileMenuRecentFile1"
        Me.FileMenuRecentFile1.Size = New System.Drawing.Size(174, 22)
        Me.FileMenuRecentFile1.Text = "RecentFile1"
        Me.FileMenuRecentFile1.Visible = False
        '
        'FileMenuRecentFile2
        '
        Me.FileMenuRecentFile2.Image = Global.MessagesEditor.My.Resources.Resources.databaseMark
        Me.FileMenuRecentFile2.Name = "FileMenuRecentFile2"
        Me.FileMenuRecentFile2.Size = New System.Drawing.Size(174, 22)
        Me.FileMenuRecentFile2.Text = "RecentFile2"
        Me.FileMenuRecentFile2.Visible = False
        '
        'FileMenuRecentFile3
        '
        Me.FileMenuRecentFile3.Image = Global.MessagesEditor.My.Resources.Resources.databaseMark
        Me.FileMenuRecentFile3.Name = "FileMenuRecentFile3"
        Me.FileMenuRecentFile3.Size = New System.Drawing.Size(174, 22)
        Me.FileMenuRecentFile3.Text = "RecentFile3"
        Me.FileMenuRecentFile3.Visible = False
        '
        'FileMenuRecentFile4
        '
        Me.FileMenuRecentFile4.Image = Global.MessagesEditor.My.Resources.Resources.databaseMark
        Me.FileMenuRecentFile4.Name = "FileMenuRecentFile4"
        Me.FileMenuRecentFile4.Size = New System.Drawing.Size(174, 22)
        Me.FileMenuRecentFile4.Text = "RecentFile4"
        Me.FileMenuRecentFile4.Visible = False
        '
        'FileMenuRecentFile5
        '
        Me.FileMenuRecentFile5.Image = Global.MessagesEditor.My.Resources.Resources.databaseMark
        Me.FileMenuRecentFile5.Name = "FileMenuRecentFile5"
        Me.FileMenuRecentFile5.Size = New System.Drawing.Size(174, 22)
        Me.FileMenuRecentFile5.Text = "RecentFile5"
        Me.FileMenuRecentFile5.Visible = False
        '
        'FileMenuSepRecentFile
        '
        Me.FileMenuSepRecentFile.Name = "FileMenuSepRecentFile"
        Me.FileMenuSepRecentFile.Size = New System.Drawing.Size(171, 6)
        Me.FileMenuSepRecentFile.Visible = False
        '
        'MenuDatabaseExit
        '
        Me.MenuDatabaseExit.Image = Global.MessagesEditor.My.Resources.Resources.TurnOff
        Me.MenuDatabaseExit.Name = "MenuDatabaseExit"
        Me.MenuDatabaseExit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.MenuDatabaseExit.Size = New System.Drawing.Size(174, 22)
        Me.MenuDatabaseExit.Text = "&Quitter"
        '
        'MenuDisplayMenu
        '
        Me.MenuDisplayMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuDisplayToolBar, Me.MenuDisplayStatusBar, Me.MenuIDisplayMenuSep1, Me.MenuDisplayLanguage, Me.MenuDisplayLanguageList})
        Me.MenuDisplayMenu.Name = "MenuDisplayMenu"
        Me.MenuDisplayMenu.Size = New System.Drawing.Size(79, 20)
        Me.MenuDisplayMenu.Text = "&INTERFACE"
        '
        'MenuDisplayToolBar
        '
        Me.MenuDisplayToolBar.Checked = True
        Me.MenuDisplayToolBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MenuDisplayToolBar.Name = "MenuDisplayToolBar"
        Me.MenuDisplayToolBar.Size = New System.Drawing.Size(301, 22)
        Me.MenuDisplayToolBar.Text = "Barre de &Commandes"
        '
        'MenuDisplayStatusBar
        '
        Me.MenuDisplayStatusBar.Checked = True
        Me.MenuDisplayStatusBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MenuDisplayStatusBar.Name = "MenuDisplayStatusBar"
        Me.MenuDisplayStatusBar.Size = New System.Drawing.Size(301, 22)
        Me.MenuDisplayStatusBar.Text = "Barre de &Status"
        '
        'MenuIDisplayMenuSep1
        '
        Me.MenuIDisplayMenuSep1.Name = "MenuIDisplayMenuSep1"
        Me.MenuIDisplayMenuSep1.Size = New System.Drawing.Size(298, 6)
        '
        'MenuDisplayLanguage
        '
        Me.MenuDisplayLanguage.Image = Global.MessagesEditor.My.Resources.Resources.LabelsMessagesDB
        Me.MenuDisplayLanguage.Name = "MenuDisplayLanguage"
        Me.MenuDisplayLanguage.Size = New System.Drawing.Size(301, 22)
        Me.MenuDisplayLanguage.Text = "&Labels et Messages de l'application..."
        '
        'MenuDisplayLanguageList
        '
        Me.MenuDisplayLanguageList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MenuDisplayLanguageList.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.MenuDisplayLanguageList.Name = "MenuDisplayLanguageList"
        Me.MenuDisplayLanguageList.Size = New System.Drawing.Size(241, 23)
        '
        'MenuHelpMenu
        '
        Me.MenuHelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuHelpCheckVersion, Me.MenuHelpWebSite, Me.HelpMenuItemInternetBlog, Me.MenuHelpSeparator1, Me.MenuHelpDonation, Me.MenuHelpLicence, Me.MenuHelpSeparator2, Me.MenuHelpSystemInfo, Me.MenuHelpSeparator3, Me.MenuHelpHelp, Me.MenuHelpAbout})
        Me.MenuHelpMenu.Name = "MenuHelpMenu"
        Me.MenuHelpMenu.Size = New System.Drawing.Size(44, 20)
        Me.MenuHelpMenu.Text = "&AIDE"
        '
        'MenuHelpCheckVersion
        '
        Me.MenuHelpCheckVersion.Image = Global.MessagesEditor.My.Resources.Resources.Download
        Me.MenuHelpCheckVersion.Name = "MenuHelpCheckVersion"
        Me.MenuHelpCheckVersion.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.MenuHelpCheckVersion.Size = New System.Drawing.Size(230, 22)
        Me.MenuHelpCheckVersion.Text = "&Vérification Mise à Jour..."
        '
        'MenuHelpWebSite
        '
        Me.MenuHelpWebSite.Image = Global.MessagesEditor.My.Resources.Resources.BLQsoftware
        Me.MenuHelpWebSite.Name = "MenuHelpWebSite"
        Me.MenuHelpWebSite.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.MenuHelpWebSite.Size = New System.Drawing.Size(230, 22)
        Me.MenuHelpWebSite.Text = "&Site Web..."
        '
        'HelpMenuItemInternetBlog
        '
        Me.HelpMenuItemInternetBlog.Name = "HelpMenuItemInternetBlog"
        Me.HelpMenuItemInternetBlog.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.HelpMenuItemInternetBlog.Size = New System.Drawing.Size(230, 22)
        Me.HelpMenuItemInternetBlog.Text = "&GALRIZO-Software Blog..."
        '
        'MenuHelpSeparator1
        '
        Me.MenuHelpSeparator1.Name = "MenuHelpSeparator1"
        Me.MenuHelpSeparator1.Size = New System.Drawing.Size(227, 6)
        '
        'MenuHelpDonation
        '
        Me.MenuHelpDonation.Image = Global.MessagesEditor.My.Resources.Resources.Paypalx16
        Me.MenuHelpDonation.Name = "MenuHelpDonation"
        Me.MenuHelpDonation.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.MenuHelpDonation.Size = New System.Drawing.Size(230, 22)
        Me.MenuHelpDonation.Text = "&Faites un don..."
        Me.MenuHelpDonation.ToolTipText = "Paypal donation"
        '
        'MenuHelpLicence
        '
        Me.MenuHelpLicence.Name = "MenuHelpLicence"
        Me.MenuHelpLicence.Size = New System.Drawing.Size(230, 22)
        Me.MenuHelpLicence.Text = "&Supprimez la publicité..."
        '
        'MenuHelpSeparator2
        '
        Me.MenuHelpSeparator2.Name = "MenuHelpSeparator2"
        Me.MenuHelpSeparator2.Size = New System.Drawing.Size(227, 6)
        '
        'MenuHelpSystemInfo
        '
        Me.MenuHelpSystemInfo.Image = Global.MessagesEditor.My.Resources.Resources.Microsoft
        Me.MenuHelpSystemInfo.Name = "MenuHelpSystemInfo"
        Me.MenuHelpSystemInfo.Size = New System.Drawing.Size(230, 22)
        Me.MenuHelpSystemInfo.Text = "&Information système..."
        '
        'MenuHelpSeparator3
        '
        Me.MenuHelpSeparator3.Name = "MenuHelpSeparator3"
        Me.MenuHelpSeparator3.Size = New System.Drawing.Size(227, 6)
        '
        'MenuHelpHelp
        '
        Me.MenuHelpHelp.Image = Global.MessagesEditor.My.Resources.Resources.IcoHelp
        Me.MenuHelpHelp.Name = "MenuHelpHelp"
        Me.MenuHelpHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.MenuHelpHelp.Size = New System.Drawing.Size(230, 22)
        Me.MenuHelpHelp.Text = "&Utilisation du logiciel..."
        '
        'MenuHelpAbout
        '
        Me.MenuHelpAbout.Image = Global.MessagesEditor.My.Resources.Resources.IcoInfo
        Me.MenuHelpAbout.Name = "MenuHelpAbout"
        Me.MenuHelpAbout.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.MenuHelpAbout.Size = New System.Drawing.Size(230, 22)
        Me.MenuHelpAbout.Text = "&A propos de..."
        '
        'TimerStatusError
        '
        Me.TimerStatusError.Enabled = True
        Me.TimerStatusError.Interval = 50000
        Me.TimerStatusError.Tag = "1"
        '
        'MainToolBar
        '
        Me.MainToolBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.MainToolBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolButtonQuit, Me.ToolSeparator1, Me.ToolButtonOpenDatabase, Me.ToolButtonCloseDatabase, Me.ToolSeparator2, Me.ToolButtonDisplayDatabase, Me.ToolSeparator3, Me.ToolButtonWebSite, Me.ToolButtonPaypalDonate, Me.ToolSeparator4, Me.ToolButtonHelp, Me.ToolButtonAbout, Me.ToolSeparator5, Me.ToolMainRelease})
        Me.MainToolBar.Location = New System.Drawing.Point(0, 24)
        Me.MainToolBar.Name = "MainToolBar"
        Me.MainToolBar.Size = New System.Drawing.Size(744, 25)
        Me.MainToolBar.TabIndex = 40
        Me.MainToolBar.Text = "MainToolBar"
        '
        'ToolButtonQuit
        '
        Me.ToolButtonQuit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonQuit.Image = Global.MessagesEditor.My.Resources.Resources.TurnOff
        Me.ToolButtonQuit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonQuit.Name = "ToolButtonQuit"
        Me.ToolButtonQuit.Size = New System.Drawing.Size(23, 22)
        Me.ToolButtonQuit.Text = "Quitter"
        Me.ToolButtonQuit.ToolTipText = "Arrêter et quitter le programme"
        '
        'ToolSeparator1
        '
        Me.ToolSeparator1.Name = "ToolSeparator1"
        Me.ToolSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolButtonOpenDatabase
        '
        Me.ToolButtonOpenDatabase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonOpenDatabase.Image = Global.MessagesEditor.My.Resources.Resources.database_export_16x16
        Me.ToolButtonOpenDatabase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonOpenDatabase.Name = "ToolButtonOpenDatabase"
        Me.ToolButtonOpenDatabase.Size = New System.Drawing.Size(23, 22)
        Me.ToolButtonOpenDatabase.Text = "Ouvrir"
        Me.ToolButtonOpenDatabase.ToolTipText = "Ouvrir une Base de Labels et Messages"
        '
        'ToolButtonCloseDatabase
        '
        Me.ToolButtonCloseDatabase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonCloseDatabase.Enabled = False
        Me.ToolButtonCloseDatabase.Image = Global.MessagesEditor.My.Resources.Resources.database_stop_16x16
        Me.ToolButtonCloseDatabase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonCloseDatabase.Name = "ToolButtonCloseDatabase"
        Me.ToolButtonCloseDatabase.Size = New System.Drawing.Size(23, 22)
        Me.ToolButtonCloseDatabase.Text = "Fermer"
        Me.ToolButtonCloseDatabase.ToolTipText = "Fermeture de la base courante"
        '
        'ToolSeparator2
        '
        Me.ToolSeparator2.Name = "ToolSeparator2"
        Me.ToolSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolButtonDisplayDatabase
        '
        Me.ToolButtonDisplayDatabase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonDisplayDatabase.Enabled = False
        Me.ToolButtonDisplayDatabase.Image = Global.MessagesEditor.My.Resources.Resources.database_display_16x16
        Me.ToolButtonDisplayDatabase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonDisplayDatabase.Name = "ToolButtonDisplayDatabase"
        Me.ToolButtonDisplayDatabase.Size = New System.Drawing.Size(23, 22)
        Me.ToolButtonDisplayDatabase.Text = "Afficher"
        Me.ToolButtonDisplayDatabase.ToolTipText = "Afficher le contenu de la base de messages pour édition"
        '
        'ToolSeparator3
        '
        Me.ToolSeparator3.Name = "ToolSeparator3"
        Me.ToolSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolButtonWebSite
        '
        Me.ToolButtonWebSite.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonWebSite.Image = Global.MessagesEditor.My.Resources.Resources.BLQsoftware
        Me.ToolButtonWebSite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonWebSite.Name = "ToolButtonWebSite"
        Me.ToolButtonWebSite.Size = New System.Drawing.Size(23, 22)
        Me.ToolButtonWebSite.Text = "Web"
        Me.ToolButtonWebSite.ToolTipText = "Accès au site Web du logiciel"
        '
        'ToolButtonPaypalDonate
        '
        Me.ToolButtonPaypalDonate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonPaypalDonate.Image = Global.MessagesEditor.My.Resources.Resources.Paypalx16
        Me.ToolButtonPaypalDonate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonPaypalDonate.Name = "ToolButtonPaypalDonate"
        Me.ToolButtonPaypalDonate.Size = New System.Drawing.Size(23, 22)
        Me.ToolButtonPaypalDonate.Text = "Paypal"
        Me.ToolButtonPaypalDonate.ToolTipText = "Donation sécurisée via le site Paypal"
        '
        'ToolSeparator4
        '
        Me.ToolSeparator4.Name = "ToolSeparator4"
        Me.ToolSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolButtonHelp
        '
        Me.ToolButtonHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonHelp.Image = Global.MessagesEditor.My.Resources.Resources.IcoHelp
        Me.ToolButtonHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonHelp.Name = "ToolButtonHelp"
        Me.ToolButtonHelp.Size = New System.Drawing.Size(23, 22)
        Me.ToolButtonHelp.Text = "Aide"
        Me.ToolButtonHelp.ToolTipText = "Affichage de l'aide sur le logiciel"
        '
        'ToolButtonAbout
        '
        Me.ToolButtonAbout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolButtonAbout.Image = Global.MessagesEditor.My.Resources.Resources.IcoInfo
        Me.ToolButtonAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonAbout.Name = "ToolButtonAbout"
        Me.ToolButtonAbout.Size = New System.Drawing.Size(23, 22)
        Me.ToolButtonAbout.Text = "A propos"
        Me.ToolButtonAbout.ToolTipText = "A propos du logiciel..."
        '
        'LabelDatabaseFile
        '
        Me.LabelDatabaseFile.AutoEllipsis = True
        Me.LabelDatabaseFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDatabaseFile.Location = New System.Drawing.Point(12, 52)
        Me.LabelDatabaseFile.Name = "LabelDatabaseFile"
        Me.LabelDatabaseFile.Size = New System.Drawing.Size(227, 20)
        Me.LabelDatabaseFile.TabIndex = 0
        Me.LabelDatabaseFile.Text = "Fichier de la base des Labels et Messages :"
        Me.LabelDatabaseFile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabelDatabaseFile.Visible = False
        '
        'WebAdvert
        '
        Me.WebAdvert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebAdvert.Location = New System.Drawing.Point(3, 3)
        Me.WebAdvert.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebAdvert.Name = "WebAdvert"
        Me.WebAdvert.ScriptErrorsSuppressed = True
        Me.WebAdvert.Size = New System.Drawing.Size(715, 233)
        Me.WebAdvert.TabIndex = 43
        Me.WebAdvert.TabStop = False
        Me.WebAdvert.Url = New System.Uri("", System.UriKind.Relative)
        Me.WebAdvert.WebBrowserShortcutsEnabled = False
        '
        'PanelWebBrowser
        '
        Me.PanelWebBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelWebBrowser.BackColor = System.Drawing.Color.Transparent
        Me.PanelWebBrowser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelWebBrowser.Controls.Add(Me.WebAdvert)
        Me.PanelWebBrowser.Location = New System.Drawing.Point(12, 82)
        Me.PanelWebBrowser.Name = "PanelWebBrowser"
        Me.PanelWebBrowser.Padding = New System.Windows.Forms.Padding(3)
        Me.PanelWebBrowser.Size = New System.Drawing.Size(725, 243)
        Me.PanelWebBrowser.TabIndex = 42
        '
        'DatabaseFileText
        '
        Me.DatabaseFileText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseFileText.Location = New System.Drawing.Point(245, 52)
        Me.DatabaseFileText.Name = "DatabaseFileText"
        Me.DatabaseFileText.ReadOnly = True
        Me.DatabaseFileText.Size = New System.Drawing.Size(425, 20)
        Me.DatabaseFileText.TabIndex = 43
        Me.DatabaseFileText.Visible = False
        '
        'ToolSeparator5
        '
        Me.ToolSeparator5.Name = "ToolSeparator5"
        Me.ToolSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolMainRelease
        '
        Me.ToolMainRelease.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolMainRelease.Image = Global.MessagesEditor.My.Resources.Resources.Download
        Me.ToolMainRelease.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolMainRelease.Name = "ToolMainRelease"
        Me.ToolMainRelease.Size = New System.Drawing.Size(23, 22)
        Me.ToolMainRelease.ToolTipText = "Vérification nouvelle version..."
        '
        'MessagesEditorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 350)
        Me.Controls.Add(Me.LabelCountMsg)
        Me.Controls.Add(Me.MainToolBar)
        Me.Controls.Add(Me.GroupGenericDisplay)
        Me.Controls.Add(Me.MenuDatabaseObject)
        Me.Controls.Add(Me.StatusMain)
        Me.Controls.Add(Me.DatabaseFileText)
        Me.Controls.Add(Me.LabelDatabaseFile)
        Me.Controls.Add(Me.PanelWebBrowser)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuDatabaseObject
        Me.MinimumSize = New System.Drawing.Size(740, 140)
        Me.Name = "MessagesEditorForm"
        Me.Text = "Labels & Messages Editor"
        Me.GroupGenericDisplay.ResumeLayout(False)
        Me.StatusMain.ResumeLayout(False)
        Me.StatusMain.PerformLayout()
        Me.MenuDatabaseObject.ResumeLayout(False)
        Me.MenuDatabaseObject.PerformLayout()
        Me.MainToolBar.ResumeLayout(False)
        Me.MainToolBar.PerformLayout()
        Me.PanelWebBrowser.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTipLanguage As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBoxGenericLabels As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxScreenLabels As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSpecificLabels As System.Windows.Forms.CheckBox
    Friend WithEvents GroupGenericDisplay As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxScreenLabelsID As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxScreenLabelsText As System.Windows.Forms.CheckBox
    Friend WithEvents StatusMain As System.Windows.Forms.StatusStrip
    Friend WithEvents ButtonStatusAlert As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ButtonStatusError As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ButtonStatusTrace As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ButtonStatusMyDocuments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonStatusOptionSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonStatusTraceActivate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonStatusTraceDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelStatusInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents DBListLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents MenuDatabaseObject As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuDatabaseMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDatabaseNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDatabaseOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDatabaseClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDatabaseSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuDatabaseExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDatabaseDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDatabaseSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LabelStatusDir As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TimerStatusError As System.Windows.Forms.Timer
    Friend WithEvents MenuHelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainToolBar As System.Windows.Forms.ToolStrip
    Friend WithEvents LabelDatabaseFile As System.Windows.Forms.Label
    Friend WithEvents ToolButtonQuit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolButtonDisplayDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolButtonOpenDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileMenuRecentFile1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuSepRecentFile As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileMenuRecentFile2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuRecentFile3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuRecentFile4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuRecentFile5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDisplayMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDisplayToolBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDisplayStatusBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuIDisplayMenuSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuDisplayLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuDisplayLanguageList As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents MenuHelpWebSite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebAdvert As System.Windows.Forms.WebBrowser
    Friend WithEvents MenuHelpSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuHelpCheckVersion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHelpSystemInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelWebBrowser As System.Windows.Forms.Panel
    Friend WithEvents MenuHelpDonation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHelpSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DatabaseFileText As System.Windows.Forms.TextBox
    Friend WithEvents ToolButtonCloseDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolButtonWebSite As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolButtonPaypalDonate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolButtonHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuHelpHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolButtonAbout As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuHelpLicence As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHelpSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpMenuItemInternetBlog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelCountMsg As System.Windows.Forms.Label
    Friend WithEvents ToolSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolMainRelease As System.Windows.Forms.ToolStripButton
End Class
