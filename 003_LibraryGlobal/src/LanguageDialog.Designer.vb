Partial Class LanguageDialog
	Inherits System.Windows.Forms.Form

    'NOTE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LanguageDialog))
        Me.ToolGlobal = New System.Windows.Forms.ToolStrip()
        Me.CountryMainLabel = New System.Windows.Forms.ToolStripLabel()
        Me.CountryList = New System.Windows.Forms.ToolStripComboBox()
        Me.CountryTitleLabel = New System.Windows.Forms.ToolStripLabel()
        Me.CountryTitle = New System.Windows.Forms.ToolStripTextBox()
        Me.CountryDisplay = New System.Windows.Forms.ToolStripTextBox()
        Me.ButtonApplyInformationChange = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorLanguage1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonSetCountry = New System.Windows.Forms.ToolStripButton()
        Me.ButtonRenameCountry = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorLanguage2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonChangeCountry = New System.Windows.Forms.ToolStripButton()
        Me.ButtonDeleteCountry = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorLanguage3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonExportCountry = New System.Windows.Forms.ToolStripButton()
        Me.ButtonImportCountry = New System.Windows.Forms.ToolStripButton()
        Me.ButtonMergeDatabase = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorLanguage4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonBingConfigurationCountry = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonBingConfigurationCountrySource = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonBingConfigurationCountryDestination = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonGoogleConfigurationCountry = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonGoogleConfigurationCountrySource = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonGoogleConfigurationCountryDestination = New System.Windows.Forms.ToolStripMenuItem()
        Me.LayoutCommand = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonRecord = New System.Windows.Forms.Button()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelNbTotal = New System.Windows.Forms.Label()
        Me.LabelNbTotalAll = New System.Windows.Forms.Label()
        Me.CountryNote = New System.Windows.Forms.TextBox()
        Me.TextVersionMajor = New System.Windows.Forms.TextBox()
        Me.TextVersionMinor = New System.Windows.Forms.TextBox()
        Me.LinkLanguageFile = New System.Windows.Forms.LinkLabel()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.ToolClass = New System.Windows.Forms.ToolStrip()
        Me.ButtonDeleteClass = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonDeleteClassSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonChangeClass = New System.Windows.Forms.ToolStripButton()
        Me.ButtonAddClass = New System.Windows.Forms.ToolStripButton()
        Me.ToolClassSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonImportClassLanguage = New System.Windows.Forms.ToolStripButton()
        Me.ToolClassSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonApplyClass = New System.Windows.Forms.ToolStripButton()
        Me.ClassNameLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ClassList = New System.Windows.Forms.ToolStripComboBox()
        Me.ClassNameLabelCount = New System.Windows.Forms.ToolStripLabel()
        Me.ToolClassSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClassTitleLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ClassTitle = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolMessageLabel = New System.Windows.Forms.ToolStrip()
        Me.ButtonDeleteWindow = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonDeleteWindowSelect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonChangeWindow = New System.Windows.Forms.ToolStripButton()
        Me.ButtonAddWindow = New System.Windows.Forms.ToolStripButton()
        Me.ToolMessageLabelSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonImportWindowLanguage = New System.Windows.Forms.ToolStripButton()
        Me.ToolMessageLabelSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonApplyWindow = New System.Windows.Forms.ToolStripButton()
        Me.WindowNameLabel = New System.Windows.Forms.ToolStripLabel()
        Me.WindowList = New System.Windows.Forms.ToolStripComboBox()
        Me.WindowNameLabelCount = New System.Windows.Forms.ToolStripLabel()
        Me.ToolMessageLabelSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.WindowTitleLabel = New System.Windows.Forms.ToolStripLabel()
        Me.WindowTitle = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolMessage = New System.Windows.Forms.ToolStrip()
        Me.ToolLabelMessage = New System.Windows.Forms.ToolStripLabel()
        Me.ButtonCopyMessage = New System.Windows.Forms.ToolStripButton()
        Me.ButtonSearchMessage = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonSearchAdvanceMessage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonSearchMessageSep = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonSearchReplaceMessage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonCompareMessage = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorMesssage1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonWRTranslateMessage = New System.Windows.Forms.ToolStripButton()
        Me.ButtonGoogleTranslateMessage = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonGoogleTranslateAllMessage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonBingTranslateMessage = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonBingTranslateAllMessage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonBingTranslateCountMessage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSeparatorMesssage2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonPreviewMessage = New System.Windows.Forms.ToolStripButton()
        Me.ButtonPrintMessage = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorMesssage3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonExportMessage = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonExportMessageHTML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportMessageINI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportMessageJSON = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportMessageRC = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonImportMessage = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonImportMessageOtherLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolMessageNb = New System.Windows.Forms.ToolStripLabel()
        Me.ToolMessageControl = New System.Windows.Forms.ToolStrip()
        Me.ToolLabelControl = New System.Windows.Forms.ToolStripLabel()
        Me.ButtonCopyControl = New System.Windows.Forms.ToolStripButton()
        Me.ButtonSearchControl = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonSearchAdvanceControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonSearchControlID = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonSearchControlSep = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonSearchReplaceControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonSearchReplaceControlID = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonCompareControl = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonCompareControlLabel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonCompareControlTip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSeparatorControl1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonWRTranslateControl = New System.Windows.Forms.ToolStripButton()
        Me.ButtonGoogleTranslateControl = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonGoogleTranslateAllControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonBingTranslateControl = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonBingTranslateAllControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonBingTranslateCountControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSeparatorControl2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonPreviewControl = New System.Windows.Forms.ToolStripButton()
        Me.ButtonPrintControl = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorControl3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonExportControl = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonExportControlGreenshot = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportControlPeaZip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportControlSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonExportControlHTML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportControlINI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportControlJSON = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportControlXSLT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonImportControl = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonImportControlGreenshot = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonImportControlINI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonImportControlHTML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonImportControlPHP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonImportControlXSLT = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonImportControlSep = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonImportControlOtherLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolControlNb = New System.Windows.Forms.ToolStripLabel()
        Me.ToolClassMessage = New System.Windows.Forms.ToolStrip()
        Me.ToolLabelClass = New System.Windows.Forms.ToolStripLabel()
        Me.ButtonCopyClass = New System.Windows.Forms.ToolStripButton()
        Me.ButtonSearchClass = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonSearchAdvanceClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonSearchClassSep = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonSearchReplaceClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonCompareClass = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorClass1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonWRTranslateClass = New System.Windows.Forms.ToolStripButton()
        Me.ButtonGoogleTranslateClass = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonGoogleTranslateAllClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonBingTranslateClass = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonBingTranslateAllClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonBingTranslateCountClass = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSeparatorClass2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonPreviewClass = New System.Windows.Forms.ToolStripButton()
        Me.ButtonPrintClass = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorClass3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonExportClass = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonExportClassHTML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportClassINI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportClassJSON = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportClassRC = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportClassXML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonImportClass = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonImportClassLNG = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonImportClassSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonImportClassOtherLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolClassMessageNb = New System.Windows.Forms.ToolStripLabel()
        Me.LabelDateChange = New System.Windows.Forms.Label()
        Me.LabelDateCreate = New System.Windows.Forms.Label()
        Me.TabDatabase = New System.Windows.Forms.TabControl()
        Me.TabPageInfo = New System.Windows.Forms.TabPage()
        Me.PanelInfoDatabase = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStripStatScreen = New System.Windows.Forms.ToolStrip()
        Me.ButtonExportStatScreen = New System.Windows.Forms.ToolStripButton()
        Me.ButtonCompareStatScreen = New System.Windows.Forms.ToolStripButton()
        Me.StatScreenCount = New System.Windows.Forms.ToolStripLabel()
        Me.DatabaseStatScreenLabel = New System.Windows.Forms.Label()
        Me.DatabaseLabelVersion = New System.Windows.Forms.Label()
        Me.DatabaseStatLabel = New System.Windows.Forms.Label()
        Me.PanelInfoStatistic = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelNbClass = New System.Windows.Forms.Label()
        Me.StatNbClassLabel = New System.Windows.Forms.Label()
        Me.StatNbTotalLabel = New System.Windows.Forms.Label()
        Me.StatNbTipLabel = New System.Windows.Forms.Label()
        Me.StatNbApplicationLabel = New System.Windows.Forms.Label()
        Me.StatNbMessageLabel = New System.Windows.Forms.Label()
        Me.StatNbControlLabel = New System.Windows.Forms.Label()
        Me.LabelNbApplication = New System.Windows.Forms.Label()
        Me.LabelNbMessage = New System.Windows.Forms.Label()
        Me.LabelNbControl = New System.Windows.Forms.Label()
        Me.LabelNbTip = New System.Windows.Forms.Label()
        Me.LabelNbApplicationAll = New System.Windows.Forms.Label()
        Me.LabelNbMessageAll = New System.Windows.Forms.Label()
        Me.LabelNbControlAll = New System.Windows.Forms.Label()
        Me.LabelNbTipAll = New System.Windows.Forms.Label()
        Me.LabelNbClassAll = New System.Windows.Forms.Label()
        Me.StatCurrentCountryLabel = New System.Windows.Forms.Label()
        Me.StatAllCountriesLabel = New System.Windows.Forms.Label()
        Me.DatabaseFileLabel = New System.Windows.Forms.Label()
        Me.PanelInfoDate = New System.Windows.Forms.TableLayoutPanel()
        Me.DatabaseDateLabel = New System.Windows.Forms.Label()
        Me.PanelInfoVersion = New System.Windows.Forms.TableLayoutPanel()
        Me.ListViewStatScreen = New System.Windows.Forms.ListView()
        Me.ColumnScreenName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnScreenMessage = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnScreenLabel = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnScreenTip = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPageApplication = New System.Windows.Forms.TabPage()
        Me.DataGridApplication = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolApplication = New System.Windows.Forms.ToolStrip()
        Me.ToolLabelApplication = New System.Windows.Forms.ToolStripLabel()
        Me.ButtonCopyApplication = New System.Windows.Forms.ToolStripButton()
        Me.ButtonSearchApplication = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonSearchAdvanceApplication = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonSearchApplicationSep = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonSearchReplaceApplication = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonCompareApplication = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorApplication1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonWRTranslateApplication = New System.Windows.Forms.ToolStripButton()
        Me.ButtonGoogleTranslateApplication = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonGoogleTranslateAllApplication = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonBingTranslateApplication = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonBingTranslateAllApplication = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonBingTranslateCountApplication = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolSeparatorApplication2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonPreviewApplication = New System.Windows.Forms.ToolStripButton()
        Me.ButtonPrintApplication = New System.Windows.Forms.ToolStripButton()
        Me.ToolSeparatorApplication3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonExportApplication = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonExportApplicationHTML = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportApplicationINI = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportApplicationJSON = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonExportApplicationRC = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonImportApplication = New System.Windows.Forms.ToolStripSplitButton()
        Me.ButtonImportApplicationOtherLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolApplicationNb = New System.Windows.Forms.ToolStripLabel()
        Me.ToolSeparatorApplication4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonApplyApplicationChange = New System.Windows.Forms.ToolStripButton()
        Me.TabPageWindow = New System.Windows.Forms.TabPage()
        Me.TabPageScreen = New System.Windows.Forms.TabControl()
        Me.TabPageMessage = New System.Windows.Forms.TabPage()
        Me.DataGridMessage = New System.Windows.Forms.DataGridView()
        Me.ColIdWindow = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColMessageWindow = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPageControl = New System.Windows.Forms.TabPage()
        Me.DataGridControl = New System.Windows.Forms.DataGridView()
        Me.ColIdControl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColLabelControl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTipControl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ImageListIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPageClass = New System.Windows.Forms.TabPage()
        Me.DataGridClass = New System.Windows.Forms.DataGridView()
        Me.ColIdClass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColMessageClass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelInfoCountry = New System.Windows.Forms.TableLayoutPanel()
        Me.CountryNoteLabel = New System.Windows.Forms.Label()
        Me.StatusMain = New System.Windows.Forms.StatusStrip()
        Me.ButtonStatusError = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelStatusInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TimerStatusError = New System.Windows.Forms.Timer(Me.components)
        Me.ToolGlobal.SuspendLayout()
        Me.LayoutCommand.SuspendLayout()
        Me.ToolClass.SuspendLayout()
        Me.ToolMessageLabel.SuspendLayout()
        Me.ToolMessage.SuspendLayout()
        Me.ToolMessageControl.SuspendLayout()
        Me.ToolClassMessage.SuspendLayout()
        Me.TabDatabase.SuspendLayout()
        Me.TabPageInfo.SuspendLayout()
        Me.PanelInfoDatabase.SuspendLayout()
        Me.ToolStripStatScreen.SuspendLayout()
        Me.PanelInfoStatistic.SuspendLayout()
        Me.PanelInfoDate.SuspendLayout()
        Me.PanelInfoVersion.SuspendLayout()
        Me.TabPageApplication.SuspendLayout()
        CType(Me.DataGridApplication, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolApplication.SuspendLayout()
        Me.TabPageWindow.SuspendLayout()
        Me.TabPageScreen.SuspendLayout()
        Me.TabPageMessage.SuspendLayout()
        CType(Me.DataGridMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageControl.SuspendLayout()
        CType(Me.DataGridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageClass.SuspendLayout()
        CType(Me.DataGridClass, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelInfoCountry.SuspendLayout()
        Me.StatusMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolGlobal
        '
        Me.ToolGlobal.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolGlobal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CountryMainLabel, Me.CountryList, Me.CountryTitleLabel, Me.CountryTitle, Me.CountryDisplay, Me.ButtonApplyInformationChange, Me.ToolSeparatorLanguage1, Me.ButtonSetCountry, Me.ButtonRenameCountry, Me.ToolSeparatorLanguage2, Me.ButtonChangeCountry, Me.ButtonDeleteCountry, Me.ToolSeparatorLanguage3, Me.ButtonExportCountry, Me.ButtonImportCountry, Me.ButtonMergeDatabase, Me.ToolSeparatorLanguage4, Me.ButtonBingConfigurationCountry, Me.ButtonGoogleConfigurationCountry})
        Me.ToolGlobal.Location = New System.Drawing.Point(0, 0)
        Me.ToolGlobal.Name = "ToolGlobal"
        Me.ToolGlobal.Size = New System.Drawing.Size(798, 25)
        Me.ToolGlobal.TabIndex = 2
        '
        'CountryMainLabel
        '
        Me.CountryMainLabel.Name = "CountryMainLabel"
        Me.CountryMainLabel.Size = New System.Drawing.Size(46, 22)
        Me.CountryMainLabel.Text = "Langue"
        '
        'CountryList
        '
        Me.CountryList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CountryList.Name = "CountryList"
        Me.CountryList.Size = New System.Drawing.Size(121, 25)
        Me.CountryList.Sorted = True
        '
        'CountryTitleLabel
        '
        Me.CountryTitleLabel.Name = "CountryTitleLabel"
        Me.CountryTitleLabel.Size = New System.Drawing.Size(30, 22)
        Me.CountryTitleLabel.Text = "Titre"
        '
        'CountryTitle
        '
        Me.CountryTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CountryTitle.Name = "CountryTitle"
        Me.CountryTitle.Size = New System.Drawing.Size(250, 25)
        '
        'CountryDisplay
        '
        Me.CountryDisplay.AutoSize = False
        Me.CountryDisplay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CountryDisplay.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.CountryDisplay.Name = "CountryDisplay"
        Me.CountryDisplay.ReadOnly = True
        Me.CountryDisplay.Size = New System.Drawing.Size(10, 23)
        Me.CountryDisplay.ToolTipText = "La langue de classification des informations"
        Me.CountryDisplay.Visible = False
        '
        'ButtonApplyInformationChange
        '
        Me.ButtonApplyInformationChange.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonApplyInformationChange.Image = My.Resources.Resources.databaseSave
        Me.ButtonApplyInformationChange.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonApplyInformationChange.Name = "ButtonApplyInformationChange"
        Me.ButtonApplyInformationChange.Size = New System.Drawing.Size(23, 22)
        Me.ButtonApplyInformationChange.Text = "Valider"
        Me.ButtonApplyInformationChange.ToolTipText = "Validation des changements effectués sur le Titre et la Description"
        '
        'ToolSeparatorLanguage1
        '
        Me.ToolSeparatorLanguage1.Name = "ToolSeparatorLanguage1"
        Me.ToolSeparatorLanguage1.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonSetCountry
        '
        Me.ButtonSetCountry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonSetCountry.Enabled = False
        Me.ButtonSetCountry.Image = CType(resources.GetObject("ButtonSetCountry.Image"), System.Drawing.Image)
        Me.ButtonSetCountry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonSetCountry.Name = "ButtonSetCountry"
        Me.ButtonSetCountry.Size = New System.Drawing.Size(23, 22)
        Me.ButtonSetCountry.Text = "Choisir"
        Me.ButtonSetCountry.ToolTipText = "Choisir la langue courante pour une utilisation par défaut dans l'application"
        '
        'ButtonRenameCountry
        '
        Me.ButtonRenameCountry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonRenameCountry.Enabled = False
        Me.ButtonRenameCountry.Image = CType(resources.GetObject("ButtonRenameCountry.Image"), System.Drawing.Image)
        Me.ButtonRenameCountry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonRenameCountry.Name = "ButtonRenameCountry"
        Me.ButtonRenameCountry.Size = New System.Drawing.Size(23, 22)
        Me.ButtonRenameCountry.Text = "Renomer"
        Me.ButtonRenameCountry.ToolTipText = "Renommer la Langue courante"
        '
        'ToolSeparatorLanguage2
        '
        Me.ToolSeparatorLanguage2.Name = "ToolSeparatorLanguage2"
        Me.ToolSeparatorLanguage2.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonChangeCountry
        '
        Me.ButtonChangeCountry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonChangeCountry.Image = CType(resources.GetObject("ButtonChangeCountry.Image"), System.Drawing.Image)
        Me.ButtonChangeCountry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonChangeCountry.Name = "ButtonChangeCountry"
        Me.ButtonChangeCountry.Size = New System.Drawing.Size(23, 22)
        Me.ButtonChangeCountry.Text = "Modifier"
        Me.ButtonChangeCountry.ToolTipText = "Changer de langue ou copier celle courante dans une nouvelle langue"
        '
        'ButtonDeleteCountry
        '
        Me.ButtonDeleteCountry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonDeleteCountry.Image = CType(resources.GetObject("ButtonDeleteCountry.Image"), System.Drawing.Image)
        Me.ButtonDeleteCountry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonDeleteCountry.Name = "ButtonDeleteCountry"
        Me.ButtonDeleteCountry.Size = New System.Drawing.Size(23, 22)
        Me.ButtonDeleteCountry.Text = "Supprimer"
        Me.ButtonDeleteCountry.ToolTipText = "Supprimer tous les messages et autres labels de la langue courante..."
        '
        'ToolSeparatorLanguage3
        '
        Me.ToolSeparatorLanguage3.Name = "ToolSeparatorLanguage3"
        Me.ToolSeparatorLanguage3.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonExportCountry
        '
        Me.ButtonExportCountry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonExportCountry.Image = My.Resources.Resources.doc2Export
        Me.ButtonExportCountry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonExportCountry.Name = "ButtonExportCountry"
        Me.ButtonExportCountry.Size = New System.Drawing.Size(23, 22)
        Me.ButtonExportCountry.Text = "Exporter"
        Me.ButtonExportCountry.ToolTipText = "Exporter tous les Messages et Labels de la langue en cours"
        '
        'ButtonImportCountry
        '
        Me.ButtonImportCountry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonImportCountry.Image = My.Resources.Resources.doc2Import
        Me.ButtonImportCountry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonImportCountry.Name = "ButtonImportCountry"
        Me.ButtonImportCountry.Size = New System.Drawing.Size(23, 22)
        Me.ButtonImportCountry.Text = "Importer"
        Me.ButtonImportCountry.ToolTipText = "Importer une base de Messages et Labels d'une langue spécifique"
        '
        'ButtonMergeDatabase
        '
        Me.ButtonMergeDatabase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonMergeDatabase.Image = My.Resources.Resources.Fusion
        Me.ButtonMergeDatabase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonMergeDatabase.Name = "ButtonMergeDatabase"
        Me.ButtonMergeDatabase.Size = New System.Drawing.Size(23, 22)
        Me.ButtonMergeDatabase.Text = "Fusion"
        Me.ButtonMergeDatabase.ToolTipText = "Fusionner la base avec une autre..."
        '
        'ToolSeparatorLanguage4
        '
        Me.ToolSeparatorLanguage4.Name = "ToolSeparatorLanguage4"
        Me.ToolSeparatorLanguage4.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonBingConfigurationCountry
        '
        Me.ButtonBingConfigurationCountry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonBingConfigurationCountry.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonBingConfigurationCountrySource, Me.ButtonBingConfigurationCountryDestination})
        Me.ButtonBingConfigurationCountry.Image = My.Resources.Resources.bing
        Me.ButtonBingConfigurationCountry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonBingConfigurationCountry.Name = "ButtonBingConfigurationCountry"
        Me.ButtonBingConfigurationCountry.Size = New System.Drawing.Size(32, 22)
        Me.ButtonBingConfigurationCountry.Text = "Bing"
        Me.ButtonBingConfigurationCountry.ToolTipText = "Configuration du service Microsoft Bing"
        Me.ButtonBingConfigurationCountry.Visible = False
        '
        'ButtonBingConfigurationCountrySource
        '
        Me.ButtonBingConfigurationCountrySource.Name = "ButtonBingConfigurationCountrySource"
        Me.ButtonBingConfigurationCountrySource.Size = New System.Drawing.Size(208, 22)
        Me.ButtonBingConfigurationCountrySource.Text = "Langue &source : FR..."
        '
        'ButtonBingConfigurationCountryDestination
        '
        Me.ButtonBingConfigurationCountryDestination.Name = "ButtonBingConfigurationCountryDestination"
        Me.ButtonBingConfigurationCountryDestination.Size = New System.Drawing.Size(208, 22)
        Me.ButtonBingConfigurationCountryDestination.Text = "Langue &destination : EN..."
        '
        'ButtonGoogleConfigurationCountry
        '
        Me.ButtonGoogleConfigurationCountry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonGoogleConfigurationCountry.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonGoogleConfigurationCountrySource, Me.ButtonGoogleConfigurationCountryDestination})
        Me.ButtonGoogleConfigurationCountry.Image = My.Resources.Resources.Translatorx16
        Me.ButtonGoogleConfigurationCountry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonGoogleConfigurationCountry.Name = "ButtonGoogleConfigurationCountry"
        Me.ButtonGoogleConfigurationCountry.Size = New System.Drawing.Size(32, 22)
        Me.ButtonGoogleConfigurationCountry.Text = "Google"
        Me.ButtonGoogleConfigurationCountry.ToolTipText = "Configuration du service Google Translator"
        '
        'ButtonGoogleConfigurationCountrySource
        '
        Me.ButtonGoogleConfigurationCountrySource.Name = "ButtonGoogleConfigurationCountrySource"
        Me.ButtonGoogleConfigurationCountrySource.Size = New System.Drawing.Size(231, 22)
        Me.ButtonGoogleConfigurationCountrySource.Text = "Langue &source : French..."
        '
        'ButtonGoogleConfigurationCountryDestination
        '
        Me.ButtonGoogleConfigurationCountryDestination.Name = "ButtonGoogleConfigurationCountryDestination"
        Me.ButtonGoogleConfigurationCountryDestination.Size = New System.Drawing.Size(231, 22)
        Me.ButtonGoogleConfigurationCountryDestination.Text = "Langue &destination : English..."
        '
        'LayoutCommand
        '
        Me.LayoutCommand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayoutCommand.ColumnCount = 2
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 51.0!))
        Me.LayoutCommand.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 49.0!))
        Me.LayoutCommand.Controls.Add(Me.ButtonCancel, 1, 0)
        Me.LayoutCommand.Controls.Add(Me.ButtonRecord, 0, 0)
        Me.LayoutCommand.Location = New System.Drawing.Point(595, 414)
        Me.LayoutCommand.Name = "LayoutCommand"
        Me.LayoutCommand.RowCount = 1
        Me.LayoutCommand.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.LayoutCommand.Size = New System.Drawing.Size(200, 40)
        Me.LayoutCommand.TabIndex = 0
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.AutoEllipsis = True
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonCancel.Image = CType(resources.GetObject("ButtonCancel.Image"), System.Drawing.Image)
        Me.ButtonCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonCancel.Location = New System.Drawing.Point(105, 3)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(92, 34)
        Me.ButtonCancel.TabIndex = 0
        Me.ButtonCancel.Text = "Fermer"
        Me.ButtonCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtonRecord
        '
        Me.ButtonRecord.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRecord.AutoEllipsis = True
        Me.ButtonRecord.Enabled = False
        Me.ButtonRecord.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonRecord.Image = My.Resources.Resources.save
        Me.ButtonRecord.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonRecord.Location = New System.Drawing.Point(3, 3)
        Me.ButtonRecord.Name = "ButtonRecord"
        Me.ButtonRecord.Size = New System.Drawing.Size(96, 34)
        Me.ButtonRecord.TabIndex = 1
        Me.ButtonRecord.Text = "Enregistrer"
        Me.ButtonRecord.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelNbTotal
        '
        Me.LabelNbTotal.AutoSize = True
        Me.LabelNbTotal.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNbTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNbTotal.Location = New System.Drawing.Point(255, 22)
        Me.LabelNbTotal.Name = "LabelNbTotal"
        Me.LabelNbTotal.Size = New System.Drawing.Size(14, 14)
        Me.LabelNbTotal.TabIndex = 22
        Me.LabelNbTotal.Text = "0"
        Me.LabelNbTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipLanguage.SetToolTip(Me.LabelNbTotal, "Total pour la langue courante")
        '
        'LabelNbTotalAll
        '
        Me.LabelNbTotalAll.AutoSize = True
        Me.LabelNbTotalAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNbTotalAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNbTotalAll.Location = New System.Drawing.Point(394, 22)
        Me.LabelNbTotalAll.Name = "LabelNbTotalAll"
        Me.LabelNbTotalAll.Size = New System.Drawing.Size(14, 14)
        Me.LabelNbTotalAll.TabIndex = 25
        Me.LabelNbTotalAll.Text = "0"
        Me.LabelNbTotalAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipLanguage.SetToolTip(Me.LabelNbTotalAll, "Total toutes langues de la base")
        '
        'CountryNote
        '
        Me.CountryNote.AcceptsReturn = True
        Me.CountryNote.AcceptsTab = True
        Me.CountryNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CountryNote.Location = New System.Drawing.Point(248, 3)
        Me.CountryNote.Multiline = True
        Me.CountryNote.Name = "CountryNote"
        Me.CountryNote.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.CountryNote.Size = New System.Drawing.Size(534, 43)
        Me.CountryNote.TabIndex = 0
        Me.ToolTipLanguage.SetToolTip(Me.CountryNote, "Quelques notes associées à la Langue")
        '
        'TextVersionMajor
        '
        Me.TextVersionMajor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextVersionMajor.Location = New System.Drawing.Point(3, 3)
        Me.TextVersionMajor.Name = "TextVersionMajor"
        Me.TextVersionMajor.Size = New System.Drawing.Size(39, 20)
        Me.TextVersionMajor.TabIndex = 13
        Me.TextVersionMajor.Text = "1"
        Me.ToolTipLanguage.SetToolTip(Me.TextVersionMajor, "Identifiant majeur de la version")
        '
        'TextVersionMinor
        '
        Me.TextVersionMinor.Dock = System.Windows.Forms.DockStyle.Left
        Me.TextVersionMinor.Location = New System.Drawing.Point(48, 3)
        Me.TextVersionMinor.Name = "TextVersionMinor"
        Me.TextVersionMinor.Size = New System.Drawing.Size(39, 20)
        Me.TextVersionMinor.TabIndex = 14
        Me.TextVersionMinor.Text = "0"
        Me.ToolTipLanguage.SetToolTip(Me.TextVersionMinor, "Identifiant mineur de la version")
        '
        'LinkLanguageFile
        '
        Me.LinkLanguageFile.AutoEllipsis = True
        Me.LinkLanguageFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LinkLanguageFile.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLanguageFile.Location = New System.Drawing.Point(248, 0)
        Me.LinkLanguageFile.Name = "LinkLanguageFile"
        Me.LinkLanguageFile.Size = New System.Drawing.Size(530, 21)
        Me.LinkLanguageFile.TabIndex = 13
        Me.LinkLanguageFile.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTipLanguage.SetToolTip(Me.LinkLanguageFile, "Lien sur le fichier original de la base")
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonHelp.AutoEllipsis = True
        Me.ButtonHelp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonHelp.Image = My.Resources.Resources.Help
        Me.ButtonHelp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonHelp.Location = New System.Drawing.Point(5, 417)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(96, 34)
        Me.ButtonHelp.TabIndex = 40
        Me.ButtonHelp.Text = "Aide"
        Me.ButtonHelp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipLanguage.SetToolTip(Me.ButtonHelp, "Affiche l'aide dédiée à cet écran")
        Me.ButtonHelp.Visible = False
        '
        'ToolClass
        '
        Me.ToolClass.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolClass.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonDeleteClass, Me.ButtonChangeClass, Me.ButtonAddClass, Me.ToolClassSeparator1, Me.ButtonImportClassLanguage, Me.ToolClassSeparator2, Me.ButtonApplyClass, Me.ClassNameLabel, Me.ClassList, Me.ClassNameLabelCount, Me.ToolClassSeparator3, Me.ClassTitleLabel, Me.ClassTitle})
        Me.ToolClass.Location = New System.Drawing.Point(0, 0)
        Me.ToolClass.Name = "ToolClass"
        Me.ToolClass.Size = New System.Drawing.Size(781, 25)
        Me.ToolClass.TabIndex = 10
        '
        'ButtonDeleteClass
        '
        Me.ButtonDeleteClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonDeleteClass.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonDeleteClassSelect})
        Me.ButtonDeleteClass.Enabled = False
        Me.ButtonDeleteClass.Image = CType(resources.GetObject("ButtonDeleteClass.Image"), System.Drawing.Image)
        Me.ButtonDeleteClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonDeleteClass.Name = "ButtonDeleteClass"
        Me.ButtonDeleteClass.Size = New System.Drawing.Size(32, 22)
        Me.ButtonDeleteClass.Text = "Supprimer"
        Me.ButtonDeleteClass.ToolTipText = "Supprimer la Classe"
        '
        'ButtonDeleteClassSelect
        '
        Me.ButtonDeleteClassSelect.Name = "ButtonDeleteClassSelect"
        Me.ButtonDeleteClassSelect.Size = New System.Drawing.Size(229, 22)
        Me.ButtonDeleteClassSelect.Text = "&Supprimer sélection Classes..."
        '
        'ButtonChangeClass
        '
        Me.ButtonChangeClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonChangeClass.Enabled = False
        Me.ButtonChangeClass.Image = My.Resources.Resources.Sync
        Me.ButtonChangeClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonChangeClass.Name = "ButtonChangeClass"
        Me.ButtonChangeClass.Size = New System.Drawing.Size(23, 22)
        Me.ButtonChangeClass.Text = "Renommer"
        Me.ButtonChangeClass.ToolTipText = "Renommer la Classe"
        '
        'ButtonAddClass
        '
        Me.ButtonAddClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonAddClass.Image = My.Resources.Resources.Add
        Me.ButtonAddClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonAddClass.Name = "ButtonAddClass"
        Me.ButtonAddClass.Size = New System.Drawing.Size(23, 22)
        Me.ButtonAddClass.Text = "Ajouter"
        Me.ButtonAddClass.ToolTipText = "Ajouter une nouvelle Classe"
        '
        'ToolClassSeparator1
        '
        Me.ToolClassSeparator1.Name = "ToolClassSeparator1"
        Me.ToolClassSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonImportClassLanguage
        '
        Me.ButtonImportClassLanguage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonImportClassLanguage.Image = My.Resources.Resources.ImportGreenTag1
        Me.ButtonImportClassLanguage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonImportClassLanguage.Name = "ButtonImportClassLanguage"
        Me.ButtonImportClassLanguage.Size = New System.Drawing.Size(23, 22)
        Me.ButtonImportClassLanguage.Text = "Importer"
        Me.ButtonImportClassLanguage.ToolTipText = "Importer une Classe d'une autre Langue"
        '
        'ToolClassSeparator2
        '
        Me.ToolClassSeparator2.Name = "ToolClassSeparator2"
        Me.ToolClassSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonApplyClass
        '
        Me.ButtonApplyClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonApplyClass.Enabled = False
        Me.ButtonApplyClass.Image = My.Resources.Resources.databaseSave
        Me.ButtonApplyClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonApplyClass.Name = "ButtonApplyClass"
        Me.ButtonApplyClass.Size = New System.Drawing.Size(23, 22)
        Me.ButtonApplyClass.Text = "Valider"
        Me.ButtonApplyClass.ToolTipText = "Validation des changements effectués dans Message Specifique - Classe"
        '
        'ClassNameLabel
        '
        Me.ClassNameLabel.Name = "ClassNameLabel"
        Me.ClassNameLabel.Size = New System.Drawing.Size(98, 22)
        Me.ClassNameLabel.Text = "Nom de la Classe"
        '
        'ClassList
        '
        Me.ClassList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ClassList.Name = "ClassList"
        Me.ClassList.Size = New System.Drawing.Size(188, 25)
        '
        'ClassNameLabelCount
        '
        Me.ClassNameLabelCount.Name = "ClassNameLabelCount"
        Me.ClassNameLabelCount.Size = New System.Drawing.Size(13, 22)
        Me.ClassNameLabelCount.Text = "0"
        Me.ClassNameLabelCount.ToolTipText = "Nombre total de Classes"
        '
        'ToolClassSeparator3
        '
        Me.ToolClassSeparator3.Name = "ToolClassSeparator3"
        Me.ToolClassSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ClassTitleLabel
        '
        Me.ClassTitleLabel.Name = "ClassTitleLabel"
        Me.ClassTitleLabel.Size = New System.Drawing.Size(57, 22)
        Me.ClassTitleLabel.Text = "Descriptif"
        '
        'ClassTitle
        '
        Me.ClassTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ClassTitle.Name = "ClassTitle"
        Me.ClassTitle.Size = New System.Drawing.Size(180, 25)
        Me.ClassTitle.ToolTipText = "Le titre de la Classe des Messages spécifiques"
        '
        'ToolMessageLabel
        '
        Me.ToolMessageLabel.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolMessageLabel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonDeleteWindow, Me.ButtonChangeWindow, Me.ButtonAddWindow, Me.ToolMessageLabelSeparator1, Me.ButtonImportWindowLanguage, Me.ToolMessageLabelSeparator2, Me.ButtonApplyWindow, Me.WindowNameLabel, Me.WindowList, Me.WindowNameLabelCount, Me.ToolMessageLabelSeparator3, Me.WindowTitleLabel, Me.WindowTitle})
        Me.ToolMessageLabel.Location = New System.Drawing.Point(3, 3)
        Me.ToolMessageLabel.Name = "ToolMessageLabel"
        Me.ToolMessageLabel.Size = New System.Drawing.Size(775, 25)
        Me.ToolMessageLabel.TabIndex = 7
        '
        'ButtonDeleteWindow
        '
        Me.ButtonDeleteWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonDeleteWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonDeleteWindowSelect})
        Me.ButtonDeleteWindow.Enabled = False
        Me.ButtonDeleteWindow.Image = CType(resources.GetObject("ButtonDeleteWindow.Image"), System.Drawing.Image)
        Me.ButtonDeleteWindow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonDeleteWindow.Name = "ButtonDeleteWindow"
        Me.ButtonDeleteWindow.Size = New System.Drawing.Size(32, 22)
        Me.ButtonDeleteWindow.Text = "Supprimer"
        Me.ButtonDeleteWindow.ToolTipText = "Supprimer l'Ecran courant"
        '
        'ButtonDeleteWindowSelect
        '
        Me.ButtonDeleteWindowSelect.Name = "ButtonDeleteWindowSelect"
        Me.ButtonDeleteWindowSelect.Size = New System.Drawing.Size(225, 22)
        Me.ButtonDeleteWindowSelect.Text = "&Supprimer sélection Ecrans..."
        '
        'ButtonChangeWindow
        '
        Me.ButtonChangeWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonChangeWindow.Enabled = False
        Me.ButtonChangeWindow.Image = My.Resources.Resources.Sync
        Me.ButtonChangeWindow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonChangeWindow.Name = "ButtonChangeWindow"
        Me.ButtonChangeWindow.Size = New System.Drawing.Size(23, 22)
        Me.ButtonChangeWindow.Text = "Renommer"
        Me.ButtonChangeWindow.ToolTipText = "Renommer Ecran"
        '
        'ButtonAddWindow
        '
        Me.ButtonAddWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonAddWindow.Image = My.Resources.Resources.Add
        Me.ButtonAddWindow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonAddWindow.Name = "ButtonAddWindow"
        Me.ButtonAddWindow.Size = New System.Drawing.Size(23, 22)
        Me.ButtonAddWindow.Text = "Ajouter"
        Me.ButtonAddWindow.ToolTipText = "Ajouter un Ecran"
        '
        'ToolMessageLabelSeparator1
        '
        Me.ToolMessageLabelSeparator1.Name = "ToolMessageLabelSeparator1"
        Me.ToolMessageLabelSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonImportWindowLanguage
        '
        Me.ButtonImportWindowLanguage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonImportWindowLanguage.Image = My.Resources.Resources.ImportBlueTag1
        Me.ButtonImportWindowLanguage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonImportWindowLanguage.Name = "ButtonImportWindowLanguage"
        Me.ButtonImportWindowLanguage.Size = New System.Drawing.Size(23, 22)
        Me.ButtonImportWindowLanguage.Text = "Créer et Importer"
        Me.ButtonImportWindowLanguage.ToolTipText = "A partir d'une autre langue, Créer et Importer un Ecran avec ses Messages, Labels" &
    " et Tips..."
        '
        'ToolMessageLabelSeparator2
        '
        Me.ToolMessageLabelSeparator2.Name = "ToolMessageLabelSeparator2"
        Me.ToolMessageLabelSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonApplyWindow
        '
        Me.ButtonApplyWindow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonApplyWindow.Enabled = False
        Me.ButtonApplyWindow.Image = My.Resources.Resources.databaseSave
        Me.ButtonApplyWindow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonApplyWindow.Name = "ButtonApplyWindow"
        Me.ButtonApplyWindow.Size = New System.Drawing.Size(23, 22)
        Me.ButtonApplyWindow.Text = "Valider"
        Me.ButtonApplyWindow.ToolTipText = "Validation des changements effectués dans Message, Label et Tip - Ecran"
        '
        'WindowNameLabel
        '
        Me.WindowNameLabel.Name = "WindowNameLabel"
        Me.WindowNameLabel.Size = New System.Drawing.Size(88, 22)
        Me.WindowNameLabel.Text = "Nom de l'Ecran"
        '
        'WindowList
        '
        Me.WindowList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WindowList.Name = "WindowList"
        Me.WindowList.Size = New System.Drawing.Size(188, 25)
        Me.WindowList.ToolTipText = "Liste des Ecrans connus de l'application"
        '
        'WindowNameLabelCount
        '
        Me.WindowNameLabelCount.Name = "WindowNameLabelCount"
        Me.WindowNameLabelCount.Size = New System.Drawing.Size(13, 22)
        Me.WindowNameLabelCount.Text = "0"
        Me.WindowNameLabelCount.ToolTipText = "Nombre total d'Ecrans"
        '
        'ToolMessageLabelSeparator3
        '
        Me.ToolMessageLabelSeparator3.Name = "ToolMessageLabelSeparator3"
        Me.ToolMessageLabelSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'WindowTitleLabel
        '
        Me.WindowTitleLabel.Name = "WindowTitleLabel"
        Me.WindowTitleLabel.Size = New System.Drawing.Size(62, 22)
        Me.WindowTitleLabel.Text = "Titre Ecran"
        '
        'WindowTitle
        '
        Me.WindowTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.WindowTitle.Name = "WindowTitle"
        Me.WindowTitle.Size = New System.Drawing.Size(180, 25)
        Me.WindowTitle.ToolTipText = "Le titre de l'Ecran des Messages, Labels et Tips"
        '
        'ToolMessage
        '
        Me.ToolMessage.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolMessage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolLabelMessage, Me.ButtonCopyMessage, Me.ButtonSearchMessage, Me.ButtonCompareMessage, Me.ToolSeparatorMesssage1, Me.ButtonWRTranslateMessage, Me.ButtonGoogleTranslateMessage, Me.ButtonBingTranslateMessage, Me.ToolSeparatorMesssage2, Me.ButtonPreviewMessage, Me.ButtonPrintMessage, Me.ToolSeparatorMesssage3, Me.ButtonExportMessage, Me.ButtonImportMessage, Me.ToolMessageNb})
        Me.ToolMessage.Location = New System.Drawing.Point(2, 2)
        Me.ToolMessage.Name = "ToolMessage"
        Me.ToolMessage.Size = New System.Drawing.Size(763, 25)
        Me.ToolMessage.TabIndex = 5
        '
        'ToolLabelMessage
        '
        Me.ToolLabelMessage.Name = "ToolLabelMessage"
        Me.ToolLabelMessage.Size = New System.Drawing.Size(363, 22)
        Me.ToolLabelMessage.Text = "Textes génériques (non graphiques) de l'Ecran : message, alerte, etc."
        '
        'ButtonCopyMessage
        '
        Me.ButtonCopyMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonCopyMessage.Enabled = False
        Me.ButtonCopyMessage.Image = My.Resources.Resources.Copy
        Me.ButtonCopyMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonCopyMessage.Name = "ButtonCopyMessage"
        Me.ButtonCopyMessage.Size = New System.Drawing.Size(23, 22)
        Me.ButtonCopyMessage.Text = "Copier"
        Me.ButtonCopyMessage.ToolTipText = "Copier le contenu complet de la ligne sélectionnée"
        '
        'ButtonSearchMessage
        '
        Me.ButtonSearchMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonSearchMessage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonSearchAdvanceMessage, Me.ButtonSearchMessageSep, Me.ButtonSearchReplaceMessage})
        Me.ButtonSearchMessage.Enabled = False
        Me.ButtonSearchMessage.Image = My.Resources.Resources.Find
        Me.ButtonSearchMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonSearchMessage.Name = "ButtonSearchMessage"
        Me.ButtonSearchMessage.Size = New System.Drawing.Size(32, 22)
        Me.ButtonSearchMessage.Text = "Rechercher"
        Me.ButtonSearchMessage.ToolTipText = "Rechercher une chaine dans le tableau"
        '
        'ButtonSearchAdvanceMessage
        '
        Me.ButtonSearchAdvanceMessage.Name = "ButtonSearchAdvanceMessage"
        Me.ButtonSearchAdvanceMessage.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.ButtonSearchAdvanceMessage.Size = New System.Drawing.Size(224, 22)
        Me.ButtonSearchAdvanceMessage.Text = "Recherche &avancée..."
        '
        'ButtonSearchMessageSep
        '
        Me.ButtonSearchMessageSep.Name = "ButtonSearchMessageSep"
        Me.ButtonSearchMessageSep.Size = New System.Drawing.Size(221, 6)
        '
        'ButtonSearchReplaceMessage
        '
        Me.ButtonSearchReplaceMessage.Name = "ButtonSearchReplaceMessage"
        Me.ButtonSearchReplaceMessage.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.ButtonSearchReplaceMessage.Size = New System.Drawing.Size(224, 22)
        Me.ButtonSearchReplaceMessage.Text = "&Remplacer..."
        '
        'ButtonCompareMessage
        '
        Me.ButtonCompareMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonCompareMessage.Enabled = False
        Me.ButtonCompareMessage.Image = My.Resources.Resources.Compare
        Me.ButtonCompareMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonCompareMessage.Name = "ButtonCompareMessage"
        Me.ButtonCompareMessage.Size = New System.Drawing.Size(23, 22)
        Me.ButtonCompareMessage.Text = "Comparer"
        Me.ButtonCompareMessage.ToolTipText = "Comparer les messages avec ceux d'une autre Langue"
        '
        'ToolSeparatorMesssage1
        '
        Me.ToolSeparatorMesssage1.Name = "ToolSeparatorMesssage1"
        Me.ToolSeparatorMesssage1.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonWRTranslateMessage
        '
        Me.ButtonWRTranslateMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonWRTranslateMessage.Enabled = False
        Me.ButtonWRTranslateMessage.Image = My.Resources.Resources.WordReference
        Me.ButtonWRTranslateMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonWRTranslateMessage.Name = "ButtonWRTranslateMessage"
        Me.ButtonWRTranslateMessage.Size = New System.Drawing.Size(23, 22)
        Me.ButtonWRTranslateMessage.Text = "WordReference"
        Me.ButtonWRTranslateMessage.ToolTipText = "Traduction mot via WordReference"
        Me.ButtonWRTranslateMessage.Visible = False
        '
        'ButtonGoogleTranslateMessage
        '
        Me.ButtonGoogleTranslateMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonGoogleTranslateMessage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonGoogleTranslateAllMessage})
        Me.ButtonGoogleTranslateMessage.Enabled = False
        Me.ButtonGoogleTranslateMessage.Image = My.Resources.Resources.Translatorx16
        Me.ButtonGoogleTranslateMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonGoogleTranslateMessage.Name = "ButtonGoogleTranslateMessage"
        Me.ButtonGoogleTranslateMessage.Size = New System.Drawing.Size(32, 22)
        Me.ButtonGoogleTranslateMessage.Text = "Google"
        Me.ButtonGoogleTranslateMessage.ToolTipText = "Traduction via Google..."
        '
        'ButtonGoogleTranslateAllMessage
        '
        Me.ButtonGoogleTranslateAllMessage.Name = "ButtonGoogleTranslateAllMessage"
        Me.ButtonGoogleTranslateAllMessage.Size = New System.Drawing.Size(281, 22)
        Me.ButtonGoogleTranslateAllMessage.Text = "&Traduire tous les Messages du tableau..."
        '
        'ButtonBingTranslateMessage
        '
        Me.ButtonBingTranslateMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonBingTranslateMessage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonBingTranslateAllMessage, Me.ButtonBingTranslateCountMessage})
        Me.ButtonBingTranslateMessage.Enabled = False
        Me.ButtonBingTranslateMessage.Image = My.Resources.Resources.bing
        Me.ButtonBingTranslateMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonBingTranslateMessage.Name = "ButtonBingTranslateMessage"
        Me.ButtonBingTranslateMessage.Size = New System.Drawing.Size(32, 22)
        Me.ButtonBingTranslateMessage.Text = "Bing"
        Me.ButtonBingTranslateMessage.ToolTipText = "Traduction phrases et mots via Microsoft Bing"
        Me.ButtonBingTranslateMessage.Visible = False
        '
        'ButtonBingTranslateAllMessage
        '
        Me.ButtonBingTranslateAllMessage.Name = "ButtonBingTranslateAllMessage"
        Me.ButtonBingTranslateAllMessage.Size = New System.Drawing.Size(246, 22)
        Me.ButtonBingTranslateAllMessage.Text = "&Traduire tous les Messages..."
        '
        'ButtonBingTranslateCountMessage
        '
        Me.ButtonBingTranslateCountMessage.Name = "ButtonBingTranslateCountMessage"
        Me.ButtonBingTranslateCountMessage.Size = New System.Drawing.Size(246, 22)
        Me.ButtonBingTranslateCountMessage.Text = "&Calculer le nombre de caractères"
        '
        'ToolSeparatorMesssage2
        '
        Me.ToolSeparatorMesssage2.Name = "ToolSeparatorMesssage2"
        Me.ToolSeparatorMesssage2.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonPreviewMessage
        '
        Me.ButtonPreviewMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPreviewMessage.Enabled = False
        Me.ButtonPreviewMessage.Image = CType(resources.GetObject("ButtonPreviewMessage.Image"), System.Drawing.Image)
        Me.ButtonPreviewMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPreviewMessage.Name = "ButtonPreviewMessage"
        Me.ButtonPreviewMessage.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPreviewMessage.Text = "Aperçu"
        Me.ButtonPreviewMessage.ToolTipText = "Aperçu avant impression..."
        '
        'ButtonPrintMessage
        '
        Me.ButtonPrintMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPrintMessage.Enabled = False
        Me.ButtonPrintMessage.Image = CType(resources.GetObject("ButtonPrintMessage.Image"), System.Drawing.Image)
        Me.ButtonPrintMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPrintMessage.Name = "ButtonPrintMessage"
        Me.ButtonPrintMessage.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPrintMessage.Text = "Imprimer"
        Me.ButtonPrintMessage.ToolTipText = "Imprimer le tableau des Messages..."
        '
        'ToolSeparatorMesssage3
        '
        Me.ToolSeparatorMesssage3.Name = "ToolSeparatorMesssage3"
        Me.ToolSeparatorMesssage3.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonExportMessage
        '
        Me.ButtonExportMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonExportMessage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonExportMessageHTML, Me.ButtonExportMessageINI, Me.ButtonExportMessageJSON, Me.ButtonExportMessageRC})
        Me.ButtonExportMessage.Enabled = False
        Me.ButtonExportMessage.Image = My.Resources.Resources.doc5Export
        Me.ButtonExportMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonExportMessage.Name = "ButtonExportMessage"
        Me.ButtonExportMessage.Size = New System.Drawing.Size(32, 22)
        Me.ButtonExportMessage.Text = "Exporter"
        Me.ButtonExportMessage.ToolTipText = "Exporter dans un fichier CSV..."
        '
        'ButtonExportMessageHTML
        '
        Me.ButtonExportMessageHTML.Name = "ButtonExportMessageHTML"
        Me.ButtonExportMessageHTML.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportMessageHTML.Text = "&HTML..."
        '
        'ButtonExportMessageINI
        '
        Me.ButtonExportMessageINI.Name = "ButtonExportMessageINI"
        Me.ButtonExportMessageINI.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportMessageINI.Text = "&INI..."
        '
        'ButtonExportMessageJSON
        '
        Me.ButtonExportMessageJSON.Name = "ButtonExportMessageJSON"
        Me.ButtonExportMessageJSON.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportMessageJSON.Text = "&JSON..."
        '
        'ButtonExportMessageRC
        '
        Me.ButtonExportMessageRC.Name = "ButtonExportMessageRC"
        Me.ButtonExportMessageRC.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportMessageRC.Text = "&RC..."
        '
        'ButtonImportMessage
        '
        Me.ButtonImportMessage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonImportMessage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonImportMessageOtherLanguage})
        Me.ButtonImportMessage.Image = My.Resources.Resources.doc5Import
        Me.ButtonImportMessage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonImportMessage.Name = "ButtonImportMessage"
        Me.ButtonImportMessage.Size = New System.Drawing.Size(32, 22)
        Me.ButtonImportMessage.Text = "Importer"
        Me.ButtonImportMessage.ToolTipText = "Importer depuis un fichier au format CSV..."
        '
        'ButtonImportMessageOtherLanguage
        '
        Me.ButtonImportMessageOtherLanguage.Name = "ButtonImportMessageOtherLanguage"
        Me.ButtonImportMessageOtherLanguage.Size = New System.Drawing.Size(211, 22)
        Me.ButtonImportMessageOtherLanguage.Text = "&Depuis une autre langue..."
        '
        'ToolMessageNb
        '
        Me.ToolMessageNb.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolMessageNb.Name = "ToolMessageNb"
        Me.ToolMessageNb.Size = New System.Drawing.Size(13, 22)
        Me.ToolMessageNb.Text = "0"
        Me.ToolMessageNb.ToolTipText = "Nombre de lignes Message Ecran"
        '
        'ToolMessageControl
        '
        Me.ToolMessageControl.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolMessageControl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolLabelControl, Me.ButtonCopyControl, Me.ButtonSearchControl, Me.ButtonCompareControl, Me.ToolSeparatorControl1, Me.ButtonWRTranslateControl, Me.ButtonGoogleTranslateControl, Me.ButtonBingTranslateControl, Me.ToolSeparatorControl2, Me.ButtonPreviewControl, Me.ButtonPrintControl, Me.ToolSeparatorControl3, Me.ButtonExportControl, Me.ButtonImportControl, Me.ToolControlNb})
        Me.ToolMessageControl.Location = New System.Drawing.Point(2, 2)
        Me.ToolMessageControl.Name = "ToolMessageControl"
        Me.ToolMessageControl.Size = New System.Drawing.Size(763, 25)
        Me.ToolMessageControl.TabIndex = 5
        '
        'ToolLabelControl
        '
        Me.ToolLabelControl.Name = "ToolLabelControl"
        Me.ToolLabelControl.Size = New System.Drawing.Size(392, 22)
        Me.ToolLabelControl.Text = "Textes associés à des éléments graphiques de l'Ecran : bouton, menu, etc."
        '
        'ButtonCopyControl
        '
        Me.ButtonCopyControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonCopyControl.Enabled = False
        Me.ButtonCopyControl.Image = My.Resources.Resources.Copy
        Me.ButtonCopyControl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonCopyControl.Name = "ButtonCopyControl"
        Me.ButtonCopyControl.Size = New System.Drawing.Size(23, 22)
        Me.ButtonCopyControl.Text = "Copier"
        Me.ButtonCopyControl.ToolTipText = "Copier le contenu complet de la ligne sélectionnée"
        '
        'ButtonSearchControl
        '
        Me.ButtonSearchControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonSearchControl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonSearchAdvanceControl, Me.ButtonSearchControlID, Me.ButtonSearchControlSep, Me.ButtonSearchReplaceControl, Me.ButtonSearchReplaceControlID})
        Me.ButtonSearchControl.Enabled = False
        Me.ButtonSearchControl.Image = My.Resources.Resources.Find
        Me.ButtonSearchControl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonSearchControl.Name = "ButtonSearchControl"
        Me.ButtonSearchControl.Size = New System.Drawing.Size(32, 22)
        Me.ButtonSearchControl.Text = "Rechercher"
        Me.ButtonSearchControl.ToolTipText = "Rechercher une chaine dans le tableau"
        '
        'ButtonSearchAdvanceControl
        '
        Me.ButtonSearchAdvanceControl.Name = "ButtonSearchAdvanceControl"
        Me.ButtonSearchAdvanceControl.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.ButtonSearchAdvanceControl.Size = New System.Drawing.Size(224, 22)
        Me.ButtonSearchAdvanceControl.Text = "Recherche &avancée..."
        '
        'ButtonSearchControlID
        '
        Me.ButtonSearchControlID.Name = "ButtonSearchControlID"
        Me.ButtonSearchControlID.Size = New System.Drawing.Size(224, 22)
        Me.ButtonSearchControlID.Text = "Recheche ID..."
        '
        'ButtonSearchControlSep
        '
        Me.ButtonSearchControlSep.Name = "ButtonSearchControlSep"
        Me.ButtonSearchControlSep.Size = New System.Drawing.Size(221, 6)
        '
        'ButtonSearchReplaceControl
        '
        Me.ButtonSearchReplaceControl.Name = "ButtonSearchReplaceControl"
        Me.ButtonSearchReplaceControl.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.ButtonSearchReplaceControl.Size = New System.Drawing.Size(224, 22)
        Me.ButtonSearchReplaceControl.Text = "&Remplacer..."
        '
        'ButtonSearchReplaceControlID
        '
        Me.ButtonSearchReplaceControlID.Name = "ButtonSearchReplaceControlID"
        Me.ButtonSearchReplaceControlID.Size = New System.Drawing.Size(224, 22)
        Me.ButtonSearchReplaceControlID.Text = "Remplacer dans &ID..."
        '
        'ButtonCompareControl
        '
        Me.ButtonCompareControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonCompareControl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonCompareControlLabel, Me.ButtonCompareControlTip})
        Me.ButtonCompareControl.Enabled = False
        Me.ButtonCompareControl.Image = My.Resources.Resources.Compare
        Me.ButtonCompareControl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonCompareControl.Name = "ButtonCompareControl"
        Me.ButtonCompareControl.Size = New System.Drawing.Size(32, 22)
        Me.ButtonCompareControl.Text = "Comparer"
        Me.ButtonCompareControl.ToolTipText = "Comparer les messages avec ceux d'une autre Langue"
        '
        'ButtonCompareControlLabel
        '
        Me.ButtonCompareControlLabel.Name = "ButtonCompareControlLabel"
        Me.ButtonCompareControlLabel.Size = New System.Drawing.Size(111, 22)
        Me.ButtonCompareControlLabel.Text = "&Label..."
        '
        'ButtonCompareControlTip
        '
        Me.ButtonCompareControlTip.Name = "ButtonCompareControlTip"
        Me.ButtonCompareControlTip.Size = New System.Drawing.Size(111, 22)
        Me.ButtonCompareControlTip.Text = "&Tip..."
        '
        'ToolSeparatorControl1
        '
        Me.ToolSeparatorControl1.Name = "ToolSeparatorControl1"
        Me.ToolSeparatorControl1.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonWRTranslateControl
        '
        Me.ButtonWRTranslateControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonWRTranslateControl.Enabled = False
        Me.ButtonWRTranslateControl.Image = My.Resources.Resources.WordReference
        Me.ButtonWRTranslateControl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonWRTranslateControl.Name = "ButtonWRTranslateControl"
        Me.ButtonWRTranslateControl.Size = New System.Drawing.Size(23, 22)
        Me.ButtonWRTranslateControl.Text = "WordReference"
        Me.ButtonWRTranslateControl.Visible = False
        '
        'ButtonGoogleTranslateControl
        '
        Me.ButtonGoogleTranslateControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonGoogleTranslateControl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonGoogleTranslateAllControl})
        Me.ButtonGoogleTranslateControl.Enabled = False
        Me.ButtonGoogleTranslateControl.Image = My.Resources.Resources.Translatorx16
        Me.ButtonGoogleTranslateControl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonGoogleTranslateControl.Name = "ButtonGoogleTranslateControl"
        Me.ButtonGoogleTranslateControl.Size = New System.Drawing.Size(32, 22)
        Me.ButtonGoogleTranslateControl.Text = "Google"
        Me.ButtonGoogleTranslateControl.ToolTipText = "Traduction via Google..."
        '
        'ButtonGoogleTranslateAllControl
        '
        Me.ButtonGoogleTranslateAllControl.Name = "ButtonGoogleTranslateAllControl"
        Me.ButtonGoogleTranslateAllControl.Size = New System.Drawing.Size(281, 22)
        Me.ButtonGoogleTranslateAllControl.Text = "&Traduire tous les Messages du tableau..."
        '
        'ButtonBingTranslateControl
        '
        Me.ButtonBingTranslateControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonBingTranslateControl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonBingTranslateAllControl, Me.ButtonBingTranslateCountControl})
        Me.ButtonBingTranslateControl.Enabled = False
        Me.ButtonBingTranslateControl.Image = My.Resources.Resources.bing
        Me.ButtonBingTranslateControl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonBingTranslateControl.Name = "ButtonBingTranslateControl"
        Me.ButtonBingTranslateControl.Size = New System.Drawing.Size(32, 22)
        Me.ButtonBingTranslateControl.Text = "Bing"
        Me.ButtonBingTranslateControl.Visible = False
        '
        'ButtonBingTranslateAllControl
        '
        Me.ButtonBingTranslateAllControl.Name = "ButtonBingTranslateAllControl"
        Me.ButtonBingTranslateAllControl.Size = New System.Drawing.Size(271, 22)
        Me.ButtonBingTranslateAllControl.Text = "&Traduction de tous les Labels && Tips..."
        '
        'ButtonBingTranslateCountControl
        '
        Me.ButtonBingTranslateCountControl.Name = "ButtonBingTranslateCountControl"
        Me.ButtonBingTranslateCountControl.Size = New System.Drawing.Size(271, 22)
        Me.ButtonBingTranslateCountControl.Text = "&Calculer le nombre de caractères"
        '
        'ToolSeparatorControl2
        '
        Me.ToolSeparatorControl2.Name = "ToolSeparatorControl2"
        Me.ToolSeparatorControl2.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonPreviewControl
        '
        Me.ButtonPreviewControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPreviewControl.Enabled = False
        Me.ButtonPreviewControl.Image = CType(resources.GetObject("ButtonPreviewControl.Image"), System.Drawing.Image)
        Me.ButtonPreviewControl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPreviewControl.Name = "ButtonPreviewControl"
        Me.ButtonPreviewControl.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPreviewControl.Text = "Aperçu"
        Me.ButtonPreviewControl.ToolTipText = "Aperçu avant impression..."
        '
        'ButtonPrintControl
        '
        Me.ButtonPrintControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPrintControl.Enabled = False
        Me.ButtonPrintControl.Image = CType(resources.GetObject("ButtonPrintControl.Image"), System.Drawing.Image)
        Me.ButtonPrintControl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPrintControl.Name = "ButtonPrintControl"
        Me.ButtonPrintControl.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPrintControl.Text = "Imprimer"
        Me.ButtonPrintControl.ToolTipText = "Imprimer le tableau des Labels..."
        '
        'ToolSeparatorControl3
        '
        Me.ToolSeparatorControl3.Name = "ToolSeparatorControl3"
        Me.ToolSeparatorControl3.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonExportControl
        '
        Me.ButtonExportControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonExportControl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonExportControlGreenshot, Me.ButtonExportControlPeaZip, Me.ButtonExportControlSeparator1, Me.ButtonExportControlHTML, Me.ButtonExportControlINI, Me.ButtonExportControlJSON, Me.ButtonExportControlXSLT})
        Me.ButtonExportControl.Enabled = False
        Me.ButtonExportControl.Image = My.Resources.Resources.doc5Export
        Me.ButtonExportControl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonExportControl.Name = "ButtonExportControl"
        Me.ButtonExportControl.Size = New System.Drawing.Size(32, 22)
        Me.ButtonExportControl.Text = "Exporter"
        Me.ButtonExportControl.ToolTipText = "Exporter au format CSV..."
        '
        'ButtonExportControlGreenshot
        '
        Me.ButtonExportControlGreenshot.Name = "ButtonExportControlGreenshot"
        Me.ButtonExportControlGreenshot.Size = New System.Drawing.Size(137, 22)
        Me.ButtonExportControlGreenshot.Text = "&Greenshot..."
        '
        'ButtonExportControlPeaZip
        '
        Me.ButtonExportControlPeaZip.Name = "ButtonExportControlPeaZip"
        Me.ButtonExportControlPeaZip.Size = New System.Drawing.Size(137, 22)
        Me.ButtonExportControlPeaZip.Text = "&PeaZip..."
        '
        'ButtonExportControlSeparator1
        '
        Me.ButtonExportControlSeparator1.Name = "ButtonExportControlSeparator1"
        Me.ButtonExportControlSeparator1.Size = New System.Drawing.Size(134, 6)
        '
        'ButtonExportControlHTML
        '
        Me.ButtonExportControlHTML.Name = "ButtonExportControlHTML"
        Me.ButtonExportControlHTML.Size = New System.Drawing.Size(137, 22)
        Me.ButtonExportControlHTML.Text = "&HTML..."
        '
        'ButtonExportControlINI
        '
        Me.ButtonExportControlINI.Name = "ButtonExportControlINI"
        Me.ButtonExportControlINI.Size = New System.Drawing.Size(137, 22)
        Me.ButtonExportControlINI.Text = "&INI..."
        '
        'ButtonExportControlJSON
        '
        Me.ButtonExportControlJSON.Name = "ButtonExportControlJSON"
        Me.ButtonExportControlJSON.Size = New System.Drawing.Size(137, 22)
        Me.ButtonExportControlJSON.Text = "&JSON..."
        '
        'ButtonExportControlXSLT
        '
        Me.ButtonExportControlXSLT.Name = "ButtonExportControlXSLT"
        Me.ButtonExportControlXSLT.Size = New System.Drawing.Size(137, 22)
        Me.ButtonExportControlXSLT.Text = "&XSLT..."
        '
        'ButtonImportControl
        '
        Me.ButtonImportControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonImportControl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonImportControlGreenshot, Me.ButtonImportControlINI, Me.ButtonImportControlHTML, Me.ButtonImportControlPHP, Me.ButtonImportControlXSLT, Me.ButtonImportControlSep, Me.ButtonImportControlOtherLanguage})
        Me.ButtonImportControl.Image = My.Resources.Resources.doc5Import
        Me.ButtonImportControl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonImportControl.Name = "ButtonImportControl"
        Me.ButtonImportControl.Size = New System.Drawing.Size(32, 22)
        Me.ButtonImportControl.Text = "Importer"
        Me.ButtonImportControl.ToolTipText = "Importer depuis un fichier au format CSV..."
        '
        'ButtonImportControlGreenshot
        '
        Me.ButtonImportControlGreenshot.Name = "ButtonImportControlGreenshot"
        Me.ButtonImportControlGreenshot.Size = New System.Drawing.Size(211, 22)
        Me.ButtonImportControlGreenshot.Text = "&Greenshot..."
        '
        'ButtonImportControlINI
        '
        Me.ButtonImportControlINI.Name = "ButtonImportControlINI"
        Me.ButtonImportControlINI.Size = New System.Drawing.Size(211, 22)
        Me.ButtonImportControlINI.Text = "&INI..."
        '
        'ButtonImportControlHTML
        '
        Me.ButtonImportControlHTML.Name = "ButtonImportControlHTML"
        Me.ButtonImportControlHTML.Size = New System.Drawing.Size(211, 22)
        Me.ButtonImportControlHTML.Text = "&HTML..."
        '
        'ButtonImportControlPHP
        '
        Me.ButtonImportControlPHP.Name = "ButtonImportControlPHP"
        Me.ButtonImportControlPHP.Size = New System.Drawing.Size(211, 22)
        Me.ButtonImportControlPHP.Text = "&PHP..."
        '
        'ButtonImportControlXSLT
        '
        Me.ButtonImportControlXSLT.Name = "ButtonImportControlXSLT"
        Me.ButtonImportControlXSLT.Size = New System.Drawing.Size(211, 22)
        Me.ButtonImportControlXSLT.Text = "&XSLT..."
        '
        'ButtonImportControlSep
        '
        Me.ButtonImportControlSep.Name = "ButtonImportControlSep"
        Me.ButtonImportControlSep.Size = New System.Drawing.Size(208, 6)
        '
        'ButtonImportControlOtherLanguage
        '
        Me.ButtonImportControlOtherLanguage.Name = "ButtonImportControlOtherLanguage"
        Me.ButtonImportControlOtherLanguage.Size = New System.Drawing.Size(211, 22)
        Me.ButtonImportControlOtherLanguage.Text = "&Depuis une autre langue..."
        '
        'ToolControlNb
        '
        Me.ToolControlNb.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolControlNb.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolControlNb.Name = "ToolControlNb"
        Me.ToolControlNb.Size = New System.Drawing.Size(13, 22)
        Me.ToolControlNb.Text = "0"
        Me.ToolControlNb.ToolTipText = "Nombre de lignes Label & Tip"
        '
        'ToolClassMessage
        '
        Me.ToolClassMessage.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolClassMessage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolLabelClass, Me.ButtonCopyClass, Me.ButtonSearchClass, Me.ButtonCompareClass, Me.ToolSeparatorClass1, Me.ButtonWRTranslateClass, Me.ButtonGoogleTranslateClass, Me.ButtonBingTranslateClass, Me.ToolSeparatorClass2, Me.ButtonPreviewClass, Me.ButtonPrintClass, Me.ToolSeparatorClass3, Me.ButtonExportClass, Me.ButtonImportClass, Me.ToolClassMessageNb})
        Me.ToolClassMessage.Location = New System.Drawing.Point(0, 25)
        Me.ToolClassMessage.Name = "ToolClassMessage"
        Me.ToolClassMessage.Size = New System.Drawing.Size(781, 25)
        Me.ToolClassMessage.TabIndex = 11
        '
        'ToolLabelClass
        '
        Me.ToolLabelClass.Name = "ToolLabelClass"
        Me.ToolLabelClass.Size = New System.Drawing.Size(436, 22)
        Me.ToolLabelClass.Text = "Textes spécifiques dédiés à des fonctionnels de l'application : message, alerte, " &
    "etc."
        '
        'ButtonCopyClass
        '
        Me.ButtonCopyClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonCopyClass.Enabled = False
        Me.ButtonCopyClass.Image = My.Resources.Resources.Copy
        Me.ButtonCopyClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonCopyClass.Name = "ButtonCopyClass"
        Me.ButtonCopyClass.Size = New System.Drawing.Size(23, 22)
        Me.ButtonCopyClass.Text = "Copîer"
        Me.ButtonCopyClass.ToolTipText = "Copier le contenu complet de la ligne sélectionnée"
        '
        'ButtonSearchClass
        '
        Me.ButtonSearchClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonSearchClass.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonSearchAdvanceClass, Me.ButtonSearchClassSep, Me.ButtonSearchReplaceClass})
        Me.ButtonSearchClass.Enabled = False
        Me.ButtonSearchClass.Image = My.Resources.Resources.Find
        Me.ButtonSearchClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonSearchClass.Name = "ButtonSearchClass"
        Me.ButtonSearchClass.Size = New System.Drawing.Size(32, 22)
        Me.ButtonSearchClass.Text = "Rechercher"
        Me.ButtonSearchClass.ToolTipText = "Rechercher une chaine"
        '
        'ButtonSearchAdvanceClass
        '
        Me.ButtonSearchAdvanceClass.Name = "ButtonSearchAdvanceClass"
        Me.ButtonSearchAdvanceClass.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.ButtonSearchAdvanceClass.Size = New System.Drawing.Size(224, 22)
        Me.ButtonSearchAdvanceClass.Text = "Recherche &avancée..."
        '
        'ButtonSearchClassSep
        '
        Me.ButtonSearchClassSep.Name = "ButtonSearchClassSep"
        Me.ButtonSearchClassSep.Size = New System.Drawing.Size(221, 6)
        '
        'ButtonSearchReplaceClass
        '
        Me.ButtonSearchReplaceClass.Name = "ButtonSearchReplaceClass"
        Me.ButtonSearchReplaceClass.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.ButtonSearchReplaceClass.Size = New System.Drawing.Size(224, 22)
        Me.ButtonSearchReplaceClass.Text = "&Remplacer..."
        '
        'ButtonCompareClass
        '
        Me.ButtonCompareClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonCompareClass.Enabled = False
        Me.ButtonCompareClass.Image = My.Resources.Resources.Compare
        Me.ButtonCompareClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonCompareClass.Name = "ButtonCompareClass"
        Me.ButtonCompareClass.Size = New System.Drawing.Size(23, 22)
        Me.ButtonCompareClass.Text = "Comparer"
        Me.ButtonCompareClass.ToolTipText = "Comparer les messages avec ceux d'une autre Langue"
        '
        'ToolSeparatorClass1
        '
        Me.ToolSeparatorClass1.Name = "ToolSeparatorClass1"
        Me.ToolSeparatorClass1.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonWRTranslateClass
        '
        Me.ButtonWRTranslateClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonWRTranslateClass.Enabled = False
        Me.ButtonWRTranslateClass.Image = My.Resources.Resources.WordReference
        Me.ButtonWRTranslateClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonWRTranslateClass.Name = "ButtonWRTranslateClass"
        Me.ButtonWRTranslateClass.Size = New System.Drawing.Size(23, 22)
        Me.ButtonWRTranslateClass.Text = "WordReference"
        Me.ButtonWRTranslateClass.ToolTipText = "Aide à la traduction via le service WordReference"
        Me.ButtonWRTranslateClass.Visible = False
        '
        'ButtonGoogleTranslateClass
        '
        Me.ButtonGoogleTranslateClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonGoogleTranslateClass.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonGoogleTranslateAllClass})
        Me.ButtonGoogleTranslateClass.Enabled = False
        Me.ButtonGoogleTranslateClass.Image = My.Resources.Resources.Translatorx16
        Me.ButtonGoogleTranslateClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonGoogleTranslateClass.Name = "ButtonGoogleTranslateClass"
        Me.ButtonGoogleTranslateClass.Size = New System.Drawing.Size(32, 22)
        Me.ButtonGoogleTranslateClass.Text = "Google"
        Me.ButtonGoogleTranslateClass.ToolTipText = "Traduction via Google..."
        '
        'ButtonGoogleTranslateAllClass
        '
        Me.ButtonGoogleTranslateAllClass.Name = "ButtonGoogleTranslateAllClass"
        Me.ButtonGoogleTranslateAllClass.Size = New System.Drawing.Size(281, 22)
        Me.ButtonGoogleTranslateAllClass.Text = "&Traduire tous les Messages du tableau..."
        '
        'ButtonBingTranslateClass
        '
        Me.ButtonBingTranslateClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonBingTranslateClass.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonBingTranslateAllClass, Me.ButtonBingTranslateCountClass})
        Me.ButtonBingTranslateClass.Enabled = False
        Me.ButtonBingTranslateClass.Image = My.Resources.Resources.bing
        Me.ButtonBingTranslateClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonBingTranslateClass.Name = "ButtonBingTranslateClass"
        Me.ButtonBingTranslateClass.Size = New System.Drawing.Size(32, 22)
        Me.ButtonBingTranslateClass.Text = "Bing"
        Me.ButtonBingTranslateClass.ToolTipText = "Aide à la traduction de mots et de phrases via le service Microsoft Bing"
        Me.ButtonBingTranslateClass.Visible = False
        '
        'ButtonBingTranslateAllClass
        '
        Me.ButtonBingTranslateAllClass.Name = "ButtonBingTranslateAllClass"
        Me.ButtonBingTranslateAllClass.Size = New System.Drawing.Size(281, 22)
        Me.ButtonBingTranslateAllClass.Text = "&Traduire tous les messages du tableau..."
        '
        'ButtonBingTranslateCountClass
        '
        Me.ButtonBingTranslateCountClass.Name = "ButtonBingTranslateCountClass"
        Me.ButtonBingTranslateCountClass.Size = New System.Drawing.Size(281, 22)
        Me.ButtonBingTranslateCountClass.Text = "&Calculer le nombre de caractères"
        '
        'ToolSeparatorClass2
        '
        Me.ToolSeparatorClass2.Name = "ToolSeparatorClass2"
        Me.ToolSeparatorClass2.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonPreviewClass
        '
        Me.ButtonPreviewClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPreviewClass.Enabled = False
        Me.ButtonPreviewClass.Image = CType(resources.GetObject("ButtonPreviewClass.Image"), System.Drawing.Image)
        Me.ButtonPreviewClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPreviewClass.Name = "ButtonPreviewClass"
        Me.ButtonPreviewClass.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPreviewClass.Text = "Aperçu"
        Me.ButtonPreviewClass.ToolTipText = "Aperçu avant impression..."
        '
        'ButtonPrintClass
        '
        Me.ButtonPrintClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPrintClass.Enabled = False
        Me.ButtonPrintClass.Image = CType(resources.GetObject("ButtonPrintClass.Image"), System.Drawing.Image)
        Me.ButtonPrintClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPrintClass.Name = "ButtonPrintClass"
        Me.ButtonPrintClass.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPrintClass.Text = "Imprimer"
        Me.ButtonPrintClass.ToolTipText = "Imprimer le tableau des Messages de l'application..."
        '
        'ToolSeparatorClass3
        '
        Me.ToolSeparatorClass3.Name = "ToolSeparatorClass3"
        Me.ToolSeparatorClass3.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonExportClass
        '
        Me.ButtonExportClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonExportClass.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonExportClassHTML, Me.ButtonExportClassINI, Me.ButtonExportClassJSON, Me.ButtonExportClassRC, Me.ButtonExportClassXML})
        Me.ButtonExportClass.Enabled = False
        Me.ButtonExportClass.Image = My.Resources.Resources.doc5Export
        Me.ButtonExportClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonExportClass.Name = "ButtonExportClass"
        Me.ButtonExportClass.Size = New System.Drawing.Size(32, 22)
        Me.ButtonExportClass.Text = "Exporter"
        Me.ButtonExportClass.ToolTipText = "Exporter dans un fichier CSV..."
        '
        'ButtonExportClassHTML
        '
        Me.ButtonExportClassHTML.Name = "ButtonExportClassHTML"
        Me.ButtonExportClassHTML.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportClassHTML.Text = "&HTML..."
        '
        'ButtonExportClassINI
        '
        Me.ButtonExportClassINI.Name = "ButtonExportClassINI"
        Me.ButtonExportClassINI.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportClassINI.Text = "&INI..."
        '
        'ButtonExportClassJSON
        '
        Me.ButtonExportClassJSON.Name = "ButtonExportClassJSON"
        Me.ButtonExportClassJSON.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportClassJSON.Text = "&JSON..."
        '
        'ButtonExportClassRC
        '
        Me.ButtonExportClassRC.Name = "ButtonExportClassRC"
        Me.ButtonExportClassRC.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportClassRC.Text = "&RC..."
        '
        'ButtonExportClassXML
        '
        Me.ButtonExportClassXML.Name = "ButtonExportClassXML"
        Me.ButtonExportClassXML.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportClassXML.Text = "&XML..."
        Me.ButtonExportClassXML.Visible = False
        '
        'ButtonImportClass
        '
        Me.ButtonImportClass.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonImportClass.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonImportClassLNG, Me.ButtonImportClassSep1, Me.ButtonImportClassOtherLanguage})
        Me.ButtonImportClass.Image = My.Resources.Resources.doc5Import
        Me.ButtonImportClass.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonImportClass.Name = "ButtonImportClass"
        Me.ButtonImportClass.Size = New System.Drawing.Size(32, 22)
        Me.ButtonImportClass.Text = "Importer"
        Me.ButtonImportClass.ToolTipText = "Importer depuis un fichier CSV..."
        '
        'ButtonImportClassLNG
        '
        Me.ButtonImportClassLNG.Name = "ButtonImportClassLNG"
        Me.ButtonImportClassLNG.Size = New System.Drawing.Size(211, 22)
        Me.ButtonImportClassLNG.Text = "&LNG..."
        '
        'ButtonImportClassSep1
        '
        Me.ButtonImportClassSep1.Name = "ButtonImportClassSep1"
        Me.ButtonImportClassSep1.Size = New System.Drawing.Size(208, 6)
        '
        'ButtonImportClassOtherLanguage
        '
        Me.ButtonImportClassOtherLanguage.Name = "ButtonImportClassOtherLanguage"
        Me.ButtonImportClassOtherLanguage.Size = New System.Drawing.Size(211, 22)
        Me.ButtonImportClassOtherLanguage.Text = "&Depuis une autre langue..."
        '
        'ToolClassMessageNb
        '
        Me.ToolClassMessageNb.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolClassMessageNb.Name = "ToolClassMessageNb"
        Me.ToolClassMessageNb.Size = New System.Drawing.Size(13, 22)
        Me.ToolClassMessageNb.Text = "0"
        Me.ToolClassMessageNb.ToolTipText = "Nombre de lignes Message Spécifique"
        '
        'LabelDateChange
        '
        Me.LabelDateChange.AutoEllipsis = True
        Me.LabelDateChange.AutoSize = True
        Me.LabelDateChange.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelDateChange.Location = New System.Drawing.Point(203, 0)
        Me.LabelDateChange.Name = "LabelDateChange"
        Me.LabelDateChange.Size = New System.Drawing.Size(16, 22)
        Me.LabelDateChange.TabIndex = 8
        Me.LabelDateChange.Text = "..."
        Me.LabelDateChange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelDateCreate
        '
        Me.LabelDateCreate.AutoEllipsis = True
        Me.LabelDateCreate.AutoSize = True
        Me.LabelDateCreate.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelDateCreate.Location = New System.Drawing.Point(3, 0)
        Me.LabelDateCreate.Name = "LabelDateCreate"
        Me.LabelDateCreate.Size = New System.Drawing.Size(16, 22)
        Me.LabelDateCreate.TabIndex = 7
        Me.LabelDateCreate.Text = "..."
        Me.LabelDateCreate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabDatabase
        '
        Me.TabDatabase.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabDatabase.Controls.Add(Me.TabPageInfo)
        Me.TabDatabase.Controls.Add(Me.TabPageApplication)
        Me.TabDatabase.Controls.Add(Me.TabPageWindow)
        Me.TabDatabase.Controls.Add(Me.TabPageClass)
        Me.TabDatabase.ImageList = Me.ImageListIcon
        Me.TabDatabase.Location = New System.Drawing.Point(5, 90)
        Me.TabDatabase.Name = "TabDatabase"
        Me.TabDatabase.SelectedIndex = 0
        Me.TabDatabase.ShowToolTips = True
        Me.TabDatabase.Size = New System.Drawing.Size(789, 322)
        Me.TabDatabase.TabIndex = 5
        '
        'TabPageInfo
        '
        Me.TabPageInfo.Controls.Add(Me.PanelInfoDatabase)
        Me.TabPageInfo.ImageKey = "information"
        Me.TabPageInfo.Location = New System.Drawing.Point(4, 23)
        Me.TabPageInfo.Name = "TabPageInfo"
        Me.TabPageInfo.Size = New System.Drawing.Size(781, 295)
        Me.TabPageInfo.TabIndex = 3
        Me.TabPageInfo.Text = "Information Base"
        Me.TabPageInfo.ToolTipText = "Information"
        Me.TabPageInfo.UseVisualStyleBackColor = True
        '
        'PanelInfoDatabase
        '
        Me.PanelInfoDatabase.ColumnCount = 2
        Me.PanelInfoDatabase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 245.0!))
        Me.PanelInfoDatabase.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PanelInfoDatabase.Controls.Add(Me.ToolStripStatScreen, 0, 5)
        Me.PanelInfoDatabase.Controls.Add(Me.DatabaseStatScreenLabel, 0, 4)
        Me.PanelInfoDatabase.Controls.Add(Me.DatabaseLabelVersion, 0, 2)
        Me.PanelInfoDatabase.Controls.Add(Me.DatabaseStatLabel, 0, 3)
        Me.PanelInfoDatabase.Controls.Add(Me.PanelInfoStatistic, 1, 3)
        Me.PanelInfoDatabase.Controls.Add(Me.DatabaseFileLabel, 0, 0)
        Me.PanelInfoDatabase.Controls.Add(Me.LinkLanguageFile, 1, 0)
        Me.PanelInfoDatabase.Controls.Add(Me.PanelInfoDate, 1, 1)
        Me.PanelInfoDatabase.Controls.Add(Me.DatabaseDateLabel, 0, 1)
        Me.PanelInfoDatabase.Controls.Add(Me.PanelInfoVersion, 1, 2)
        Me.PanelInfoDatabase.Controls.Add(Me.ListViewStatScreen, 1, 4)
        Me.PanelInfoDatabase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInfoDatabase.Location = New System.Drawing.Point(0, 0)
        Me.PanelInfoDatabase.Name = "PanelInfoDatabase"
        Me.PanelInfoDatabase.RowCount = 6
        Me.PanelInfoDatabase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.PanelInfoDatabase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.PanelInfoDatabase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.PanelInfoDatabase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
        Me.PanelInfoDatabase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.PanelInfoDatabase.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.PanelInfoDatabase.Size = New System.Drawing.Size(781, 295)
        Me.PanelInfoDatabase.TabIndex = 11
        '
        'ToolStripStatScreen
        '
        Me.ToolStripStatScreen.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolStripStatScreen.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripStatScreen.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonExportStatScreen, Me.ButtonCompareStatScreen, Me.StatScreenCount})
        Me.ToolStripStatScreen.Location = New System.Drawing.Point(221, 225)
        Me.ToolStripStatScreen.Name = "ToolStripStatScreen"
        Me.ToolStripStatScreen.Size = New System.Drawing.Size(24, 70)
        Me.ToolStripStatScreen.TabIndex = 40
        '
        'ButtonExportStatScreen
        '
        Me.ButtonExportStatScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonExportStatScreen.Image = My.Resources.Resources.doc2Export
        Me.ButtonExportStatScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonExportStatScreen.Name = "ButtonExportStatScreen"
        Me.ButtonExportStatScreen.Size = New System.Drawing.Size(21, 20)
        Me.ButtonExportStatScreen.Text = "Exporter"
        Me.ButtonExportStatScreen.ToolTipText = "Export CSV des statistiques sur les Ecrans..."
        '
        'ButtonCompareStatScreen
        '
        Me.ButtonCompareStatScreen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonCompareStatScreen.Image = My.Resources.Resources.Compare
        Me.ButtonCompareStatScreen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonCompareStatScreen.Name = "ButtonCompareStatScreen"
        Me.ButtonCompareStatScreen.Size = New System.Drawing.Size(21, 20)
        Me.ButtonCompareStatScreen.Text = "Comparer"
        Me.ButtonCompareStatScreen.ToolTipText = "Comparaison du nombre de messages avec une autre langue"
        '
        'StatScreenCount
        '
        Me.StatScreenCount.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.StatScreenCount.Name = "StatScreenCount"
        Me.StatScreenCount.Size = New System.Drawing.Size(21, 15)
        Me.StatScreenCount.Text = "0"
        Me.StatScreenCount.ToolTipText = "Nombre d'écrans pour la langue courante"
        '
        'DatabaseStatScreenLabel
        '
        Me.DatabaseStatScreenLabel.AutoSize = True
        Me.DatabaseStatScreenLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DatabaseStatScreenLabel.Location = New System.Drawing.Point(3, 191)
        Me.DatabaseStatScreenLabel.Name = "DatabaseStatScreenLabel"
        Me.DatabaseStatScreenLabel.Size = New System.Drawing.Size(239, 34)
        Me.DatabaseStatScreenLabel.TabIndex = 16
        Me.DatabaseStatScreenLabel.Text = "Statistiques sur les Ecrans de la Langue courante"
        Me.DatabaseStatScreenLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DatabaseLabelVersion
        '
        Me.DatabaseLabelVersion.AutoSize = True
        Me.DatabaseLabelVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DatabaseLabelVersion.Location = New System.Drawing.Point(3, 43)
        Me.DatabaseLabelVersion.Name = "DatabaseLabelVersion"
        Me.DatabaseLabelVersion.Size = New System.Drawing.Size(239, 26)
        Me.DatabaseLabelVersion.TabIndex = 13
        Me.DatabaseLabelVersion.Text = "Version de la Base"
        Me.DatabaseLabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DatabaseStatLabel
        '
        Me.DatabaseStatLabel.AutoSize = True
        Me.DatabaseStatLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DatabaseStatLabel.Location = New System.Drawing.Point(3, 69)
        Me.DatabaseStatLabel.Name = "DatabaseStatLabel"
        Me.DatabaseStatLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DatabaseStatLabel.Size = New System.Drawing.Size(239, 39)
        Me.DatabaseStatLabel.TabIndex = 9
        Me.DatabaseStatLabel.Text = "Statistiques sur la Base pour la Langue courante (première colonne) et pour toute" & _
    "s les Langues (seconde colonne)"
        Me.DatabaseStatLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PanelInfoStatistic
        '
        Me.PanelInfoStatistic.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.PanelInfoStatistic.ColumnCount = 3
        Me.PanelInfoStatistic.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.PanelInfoStatistic.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PanelInfoStatistic.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PanelInfoStatistic.Controls.Add(Me.LabelNbClass, 1, 6)
        Me.PanelInfoStatistic.Controls.Add(Me.StatNbClassLabel, 0, 6)
        Me.PanelInfoStatistic.Controls.Add(Me.LabelNbTotal, 1, 1)
        Me.PanelInfoStatistic.Controls.Add(Me.StatNbTotalLabel, 0, 1)
        Me.PanelInfoStatistic.Controls.Add(Me.StatNbTipLabel, 0, 5)
        Me.PanelInfoStatistic.Controls.Add(Me.StatNbApplicationLabel, 0, 2)
        Me.PanelInfoStatistic.Controls.Add(Me.StatNbMessageLabel, 0, 3)
        Me.PanelInfoStatistic.Controls.Add(Me.StatNbControlLabel, 0, 4)
        Me.PanelInfoStatistic.Controls.Add(Me.LabelNbApplication, 1, 2)
        Me.PanelInfoStatistic.Controls.Add(Me.LabelNbMessage, 1, 3)
        Me.PanelInfoStatistic.Controls.Add(Me.LabelNbControl, 1, 4)
        Me.PanelInfoStatistic.Controls.Add(Me.LabelNbTip, 1, 5)
        Me.PanelInfoStatistic.Controls.Add(Me.LabelNbTotalAll, 2, 1)
        Me.PanelInfoStatistic.Controls.Add(Me.LabelNbApplicationAll, 2, 2)
        Me.PanelInfoStatistic.Controls.Add(Me.LabelNbMessageAll, 2, 3)
        Me.PanelInfoStatistic.Controls.Add(Me.LabelNbControlAll, 2, 4)
        Me.PanelInfoStatistic.Controls.Add(Me.LabelNbTipAll, 2, 5)
        Me.PanelInfoStatistic.Controls.Add(Me.LabelNbClassAll, 2, 6)
        Me.PanelInfoStatistic.Controls.Add(Me.StatCurrentCountryLabel, 1, 0)
        Me.PanelInfoStatistic.Controls.Add(Me.StatAllCountriesLabel, 2, 0)
        Me.PanelInfoStatistic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInfoStatistic.Location = New System.Drawing.Point(248, 72)
        Me.PanelInfoStatistic.Name = "PanelInfoStatistic"
        Me.PanelInfoStatistic.RowCount = 7
        Me.PanelInfoStatistic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PanelInfoStatistic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.PanelInfoStatistic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.PanelInfoStatistic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.PanelInfoStatistic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.PanelInfoStatistic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.PanelInfoStatistic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.PanelInfoStatistic.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.PanelInfoStatistic.Size = New System.Drawing.Size(530, 116)
        Me.PanelInfoStatistic.TabIndex = 10
        '
        'LabelNbClass
        '
        Me.LabelNbClass.AutoSize = True
        Me.LabelNbClass.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNbClass.Location = New System.Drawing.Point(255, 97)
        Me.LabelNbClass.Name = "LabelNbClass"
        Me.LabelNbClass.Size = New System.Drawing.Size(13, 18)
        Me.LabelNbClass.TabIndex = 24
        Me.LabelNbClass.Text = "0"
        Me.LabelNbClass.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatNbClassLabel
        '
        Me.StatNbClassLabel.AutoSize = True
        Me.StatNbClassLabel.Dock = System.Windows.Forms.DockStyle.Right
        Me.StatNbClassLabel.Location = New System.Drawing.Point(95, 97)
        Me.StatNbClassLabel.Name = "StatNbClassLabel"
        Me.StatNbClassLabel.Size = New System.Drawing.Size(153, 18)
        Me.StatNbClassLabel.TabIndex = 23
        Me.StatNbClassLabel.Text = "Messages Spécifiques - Classe"
        Me.StatNbClassLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatNbTotalLabel
        '
        Me.StatNbTotalLabel.AutoSize = True
        Me.StatNbTotalLabel.Dock = System.Windows.Forms.DockStyle.Right
        Me.StatNbTotalLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatNbTotalLabel.Location = New System.Drawing.Point(30, 22)
        Me.StatNbTotalLabel.Name = "StatNbTotalLabel"
        Me.StatNbTotalLabel.Size = New System.Drawing.Size(218, 14)
        Me.StatNbTotalLabel.TabIndex = 21
        Me.StatNbTotalLabel.Text = "Total de tous les Labels et Messages"
        Me.StatNbTotalLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatNbTipLabel
        '
        Me.StatNbTipLabel.AutoSize = True
        Me.StatNbTipLabel.Dock = System.Windows.Forms.DockStyle.Right
        Me.StatNbTipLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatNbTipLabel.Location = New System.Drawing.Point(127, 82)
        Me.StatNbTipLabel.Name = "StatNbTipLabel"
        Me.StatNbTipLabel.Size = New System.Drawing.Size(121, 14)
        Me.StatNbTipLabel.TabIndex = 20
        Me.StatNbTipLabel.Text = "Tips de Contrôle - Ecran"
        Me.StatNbTipLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatNbApplicationLabel
        '
        Me.StatNbApplicationLabel.AutoSize = True
        Me.StatNbApplicationLabel.Dock = System.Windows.Forms.DockStyle.Right
        Me.StatNbApplicationLabel.Location = New System.Drawing.Point(75, 37)
        Me.StatNbApplicationLabel.Name = "StatNbApplicationLabel"
        Me.StatNbApplicationLabel.Size = New System.Drawing.Size(173, 14)
        Me.StatNbApplicationLabel.TabIndex = 12
        Me.StatNbApplicationLabel.Text = "Messages Génériques - Application"
        Me.StatNbApplicationLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatNbMessageLabel
        '
        Me.StatNbMessageLabel.AutoSize = True
        Me.StatNbMessageLabel.Dock = System.Windows.Forms.DockStyle.Right
        Me.StatNbMessageLabel.Location = New System.Drawing.Point(156, 52)
        Me.StatNbMessageLabel.Name = "StatNbMessageLabel"
        Me.StatNbMessageLabel.Size = New System.Drawing.Size(92, 14)
        Me.StatNbMessageLabel.TabIndex = 14
        Me.StatNbMessageLabel.Text = "Messages - Ecran"
        Me.StatNbMessageLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatNbControlLabel
        '
        Me.StatNbControlLabel.AutoSize = True
        Me.StatNbControlLabel.Dock = System.Windows.Forms.DockStyle.Right
        Me.StatNbControlLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatNbControlLabel.Location = New System.Drawing.Point(116, 67)
        Me.StatNbControlLabel.Name = "StatNbControlLabel"
        Me.StatNbControlLabel.Size = New System.Drawing.Size(132, 14)
        Me.StatNbControlLabel.TabIndex = 15
        Me.StatNbControlLabel.Text = "Labels de Contrôle - Ecran"
        Me.StatNbControlLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelNbApplication
        '
        Me.LabelNbApplication.AutoSize = True
        Me.LabelNbApplication.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNbApplication.Location = New System.Drawing.Point(255, 37)
        Me.LabelNbApplication.Name = "LabelNbApplication"
        Me.LabelNbApplication.Size = New System.Drawing.Size(13, 14)
        Me.LabelNbApplication.TabIndex = 16
        Me.LabelNbApplication.Text = "0"
        Me.LabelNbApplication.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNbMessage
        '
        Me.LabelNbMessage.AutoSize = True
        Me.LabelNbMessage.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNbMessage.Location = New System.Drawing.Point(255, 52)
        Me.LabelNbMessage.Name = "LabelNbMessage"
        Me.LabelNbMessage.Size = New System.Drawing.Size(13, 14)
        Me.LabelNbMessage.TabIndex = 17
        Me.LabelNbMessage.Text = "0"
        Me.LabelNbMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNbControl
        '
        Me.LabelNbControl.AutoSize = True
        Me.LabelNbControl.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNbControl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNbControl.Location = New System.Drawing.Point(255, 67)
        Me.LabelNbControl.Name = "LabelNbControl"
        Me.LabelNbControl.Size = New System.Drawing.Size(13, 14)
        Me.LabelNbControl.TabIndex = 18
        Me.LabelNbControl.Text = "0"
        Me.LabelNbControl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNbTip
        '
        Me.LabelNbTip.AutoSize = True
        Me.LabelNbTip.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNbTip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNbTip.Location = New System.Drawing.Point(255, 82)
        Me.LabelNbTip.Name = "LabelNbTip"
        Me.LabelNbTip.Size = New System.Drawing.Size(13, 14)
        Me.LabelNbTip.TabIndex = 19
        Me.LabelNbTip.Text = "0"
        Me.LabelNbTip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNbApplicationAll
        '
        Me.LabelNbApplicationAll.AutoSize = True
        Me.LabelNbApplicationAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNbApplicationAll.Location = New System.Drawing.Point(394, 37)
        Me.LabelNbApplicationAll.Name = "LabelNbApplicationAll"
        Me.LabelNbApplicationAll.Size = New System.Drawing.Size(13, 14)
        Me.LabelNbApplicationAll.TabIndex = 26
        Me.LabelNbApplicationAll.Text = "0"
        Me.LabelNbApplicationAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNbMessageAll
        '
        Me.LabelNbMessageAll.AutoSize = True
        Me.LabelNbMessageAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNbMessageAll.Location = New System.Drawing.Point(394, 52)
        Me.LabelNbMessageAll.Name = "LabelNbMessageAll"
        Me.LabelNbMessageAll.Size = New System.Drawing.Size(13, 14)
        Me.LabelNbMessageAll.TabIndex = 27
        Me.LabelNbMessageAll.Text = "0"
        Me.LabelNbMessageAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNbControlAll
        '
        Me.LabelNbControlAll.AutoSize = True
        Me.LabelNbControlAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNbControlAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNbControlAll.Location = New System.Drawing.Point(394, 67)
        Me.LabelNbControlAll.Name = "LabelNbControlAll"
        Me.LabelNbControlAll.Size = New System.Drawing.Size(13, 14)
        Me.LabelNbControlAll.TabIndex = 28
        Me.LabelNbControlAll.Text = "0"
        Me.LabelNbControlAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNbTipAll
        '
        Me.LabelNbTipAll.AutoSize = True
        Me.LabelNbTipAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNbTipAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNbTipAll.Location = New System.Drawing.Point(394, 82)
        Me.LabelNbTipAll.Name = "LabelNbTipAll"
        Me.LabelNbTipAll.Size = New System.Drawing.Size(13, 14)
        Me.LabelNbTipAll.TabIndex = 29
        Me.LabelNbTipAll.Text = "0"
        Me.LabelNbTipAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelNbClassAll
        '
        Me.LabelNbClassAll.AutoSize = True
        Me.LabelNbClassAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.LabelNbClassAll.Location = New System.Drawing.Point(394, 97)
        Me.LabelNbClassAll.Name = "LabelNbClassAll"
        Me.LabelNbClassAll.Size = New System.Drawing.Size(13, 18)
        Me.LabelNbClassAll.TabIndex = 30
        Me.LabelNbClassAll.Text = "0"
        Me.LabelNbClassAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatCurrentCountryLabel
        '
        Me.StatCurrentCountryLabel.AutoSize = True
        Me.StatCurrentCountryLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatCurrentCountryLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatCurrentCountryLabel.Location = New System.Drawing.Point(255, 1)
        Me.StatCurrentCountryLabel.Name = "StatCurrentCountryLabel"
        Me.StatCurrentCountryLabel.Size = New System.Drawing.Size(132, 20)
        Me.StatCurrentCountryLabel.TabIndex = 31
        Me.StatCurrentCountryLabel.Text = "France"
        Me.StatCurrentCountryLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatAllCountriesLabel
        '
        Me.StatAllCountriesLabel.AutoSize = True
        Me.StatAllCountriesLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatAllCountriesLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatAllCountriesLabel.Location = New System.Drawing.Point(394, 1)
        Me.StatAllCountriesLabel.Name = "StatAllCountriesLabel"
        Me.StatAllCountriesLabel.Size = New System.Drawing.Size(132, 20)
        Me.StatAllCountriesLabel.TabIndex = 32
        Me.StatAllCountriesLabel.Text = "Toutes les Langues"
        Me.StatAllCountriesLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DatabaseFileLabel
        '
        Me.DatabaseFileLabel.AutoSize = True
        Me.DatabaseFileLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DatabaseFileLabel.Location = New System.Drawing.Point(3, 0)
        Me.DatabaseFileLabel.Name = "DatabaseFileLabel"
        Me.DatabaseFileLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DatabaseFileLabel.Size = New System.Drawing.Size(239, 21)
        Me.DatabaseFileLabel.TabIndex = 5
        Me.DatabaseFileLabel.Text = "Fichier de destination des enregistrements"
        Me.DatabaseFileLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelInfoDate
        '
        Me.PanelInfoDate.ColumnCount = 2
        Me.PanelInfoDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 200.0!))
        Me.PanelInfoDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 336.0!))
        Me.PanelInfoDate.Controls.Add(Me.LabelDateChange, 1, 0)
        Me.PanelInfoDate.Controls.Add(Me.LabelDateCreate, 0, 0)
        Me.PanelInfoDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInfoDate.Location = New System.Drawing.Point(245, 21)
        Me.PanelInfoDate.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelInfoDate.Name = "PanelInfoDate"
        Me.PanelInfoDate.RowCount = 1
        Me.PanelInfoDate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PanelInfoDate.Size = New System.Drawing.Size(536, 22)
        Me.PanelInfoDate.TabIndex = 14
        '
        'DatabaseDateLabel
        '
        Me.DatabaseDateLabel.AutoSize = True
        Me.DatabaseDateLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DatabaseDateLabel.Location = New System.Drawing.Point(3, 21)
        Me.DatabaseDateLabel.Name = "DatabaseDateLabel"
        Me.DatabaseDateLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DatabaseDateLabel.Size = New System.Drawing.Size(239, 22)
        Me.DatabaseDateLabel.TabIndex = 6
        Me.DatabaseDateLabel.Text = "Dates de Création et de Modification"
        Me.DatabaseDateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PanelInfoVersion
        '
        Me.PanelInfoVersion.ColumnCount = 2
        Me.PanelInfoVersion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.PanelInfoVersion.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 491.0!))
        Me.PanelInfoVersion.Controls.Add(Me.TextVersionMinor, 1, 0)
        Me.PanelInfoVersion.Controls.Add(Me.TextVersionMajor, 0, 0)
        Me.PanelInfoVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelInfoVersion.Location = New System.Drawing.Point(245, 43)
        Me.PanelInfoVersion.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelInfoVersion.Name = "PanelInfoVersion"
        Me.PanelInfoVersion.RowCount = 1
        Me.PanelInfoVersion.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PanelInfoVersion.Size = New System.Drawing.Size(536, 26)
        Me.PanelInfoVersion.TabIndex = 15
        '
        'ListViewStatScreen
        '
        Me.ListViewStatScreen.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnScreenName, Me.ColumnScreenMessage, Me.ColumnScreenLabel, Me.ColumnScreenTip})
        Me.ListViewStatScreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewStatScreen.FullRowSelect = True
        Me.ListViewStatScreen.GridLines = True
        Me.ListViewStatScreen.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewStatScreen.HideSelection = False
        Me.ListViewStatScreen.Location = New System.Drawing.Point(248, 194)
        Me.ListViewStatScreen.Name = "ListViewStatScreen"
        Me.PanelInfoDatabase.SetRowSpan(Me.ListViewStatScreen, 2)
        Me.ListViewStatScreen.Size = New System.Drawing.Size(530, 98)
        Me.ListViewStatScreen.TabIndex = 17
        Me.ListViewStatScreen.UseCompatibleStateImageBehavior = False
        Me.ListViewStatScreen.View = System.Windows.Forms.View.Details
        '
        'ColumnScreenName
        '
        Me.ColumnScreenName.Text = "Ecran"
        Me.ColumnScreenName.Width = 150
        '
        'ColumnScreenMessage
        '
        Me.ColumnScreenMessage.Text = "Message"
        Me.ColumnScreenMessage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnScreenLabel
        '
        Me.ColumnScreenLabel.Text = "Label"
        Me.ColumnScreenLabel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ColumnScreenTip
        '
        Me.ColumnScreenTip.Text = "Tip"
        Me.ColumnScreenTip.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPageApplication
        '
        Me.TabPageApplication.Controls.Add(Me.DataGridApplication)
        Me.TabPageApplication.Controls.Add(Me.ToolApplication)
        Me.TabPageApplication.ImageKey = "YellowLabel"
        Me.TabPageApplication.Location = New System.Drawing.Point(4, 23)
        Me.TabPageApplication.Name = "TabPageApplication"
        Me.TabPageApplication.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageApplication.Size = New System.Drawing.Size(781, 295)
        Me.TabPageApplication.TabIndex = 2
        Me.TabPageApplication.Text = "Message Genérique - Application"
        Me.TabPageApplication.ToolTipText = "Application"
        Me.TabPageApplication.UseVisualStyleBackColor = True
        '
        'DataGridApplication
        '
        Me.DataGridApplication.AllowUserToAddRows = False
        Me.DataGridApplication.AllowUserToDeleteRows = False
        Me.DataGridApplication.AllowUserToOrderColumns = True
        Me.DataGridApplication.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridApplication.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridApplication.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2})
        Me.DataGridApplication.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridApplication.Location = New System.Drawing.Point(3, 28)
        Me.DataGridApplication.MinimumSize = New System.Drawing.Size(200, 50)
        Me.DataGridApplication.Name = "DataGridApplication"
        Me.DataGridApplication.RowTemplate.Height = 24
        Me.DataGridApplication.Size = New System.Drawing.Size(775, 264)
        Me.DataGridApplication.TabIndex = 5
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn1.HeaderText = "# Id"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 32
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DataGridViewTextBoxColumn2.HeaderText = "Message"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 56
        '
        'ToolApplication
        '
        Me.ToolApplication.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolApplication.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolLabelApplication, Me.ButtonCopyApplication, Me.ButtonSearchApplication, Me.ButtonCompareApplication, Me.ToolSeparatorApplication1, Me.ButtonWRTranslateApplication, Me.ButtonGoogleTranslateApplication, Me.ButtonBingTranslateApplication, Me.ToolSeparatorApplication2, Me.ButtonPreviewApplication, Me.ButtonPrintApplication, Me.ToolSeparatorApplication3, Me.ButtonExportApplication, Me.ButtonImportApplication, Me.ToolApplicationNb, Me.ToolSeparatorApplication4, Me.ButtonApplyApplicationChange})
        Me.ToolApplication.Location = New System.Drawing.Point(3, 3)
        Me.ToolApplication.Name = "ToolApplication"
        Me.ToolApplication.Size = New System.Drawing.Size(775, 25)
        Me.ToolApplication.TabIndex = 7
        '
        'ToolLabelApplication
        '
        Me.ToolLabelApplication.Name = "ToolLabelApplication"
        Me.ToolLabelApplication.Size = New System.Drawing.Size(338, 22)
        Me.ToolLabelApplication.Text = "Textes génériques associés à l'application : message, alerte, etc."
        '
        'ButtonCopyApplication
        '
        Me.ButtonCopyApplication.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonCopyApplication.Enabled = False
        Me.ButtonCopyApplication.Image = My.Resources.Resources.Copy
        Me.ButtonCopyApplication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonCopyApplication.Name = "ButtonCopyApplication"
        Me.ButtonCopyApplication.Size = New System.Drawing.Size(23, 22)
        Me.ButtonCopyApplication.Text = "Copier"
        Me.ButtonCopyApplication.ToolTipText = "Copier le contenu complet de la ligne sélectionnée"
        '
        'ButtonSearchApplication
        '
        Me.ButtonSearchApplication.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonSearchApplication.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonSearchAdvanceApplication, Me.ButtonSearchApplicationSep, Me.ButtonSearchReplaceApplication})
        Me.ButtonSearchApplication.Enabled = False
        Me.ButtonSearchApplication.Image = My.Resources.Resources.Find
        Me.ButtonSearchApplication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonSearchApplication.Name = "ButtonSearchApplication"
        Me.ButtonSearchApplication.Size = New System.Drawing.Size(32, 22)
        Me.ButtonSearchApplication.Text = "Rechercher"
        Me.ButtonSearchApplication.ToolTipText = "Rechercher une chaine de caractères"
        '
        'ButtonSearchAdvanceApplication
        '
        Me.ButtonSearchAdvanceApplication.Name = "ButtonSearchAdvanceApplication"
        Me.ButtonSearchAdvanceApplication.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.ButtonSearchAdvanceApplication.Size = New System.Drawing.Size(224, 22)
        Me.ButtonSearchAdvanceApplication.Text = "Recherche &avancée..."
        '
        'ButtonSearchApplicationSep
        '
        Me.ButtonSearchApplicationSep.Name = "ButtonSearchApplicationSep"
        Me.ButtonSearchApplicationSep.Size = New System.Drawing.Size(221, 6)
        '
        'ButtonSearchReplaceApplication
        '
        Me.ButtonSearchReplaceApplication.Name = "ButtonSearchReplaceApplication"
        Me.ButtonSearchReplaceApplication.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.ButtonSearchReplaceApplication.Size = New System.Drawing.Size(224, 22)
        Me.ButtonSearchReplaceApplication.Text = "&Remplacer..."
        '
        'ButtonCompareApplication
        '
        Me.ButtonCompareApplication.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonCompareApplication.Enabled = False
        Me.ButtonCompareApplication.Image = My.Resources.Resources.Compare
        Me.ButtonCompareApplication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonCompareApplication.Name = "ButtonCompareApplication"
        Me.ButtonCompareApplication.Size = New System.Drawing.Size(23, 22)
        Me.ButtonCompareApplication.Text = "Comparer"
        Me.ButtonCompareApplication.ToolTipText = "Comparer les messages avec ceux d'une autre Langue"
        '
        'ToolSeparatorApplication1
        '
        Me.ToolSeparatorApplication1.Name = "ToolSeparatorApplication1"
        Me.ToolSeparatorApplication1.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonWRTranslateApplication
        '
        Me.ButtonWRTranslateApplication.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonWRTranslateApplication.Enabled = False
        Me.ButtonWRTranslateApplication.Image = My.Resources.Resources.WordReference
        Me.ButtonWRTranslateApplication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonWRTranslateApplication.Name = "ButtonWRTranslateApplication"
        Me.ButtonWRTranslateApplication.Size = New System.Drawing.Size(23, 22)
        Me.ButtonWRTranslateApplication.Text = "WordReference"
        Me.ButtonWRTranslateApplication.ToolTipText = "Aide à la traduction des mots via WordReference"
        Me.ButtonWRTranslateApplication.Visible = False
        '
        'ButtonGoogleTranslateApplication
        '
        Me.ButtonGoogleTranslateApplication.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonGoogleTranslateApplication.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonGoogleTranslateAllApplication})
        Me.ButtonGoogleTranslateApplication.Enabled = False
        Me.ButtonGoogleTranslateApplication.Image = My.Resources.Resources.Translatorx16
        Me.ButtonGoogleTranslateApplication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonGoogleTranslateApplication.Name = "ButtonGoogleTranslateApplication"
        Me.ButtonGoogleTranslateApplication.Size = New System.Drawing.Size(32, 22)
        Me.ButtonGoogleTranslateApplication.Text = "Google"
        Me.ButtonGoogleTranslateApplication.ToolTipText = "Traduction via Google..."
        '
        'ButtonGoogleTranslateAllApplication
        '
        Me.ButtonGoogleTranslateAllApplication.Name = "ButtonGoogleTranslateAllApplication"
        Me.ButtonGoogleTranslateAllApplication.Size = New System.Drawing.Size(281, 22)
        Me.ButtonGoogleTranslateAllApplication.Text = "&Traduire tous les Messages du tableau..."
        '
        'ButtonBingTranslateApplication
        '
        Me.ButtonBingTranslateApplication.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonBingTranslateApplication.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonBingTranslateAllApplication, Me.ButtonBingTranslateCountApplication})
        Me.ButtonBingTranslateApplication.Enabled = False
        Me.ButtonBingTranslateApplication.Image = My.Resources.Resources.bing
        Me.ButtonBingTranslateApplication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonBingTranslateApplication.Name = "ButtonBingTranslateApplication"
        Me.ButtonBingTranslateApplication.Size = New System.Drawing.Size(32, 22)
        Me.ButtonBingTranslateApplication.Text = "Bing"
        Me.ButtonBingTranslateApplication.ToolTipText = "Traduction de mots et de phrases via le service Microsoft Bing"
        Me.ButtonBingTranslateApplication.Visible = False
        '
        'ButtonBingTranslateAllApplication
        '
        Me.ButtonBingTranslateAllApplication.Name = "ButtonBingTranslateAllApplication"
        Me.ButtonBingTranslateAllApplication.Size = New System.Drawing.Size(281, 22)
        Me.ButtonBingTranslateAllApplication.Text = "&Traduire tous les Messages du tableau..."
        '
        'ButtonBingTranslateCountApplication
        '
        Me.ButtonBingTranslateCountApplication.Name = "ButtonBingTranslateCountApplication"
        Me.ButtonBingTranslateCountApplication.Size = New System.Drawing.Size(281, 22)
        Me.ButtonBingTranslateCountApplication.Text = "&Calculer le nombre de caractères"
        '
        'ToolSeparatorApplication2
        '
        Me.ToolSeparatorApplication2.Name = "ToolSeparatorApplication2"
        Me.ToolSeparatorApplication2.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonPreviewApplication
        '
        Me.ButtonPreviewApplication.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPreviewApplication.Enabled = False
        Me.ButtonPreviewApplication.Image = CType(resources.GetObject("ButtonPreviewApplication.Image"), System.Drawing.Image)
        Me.ButtonPreviewApplication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPreviewApplication.Name = "ButtonPreviewApplication"
        Me.ButtonPreviewApplication.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPreviewApplication.Text = "Aperçu"
        Me.ButtonPreviewApplication.ToolTipText = "Aperçu avant impression..."
        '
        'ButtonPrintApplication
        '
        Me.ButtonPrintApplication.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonPrintApplication.Enabled = False
        Me.ButtonPrintApplication.Image = CType(resources.GetObject("ButtonPrintApplication.Image"), System.Drawing.Image)
        Me.ButtonPrintApplication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonPrintApplication.Name = "ButtonPrintApplication"
        Me.ButtonPrintApplication.Size = New System.Drawing.Size(23, 22)
        Me.ButtonPrintApplication.Text = "Imprimer"
        Me.ButtonPrintApplication.ToolTipText = "Imprimer le tableau des Messages de l'application..."
        '
        'ToolSeparatorApplication3
        '
        Me.ToolSeparatorApplication3.Name = "ToolSeparatorApplication3"
        Me.ToolSeparatorApplication3.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonExportApplication
        '
        Me.ButtonExportApplication.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonExportApplication.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonExportApplicationHTML, Me.ButtonExportApplicationINI, Me.ButtonExportApplicationJSON, Me.ButtonExportApplicationRC})
        Me.ButtonExportApplication.Enabled = False
        Me.ButtonExportApplication.Image = My.Resources.Resources.doc5Export
        Me.ButtonExportApplication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonExportApplication.Name = "ButtonExportApplication"
        Me.ButtonExportApplication.Size = New System.Drawing.Size(32, 22)
        Me.ButtonExportApplication.Text = "Exporter"
        Me.ButtonExportApplication.ToolTipText = "Exporter dans un fichier CSV..."
        '
        'ButtonExportApplicationHTML
        '
        Me.ButtonExportApplicationHTML.Name = "ButtonExportApplicationHTML"
        Me.ButtonExportApplicationHTML.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportApplicationHTML.Text = "&HTML..."
        '
        'ButtonExportApplicationINI
        '
        Me.ButtonExportApplicationINI.Name = "ButtonExportApplicationINI"
        Me.ButtonExportApplicationINI.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportApplicationINI.Text = "&INI..."
        '
        'ButtonExportApplicationJSON
        '
        Me.ButtonExportApplicationJSON.Name = "ButtonExportApplicationJSON"
        Me.ButtonExportApplicationJSON.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportApplicationJSON.Text = "&JSON..."
        '
        'ButtonExportApplicationRC
        '
        Me.ButtonExportApplicationRC.Name = "ButtonExportApplicationRC"
        Me.ButtonExportApplicationRC.Size = New System.Drawing.Size(115, 22)
        Me.ButtonExportApplicationRC.Text = "&RC..."
        '
        'ButtonImportApplication
        '
        Me.ButtonImportApplication.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonImportApplication.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonImportApplicationOtherLanguage})
        Me.ButtonImportApplication.Image = My.Resources.Resources.doc5Import
        Me.ButtonImportApplication.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonImportApplication.Name = "ButtonImportApplication"
        Me.ButtonImportApplication.Size = New System.Drawing.Size(32, 22)
        Me.ButtonImportApplication.Text = "Importer"
        Me.ButtonImportApplication.ToolTipText = "Importer depuis un fichier CSV..."
        '
        'ButtonImportApplicationOtherLanguage
        '
        Me.ButtonImportApplicationOtherLanguage.Name = "ButtonImportApplicationOtherLanguage"
        Me.ButtonImportApplicationOtherLanguage.Size = New System.Drawing.Size(211, 22)
        Me.ButtonImportApplicationOtherLanguage.Text = "&Depuis une autre langue..."
        '
        'ToolApplicationNb
        '
        Me.ToolApplicationNb.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolApplicationNb.Name = "ToolApplicationNb"
        Me.ToolApplicationNb.Size = New System.Drawing.Size(13, 22)
        Me.ToolApplicationNb.Text = "0"
        Me.ToolApplicationNb.ToolTipText = "Nombre de lignes Message Générique"
        '
        'ToolSeparatorApplication4
        '
        Me.ToolSeparatorApplication4.Name = "ToolSeparatorApplication4"
        Me.ToolSeparatorApplication4.Size = New System.Drawing.Size(6, 25)
        '
        'ButtonApplyApplicationChange
        '
        Me.ButtonApplyApplicationChange.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ButtonApplyApplicationChange.Enabled = False
        Me.ButtonApplyApplicationChange.Image = My.Resources.Resources.databaseSave
        Me.ButtonApplyApplicationChange.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ButtonApplyApplicationChange.Name = "ButtonApplyApplicationChange"
        Me.ButtonApplyApplicationChange.Size = New System.Drawing.Size(23, 22)
        Me.ButtonApplyApplicationChange.ToolTipText = "Validation des changements effectués dans le tableau Message Générique"
        '
        'TabPageWindow
        '
        Me.TabPageWindow.Controls.Add(Me.TabPageScreen)
        Me.TabPageWindow.Controls.Add(Me.ToolMessageLabel)
        Me.TabPageWindow.ImageKey = "BlueLabel"
        Me.TabPageWindow.Location = New System.Drawing.Point(4, 23)
        Me.TabPageWindow.Name = "TabPageWindow"
        Me.TabPageWindow.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageWindow.Size = New System.Drawing.Size(781, 295)
        Me.TabPageWindow.TabIndex = 0
        Me.TabPageWindow.Text = " Message, Label et Tip - Ecran"
        Me.TabPageWindow.ToolTipText = "Window"
        Me.TabPageWindow.UseVisualStyleBackColor = True
        '
        'TabPageScreen
        '
        Me.TabPageScreen.Controls.Add(Me.TabPageMessage)
        Me.TabPageScreen.Controls.Add(Me.TabPageControl)
        Me.TabPageScreen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPageScreen.ImageList = Me.ImageListIcon
        Me.TabPageScreen.Location = New System.Drawing.Point(3, 28)
        Me.TabPageScreen.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageScreen.Name = "TabPageScreen"
        Me.TabPageScreen.SelectedIndex = 0
        Me.TabPageScreen.ShowToolTips = True
        Me.TabPageScreen.Size = New System.Drawing.Size(775, 264)
        Me.TabPageScreen.TabIndex = 6
        '
        'TabPageMessage
        '
        Me.TabPageMessage.Controls.Add(Me.ToolMessage)
        Me.TabPageMessage.Controls.Add(Me.DataGridMessage)
        Me.TabPageMessage.ImageKey = "comment3add"
        Me.TabPageMessage.Location = New System.Drawing.Point(4, 23)
        Me.TabPageMessage.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageMessage.Name = "TabPageMessage"
        Me.TabPageMessage.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPageMessage.Size = New System.Drawing.Size(767, 237)
        Me.TabPageMessage.TabIndex = 0
        Me.TabPageMessage.Text = "Message"
        Me.TabPageMessage.UseVisualStyleBackColor = True
        '
        'DataGridMessage
        '
        Me.DataGridMessage.AllowUserToAddRows = False
        Me.DataGridMessage.AllowUserToDeleteRows = False
        Me.DataGridMessage.AllowUserToOrderColumns = True
        Me.DataGridMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridMessage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridMessage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridMessage.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColIdWindow, Me.ColMessageWindow})
        Me.DataGridMessage.Location = New System.Drawing.Point(3, 30)
        Me.DataGridMessage.MinimumSize = New System.Drawing.Size(200, 50)
        Me.DataGridMessage.Name = "DataGridMessage"
        Me.DataGridMessage.RowTemplate.Height = 24
        Me.DataGridMessage.Size = New System.Drawing.Size(759, 202)
        Me.DataGridMessage.TabIndex = 4
        '
        'ColIdWindow
        '
        Me.ColIdWindow.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColIdWindow.HeaderText = "# Id"
        Me.ColIdWindow.Name = "ColIdWindow"
        Me.ColIdWindow.ReadOnly = True
        Me.ColIdWindow.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColIdWindow.Width = 32
        '
        'ColMessageWindow
        '
        Me.ColMessageWindow.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColMessageWindow.HeaderText = "Message"
        Me.ColMessageWindow.Name = "ColMessageWindow"
        Me.ColMessageWindow.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColMessageWindow.Width = 56
        '
        'TabPageControl
        '
        Me.TabPageControl.Controls.Add(Me.DataGridControl)
        Me.TabPageControl.Controls.Add(Me.ToolMessageControl)
        Me.TabPageControl.ImageKey = "commentAdd"
        Me.TabPageControl.Location = New System.Drawing.Point(4, 23)
        Me.TabPageControl.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageControl.Name = "TabPageControl"
        Me.TabPageControl.Padding = New System.Windows.Forms.Padding(2)
        Me.TabPageControl.Size = New System.Drawing.Size(767, 237)
        Me.TabPageControl.TabIndex = 1
        Me.TabPageControl.Text = "Label & Tip"
        Me.TabPageControl.UseVisualStyleBackColor = True
        '
        'DataGridControl
        '
        Me.DataGridControl.AllowUserToAddRows = False
        Me.DataGridControl.AllowUserToOrderColumns = True
        Me.DataGridControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridControl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridControl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridControl.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColIdControl, Me.ColLabelControl, Me.ColTipControl})
        Me.DataGridControl.Location = New System.Drawing.Point(3, 30)
        Me.DataGridControl.MinimumSize = New System.Drawing.Size(200, 50)
        Me.DataGridControl.Name = "DataGridControl"
        Me.DataGridControl.RowTemplate.Height = 24
        Me.DataGridControl.Size = New System.Drawing.Size(759, 202)
        Me.DataGridControl.TabIndex = 6
        '
        'ColIdControl
        '
        Me.ColIdControl.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColIdControl.Frozen = True
        Me.ColIdControl.HeaderText = "Id"
        Me.ColIdControl.Name = "ColIdControl"
        Me.ColIdControl.ReadOnly = True
        Me.ColIdControl.Width = 41
        '
        'ColLabelControl
        '
        Me.ColLabelControl.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColLabelControl.HeaderText = "Label"
        Me.ColLabelControl.Name = "ColLabelControl"
        Me.ColLabelControl.Width = 58
        '
        'ColTipControl
        '
        Me.ColTipControl.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColTipControl.HeaderText = "Tip"
        Me.ColTipControl.Name = "ColTipControl"
        Me.ColTipControl.Width = 47
        '
        'ImageListIcon
        '
        Me.ImageListIcon.ImageStream = CType(resources.GetObject("ImageListIcon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListIcon.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListIcon.Images.SetKeyName(0, "commentAdd")
        Me.ImageListIcon.Images.SetKeyName(1, "comment3add")
        Me.ImageListIcon.Images.SetKeyName(2, "BlueLabel")
        Me.ImageListIcon.Images.SetKeyName(3, "GreenLabel")
        Me.ImageListIcon.Images.SetKeyName(4, "YellowLabel")
        Me.ImageListIcon.Images.SetKeyName(5, "infor")
        Me.ImageListIcon.Images.SetKeyName(6, "information")
        '
        'TabPageClass
        '
        Me.TabPageClass.Controls.Add(Me.DataGridClass)
        Me.TabPageClass.Controls.Add(Me.ToolClassMessage)
        Me.TabPageClass.Controls.Add(Me.ToolClass)
        Me.TabPageClass.ImageKey = "GreenLabel"
        Me.TabPageClass.Location = New System.Drawing.Point(4, 23)
        Me.TabPageClass.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPageClass.Name = "TabPageClass"
        Me.TabPageClass.Size = New System.Drawing.Size(781, 295)
        Me.TabPageClass.TabIndex = 4
        Me.TabPageClass.Text = "Message Spécifique - Classe"
        Me.TabPageClass.ToolTipText = "Class"
        Me.TabPageClass.UseVisualStyleBackColor = True
        '
        'DataGridClass
        '
        Me.DataGridClass.AllowUserToAddRows = False
        Me.DataGridClass.AllowUserToDeleteRows = False
        Me.DataGridClass.AllowUserToOrderColumns = True
        Me.DataGridClass.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridClass.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridClass.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColIdClass, Me.ColMessageClass})
        Me.DataGridClass.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridClass.Location = New System.Drawing.Point(0, 50)
        Me.DataGridClass.MinimumSize = New System.Drawing.Size(200, 50)
        Me.DataGridClass.Name = "DataGridClass"
        Me.DataGridClass.RowTemplate.Height = 24
        Me.DataGridClass.Size = New System.Drawing.Size(781, 245)
        Me.DataGridClass.TabIndex = 8
        '
        'ColIdClass
        '
        Me.ColIdClass.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColIdClass.HeaderText = "# Id"
        Me.ColIdClass.Name = "ColIdClass"
        Me.ColIdClass.ReadOnly = True
        Me.ColIdClass.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColIdClass.Width = 32
        '
        'ColMessageClass
        '
        Me.ColMessageClass.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.ColMessageClass.HeaderText = "Message"
        Me.ColMessageClass.Name = "ColMessageClass"
        Me.ColMessageClass.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColMessageClass.Width = 56
        '
        'PanelInfoCountry
        '
        Me.PanelInfoCountry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelInfoCountry.ColumnCount = 2
        Me.PanelInfoCountry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 245.0!))
        Me.PanelInfoCountry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 540.0!))
        Me.PanelInfoCountry.Controls.Add(Me.CountryNoteLabel, 0, 0)
        Me.PanelInfoCountry.Controls.Add(Me.CountryNote, 1, 0)
        Me.PanelInfoCountry.Location = New System.Drawing.Point(5, 33)
        Me.PanelInfoCountry.Margin = New System.Windows.Forms.Padding(5)
        Me.PanelInfoCountry.Name = "PanelInfoCountry"
        Me.PanelInfoCountry.RowCount = 1
        Me.PanelInfoCountry.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PanelInfoCountry.Size = New System.Drawing.Size(785, 49)
        Me.PanelInfoCountry.TabIndex = 12
        '
        'CountryNoteLabel
        '
        Me.CountryNoteLabel.AutoSize = True
        Me.CountryNoteLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CountryNoteLabel.Location = New System.Drawing.Point(3, 0)
        Me.CountryNoteLabel.Name = "CountryNoteLabel"
        Me.CountryNoteLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CountryNoteLabel.Size = New System.Drawing.Size(239, 49)
        Me.CountryNoteLabel.TabIndex = 3
        Me.CountryNoteLabel.Text = "Note spécifique et description sur la Langue courante"
        Me.CountryNoteLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'StatusMain
        '
        Me.StatusMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonStatusError, Me.LabelStatusInfo})
        Me.StatusMain.Location = New System.Drawing.Point(0, 455)
        Me.StatusMain.Name = "StatusMain"
        Me.StatusMain.Size = New System.Drawing.Size(798, 22)
        Me.StatusMain.TabIndex = 39
        '
        'ButtonStatusError
        '
        Me.ButtonStatusError.Enabled = False
        Me.ButtonStatusError.Image = My.Resources.Resources.Warning
        Me.ButtonStatusError.Name = "ButtonStatusError"
        Me.ButtonStatusError.Size = New System.Drawing.Size(16, 17)
        Me.ButtonStatusError.ToolTipText = "Affichage des erreurs survenues à l'exécution du programme..."
        '
        'LabelStatusInfo
        '
        Me.LabelStatusInfo.DoubleClickEnabled = True
        Me.LabelStatusInfo.Image = My.Resources.Resources.Comment
        Me.LabelStatusInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelStatusInfo.Name = "LabelStatusInfo"
        Me.LabelStatusInfo.Size = New System.Drawing.Size(767, 17)
        Me.LabelStatusInfo.Spring = True
        Me.LabelStatusInfo.Text = "    "
        Me.LabelStatusInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelStatusInfo.ToolTipText = "Zone d'affichage d'information sur le traitement logiciel en cours"
        '
        'TimerStatusError
        '
        Me.TimerStatusError.Enabled = True
        Me.TimerStatusError.Interval = 5000
        '
        'LanguageDialog
        '
        Me.AcceptButton = Me.ButtonRecord
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(798, 477)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.PanelInfoCountry)
        Me.Controls.Add(Me.StatusMain)
        Me.Controls.Add(Me.TabDatabase)
        Me.Controls.Add(Me.ToolGlobal)
        Me.Controls.Add(Me.LayoutCommand)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(750, 495)
        Me.Name = Me.InfoLabel
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gestion de la Base des Messages & Labels"
        Me.ToolGlobal.ResumeLayout(False)
        Me.ToolGlobal.PerformLayout()
        Me.LayoutCommand.ResumeLayout(False)
        Me.ToolClass.ResumeLayout(False)
        Me.ToolClass.PerformLayout()
        Me.ToolMessageLabel.ResumeLayout(False)
        Me.ToolMessageLabel.PerformLayout()
        Me.ToolMessage.ResumeLayout(False)
        Me.ToolMessage.PerformLayout()
        Me.ToolMessageControl.ResumeLayout(False)
        Me.ToolMessageControl.PerformLayout()
        Me.ToolClassMessage.ResumeLayout(False)
        Me.ToolClassMessage.PerformLayout()
        Me.TabDatabase.ResumeLayout(False)
        Me.TabPageInfo.ResumeLayout(False)
        Me.PanelInfoDatabase.ResumeLayout(False)
        Me.PanelInfoDatabase.PerformLayout()
        Me.ToolStripStatScreen.ResumeLayout(False)
        Me.ToolStripStatScreen.PerformLayout()
        Me.PanelInfoStatistic.ResumeLayout(False)
        Me.PanelInfoStatistic.PerformLayout()
        Me.PanelInfoDate.ResumeLayout(False)
        Me.PanelInfoDate.PerformLayout()
        Me.PanelInfoVersion.ResumeLayout(False)
        Me.PanelInfoVersion.PerformLayout()
        Me.TabPageApplication.ResumeLayout(False)
        Me.TabPageApplication.PerformLayout()
        CType(Me.DataGridApplication, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolApplication.ResumeLayout(False)
        Me.ToolApplication.PerformLayout()
        Me.TabPageWindow.ResumeLayout(False)
        Me.TabPageWindow.PerformLayout()
        Me.TabPageScreen.ResumeLayout(False)
        Me.TabPageMessage.ResumeLayout(False)
        Me.TabPageMessage.PerformLayout()
        CType(Me.DataGridMessage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageControl.ResumeLayout(False)
        Me.TabPageControl.PerformLayout()
        CType(Me.DataGridControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageClass.ResumeLayout(False)
        Me.TabPageClass.PerformLayout()
        CType(Me.DataGridClass, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelInfoCountry.ResumeLayout(False)
        Me.PanelInfoCountry.PerformLayout()
        Me.StatusMain.ResumeLayout(False)
        Me.StatusMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
