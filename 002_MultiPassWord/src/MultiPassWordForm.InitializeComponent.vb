Partial Public Class MultiPassWordForm

    'Creates the controls declared in MultiPassWordForm*.Designer.vb. The texts are the French defaults
    'that the language file replaces. The images are blank: ImageListTree keys from Folder on are
    'categories and from Password on entry icons; ImageListIcon is 0 error, 1 OK, 2 to 8 strength.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Mot de passe", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Liens", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Personnalisé", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "Titre"})
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "Login / Pseudo"})
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "Mot de passe / Clé"})
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "Date d'expiration"})
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "Lien Web"})
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "Lien fichier"})
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"", "Téléphone"})
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Mots de passe", "0"})
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Catégories", "0"})
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Mots de passe dans la corbeille", "0"})
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Dates d'expiration", "0"})
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Liens Web", "0"})
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Liens fichier", "0"})
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Notes", "0"})
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Mots de passe sans login", "0"})
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Entrées sans mot de passe", "0"})
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Internet")
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("E-mail")
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Banque")
        Me.components = New System.ComponentModel.Container()
        Me.ToolTipLanguage = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageListTree = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListCommand = New System.Windows.Forms.ImageList(Me.components)
        Me.TimerPWD = New System.Windows.Forms.Timer(Me.components)
        Me.TimerNewVersion = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuEdit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuFolder = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NotifyIconMPW = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.MenuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFolderAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFolderEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFolderSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFolderColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFolderIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFolderSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFolderDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFolderSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFolderCategory = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuTrayMPW = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuTrayOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuTrayHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuTrayAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuTrayExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuMain = New System.Windows.Forms.MenuStrip()
        Me.ToolMain = New System.Windows.Forms.ToolStrip()
        Me.StatusMain = New System.Windows.Forms.StatusStrip()
        Me.SplitMainForm = New System.Windows.Forms.SplitContainer()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemSep0 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuItemProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuItemSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemSaveUnder = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuItemMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuSepRecentFile = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuRecentFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuRecentFile5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileMenuItemTray = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileMenuItemExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryMenuItemNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryMenuItemChange = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryMenuItemSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryMenuItemSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CategoryMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryMenuItemSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CategoryMenuItemSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryMenuItemEndPassword = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryMenuItemSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CategoryMenuItemImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategoryMenuItemExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemMainIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemCategoryIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemSimplyGUI = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisplayMenuItemLanguage = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemLanguageInit = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMenuItemSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisplayMenuItemListLanguage = New System.Windows.Forms.ToolStripComboBox()
        Me.HelpMenuItemManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternet = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuOpinion = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenuItemSystem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenuItemAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetVersion = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenuItemInternetDonate = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetBlog = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpMenuItemInternetYouTube = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItemInternetTwitter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolMainExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMainNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMainSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMainInformation = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainAbout = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainRelease = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMainDonate = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainAdvert = New System.Windows.Forms.ToolStripButton()
        Me.ToolMainTray = New System.Windows.Forms.ToolStripButton()
        Me.LabelStatusInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.LabelStatusDir = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ButtonStatusError = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ButtonStatusAlert = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ButtonStatusTrace = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ButtonStatusTraceActivate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusTraceDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusOptionSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonStatusMyDocuments = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusOpenLastFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusClearClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusIconTray = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusOptionSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ButtonStatusBrowser = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusLoadWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusCheckRelease = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonStatusSeparator = New System.Windows.Forms.ToolStripMenuItem()
        Me.TreeViewData = New System.Windows.Forms.TreeView()
        Me.ListViewEasyPassword = New System.Windows.Forms.ListView()
        Me.ToolDataView = New System.Windows.Forms.ToolStrip()
        Me.HeaderEasyPasswordTitle = New System.Windows.Forms.ColumnHeader()
        Me.ToolDataViewCategoryNew = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolDataViewCategoryChange = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolDataViewCategoryDelete = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolDataViewSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolDataViewSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolDataViewEndDate = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolDataViewSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolDataViewCategoryImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolDataViewCategoryExport = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolDataViewSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolDataViewCategoryNewDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolDataViewCategoryChangeColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolDataViewCategoryChangeIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolDataViewAllCategoryDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolDataViewCategorySeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolDataViewCategoryExpandAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolDataViewEndDateList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolDataViewCategoryExportCSV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolDataViewCategoryExportSQLite = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabLessControlMain = New ControlTabLess.TabLessControl()
        Me.TabPageAbout = New System.Windows.Forms.TabPage()
        Me.TabPageInfo = New System.Windows.Forms.TabPage()
        Me.TabPageProperty = New System.Windows.Forms.TabPage()
        Me.TabPageStat = New System.Windows.Forms.TabPage()
        Me.TabPageOption = New System.Windows.Forms.TabPage()
        Me.TabPageTrash = New System.Windows.Forms.TabPage()
        Me.TabPageMPW = New System.Windows.Forms.TabPage()
        Me.SplitAbout = New System.Windows.Forms.SplitContainer()
        Me.PanelAboutHeader = New System.Windows.Forms.Panel()
        Me.PictureApplication = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ApplicationTitle = New System.Windows.Forms.Label()
        Me.ApplicationVersion = New System.Windows.Forms.Label()
        Me.ApplicationCopyright = New System.Windows.Forms.Label()
        Me.ApplicationDescription = New System.Windows.Forms.Label()
        Me.LabelPasswordFile = New System.Windows.Forms.Label()
        Me.LabelBeta = New System.Windows.Forms.Label()
        Me.LabelNewRelease = New System.Windows.Forms.Label()
        Me.WebCopyright = New System.Windows.Forms.WebBrowser()
        Me.WebAbout = New System.Windows.Forms.WebBrowser()
        Me.WebBrowserInfo = New System.Windows.Forms.WebBrowser()
        Me.PanelInfo = New System.Windows.Forms.Panel()
        Me.PanelInfoCommand = New System.Windows.Forms.Panel()
        Me.PictureInfo = New System.Windows.Forms.PictureBox()
        Me.ButtonInfoInfo = New System.Windows.Forms.Button()
        Me.ButtonInfoHelp = New System.Windows.Forms.Button()
        Me.ButtonInfoVersion = New System.Windows.Forms.Button()
        Me.ButtonInfoDonation = New System.Windows.Forms.Button()
        Me.TextPropertyNote = New System.Windows.Forms.TextBox()
        Me.ToolPropertyNote = New System.Windows.Forms.ToolStrip()
        Me.PanelPropertyInformation = New System.Windows.Forms.Panel()
        Me.PanelPropertyCommand = New System.Windows.Forms.Panel()
        Me.ToolPropertyLabelNote = New System.Windows.Forms.ToolStripLabel()
        Me.ToolNotePropertyFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolNotePropertyDate = New System.Windows.Forms.ToolStripButton()
        Me.ToolNotePropertyHour = New System.Windows.Forms.ToolStripButton()
        Me.PictureProperty = New System.Windows.Forms.PictureBox()
        Me.LabelPropertyTitle = New System.Windows.Forms.Label()
        Me.TextPropertyName = New System.Windows.Forms.TextBox()
        Me.LabelPropertyUser = New System.Windows.Forms.Label()
        Me.TextPropertyUser = New System.Windows.Forms.TextBox()
        Me.LabelPropertyPassword = New System.Windows.Forms.Label()
        Me.TextPropertyPassword = New System.Windows.Forms.TextBox()
        Me.PicturePasswordStrength = New System.Windows.Forms.PictureBox()
        Me.LabelPropertyConfirm = New System.Windows.Forms.Label()
        Me.TextPropertyConfirm = New System.Windows.Forms.TextBox()
        Me.PicturePasswordConfirm = New System.Windows.Forms.PictureBox()
        Me.LabelDateCreate = New System.Windows.Forms.Label()
        Me.LabelDateInfoCreate = New System.Windows.Forms.Label()
        Me.LabelDateChange = New System.Windows.Forms.Label()
        Me.LabelDateInfoChange = New System.Windows.Forms.Label()
        Me.ButtonOkProperty = New System.Windows.Forms.Button()
        Me.PictureStatistic = New System.Windows.Forms.PictureBox()
        Me.LabelStatistic = New System.Windows.Forms.Label()
        Me.ListViewStatistic = New System.Windows.Forms.ListView()
        Me.ColumnHeaderStat1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeaderStat2 = New System.Windows.Forms.ColumnHeader()
        Me.TabControlOption = New System.Windows.Forms.TabControl()
        Me.PanelOptionCommand = New System.Windows.Forms.Panel()
        Me.ButtonOkOption = New System.Windows.Forms.Button()
        Me.PictureOption = New System.Windows.Forms.PictureBox()
        Me.TabControlOptionPassword = New System.Windows.Forms.TabPage()
        Me.TabControlOptionDatabase = New System.Windows.Forms.TabPage()
        Me.TabControlOptionDisplay = New System.Windows.Forms.TabPage()
        Me.TabControlOptionBackup = New System.Windows.Forms.TabPage()
        Me.TabControlOptionPhone = New System.Windows.Forms.TabPage()
        Me.CheckBoxOptionPasswordHide = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOptionPasswordTipHide = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOptionPasswordInit = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOptionPasswordInitCategory = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOptionEmptyCategory = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOptionConfirmDelete = New System.Windows.Forms.CheckBox()
        Me.ToolDefaultCategory = New System.Windows.Forms.ToolStrip()
        Me.ListDefaultCategory = New System.Windows.Forms.ListView()
        Me.ToolDefaultCategoryLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ToolDefaultCategoryAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolDefaultCategoryChange = New System.Windows.Forms.ToolStripButton()
        Me.ToolDefaultCategoryDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolDefaultCategorySeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolDefaultCategoryClear = New System.Windows.Forms.ToolStripButton()
        Me.ColumnHeaderLabel = New System.Windows.Forms.ColumnHeader()
        Me.CheckBoxDatabaseAutosave = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDatabaseAutoClose = New System.Windows.Forms.CheckBox()
        Me.OptionDurationAutoClose = New System.Windows.Forms.TrackBar()
        Me.OptionDurationAutoCloseValue = New System.Windows.Forms.Label()
        Me.CheckBoxDatabaseAutoCloseSound = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDatabaseMinimizeCopy = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDatabasePlusMinor = New System.Windows.Forms.CheckBox()
        Me.LabelDatabaseFont = New System.Windows.Forms.Label()
        Me.RadioDatabaseFontSmall = New System.Windows.Forms.RadioButton()
        Me.RadioDatabaseFontMedium = New System.Windows.Forms.RadioButton()
        Me.RadioDatabaseFontLarge = New System.Windows.Forms.RadioButton()
        Me.CheckBoxDatabaseBackcolor = New System.Windows.Forms.CheckBox()
        Me.BackcolorDatabaseView = New System.Windows.Forms.PictureBox()
        Me.ButtonOptionBackcolor = New System.Windows.Forms.Button()
        Me.CheckBoxDatabaseConfigurationBackup = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDatabaseAutoBackup = New System.Windows.Forms.CheckBox()
        Me.OptionNumberAutoBackup = New System.Windows.Forms.TrackBar()
        Me.OptionAutoBackupValue = New System.Windows.Forms.Label()
        Me.CheckBoxDatabaseAutoBackupMonth = New System.Windows.Forms.CheckBox()
        Me.DatabaseBackupFolderLabel = New System.Windows.Forms.Label()
        Me.DatabaseBackupFolderText = New System.Windows.Forms.TextBox()
        Me.DatabaseBackupFolderButton = New System.Windows.Forms.Button()
        Me.PictureBackupDirConfirm = New System.Windows.Forms.PictureBox()
        Me.CheckSetSkype = New System.Windows.Forms.CheckBox()
        Me.CheckSetSkypeApp = New System.Windows.Forms.CheckBox()
        Me.CheckSetPhoneProgram = New System.Windows.Forms.CheckBox()
        Me.TextPhoneProgram = New System.Windows.Forms.TextBox()
        Me.ButtonSelectPhoneProgram = New System.Windows.Forms.Button()
        Me.CheckSetPhoneWeb = New System.Windows.Forms.CheckBox()
        Me.TextPhoneWeb = New System.Windows.Forms.TextBox()
        Me.PictureTrash = New System.Windows.Forms.PictureBox()
        Me.LabelTrashInformation = New System.Windows.Forms.Label()
        Me.PanelTrashCommand = New System.Windows.Forms.Panel()
        Me.ButtonEmptyTrash = New System.Windows.Forms.Button()
        Me.SplitPWD = New System.Windows.Forms.SplitContainer()
        Me.ToolMPWdata = New System.Windows.Forms.ToolStrip()
        Me.PanelMPWinfo = New System.Windows.Forms.Panel()
        Me.LabelPasswordInfo = New System.Windows.Forms.Label()
        Me.LabelDateCreateMPW = New System.Windows.Forms.Label()
        Me.LabelDateInfoCreateMPW = New System.Windows.Forms.Label()
        Me.LabelDateChangeMPW = New System.Windows.Forms.Label()
        Me.LabelDateInfoChangeMPW = New System.Windows.Forms.Label()
        Me.ToolMPWnew = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWchange = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWduplicate = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWmove = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWdelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWicon = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWseparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMPWinit = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMPWexport = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWimport = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWseparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMPWdataLabelData = New System.Windows.Forms.ToolStripLabel()
        Me.ToolMPWdataGenerate = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWdataCopy = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWdataChange = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWseparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMPWdataLabelLink = New System.Windows.Forms.ToolStripLabel()
        Me.ToolMPWdataOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWseparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolMPWdataLabelCustom = New System.Windows.Forms.ToolStripLabel()
        Me.ToolMPWdataCustomAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWdataCustomChange = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWdataCustomDelete = New System.Windows.Forms.ToolStripButton()
        Me.ListMPWdata = New System.Windows.Forms.ListView()
        Me.Information = New System.Windows.Forms.ColumnHeader()
        Me.Label = New System.Windows.Forms.ColumnHeader()
        Me.TabMPW = New ControlTabLess.TabLessControl()
        Me.ToolTabMPW = New System.Windows.Forms.ToolStrip()
        Me.ToolTabMPWbuttonNote = New System.Windows.Forms.ToolStripButton()
        Me.ToolTabMPWseparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolTabMPWbuttonImage = New System.Windows.Forms.ToolStripButton()
        Me.ToolTabMPWseparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolTabMPWbuttonWeb = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolTabMPWbuttonHelp = New System.Windows.Forms.ToolStripButton()
        Me.TabMPWnotes = New System.Windows.Forms.TabPage()
        Me.TabMPWimage = New System.Windows.Forms.TabPage()
        Me.TabMPWhelp = New System.Windows.Forms.TabPage()
        Me.TabMPWweb = New System.Windows.Forms.TabPage()
        Me.TextMPWnote = New System.Windows.Forms.TextBox()
        Me.ToolMPWnote = New System.Windows.Forms.ToolStrip()
        Me.ToolMPWnoteFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWnoteDate = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWnoteHour = New System.Windows.Forms.ToolStripButton()
        Me.PicturePassword = New System.Windows.Forms.PictureBox()
        Me.ToolMPWimage = New System.Windows.Forms.ToolStrip()
        Me.ToolMPWimageFile = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolMPWimageSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWimageDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolMPWimageFileSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListMPWhelp = New System.Windows.Forms.ListView()
        Me.HeaderIconHelp = New System.Windows.Forms.ColumnHeader()
        Me.HeaderLabelHelp = New System.Windows.Forms.ColumnHeader()
        Me.WebBrowserMPW = New System.Windows.Forms.WebBrowser()
        Me.ContextMenuEdit.SuspendLayout()
        Me.ContextMenuFolder.SuspendLayout()
        Me.ContextMenuTray.SuspendLayout()
        Me.MenuMain.SuspendLayout()
        Me.ToolMain.SuspendLayout()
        Me.StatusMain.SuspendLayout()
        Me.SplitMainForm.Panel1.SuspendLayout()
        Me.SplitMainForm.Panel2.SuspendLayout()
        Me.SplitMainForm.SuspendLayout()
        Me.ToolDataView.SuspendLayout()
        Me.TabLessControlMain.SuspendLayout()
        Me.TabPageAbout.SuspendLayout()
        Me.TabPageInfo.SuspendLayout()
        Me.TabPageProperty.SuspendLayout()
        Me.TabPageStat.SuspendLayout()
        Me.TabPageOption.SuspendLayout()
        Me.TabPageTrash.SuspendLayout()
        Me.TabPageMPW.SuspendLayout()
        Me.SplitAbout.Panel1.SuspendLayout()
        Me.SplitAbout.Panel2.SuspendLayout()
        Me.SplitAbout.SuspendLayout()
        Me.PanelAboutHeader.SuspendLayout()
        Me.PanelInfo.SuspendLayout()
        Me.PanelInfoCommand.SuspendLayout()
        Me.ToolPropertyNote.SuspendLayout()
        Me.PanelPropertyInformation.SuspendLayout()
        Me.PanelPropertyCommand.SuspendLayout()
        Me.TabControlOption.SuspendLayout()
        Me.PanelOptionCommand.SuspendLayout()
        Me.TabControlOptionPassword.SuspendLayout()
        Me.TabControlOptionDatabase.SuspendLayout()
        Me.TabControlOptionDisplay.SuspendLayout()
        Me.TabControlOptionBackup.SuspendLayout()
        Me.TabControlOptionPhone.SuspendLayout()
        Me.ToolDefaultCategory.SuspendLayout()
        Me.PanelTrashCommand.SuspendLayout()
        Me.SplitPWD.Panel1.SuspendLayout()
        Me.SplitPWD.Panel2.SuspendLayout()
        Me.SplitPWD.SuspendLayout()
        Me.ToolMPWdata.SuspendLayout()
        Me.PanelMPWinfo.SuspendLayout()
        Me.TabMPW.SuspendLayout()
        Me.ToolTabMPW.SuspendLayout()
        Me.TabMPWnotes.SuspendLayout()
        Me.TabMPWimage.SuspendLayout()
        Me.TabMPWhelp.SuspendLayout()
        Me.TabMPWweb.SuspendLayout()
        Me.ToolMPWnote.SuspendLayout()
        Me.ToolMPWimage.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageListTree
        '
        Me.ImageListTree.Images.Add("Root", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Info", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Stat", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Option", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Trash", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("TrashNot", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Main", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Login", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Key", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Date", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Web", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("File", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Dial", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Color", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Custom", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Radio", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Note", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Quote", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Photo", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("FolderCustom", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("NoPassword", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Password", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("Folder", New System.Drawing.Bitmap(16, 16))
        Me.ImageListTree.Images.Add("FolderNot", New System.Drawing.Bitmap(16, 16))
        '
        'ImageListIcon
        '
        Me.ImageListIcon.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageListIcon.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageListIcon.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageListIcon.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageListIcon.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageListIcon.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageListIcon.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageListIcon.Images.Add(New System.Drawing.Bitmap(16, 16))
        Me.ImageListIcon.Images.Add(New System.Drawing.Bitmap(16, 16))
        '
        'TimerPWD
        '
        Me.TimerPWD.Interval = 60000
        '
        'TimerNewVersion
        '
        Me.TimerNewVersion.Interval = 150
        '
        'ContextMenuEdit
        '
        Me.ContextMenuEdit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuCopy, Me.MenuPaste})
        Me.ContextMenuEdit.Name = "ContextMenuEdit"
        '
        'ContextMenuFolder
        '
        Me.ContextMenuFolder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFolderAdd, Me.MenuFolderEdit, Me.MenuFolderSeparator1, Me.MenuFolderColor, Me.MenuFolderIcon, Me.MenuFolderSeparator2, Me.MenuFolderDelete, Me.MenuFolderSeparator3, Me.MenuFolderCategory})
        Me.ContextMenuFolder.Name = "ContextMenuFolder"
        '
        'ContextMenuTray
        '
        Me.ContextMenuTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuTrayMPW, Me.MenuTrayOpen, Me.ToolStripSeparator2, Me.MenuTrayHelp, Me.MenuTrayAbout, Me.ToolStripSeparator3, Me.MenuTrayExit})
        Me.ContextMenuTray.Name = "ContextMenuTray"
        '
        'NotifyIconMPW
        '
        Me.NotifyIconMPW.ContextMenuStrip = Me.ContextMenuTray
        Me.NotifyIconMPW.Icon = System.Drawing.SystemIcons.Application
        Me.NotifyIconMPW.Text = "MultiPassWord"
        '
        'MenuCopy
        '
        Me.MenuCopy.Name = "MenuCopy"
        Me.MenuCopy.Text = "Copier"
        '
        'MenuPaste
        '
        Me.MenuPaste.Name = "MenuPaste"
        Me.MenuPaste.Text = "Coller"
        '
        'MenuFolderAdd
        '
        Me.MenuFolderAdd.Name = "MenuFolderAdd"
        Me.MenuFolderAdd.Text = "Nouvelle catégorie"
        '
        'MenuFolderEdit
        '
        Me.MenuFolderEdit.Name = "MenuFolderEdit"
        Me.MenuFolderEdit.Text = "Renommer la catégorie"
        '
        'MenuFolderSeparator1
        '
        Me.MenuFolderSeparator1.Name = "MenuFolderSeparator1"
        '
        'MenuFolderColor
        '
        Me.MenuFolderColor.Name = "MenuFolderColor"
        Me.MenuFolderColor.Text = "Couleur..."
        '
        'MenuFolderIcon
        '
        Me.MenuFolderIcon.Name = "MenuFolderIcon"
        Me.MenuFolderIcon.Text = "Icône..."
        '
        'MenuFolderSeparator2
        '
        Me.MenuFolderSeparator2.Name = "MenuFolderSeparator2"
        '
        'MenuFolderDelete
        '
        Me.MenuFolderDelete.Name = "MenuFolderDelete"
        Me.MenuFolderDelete.Text = "Supprimer la catégorie"
        '
        'MenuFolderSeparator3
        '
        Me.MenuFolderSeparator3.Name = "MenuFolderSeparator3"
        '
        'MenuFolderCategory
        '
        Me.MenuFolderCategory.Name = "MenuFolderCategory"
        Me.MenuFolderCategory.Text = "Déplacer le mot de passe vers..."
        '
        'MenuTrayMPW
        '
        Me.MenuTrayMPW.Name = "MenuTrayMPW"
        Me.MenuTrayMPW.Text = "Afficher MultiPassWord"
        '
        'MenuTrayOpen
        '
        Me.MenuTrayOpen.Name = "MenuTrayOpen"
        Me.MenuTrayOpen.Text = "Ouvrir..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'MenuTrayHelp
        '
        Me.MenuTrayHelp.Name = "MenuTrayHelp"
        Me.MenuTrayHelp.Text = "Aide"
        '
        'MenuTrayAbout
        '
        Me.MenuTrayAbout.Name = "MenuTrayAbout"
        Me.MenuTrayAbout.Text = "A propos de..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'MenuTrayExit
        '
        Me.MenuTrayExit.Name = "MenuTrayExit"
        Me.MenuTrayExit.Text = "Quitter"
        '
        'MenuMain
        '
        Me.MenuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.CategoryMenuItem, Me.DisplayMenuItem, Me.HelpMenuItem})
        Me.MenuMain.Name = "MenuMain"
        '
        'ToolMain
        '
        Me.ToolMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolMainExit, Me.ToolMainSeparator1, Me.ToolMainNew, Me.ToolMainOpen, Me.ToolMainClose, Me.ToolMainSeparator2, Me.ToolMainSave, Me.ToolMainSeparator3, Me.ToolMainInformation, Me.ToolMainAbout, Me.ToolMainRelease, Me.ToolMainSeparator4, Me.ToolMainDonate, Me.ToolMainAdvert, Me.ToolMainTray})
        Me.ToolMain.Name = "ToolMain"
        '
        'StatusMain
        '
        Me.StatusMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelStatusInfo, Me.LabelStatusDir, Me.ButtonStatusError, Me.ButtonStatusAlert, Me.ButtonStatusTrace})
        Me.StatusMain.Name = "StatusMain"
        '
        'SplitMainForm
        '
        Me.SplitMainForm.Panel1.Controls.Add(Me.TreeViewData)
        Me.SplitMainForm.Panel1.Controls.Add(Me.ListViewEasyPassword)
        Me.SplitMainForm.Panel1.Controls.Add(Me.ToolDataView)
        Me.SplitMainForm.Panel2.Controls.Add(Me.TabLessControlMain)
        Me.SplitMainForm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitMainForm.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitMainForm.Location = New System.Drawing.Point(0, 49)
        Me.SplitMainForm.Size = New System.Drawing.Size(900, 529)
        Me.SplitMainForm.SplitterDistance = 260
        Me.SplitMainForm.SplitterWidth = 9
        Me.SplitMainForm.Name = "SplitMainForm"
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItemNew, Me.FileMenuItemOpen, Me.FileMenuItemClose, Me.FileMenuItemSep0, Me.FileMenuItemProperties, Me.FileMenuItemOptions, Me.FileMenuItemSep1, Me.FileMenuItemSave, Me.FileMenuItemSaveUnder, Me.FileMenuItemSep3, Me.FileMenuItemMerge, Me.FileMenuSepRecentFile, Me.FileMenuRecentFile1, Me.FileMenuRecentFile2, Me.FileMenuRecentFile3, Me.FileMenuRecentFile4, Me.FileMenuRecentFile5, Me.FileMenuItemSep2, Me.FileMenuItemTray, Me.FileMenuItemExit})
        Me.FileMenuItem.Name = "FileMenuItem"
        Me.FileMenuItem.Text = "&Fichier"
        '
        'CategoryMenuItem
        '
        Me.CategoryMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CategoryMenuItemNew, Me.CategoryMenuItemChange, Me.CategoryMenuItemSort, Me.CategoryMenuItemSep1, Me.CategoryMenuItemDelete, Me.CategoryMenuItemSep2, Me.CategoryMenuItemSearch, Me.CategoryMenuItemEndPassword, Me.CategoryMenuItemSep3, Me.CategoryMenuItemImport, Me.CategoryMenuItemExport})
        Me.CategoryMenuItem.Name = "CategoryMenuItem"
        Me.CategoryMenuItem.Text = "&Catégorie"
        '
        'DisplayMenuItem
        '
        Me.DisplayMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplayMenuItemMainIcon, Me.DisplayMenuItemCategoryIcon, Me.DisplayMenuItemSimplyGUI, Me.DisplayMenuItemSep1, Me.DisplayMenuItemLanguage, Me.DisplayMenuItemLanguageInit, Me.DisplayMenuItemSep2, Me.DisplayMenuItemListLanguage})
        Me.DisplayMenuItem.Name = "DisplayMenuItem"
        Me.DisplayMenuItem.Text = "&Affichage"
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItemManual, Me.HelpMenuItemInternet, Me.HelpMenuOpinion, Me.HelpMenuItemSeparator1, Me.HelpMenuItemSystem, Me.HelpMenuItemSeparator2, Me.HelpMenuItemAbout})
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HelpMenuItem.Text = "A&ide"
        '
        'FileMenuItemNew
        '
        Me.FileMenuItemNew.Name = "FileMenuItemNew"
        Me.FileMenuItemNew.Text = "&Nouveau..."
        '
        'FileMenuItemOpen
        '
        Me.FileMenuItemOpen.Name = "FileMenuItemOpen"
        Me.FileMenuItemOpen.Text = "&Ouvrir..."
        '
        'FileMenuItemClose
        '
        Me.FileMenuItemClose.Name = "FileMenuItemClose"
        Me.FileMenuItemClose.Text = "&Fermer"
        '
        'FileMenuItemSep0
        '
        Me.FileMenuItemSep0.Name = "FileMenuItemSep0"
        '
        'FileMenuItemProperties
        '
        Me.FileMenuItemProperties.Name = "FileMenuItemProperties"
        Me.FileMenuItemProperties.Text = "&Propriétés"
        '
        'FileMenuItemOptions
        '
        Me.FileMenuItemOptions.Name = "FileMenuItemOptions"
        Me.FileMenuItemOptions.Text = "Op&tions"
        '
        'FileMenuItemSep1
        '
        Me.FileMenuItemSep1.Name = "FileMenuItemSep1"
        '
        'FileMenuItemSave
        '
        Me.FileMenuItemSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.FileMenuItemSave.Name = "FileMenuItemSave"
        Me.FileMenuItemSave.Text = "&Enregistrer"
        '
        'FileMenuItemSaveUnder
        '
        Me.FileMenuItemSaveUnder.Name = "FileMenuItemSaveUnder"
        Me.FileMenuItemSaveUnder.Text = "Enregistrer &sous..."
        '
        'FileMenuItemSep3
        '
        Me.FileMenuItemSep3.Name = "FileMenuItemSep3"
        '
        'FileMenuItemMerge
        '
        Me.FileMenuItemMerge.Name = "FileMenuItemMerge"
        Me.FileMenuItemMerge.Text = "F&usionner une base..."
        '
        'FileMenuSepRecentFile
        '
        Me.FileMenuSepRecentFile.Visible = False
        Me.FileMenuSepRecentFile.Name = "FileMenuSepRecentFile"
        '
        'FileMenuRecentFile1
        '
        Me.FileMenuRecentFile1.Visible = False
        Me.FileMenuRecentFile1.Name = "FileMenuRecentFile1"
        Me.FileMenuRecentFile1.Text = "&1 "
        '
        'FileMenuRecentFile2
        '
        Me.FileMenuRecentFile2.Visible = False
        Me.FileMenuRecentFile2.Name = "FileMenuRecentFile2"
        Me.FileMenuRecentFile2.Text = "&2 "
        '
        'FileMenuRecentFile3
        '
        Me.FileMenuRecentFile3.Visible = False
        Me.FileMenuRecentFile3.Name = "FileMenuRecentFile3"
        Me.FileMenuRecentFile3.Text = "&3 "
        '
        'FileMenuRecentFile4
        '
        Me.FileMenuRecentFile4.Visible = False
        Me.FileMenuRecentFile4.Name = "FileMenuRecentFile4"
        Me.FileMenuRecentFile4.Text = "&4 "
        '
        'FileMenuRecentFile5
        '
        Me.FileMenuRecentFile5.Visible = False
        Me.FileMenuRecentFile5.Name = "FileMenuRecentFile5"
        Me.FileMenuRecentFile5.Text = "&5 "
        '
        'FileMenuItemSep2
        '
        Me.FileMenuItemSep2.Name = "FileMenuItemSep2"
        '
        'FileMenuItemTray
        '
        Me.FileMenuItemTray.Name = "FileMenuItemTray"
        Me.FileMenuItemTray.Text = "Réduire dans la zone de &notification"
        '
        'FileMenuItemExit
        '
        Me.FileMenuItemExit.Name = "FileMenuItemExit"
        Me.FileMenuItemExit.Text = "&Quitter"
        '
        'CategoryMenuItemNew
        '
        Me.CategoryMenuItemNew.Name = "CategoryMenuItemNew"
        Me.CategoryMenuItemNew.Text = "&Nouvelle catégorie..."
        '
        'CategoryMenuItemChange
        '
        Me.CategoryMenuItemChange.Name = "CategoryMenuItemChange"
        Me.CategoryMenuItemChange.Text = "&Renommer la catégorie..."
        '
        'CategoryMenuItemSort
        '
        Me.CategoryMenuItemSort.Name = "CategoryMenuItemSort"
        Me.CategoryMenuItemSort.Text = "&Trier"
        '
        'CategoryMenuItemSep1
        '
        Me.CategoryMenuItemSep1.Name = "CategoryMenuItemSep1"
        '
        'CategoryMenuItemDelete
        '
        Me.CategoryMenuItemDelete.Name = "CategoryMenuItemDelete"
        Me.CategoryMenuItemDelete.Text = "&Supprimer la catégorie"
        '
        'CategoryMenuItemSep2
        '
        Me.CategoryMenuItemSep2.Name = "CategoryMenuItemSep2"
        '
        'CategoryMenuItemSearch
        '
        Me.CategoryMenuItemSearch.Name = "CategoryMenuItemSearch"
        Me.CategoryMenuItemSearch.Text = "Rec&hercher..."
        '
        'CategoryMenuItemEndPassword
        '
        Me.CategoryMenuItemEndPassword.Name = "CategoryMenuItemEndPassword"
        Me.CategoryMenuItemEndPassword.Text = "Mots de passe &expirés"
        '
        'CategoryMenuItemSep3
        '
        Me.CategoryMenuItemSep3.Name = "CategoryMenuItemSep3"
        '
        'CategoryMenuItemImport
        '
        Me.CategoryMenuItemImport.Name = "CategoryMenuItemImport"
        Me.CategoryMenuItemImport.Text = "&Importer un CSV..."
        '
        'CategoryMenuItemExport
        '
        Me.CategoryMenuItemExport.Name = "CategoryMenuItemExport"
        Me.CategoryMenuItemExport.Text = "E&xporter..."
        '
        'DisplayMenuItemMainIcon
        '
        Me.DisplayMenuItemMainIcon.Checked = True
        Me.DisplayMenuItemMainIcon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DisplayMenuItemMainIcon.Name = "DisplayMenuItemMainIcon"
        Me.DisplayMenuItemMainIcon.Text = "Barre &principale"
        '
        'DisplayMenuItemCategoryIcon
        '
        Me.DisplayMenuItemCategoryIcon.Checked = True
        Me.DisplayMenuItemCategoryIcon.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DisplayMenuItemCategoryIcon.Name = "DisplayMenuItemCategoryIcon"
        Me.DisplayMenuItemCategoryIcon.Text = "Barre des &catégories"
        '
        'DisplayMenuItemSimplyGUI
        '
        Me.DisplayMenuItemSimplyGUI.Name = "DisplayMenuItemSimplyGUI"
        Me.DisplayMenuItemSimplyGUI.Text = "Interface &simplifiée"
        '
        'DisplayMenuItemSep1
        '
        Me.DisplayMenuItemSep1.Name = "DisplayMenuItemSep1"
        '
        'DisplayMenuItemLanguage
        '
        Me.DisplayMenuItemLanguage.Name = "DisplayMenuItemLanguage"
        Me.DisplayMenuItemLanguage.Text = "Editeur des &langues..."
        '
        'DisplayMenuItemLanguageInit
        '
        Me.DisplayMenuItemLanguageInit.Name = "DisplayMenuItemLanguageInit"
        Me.DisplayMenuItemLanguageInit.Text = "&Réinitialiser les langues..."
        '
        'DisplayMenuItemSep2
        '
        Me.DisplayMenuItemSep2.Name = "DisplayMenuItemSep2"
        '
        'DisplayMenuItemListLanguage
        '
        Me.DisplayMenuItemListLanguage.Name = "DisplayMenuItemListLanguage"
        '
        'HelpMenuItemManual
        '
        Me.HelpMenuItemManual.Name = "HelpMenuItemManual"
        Me.HelpMenuItemManual.Text = "&Manuel"
        '
        'HelpMenuItemInternet
        '
        Me.HelpMenuItemInternet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItemInternetWeb, Me.HelpMenuItemInternetVersion, Me.HelpMenuItemInternetSeparator1, Me.HelpMenuItemInternetDonate, Me.HelpMenuItemInternetKey, Me.HelpMenuItemInternetBlog, Me.HelpMenuItemInternetSeparator2, Me.HelpMenuItemInternetYouTube, Me.HelpMenuItemInternetTwitter})
        Me.HelpMenuItemInternet.Name = "HelpMenuItemInternet"
        Me.HelpMenuItemInternet.Text = "&Internet"
        '
        'HelpMenuOpinion
        '
        Me.HelpMenuOpinion.Name = "HelpMenuOpinion"
        Me.HelpMenuOpinion.Text = "Envoyer votre &avis..."
        '
        'HelpMenuItemSeparator1
        '
        Me.HelpMenuItemSeparator1.Name = "HelpMenuItemSeparator1"
        '
        'HelpMenuItemSystem
        '
        Me.HelpMenuItemSystem.Name = "HelpMenuItemSystem"
        Me.HelpMenuItemSystem.Text = "Information &système"
        '
        'HelpMenuItemSeparator2
        '
        Me.HelpMenuItemSeparator2.Name = "HelpMenuItemSeparator2"
        '
        'HelpMenuItemAbout
        '
        Me.HelpMenuItemAbout.Name = "HelpMenuItemAbout"
        Me.HelpMenuItemAbout.Text = "&A propos de..."
        '
        'HelpMenuItemInternetWeb
        '
        Me.HelpMenuItemInternetWeb.Name = "HelpMenuItemInternetWeb"
        Me.HelpMenuItemInternetWeb.Text = "&Site Web"
        '
        'HelpMenuItemInternetVersion
        '
        Me.HelpMenuItemInternetVersion.Name = "HelpMenuItemInternetVersion"
        Me.HelpMenuItemInternetVersion.Text = "Vérifier une nouvelle &version"
        '
        'HelpMenuItemInternetSeparator1
        '
        Me.HelpMenuItemInternetSeparator1.Name = "HelpMenuItemInternetSeparator1"
        '
        'HelpMenuItemInternetDonate
        '
        Me.HelpMenuItemInternetDonate.Name = "HelpMenuItemInternetDonate"
        Me.HelpMenuItemInternetDonate.Text = "&Faire un don"
        '
        'HelpMenuItemInternetKey
        '
        Me.HelpMenuItemInternetKey.Name = "HelpMenuItemInternetKey"
        Me.HelpMenuItemInternetKey.Text = "&Enregistrer une licence..."
        '
        'HelpMenuItemInternetBlog
        '
        Me.HelpMenuItemInternetBlog.Name = "HelpMenuItemInternetBlog"
        Me.HelpMenuItemInternetBlog.Text = "&Blog"
        '
        'HelpMenuItemInternetSeparator2
        '
        Me.HelpMenuItemInternetSeparator2.Name = "HelpMenuItemInternetSeparator2"
        '
        'HelpMenuItemInternetYouTube
        '
        Me.HelpMenuItemInternetYouTube.Name = "HelpMenuItemInternetYouTube"
        Me.HelpMenuItemInternetYouTube.Text = "&YouTube"
        '
        'HelpMenuItemInternetTwitter
        '
        Me.HelpMenuItemInternetTwitter.Name = "HelpMenuItemInternetTwitter"
        Me.HelpMenuItemInternetTwitter.Text = "&Twitter"
        '
        'ToolMainExit
        '
        Me.ToolMainExit.Name = "ToolMainExit"
        Me.ToolMainExit.Text = "Quitter"
        '
        'ToolMainSeparator1
        '
        Me.ToolMainSeparator1.Name = "ToolMainSeparator1"
        '
        'ToolMainNew
        '
        Me.ToolMainNew.Name = "ToolMainNew"
        Me.ToolMainNew.Text = "Nouveau"
        '
        'ToolMainOpen
        '
        Me.ToolMainOpen.Name = "ToolMainOpen"
        Me.ToolMainOpen.Text = "Ouvrir"
        '
        'ToolMainClose
        '
        Me.ToolMainClose.Name = "ToolMainClose"
        Me.ToolMainClose.Text = "Fermer"
        '
        'ToolMainSeparator2
        '
        Me.ToolMainSeparator2.Name = "ToolMainSeparator2"
        '
        'ToolMainSave
        '
        Me.ToolMainSave.Name = "ToolMainSave"
        Me.ToolMainSave.Text = "Enregistrer"
        '
        'ToolMainSeparator3
        '
        Me.ToolMainSeparator3.Name = "ToolMainSeparator3"
        '
        'ToolMainInformation
        '
        Me.ToolMainInformation.Name = "ToolMainInformation"
        Me.ToolMainInformation.Text = "Aide"
        '
        'ToolMainAbout
        '
        Me.ToolMainAbout.Name = "ToolMainAbout"
        Me.ToolMainAbout.Text = "A propos"
        Me.ToolMainAbout.ToolTipText = "A propos de MultiPassWord"
        '
        'ToolMainRelease
        '
        Me.ToolMainRelease.Name = "ToolMainRelease"
        Me.ToolMainRelease.Text = "Nouvelle version ?"
        '
        'ToolMainSeparator4
        '
        Me.ToolMainSeparator4.Name = "ToolMainSeparator4"
        '
        'ToolMainDonate
        '
        Me.ToolMainDonate.Name = "ToolMainDonate"
        Me.ToolMainDonate.Text = "Don"
        '
        'ToolMainAdvert
        '
        Me.ToolMainAdvert.Name = "ToolMainAdvert"
        Me.ToolMainAdvert.Text = "Licence"
        '
        'ToolMainTray
        '
        Me.ToolMainTray.Name = "ToolMainTray"
        Me.ToolMainTray.Text = "Notification"
        '
        'LabelStatusInfo
        '
        Me.LabelStatusInfo.Spring = True
        Me.LabelStatusInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelStatusInfo.Name = "LabelStatusInfo"
        '
        'LabelStatusDir
        '
        Me.LabelStatusDir.Name = "LabelStatusDir"
        Me.LabelStatusDir.Text = ""
        '
        'ButtonStatusError
        '
        Me.ButtonStatusError.Enabled = False
        Me.ButtonStatusError.Name = "ButtonStatusError"
        Me.ButtonStatusError.Text = "Erreurs"
        '
        'ButtonStatusAlert
        '
        Me.ButtonStatusAlert.Enabled = False
        Me.ButtonStatusAlert.Name = "ButtonStatusAlert"
        Me.ButtonStatusAlert.Text = "Alerte"
        '
        'ButtonStatusTrace
        '
        Me.ButtonStatusTrace.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ButtonStatusTraceActivate, Me.ButtonStatusTraceDisplay, Me.ButtonStatusOptionSeparator1, Me.ButtonStatusMyDocuments, Me.ButtonStatusOpenLastFile, Me.ButtonStatusClearClipboard, Me.ButtonStatusIconTray, Me.ButtonStatusOptionSeparator2, Me.ButtonStatusBrowser, Me.ButtonStatusLoadWeb, Me.ButtonStatusCheckRelease, Me.ButtonStatusSeparator})
        Me.ButtonStatusTrace.Name = "ButtonStatusTrace"
        Me.ButtonStatusTrace.Text = "Paramètres"
        '
        'ButtonStatusTraceActivate
        '
        Me.ButtonStatusTraceActivate.Name = "ButtonStatusTraceActivate"
        Me.ButtonStatusTraceActivate.Text = "Activer les traces d'activités"
        '
        'ButtonStatusTraceDisplay
        '
        Me.ButtonStatusTraceDisplay.Name = "ButtonStatusTraceDisplay"
        Me.ButtonStatusTraceDisplay.Text = "Afficher les traces..."
        '
        'ButtonStatusOptionSeparator1
        '
        Me.ButtonStatusOptionSeparator1.Name = "ButtonStatusOptionSeparator1"
        '
        'ButtonStatusMyDocuments
        '
        Me.ButtonStatusMyDocuments.Checked = True
        Me.ButtonStatusMyDocuments.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusMyDocuments.Name = "ButtonStatusMyDocuments"
        Me.ButtonStatusMyDocuments.Text = "Dossier principal dans Mes Documents"
        '
        'ButtonStatusOpenLastFile
        '
        Me.ButtonStatusOpenLastFile.Checked = True
        Me.ButtonStatusOpenLastFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusOpenLastFile.Name = "ButtonStatusOpenLastFile"
        Me.ButtonStatusOpenLastFile.Text = "Ouvrir la dernière base au démarrage"
        '
        'ButtonStatusClearClipboard
        '
        Me.ButtonStatusClearClipboard.Checked = True
        Me.ButtonStatusClearClipboard.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusClearClipboard.Name = "ButtonStatusClearClipboard"
        Me.ButtonStatusClearClipboard.Text = "Vider le presse-papiers en quittant"
        '
        'ButtonStatusIconTray
        '
        Me.ButtonStatusIconTray.Name = "ButtonStatusIconTray"
        Me.ButtonStatusIconTray.Text = "Icône dans la zone de notification"
        '
        'ButtonStatusOptionSeparator2
        '
        Me.ButtonStatusOptionSeparator2.Name = "ButtonStatusOptionSeparator2"
        '
        'ButtonStatusBrowser
        '
        Me.ButtonStatusBrowser.Checked = True
        Me.ButtonStatusBrowser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusBrowser.Name = "ButtonStatusBrowser"
        Me.ButtonStatusBrowser.Text = "Navigateur Web par défaut"
        '
        'ButtonStatusLoadWeb
        '
        Me.ButtonStatusLoadWeb.Name = "ButtonStatusLoadWeb"
        Me.ButtonStatusLoadWeb.Text = "Pas de page Web au démarrage"
        '
        'ButtonStatusCheckRelease
        '
        Me.ButtonStatusCheckRelease.Checked = True
        Me.ButtonStatusCheckRelease.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusCheckRelease.Name = "ButtonStatusCheckRelease"
        Me.ButtonStatusCheckRelease.Text = "Vérifier les nouvelles versions"
        '
        'ButtonStatusSeparator
        '
        Me.ButtonStatusSeparator.Checked = True
        Me.ButtonStatusSeparator.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ButtonStatusSeparator.Name = "ButtonStatusSeparator"
        Me.ButtonStatusSeparator.Text = "Image sur les séparateurs"
        '
        'TreeViewData
        '
        Me.TreeViewData.AllowDrop = True
        Me.TreeViewData.ContextMenuStrip = Me.ContextMenuFolder
        Me.TreeViewData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewData.ImageList = Me.ImageListTree
        Me.TreeViewData.LabelEdit = True
        Me.TreeViewData.ShowPlusMinus = False
        Me.TreeViewData.Name = "TreeViewData"
        '
        'ListViewEasyPassword
        '
        Me.ListViewEasyPassword.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.HeaderEasyPasswordTitle})
        Me.ListViewEasyPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewEasyPassword.MultiSelect = False
        Me.ListViewEasyPassword.SmallImageList = Me.ImageListTree
        Me.ListViewEasyPassword.View = System.Windows.Forms.View.Details
        Me.ListViewEasyPassword.Visible = False
        Me.ListViewEasyPassword.Name = "ListViewEasyPassword"
        '
        'ToolDataView
        '
        Me.ToolDataView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDataViewCategoryNew, Me.ToolDataViewCategoryChange, Me.ToolDataViewCategoryDelete, Me.ToolDataViewSeparator1, Me.ToolDataViewSearch, Me.ToolDataViewEndDate, Me.ToolDataViewSeparator2, Me.ToolDataViewCategoryImport, Me.ToolDataViewCategoryExport, Me.ToolDataViewSeparator3})
        Me.ToolDataView.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolDataView.Name = "ToolDataView"
        '
        'HeaderEasyPasswordTitle
        '
        Me.HeaderEasyPasswordTitle.Width = 200
        Me.HeaderEasyPasswordTitle.Name = "HeaderEasyPasswordTitle"
        Me.HeaderEasyPasswordTitle.Text = "Mot de passe"
        '
        'ToolDataViewCategoryNew
        '
        Me.ToolDataViewCategoryNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDataViewCategoryNewDefault})
        Me.ToolDataViewCategoryNew.Name = "ToolDataViewCategoryNew"
        Me.ToolDataViewCategoryNew.Text = "Nouvelle"
        '
        'ToolDataViewCategoryChange
        '
        Me.ToolDataViewCategoryChange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDataViewCategoryChangeColor, Me.ToolDataViewCategoryChangeIcon})
        Me.ToolDataViewCategoryChange.Name = "ToolDataViewCategoryChange"
        Me.ToolDataViewCategoryChange.Text = "Renommer"
        '
        'ToolDataViewCategoryDelete
        '
        Me.ToolDataViewCategoryDelete.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDataViewAllCategoryDelete, Me.ToolDataViewCategorySeparator, Me.ToolDataViewCategoryExpandAll})
        Me.ToolDataViewCategoryDelete.Name = "ToolDataViewCategoryDelete"
        Me.ToolDataViewCategoryDelete.Text = "Supprimer"
        '
        'ToolDataViewSeparator1
        '
        Me.ToolDataViewSeparator1.Name = "ToolDataViewSeparator1"
        '
        'ToolDataViewSearch
        '
        Me.ToolDataViewSearch.Name = "ToolDataViewSearch"
        Me.ToolDataViewSearch.Text = "Rechercher"
        '
        'ToolDataViewEndDate
        '
        Me.ToolDataViewEndDate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDataViewEndDateList})
        Me.ToolDataViewEndDate.Name = "ToolDataViewEndDate"
        Me.ToolDataViewEndDate.Text = "Dates"
        '
        'ToolDataViewSeparator2
        '
        Me.ToolDataViewSeparator2.Name = "ToolDataViewSeparator2"
        '
        'ToolDataViewCategoryImport
        '
        Me.ToolDataViewCategoryImport.Name = "ToolDataViewCategoryImport"
        Me.ToolDataViewCategoryImport.Text = "Importer"
        '
        'ToolDataViewCategoryExport
        '
        Me.ToolDataViewCategoryExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDataViewCategoryExportCSV, Me.ToolDataViewCategoryExportSQLite})
        Me.ToolDataViewCategoryExport.Name = "ToolDataViewCategoryExport"
        Me.ToolDataViewCategoryExport.Text = "Exporter"
        '
        'ToolDataViewSeparator3
        '
        Me.ToolDataViewSeparator3.Name = "ToolDataViewSeparator3"
        '
        'ToolDataViewCategoryNewDefault
        '
        Me.ToolDataViewCategoryNewDefault.Name = "ToolDataViewCategoryNewDefault"
        Me.ToolDataViewCategoryNewDefault.Text = "Ajouter les catégories par défaut"
        '
        'ToolDataViewCategoryChangeColor
        '
        Me.ToolDataViewCategoryChangeColor.Name = "ToolDataViewCategoryChangeColor"
        Me.ToolDataViewCategoryChangeColor.Text = "Couleur..."
        '
        'ToolDataViewCategoryChangeIcon
        '
        Me.ToolDataViewCategoryChangeIcon.Name = "ToolDataViewCategoryChangeIcon"
        Me.ToolDataViewCategoryChangeIcon.Text = "Icône..."
        '
        'ToolDataViewAllCategoryDelete
        '
        Me.ToolDataViewAllCategoryDelete.Name = "ToolDataViewAllCategoryDelete"
        Me.ToolDataViewAllCategoryDelete.Text = "Supprimer toutes les catégories"
        '
        'ToolDataViewCategorySeparator
        '
        Me.ToolDataViewCategorySeparator.Name = "ToolDataViewCategorySeparator"
        '
        'ToolDataViewCategoryExpandAll
        '
        Me.ToolDataViewCategoryExpandAll.Name = "ToolDataViewCategoryExpandAll"
        Me.ToolDataViewCategoryExpandAll.Text = "Tout déplier"
        '
        'ToolDataViewEndDateList
        '
        Me.ToolDataViewEndDateList.Name = "ToolDataViewEndDateList"
        Me.ToolDataViewEndDateList.Text = "Mots de passe expirés"
        '
        'ToolDataViewCategoryExportCSV
        '
        Me.ToolDataViewCategoryExportCSV.Name = "ToolDataViewCategoryExportCSV"
        Me.ToolDataViewCategoryExportCSV.Text = "CSV / tableau..."
        '
        'ToolDataViewCategoryExportSQLite
        '
        Me.ToolDataViewCategoryExportSQLite.Name = "ToolDataViewCategoryExportSQLite"
        Me.ToolDataViewCategoryExportSQLite.Text = "Base SQLite..."
        '
        'TabLessControlMain
        '
        Me.TabLessControlMain.Controls.Add(Me.TabPageAbout)
        Me.TabLessControlMain.Controls.Add(Me.TabPageInfo)
        Me.TabLessControlMain.Controls.Add(Me.TabPageProperty)
        Me.TabLessControlMain.Controls.Add(Me.TabPageStat)
        Me.TabLessControlMain.Controls.Add(Me.TabPageOption)
        Me.TabLessControlMain.Controls.Add(Me.TabPageTrash)
        Me.TabLessControlMain.Controls.Add(Me.TabPageMPW)
        Me.TabLessControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabLessControlMain.Name = "TabLessControlMain"
        '
        'TabPageAbout
        '
        Me.TabPageAbout.Controls.Add(Me.SplitAbout)
        Me.TabPageAbout.Controls.Add(Me.PanelAboutHeader)
        Me.TabPageAbout.Name = "TabPageAbout"
        Me.TabPageAbout.Text = "A propos"
        '
        'TabPageInfo
        '
        Me.TabPageInfo.Controls.Add(Me.WebBrowserInfo)
        Me.TabPageInfo.Controls.Add(Me.PanelInfo)
        Me.TabPageInfo.Controls.Add(Me.PanelInfoCommand)
        Me.TabPageInfo.Name = "TabPageInfo"
        Me.TabPageInfo.Text = "Information"
        '
        'TabPageProperty
        '
        Me.TabPageProperty.Controls.Add(Me.TextPropertyNote)
        Me.TabPageProperty.Controls.Add(Me.ToolPropertyNote)
        Me.TabPageProperty.Controls.Add(Me.PanelPropertyInformation)
        Me.TabPageProperty.Controls.Add(Me.PanelPropertyCommand)
        Me.TabPageProperty.Name = "TabPageProperty"
        Me.TabPageProperty.Text = "Propriétés"
        '
        'TabPageStat
        '
        Me.TabPageStat.Controls.Add(Me.PictureStatistic)
        Me.TabPageStat.Controls.Add(Me.LabelStatistic)
        Me.TabPageStat.Controls.Add(Me.ListViewStatistic)
        Me.TabPageStat.Name = "TabPageStat"
        Me.TabPageStat.Text = "Statistiques"
        '
        'TabPageOption
        '
        Me.TabPageOption.Controls.Add(Me.TabControlOption)
        Me.TabPageOption.Controls.Add(Me.PanelOptionCommand)
        Me.TabPageOption.Name = "TabPageOption"
        Me.TabPageOption.Text = "Options"
        '
        'TabPageTrash
        '
        Me.TabPageTrash.Controls.Add(Me.PictureTrash)
        Me.TabPageTrash.Controls.Add(Me.LabelTrashInformation)
        Me.TabPageTrash.Controls.Add(Me.PanelTrashCommand)
        Me.TabPageTrash.Name = "TabPageTrash"
        Me.TabPageTrash.Text = "Corbeille"
        '
        'TabPageMPW
        '
        Me.TabPageMPW.Controls.Add(Me.SplitPWD)
        Me.TabPageMPW.Controls.Add(Me.ToolMPWdata)
        Me.TabPageMPW.Controls.Add(Me.PanelMPWinfo)
        Me.TabPageMPW.Name = "TabPageMPW"
        Me.TabPageMPW.Text = "Mots de passe"
        '
        'SplitAbout
        '
        Me.SplitAbout.Panel1.Controls.Add(Me.WebCopyright)
        Me.SplitAbout.Panel2.Controls.Add(Me.WebAbout)
        Me.SplitAbout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitAbout.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitAbout.Location = New System.Drawing.Point(0, 110)
        Me.SplitAbout.Size = New System.Drawing.Size(600, 330)
        Me.SplitAbout.SplitterDistance = 200
        Me.SplitAbout.SplitterWidth = 9
        Me.SplitAbout.Name = "SplitAbout"
        '
        'PanelAboutHeader
        '
        Me.PanelAboutHeader.Controls.Add(Me.PictureApplication)
        Me.PanelAboutHeader.Controls.Add(Me.PictureBox1)
        Me.PanelAboutHeader.Controls.Add(Me.ApplicationTitle)
        Me.PanelAboutHeader.Controls.Add(Me.ApplicationVersion)
        Me.PanelAboutHeader.Controls.Add(Me.ApplicationCopyright)
        Me.PanelAboutHeader.Controls.Add(Me.ApplicationDescription)
        Me.PanelAboutHeader.Controls.Add(Me.LabelPasswordFile)
        Me.PanelAboutHeader.Controls.Add(Me.LabelBeta)
        Me.PanelAboutHeader.Controls.Add(Me.LabelNewRelease)
        Me.PanelAboutHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelAboutHeader.Size = New System.Drawing.Size(600, 110)
        Me.PanelAboutHeader.Name = "PanelAboutHeader"
        '
        'PictureApplication
        '
        Me.PictureApplication.Location = New System.Drawing.Point(8, 8)
        Me.PictureApplication.Size = New System.Drawing.Size(48, 48)
        Me.PictureApplication.Name = "PictureApplication"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(8, 60)
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.Name = "PictureBox1"
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.AutoSize = True
        Me.ApplicationTitle.Location = New System.Drawing.Point(64, 8)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Text = "MultiPassWord"
        '
        'ApplicationVersion
        '
        Me.ApplicationVersion.AutoSize = True
        Me.ApplicationVersion.Location = New System.Drawing.Point(64, 28)
        Me.ApplicationVersion.Name = "ApplicationVersion"
        Me.ApplicationVersion.Text = "Version"
        '
        'ApplicationCopyright
        '
        Me.ApplicationCopyright.AutoSize = True
        Me.ApplicationCopyright.Location = New System.Drawing.Point(64, 46)
        Me.ApplicationCopyright.Name = "ApplicationCopyright"
        Me.ApplicationCopyright.Text = "Copyright"
        '
        'ApplicationDescription
        '
        Me.ApplicationDescription.AutoSize = True
        Me.ApplicationDescription.Location = New System.Drawing.Point(64, 64)
        Me.ApplicationDescription.Name = "ApplicationDescription"
        Me.ApplicationDescription.Text = "Gestionnaire de mots de passe"
        '
        'LabelPasswordFile
        '
        Me.LabelPasswordFile.AutoSize = True
        Me.LabelPasswordFile.Location = New System.Drawing.Point(64, 84)
        Me.LabelPasswordFile.Name = "LabelPasswordFile"
        Me.LabelPasswordFile.Text = ""
        '
        'LabelBeta
        '
        Me.LabelBeta.AutoSize = True
        Me.LabelBeta.Location = New System.Drawing.Point(300, 8)
        Me.LabelBeta.Name = "LabelBeta"
        Me.LabelBeta.Text = ""
        '
        'LabelNewRelease
        '
        Me.LabelNewRelease.AutoSize = True
        Me.LabelNewRelease.Location = New System.Drawing.Point(300, 28)
        Me.LabelNewRelease.Visible = False
        Me.LabelNewRelease.Name = "LabelNewRelease"
        Me.LabelNewRelease.Text = "Une nouvelle version est disponible"
        '
        'WebCopyright
        '
        Me.WebCopyright.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebCopyright.Name = "WebCopyright"
        '
        'WebAbout
        '
        Me.WebAbout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebAbout.Name = "WebAbout"
        '
        'WebBrowserInfo
        '
        Me.WebBrowserInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserInfo.Name = "WebBrowserInfo"
        '
        'PanelInfo
        '
        Me.PanelInfo.Controls.Add(Me.PictureInfo)
        Me.PanelInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelInfo.Size = New System.Drawing.Size(600, 56)
        Me.PanelInfo.Name = "PanelInfo"
        '
        'PanelInfoCommand
        '
        Me.PanelInfoCommand.Controls.Add(Me.ButtonInfoInfo)
        Me.PanelInfoCommand.Controls.Add(Me.ButtonInfoHelp)
        Me.PanelInfoCommand.Controls.Add(Me.ButtonInfoVersion)
        Me.PanelInfoCommand.Controls.Add(Me.ButtonInfoDonation)
        Me.PanelInfoCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelInfoCommand.Size = New System.Drawing.Size(600, 36)
        Me.PanelInfoCommand.Name = "PanelInfoCommand"
        '
        'PictureInfo
        '
        Me.PictureInfo.Location = New System.Drawing.Point(8, 4)
        Me.PictureInfo.Size = New System.Drawing.Size(48, 48)
        Me.PictureInfo.Name = "PictureInfo"
        '
        'ButtonInfoInfo
        '
        Me.ButtonInfoInfo.Location = New System.Drawing.Point(8, 6)
        Me.ButtonInfoInfo.Size = New System.Drawing.Size(110, 24)
        Me.ButtonInfoInfo.Name = "ButtonInfoInfo"
        Me.ButtonInfoInfo.Text = "Information"
        '
        'ButtonInfoHelp
        '
        Me.ButtonInfoHelp.Location = New System.Drawing.Point(124, 6)
        Me.ButtonInfoHelp.Size = New System.Drawing.Size(110, 24)
        Me.ButtonInfoHelp.Name = "ButtonInfoHelp"
        Me.ButtonInfoHelp.Text = "Aide"
        '
        'ButtonInfoVersion
        '
        Me.ButtonInfoVersion.Location = New System.Drawing.Point(240, 6)
        Me.ButtonInfoVersion.Size = New System.Drawing.Size(110, 24)
        Me.ButtonInfoVersion.Name = "ButtonInfoVersion"
        Me.ButtonInfoVersion.Text = "Versions"
        '
        'ButtonInfoDonation
        '
        Me.ButtonInfoDonation.Location = New System.Drawing.Point(356, 6)
        Me.ButtonInfoDonation.Size = New System.Drawing.Size(110, 24)
        Me.ButtonInfoDonation.Name = "ButtonInfoDonation"
        Me.ButtonInfoDonation.Text = "Faire un don"
        '
        'TextPropertyNote
        '
        Me.TextPropertyNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextPropertyNote.Multiline = True
        Me.TextPropertyNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextPropertyNote.Name = "TextPropertyNote"
        '
        'ToolPropertyNote
        '
        Me.ToolPropertyNote.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolPropertyLabelNote, Me.ToolNotePropertyFile, Me.ToolNotePropertyDate, Me.ToolNotePropertyHour})
        Me.ToolPropertyNote.Name = "ToolPropertyNote"
        '
        'PanelPropertyInformation
        '
        Me.PanelPropertyInformation.Controls.Add(Me.PictureProperty)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelPropertyTitle)
        Me.PanelPropertyInformation.Controls.Add(Me.TextPropertyName)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelPropertyUser)
        Me.PanelPropertyInformation.Controls.Add(Me.TextPropertyUser)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelPropertyPassword)
        Me.PanelPropertyInformation.Controls.Add(Me.TextPropertyPassword)
        Me.PanelPropertyInformation.Controls.Add(Me.PicturePasswordStrength)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelPropertyConfirm)
        Me.PanelPropertyInformation.Controls.Add(Me.TextPropertyConfirm)
        Me.PanelPropertyInformation.Controls.Add(Me.PicturePasswordConfirm)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateCreate)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateInfoCreate)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateChange)
        Me.PanelPropertyInformation.Controls.Add(Me.LabelDateInfoChange)
        Me.PanelPropertyInformation.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelPropertyInformation.Size = New System.Drawing.Size(600, 170)
        Me.PanelPropertyInformation.Name = "PanelPropertyInformation"
        '
        'PanelPropertyCommand
        '
        Me.PanelPropertyCommand.Controls.Add(Me.ButtonOkProperty)
        Me.PanelPropertyCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelPropertyCommand.Size = New System.Drawing.Size(600, 36)
        Me.PanelPropertyCommand.Name = "PanelPropertyCommand"
        '
        'ToolPropertyLabelNote
        '
        Me.ToolPropertyLabelNote.Name = "ToolPropertyLabelNote"
        Me.ToolPropertyLabelNote.Text = "Note"
        '
        'ToolNotePropertyFile
        '
        Me.ToolNotePropertyFile.Name = "ToolNotePropertyFile"
        Me.ToolNotePropertyFile.Text = "Depuis un fichier..."
        '
        'ToolNotePropertyDate
        '
        Me.ToolNotePropertyDate.Name = "ToolNotePropertyDate"
        Me.ToolNotePropertyDate.Text = "Date"
        '
        'ToolNotePropertyHour
        '
        Me.ToolNotePropertyHour.Name = "ToolNotePropertyHour"
        Me.ToolNotePropertyHour.Text = "Heure"
        '
        'PictureProperty
        '
        Me.PictureProperty.Location = New System.Drawing.Point(8, 8)
        Me.PictureProperty.Size = New System.Drawing.Size(48, 48)
        Me.PictureProperty.Name = "PictureProperty"
        '
        'LabelPropertyTitle
        '
        Me.LabelPropertyTitle.AutoSize = True
        Me.LabelPropertyTitle.Location = New System.Drawing.Point(64, 12)
        Me.LabelPropertyTitle.Name = "LabelPropertyTitle"
        Me.LabelPropertyTitle.Text = "Nom :"
        '
        'TextPropertyName
        '
        Me.TextPropertyName.Location = New System.Drawing.Point(170, 9)
        Me.TextPropertyName.Size = New System.Drawing.Size(250, 20)
        Me.TextPropertyName.Name = "TextPropertyName"
        '
        'LabelPropertyUser
        '
        Me.LabelPropertyUser.AutoSize = True
        Me.LabelPropertyUser.Location = New System.Drawing.Point(64, 38)
        Me.LabelPropertyUser.Name = "LabelPropertyUser"
        Me.LabelPropertyUser.Text = "Utilisateur :"
        '
        'TextPropertyUser
        '
        Me.TextPropertyUser.Location = New System.Drawing.Point(170, 35)
        Me.TextPropertyUser.Size = New System.Drawing.Size(250, 20)
        Me.TextPropertyUser.Name = "TextPropertyUser"
        '
        'LabelPropertyPassword
        '
        Me.LabelPropertyPassword.AutoSize = True
        Me.LabelPropertyPassword.Location = New System.Drawing.Point(64, 64)
        Me.LabelPropertyPassword.Name = "LabelPropertyPassword"
        Me.LabelPropertyPassword.Text = "Mot de passe :"
        '
        'TextPropertyPassword
        '
        Me.TextPropertyPassword.Location = New System.Drawing.Point(170, 61)
        Me.TextPropertyPassword.Size = New System.Drawing.Size(250, 20)
        Me.TextPropertyPassword.UseSystemPasswordChar = True
        Me.TextPropertyPassword.Name = "TextPropertyPassword"
        '
        'PicturePasswordStrength
        '
        Me.PicturePasswordStrength.Location = New System.Drawing.Point(426, 63)
        Me.PicturePasswordStrength.Size = New System.Drawing.Size(16, 16)
        Me.PicturePasswordStrength.Name = "PicturePasswordStrength"
        '
        'LabelPropertyConfirm
        '
        Me.LabelPropertyConfirm.AutoSize = True
        Me.LabelPropertyConfirm.Location = New System.Drawing.Point(64, 90)
        Me.LabelPropertyConfirm.Name = "LabelPropertyConfirm"
        Me.LabelPropertyConfirm.Text = "Confirmation :"
        '
        'TextPropertyConfirm
        '
        Me.TextPropertyConfirm.Location = New System.Drawing.Point(170, 87)
        Me.TextPropertyConfirm.Size = New System.Drawing.Size(250, 20)
        Me.TextPropertyConfirm.UseSystemPasswordChar = True
        Me.TextPropertyConfirm.Name = "TextPropertyConfirm"
        '
        'PicturePasswordConfirm
        '
        Me.PicturePasswordConfirm.Location = New System.Drawing.Point(426, 89)
        Me.PicturePasswordConfirm.Size = New System.Drawing.Size(16, 16)
        Me.PicturePasswordConfirm.Name = "PicturePasswordConfirm"
        '
        'LabelDateCreate
        '
        Me.LabelDateCreate.AutoSize = True
        Me.LabelDateCreate.Location = New System.Drawing.Point(64, 118)
        Me.LabelDateCreate.Name = "LabelDateCreate"
        Me.LabelDateCreate.Text = "Créé le :"
        '
        'LabelDateInfoCreate
        '
        Me.LabelDateInfoCreate.AutoSize = True
        Me.LabelDateInfoCreate.Location = New System.Drawing.Point(170, 118)
        Me.LabelDateInfoCreate.Name = "LabelDateInfoCreate"
        Me.LabelDateInfoCreate.Text = ""
        '
        'LabelDateChange
        '
        Me.LabelDateChange.AutoSize = True
        Me.LabelDateChange.Location = New System.Drawing.Point(64, 142)
        Me.LabelDateChange.Name = "LabelDateChange"
        Me.LabelDateChange.Text = "Modifié le :"
        '
        'LabelDateInfoChange
        '
        Me.LabelDateInfoChange.AutoSize = True
        Me.LabelDateInfoChange.Location = New System.Drawing.Point(170, 142)
        Me.LabelDateInfoChange.Name = "LabelDateInfoChange"
        Me.LabelDateInfoChange.Text = ""
        '
        'ButtonOkProperty
        '
        Me.ButtonOkProperty.Location = New System.Drawing.Point(8, 6)
        Me.ButtonOkProperty.Size = New System.Drawing.Size(90, 24)
        Me.ButtonOkProperty.Enabled = False
        Me.ButtonOkProperty.Name = "ButtonOkProperty"
        Me.ButtonOkProperty.Text = "Valider"
        '
        'PictureStatistic
        '
        Me.PictureStatistic.Location = New System.Drawing.Point(8, 8)
        Me.PictureStatistic.Size = New System.Drawing.Size(48, 48)
        Me.PictureStatistic.Name = "PictureStatistic"
        '
        'LabelStatistic
        '
        Me.LabelStatistic.AutoSize = True
        Me.LabelStatistic.Location = New System.Drawing.Point(64, 24)
        Me.LabelStatistic.Name = "LabelStatistic"
        Me.LabelStatistic.Text = "Statistiques de la base"
        '
        'ListViewStatistic
        '
        Me.ListViewStatistic.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderStat1, Me.ColumnHeaderStat2})
        ListViewItem8.ImageKey = "Key"
        ListViewItem9.ImageKey = "Folder"
        ListViewItem10.ImageKey = "Trash"
        ListViewItem11.ImageKey = "Date"
        ListViewItem12.ImageKey = "Web"
        ListViewItem13.ImageKey = "File"
        ListViewItem14.ImageKey = "Quote"
        ListViewItem15.ImageKey = "Login"
        ListViewItem16.ImageKey = "NoPassword"
        Me.ListViewStatistic.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16})
        Me.ListViewStatistic.Location = New System.Drawing.Point(8, 64)
        Me.ListViewStatistic.Size = New System.Drawing.Size(400, 250)
        Me.ListViewStatistic.SmallImageList = Me.ImageListTree
        Me.ListViewStatistic.View = System.Windows.Forms.View.Details
        Me.ListViewStatistic.Name = "ListViewStatistic"
        '
        'ColumnHeaderStat1
        '
        Me.ColumnHeaderStat1.Width = 250
        Me.ColumnHeaderStat1.Name = "ColumnHeaderStat1"
        Me.ColumnHeaderStat1.Text = "Elément"
        '
        'ColumnHeaderStat2
        '
        Me.ColumnHeaderStat2.Width = 100
        Me.ColumnHeaderStat2.Name = "ColumnHeaderStat2"
        Me.ColumnHeaderStat2.Text = "Nombre"
        '
        'TabControlOption
        '
        Me.TabControlOption.Controls.Add(Me.TabControlOptionPassword)
        Me.TabControlOption.Controls.Add(Me.TabControlOptionDatabase)
        Me.TabControlOption.Controls.Add(Me.TabControlOptionDisplay)
        Me.TabControlOption.Controls.Add(Me.TabControlOptionBackup)
        Me.TabControlOption.Controls.Add(Me.TabControlOptionPhone)
        Me.TabControlOption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlOption.Name = "TabControlOption"
        '
        'PanelOptionCommand
        '
        Me.PanelOptionCommand.Controls.Add(Me.ButtonOkOption)
        Me.PanelOptionCommand.Controls.Add(Me.PictureOption)
        Me.PanelOptionCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelOptionCommand.Size = New System.Drawing.Size(600, 36)
        Me.PanelOptionCommand.Name = "PanelOptionCommand"
        '
        'ButtonOkOption
        '
        Me.ButtonOkOption.Location = New System.Drawing.Point(8, 6)
        Me.ButtonOkOption.Size = New System.Drawing.Size(90, 24)
        Me.ButtonOkOption.Enabled = False
        Me.ButtonOkOption.Name = "ButtonOkOption"
        Me.ButtonOkOption.Text = "Valider"
        '
        'PictureOption
        '
        Me.PictureOption.Location = New System.Drawing.Point(110, 2)
        Me.PictureOption.Size = New System.Drawing.Size(32, 32)
        Me.PictureOption.Name = "PictureOption"
        '
        'TabControlOptionPassword
        '
        Me.TabControlOptionPassword.Controls.Add(Me.CheckBoxOptionPasswordHide)
        Me.TabControlOptionPassword.Controls.Add(Me.CheckBoxOptionPasswordTipHide)
        Me.TabControlOptionPassword.Controls.Add(Me.CheckBoxOptionPasswordInit)
        Me.TabControlOptionPassword.Controls.Add(Me.CheckBoxOptionPasswordInitCategory)
        Me.TabControlOptionPassword.Controls.Add(Me.CheckBoxOptionEmptyCategory)
        Me.TabControlOptionPassword.Controls.Add(Me.CheckBoxOptionConfirmDelete)
        Me.TabControlOptionPassword.Controls.Add(Me.ToolDefaultCategory)
        Me.TabControlOptionPassword.Controls.Add(Me.ListDefaultCategory)
        Me.TabControlOptionPassword.Name = "TabControlOptionPassword"
        Me.TabControlOptionPassword.Text = "Mots de passe"
        '
        'TabControlOptionDatabase
        '
        Me.TabControlOptionDatabase.Controls.Add(Me.CheckBoxDatabaseAutosave)
        Me.TabControlOptionDatabase.Controls.Add(Me.CheckBoxDatabaseAutoClose)
        Me.TabControlOptionDatabase.Controls.Add(Me.OptionDurationAutoClose)
        Me.TabControlOptionDatabase.Controls.Add(Me.OptionDurationAutoCloseValue)
        Me.TabControlOptionDatabase.Controls.Add(Me.CheckBoxDatabaseAutoCloseSound)
        Me.TabControlOptionDatabase.Controls.Add(Me.CheckBoxDatabaseMinimizeCopy)
        Me.TabControlOptionDatabase.Name = "TabControlOptionDatabase"
        Me.TabControlOptionDatabase.Text = "Base"
        '
        'TabControlOptionDisplay
        '
        Me.TabControlOptionDisplay.Controls.Add(Me.CheckBoxDatabasePlusMinor)
        Me.TabControlOptionDisplay.Controls.Add(Me.LabelDatabaseFont)
        Me.TabControlOptionDisplay.Controls.Add(Me.RadioDatabaseFontSmall)
        Me.TabControlOptionDisplay.Controls.Add(Me.RadioDatabaseFontMedium)
        Me.TabControlOptionDisplay.Controls.Add(Me.RadioDatabaseFontLarge)
        Me.TabControlOptionDisplay.Controls.Add(Me.CheckBoxDatabaseBackcolor)
        Me.TabControlOptionDisplay.Controls.Add(Me.BackcolorDatabaseView)
        Me.TabControlOptionDisplay.Controls.Add(Me.ButtonOptionBackcolor)
        Me.TabControlOptionDisplay.Name = "TabControlOptionDisplay"
        Me.TabControlOptionDisplay.Text = "Affichage"
        '
        'TabControlOptionBackup
        '
        Me.TabControlOptionBackup.Controls.Add(Me.CheckBoxDatabaseConfigurationBackup)
        Me.TabControlOptionBackup.Controls.Add(Me.CheckBoxDatabaseAutoBackup)
        Me.TabControlOptionBackup.Controls.Add(Me.OptionNumberAutoBackup)
        Me.TabControlOptionBackup.Controls.Add(Me.OptionAutoBackupValue)
        Me.TabControlOptionBackup.Controls.Add(Me.CheckBoxDatabaseAutoBackupMonth)
        Me.TabControlOptionBackup.Controls.Add(Me.DatabaseBackupFolderLabel)
        Me.TabControlOptionBackup.Controls.Add(Me.DatabaseBackupFolderText)
        Me.TabControlOptionBackup.Controls.Add(Me.DatabaseBackupFolderButton)
        Me.TabControlOptionBackup.Controls.Add(Me.PictureBackupDirConfirm)
        Me.TabControlOptionBackup.Name = "TabControlOptionBackup"
        Me.TabControlOptionBackup.Text = "Sauvegarde"
        '
        'TabControlOptionPhone
        '
        Me.TabControlOptionPhone.Controls.Add(Me.CheckSetSkype)
        Me.TabControlOptionPhone.Controls.Add(Me.CheckSetSkypeApp)
        Me.TabControlOptionPhone.Controls.Add(Me.CheckSetPhoneProgram)
        Me.TabControlOptionPhone.Controls.Add(Me.TextPhoneProgram)
        Me.TabControlOptionPhone.Controls.Add(Me.ButtonSelectPhoneProgram)
        Me.TabControlOptionPhone.Controls.Add(Me.CheckSetPhoneWeb)
        Me.TabControlOptionPhone.Controls.Add(Me.TextPhoneWeb)
        Me.TabControlOptionPhone.Name = "TabControlOptionPhone"
        Me.TabControlOptionPhone.Text = "Téléphone"
        '
        'CheckBoxOptionPasswordHide
        '
        Me.CheckBoxOptionPasswordHide.AutoSize = True
        Me.CheckBoxOptionPasswordHide.Location = New System.Drawing.Point(12, 12)
        Me.CheckBoxOptionPasswordHide.Name = "CheckBoxOptionPasswordHide"
        Me.CheckBoxOptionPasswordHide.Text = "Masquer les mots de passe"
        '
        'CheckBoxOptionPasswordTipHide
        '
        Me.CheckBoxOptionPasswordTipHide.AutoSize = True
        Me.CheckBoxOptionPasswordTipHide.Location = New System.Drawing.Point(12, 35)
        Me.CheckBoxOptionPasswordTipHide.Name = "CheckBoxOptionPasswordTipHide"
        Me.CheckBoxOptionPasswordTipHide.Text = "Masquer les bulles d'aide des mots de passe"
        '
        'CheckBoxOptionPasswordInit
        '
        Me.CheckBoxOptionPasswordInit.AutoSize = True
        Me.CheckBoxOptionPasswordInit.Location = New System.Drawing.Point(12, 58)
        Me.CheckBoxOptionPasswordInit.Name = "CheckBoxOptionPasswordInit"
        Me.CheckBoxOptionPasswordInit.Text = "Vider les champs après l'ajout d'un mot de passe"
        '
        'CheckBoxOptionPasswordInitCategory
        '
        Me.CheckBoxOptionPasswordInitCategory.AutoSize = True
        Me.CheckBoxOptionPasswordInitCategory.Location = New System.Drawing.Point(12, 81)
        Me.CheckBoxOptionPasswordInitCategory.Name = "CheckBoxOptionPasswordInitCategory"
        Me.CheckBoxOptionPasswordInitCategory.Text = "Vider les champs à la sélection d'une catégorie"
        '
        'CheckBoxOptionEmptyCategory
        '
        Me.CheckBoxOptionEmptyCategory.AutoSize = True
        Me.CheckBoxOptionEmptyCategory.Location = New System.Drawing.Point(12, 104)
        Me.CheckBoxOptionEmptyCategory.Name = "CheckBoxOptionEmptyCategory"
        Me.CheckBoxOptionEmptyCategory.Text = "Permettre la suppression d'une catégorie non vide"
        '
        'CheckBoxOptionConfirmDelete
        '
        Me.CheckBoxOptionConfirmDelete.AutoSize = True
        Me.CheckBoxOptionConfirmDelete.Location = New System.Drawing.Point(12, 127)
        Me.CheckBoxOptionConfirmDelete.Name = "CheckBoxOptionConfirmDelete"
        Me.CheckBoxOptionConfirmDelete.Text = "Confirmer les suppressions"
        '
        'ToolDefaultCategory
        '
        Me.ToolDefaultCategory.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolDefaultCategoryLabel, Me.ToolDefaultCategoryAdd, Me.ToolDefaultCategoryChange, Me.ToolDefaultCategoryDelete, Me.ToolDefaultCategorySeparator, Me.ToolDefaultCategoryClear})
        Me.ToolDefaultCategory.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolDefaultCategory.Location = New System.Drawing.Point(12, 152)
        Me.ToolDefaultCategory.Size = New System.Drawing.Size(420, 25)
        Me.ToolDefaultCategory.Name = "ToolDefaultCategory"
        '
        'ListDefaultCategory
        '
        Me.ListDefaultCategory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderLabel})
        Me.ListDefaultCategory.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem17, ListViewItem18, ListViewItem19})
        Me.ListDefaultCategory.LabelEdit = True
        Me.ListDefaultCategory.Location = New System.Drawing.Point(12, 180)
        Me.ListDefaultCategory.Size = New System.Drawing.Size(420, 150)
        Me.ListDefaultCategory.MultiSelect = False
        Me.ListDefaultCategory.View = System.Windows.Forms.View.Details
        Me.ListDefaultCategory.Name = "ListDefaultCategory"
        '
        'ToolDefaultCategoryLabel
        '
        Me.ToolDefaultCategoryLabel.Name = "ToolDefaultCategoryLabel"
        Me.ToolDefaultCategoryLabel.Text = "Catégories par défaut"
        '
        'ToolDefaultCategoryAdd
        '
        Me.ToolDefaultCategoryAdd.Name = "ToolDefaultCategoryAdd"
        Me.ToolDefaultCategoryAdd.Text = "Ajouter"
        '
        'ToolDefaultCategoryChange
        '
        Me.ToolDefaultCategoryChange.Name = "ToolDefaultCategoryChange"
        Me.ToolDefaultCategoryChange.Text = "Modifier"
        '
        'ToolDefaultCategoryDelete
        '
        Me.ToolDefaultCategoryDelete.Name = "ToolDefaultCategoryDelete"
        Me.ToolDefaultCategoryDelete.Text = "Supprimer"
        '
        'ToolDefaultCategorySeparator
        '
        Me.ToolDefaultCategorySeparator.Name = "ToolDefaultCategorySeparator"
        '
        'ToolDefaultCategoryClear
        '
        Me.ToolDefaultCategoryClear.Name = "ToolDefaultCategoryClear"
        Me.ToolDefaultCategoryClear.Text = "Vider"
        '
        'ColumnHeaderLabel
        '
        Me.ColumnHeaderLabel.Width = 380
        Me.ColumnHeaderLabel.Name = "ColumnHeaderLabel"
        Me.ColumnHeaderLabel.Text = "Catégorie"
        '
        'CheckBoxDatabaseAutosave
        '
        Me.CheckBoxDatabaseAutosave.AutoSize = True
        Me.CheckBoxDatabaseAutosave.Location = New System.Drawing.Point(12, 12)
        Me.CheckBoxDatabaseAutosave.Name = "CheckBoxDatabaseAutosave"
        Me.CheckBoxDatabaseAutosave.Text = "Enregistrement automatique"
        '
        'CheckBoxDatabaseAutoClose
        '
        Me.CheckBoxDatabaseAutoClose.AutoSize = True
        Me.CheckBoxDatabaseAutoClose.Location = New System.Drawing.Point(12, 40)
        Me.CheckBoxDatabaseAutoClose.Name = "CheckBoxDatabaseAutoClose"
        Me.CheckBoxDatabaseAutoClose.Text = "Fermer la base après (minutes) :"
        '
        'OptionDurationAutoClose
        '
        Me.OptionDurationAutoClose.Location = New System.Drawing.Point(250, 36)
        Me.OptionDurationAutoClose.Size = New System.Drawing.Size(200, 45)
        Me.OptionDurationAutoClose.Maximum = 60
        Me.OptionDurationAutoClose.Name = "OptionDurationAutoClose"
        '
        'OptionDurationAutoCloseValue
        '
        Me.OptionDurationAutoCloseValue.AutoSize = True
        Me.OptionDurationAutoCloseValue.Location = New System.Drawing.Point(456, 40)
        Me.OptionDurationAutoCloseValue.Name = "OptionDurationAutoCloseValue"
        Me.OptionDurationAutoCloseValue.Text = "0"
        '
        'CheckBoxDatabaseAutoCloseSound
        '
        Me.CheckBoxDatabaseAutoCloseSound.AutoSize = True
        Me.CheckBoxDatabaseAutoCloseSound.Location = New System.Drawing.Point(32, 86)
        Me.CheckBoxDatabaseAutoCloseSound.Name = "CheckBoxDatabaseAutoCloseSound"
        Me.CheckBoxDatabaseAutoCloseSound.Text = "Jouer un son à la fermeture"
        '
        'CheckBoxDatabaseMinimizeCopy
        '
        Me.CheckBoxDatabaseMinimizeCopy.AutoSize = True
        Me.CheckBoxDatabaseMinimizeCopy.Location = New System.Drawing.Point(12, 114)
        Me.CheckBoxDatabaseMinimizeCopy.Name = "CheckBoxDatabaseMinimizeCopy"
        Me.CheckBoxDatabaseMinimizeCopy.Text = "Réduire la fenêtre après une copie"
        '
        'CheckBoxDatabasePlusMinor
        '
        Me.CheckBoxDatabasePlusMinor.AutoSize = True
        Me.CheckBoxDatabasePlusMinor.Location = New System.Drawing.Point(12, 12)
        Me.CheckBoxDatabasePlusMinor.Name = "CheckBoxDatabasePlusMinor"
        Me.CheckBoxDatabasePlusMinor.Text = "Afficher les signes +/- dans l'arbre"
        '
        'LabelDatabaseFont
        '
        Me.LabelDatabaseFont.AutoSize = True
        Me.LabelDatabaseFont.Location = New System.Drawing.Point(12, 44)
        Me.LabelDatabaseFont.Name = "LabelDatabaseFont"
        Me.LabelDatabaseFont.Text = "Taille des caractères :"
        '
        'RadioDatabaseFontSmall
        '
        Me.RadioDatabaseFontSmall.AutoSize = True
        Me.RadioDatabaseFontSmall.Location = New System.Drawing.Point(100, 42)
        Me.RadioDatabaseFontSmall.Name = "RadioDatabaseFontSmall"
        Me.RadioDatabaseFontSmall.Text = "Petite"
        '
        'RadioDatabaseFontMedium
        '
        Me.RadioDatabaseFontMedium.AutoSize = True
        Me.RadioDatabaseFontMedium.Location = New System.Drawing.Point(200, 42)
        Me.RadioDatabaseFontMedium.Name = "RadioDatabaseFontMedium"
        Me.RadioDatabaseFontMedium.Text = "Moyenne"
        '
        'RadioDatabaseFontLarge
        '
        Me.RadioDatabaseFontLarge.AutoSize = True
        Me.RadioDatabaseFontLarge.Location = New System.Drawing.Point(300, 42)
        Me.RadioDatabaseFontLarge.Name = "RadioDatabaseFontLarge"
        Me.RadioDatabaseFontLarge.Text = "Grande"
        '
        'CheckBoxDatabaseBackcolor
        '
        Me.CheckBoxDatabaseBackcolor.AutoSize = True
        Me.CheckBoxDatabaseBackcolor.Location = New System.Drawing.Point(12, 76)
        Me.CheckBoxDatabaseBackcolor.Name = "CheckBoxDatabaseBackcolor"
        Me.CheckBoxDatabaseBackcolor.Text = "Couleur de fond de l'arbre"
        '
        'BackcolorDatabaseView
        '
        Me.BackcolorDatabaseView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BackcolorDatabaseView.Location = New System.Drawing.Point(250, 74)
        Me.BackcolorDatabaseView.Size = New System.Drawing.Size(40, 20)
        Me.BackcolorDatabaseView.Enabled = False
        Me.BackcolorDatabaseView.Name = "BackcolorDatabaseView"
        '
        'ButtonOptionBackcolor
        '
        Me.ButtonOptionBackcolor.Location = New System.Drawing.Point(296, 72)
        Me.ButtonOptionBackcolor.Size = New System.Drawing.Size(32, 24)
        Me.ButtonOptionBackcolor.Enabled = False
        Me.ButtonOptionBackcolor.Name = "ButtonOptionBackcolor"
        Me.ButtonOptionBackcolor.Text = "..."
        '
        'CheckBoxDatabaseConfigurationBackup
        '
        Me.CheckBoxDatabaseConfigurationBackup.AutoSize = True
        Me.CheckBoxDatabaseConfigurationBackup.Location = New System.Drawing.Point(12, 12)
        Me.CheckBoxDatabaseConfigurationBackup.Name = "CheckBoxDatabaseConfigurationBackup"
        Me.CheckBoxDatabaseConfigurationBackup.Text = "Sauvegarder les fichiers de paramètres"
        '
        'CheckBoxDatabaseAutoBackup
        '
        Me.CheckBoxDatabaseAutoBackup.AutoSize = True
        Me.CheckBoxDatabaseAutoBackup.Location = New System.Drawing.Point(12, 40)
        Me.CheckBoxDatabaseAutoBackup.Name = "CheckBoxDatabaseAutoBackup"
        Me.CheckBoxDatabaseAutoBackup.Text = "Sauvegardes tournantes de la base :"
        '
        'OptionNumberAutoBackup
        '
        Me.OptionNumberAutoBackup.Location = New System.Drawing.Point(250, 36)
        Me.OptionNumberAutoBackup.Size = New System.Drawing.Size(200, 45)
        Me.OptionNumberAutoBackup.Maximum = 10
        Me.OptionNumberAutoBackup.Name = "OptionNumberAutoBackup"
        '
        'OptionAutoBackupValue
        '
        Me.OptionAutoBackupValue.AutoSize = True
        Me.OptionAutoBackupValue.Location = New System.Drawing.Point(456, 40)
        Me.OptionAutoBackupValue.Name = "OptionAutoBackupValue"
        Me.OptionAutoBackupValue.Text = "0"
        '
        'CheckBoxDatabaseAutoBackupMonth
        '
        Me.CheckBoxDatabaseAutoBackupMonth.AutoSize = True
        Me.CheckBoxDatabaseAutoBackupMonth.Location = New System.Drawing.Point(12, 86)
        Me.CheckBoxDatabaseAutoBackupMonth.Name = "CheckBoxDatabaseAutoBackupMonth"
        Me.CheckBoxDatabaseAutoBackupMonth.Text = "Sauvegarde mensuelle de la base"
        '
        'DatabaseBackupFolderLabel
        '
        Me.DatabaseBackupFolderLabel.AutoSize = True
        Me.DatabaseBackupFolderLabel.Location = New System.Drawing.Point(12, 118)
        Me.DatabaseBackupFolderLabel.Name = "DatabaseBackupFolderLabel"
        Me.DatabaseBackupFolderLabel.Text = "Dossier de sauvegarde :"
        '
        'DatabaseBackupFolderText
        '
        Me.DatabaseBackupFolderText.Location = New System.Drawing.Point(12, 136)
        Me.DatabaseBackupFolderText.Size = New System.Drawing.Size(380, 20)
        Me.DatabaseBackupFolderText.Name = "DatabaseBackupFolderText"
        '
        'DatabaseBackupFolderButton
        '
        Me.DatabaseBackupFolderButton.Location = New System.Drawing.Point(398, 134)
        Me.DatabaseBackupFolderButton.Size = New System.Drawing.Size(32, 24)
        Me.DatabaseBackupFolderButton.Name = "DatabaseBackupFolderButton"
        Me.DatabaseBackupFolderButton.Text = "..."
        '
        'PictureBackupDirConfirm
        '
        Me.PictureBackupDirConfirm.Location = New System.Drawing.Point(436, 138)
        Me.PictureBackupDirConfirm.Size = New System.Drawing.Size(16, 16)
        Me.PictureBackupDirConfirm.Name = "PictureBackupDirConfirm"
        '
        'CheckSetSkype
        '
        Me.CheckSetSkype.AutoSize = True
        Me.CheckSetSkype.Location = New System.Drawing.Point(12, 12)
        Me.CheckSetSkype.Name = "CheckSetSkype"
        Me.CheckSetSkype.Text = "Appeler avec Skype"
        '
        'CheckSetSkypeApp
        '
        Me.CheckSetSkypeApp.AutoSize = True
        Me.CheckSetSkypeApp.Location = New System.Drawing.Point(32, 35)
        Me.CheckSetSkypeApp.Enabled = False
        Me.CheckSetSkypeApp.Name = "CheckSetSkypeApp"
        Me.CheckSetSkypeApp.Text = "Appel direct depuis l'application Skype"
        '
        'CheckSetPhoneProgram
        '
        Me.CheckSetPhoneProgram.AutoSize = True
        Me.CheckSetPhoneProgram.Location = New System.Drawing.Point(12, 64)
        Me.CheckSetPhoneProgram.Name = "CheckSetPhoneProgram"
        Me.CheckSetPhoneProgram.Text = "Appeler avec ce programme :"
        '
        'TextPhoneProgram
        '
        Me.TextPhoneProgram.Location = New System.Drawing.Point(32, 87)
        Me.TextPhoneProgram.Size = New System.Drawing.Size(360, 20)
        Me.TextPhoneProgram.Enabled = False
        Me.TextPhoneProgram.Name = "TextPhoneProgram"
        '
        'ButtonSelectPhoneProgram
        '
        Me.ButtonSelectPhoneProgram.Location = New System.Drawing.Point(398, 85)
        Me.ButtonSelectPhoneProgram.Size = New System.Drawing.Size(32, 24)
        Me.ButtonSelectPhoneProgram.Enabled = False
        Me.ButtonSelectPhoneProgram.Name = "ButtonSelectPhoneProgram"
        Me.ButtonSelectPhoneProgram.Text = "..."
        Me.ToolTipLanguage.SetToolTip(Me.ButtonSelectPhoneProgram, "Sélection du programme de téléphone")
        '
        'CheckSetPhoneWeb
        '
        Me.CheckSetPhoneWeb.AutoSize = True
        Me.CheckSetPhoneWeb.Location = New System.Drawing.Point(12, 116)
        Me.CheckSetPhoneWeb.Name = "CheckSetPhoneWeb"
        Me.CheckSetPhoneWeb.Text = "Appeler avec cette adresse Web :"
        '
        'TextPhoneWeb
        '
        Me.TextPhoneWeb.Location = New System.Drawing.Point(32, 139)
        Me.TextPhoneWeb.Size = New System.Drawing.Size(360, 20)
        Me.TextPhoneWeb.Enabled = False
        Me.TextPhoneWeb.Name = "TextPhoneWeb"
        '
        'PictureTrash
        '
        Me.PictureTrash.Location = New System.Drawing.Point(8, 8)
        Me.PictureTrash.Size = New System.Drawing.Size(48, 48)
        Me.PictureTrash.Name = "PictureTrash"
        '
        'LabelTrashInformation
        '
        Me.LabelTrashInformation.AutoSize = True
        Me.LabelTrashInformation.Location = New System.Drawing.Point(64, 24)
        Me.LabelTrashInformation.Name = "LabelTrashInformation"
        Me.LabelTrashInformation.Text = "Les mots de passe et catégories supprimés restent dans la corbeille jusqu'à ce qu'elle soit vidée."
        '
        'PanelTrashCommand
        '
        Me.PanelTrashCommand.Controls.Add(Me.ButtonEmptyTrash)
        Me.PanelTrashCommand.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelTrashCommand.Size = New System.Drawing.Size(600, 36)
        Me.PanelTrashCommand.Name = "PanelTrashCommand"
        '
        'ButtonEmptyTrash
        '
        Me.ButtonEmptyTrash.Location = New System.Drawing.Point(8, 6)
        Me.ButtonEmptyTrash.Size = New System.Drawing.Size(130, 24)
        Me.ButtonEmptyTrash.Enabled = False
        Me.ButtonEmptyTrash.Name = "ButtonEmptyTrash"
        Me.ButtonEmptyTrash.Text = "Vider la corbeille"
        '
        'SplitPWD
        '
        Me.SplitPWD.Panel1.Controls.Add(Me.ListMPWdata)
        Me.SplitPWD.Panel2.Controls.Add(Me.TabMPW)
        Me.SplitPWD.Panel2.Controls.Add(Me.ToolTabMPW)
        Me.SplitPWD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitPWD.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitPWD.Location = New System.Drawing.Point(0, 80)
        Me.SplitPWD.Size = New System.Drawing.Size(600, 360)
        Me.SplitPWD.SplitterDistance = 200
        Me.SplitPWD.SplitterWidth = 9
        Me.SplitPWD.Name = "SplitPWD"
        '
        'ToolMPWdata
        '
        Me.ToolMPWdata.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolMPWnew, Me.ToolMPWchange, Me.ToolMPWduplicate, Me.ToolMPWmove, Me.ToolMPWdelete, Me.ToolMPWicon, Me.ToolMPWseparator1, Me.ToolMPWinit, Me.ToolMPWSeparator2, Me.ToolMPWexport, Me.ToolMPWimport, Me.ToolMPWseparator3, Me.ToolMPWdataLabelData, Me.ToolMPWdataGenerate, Me.ToolMPWdataCopy, Me.ToolMPWdataChange, Me.ToolMPWseparator4, Me.ToolMPWdataLabelLink, Me.ToolMPWdataOpen, Me.ToolMPWseparator5, Me.ToolMPWdataLabelCustom, Me.ToolMPWdataCustomAdd, Me.ToolMPWdataCustomChange, Me.ToolMPWdataCustomDelete})
        Me.ToolMPWdata.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolMPWdata.Name = "ToolMPWdata"
        '
        'PanelMPWinfo
        '
        Me.PanelMPWinfo.Controls.Add(Me.LabelPasswordInfo)
        Me.PanelMPWinfo.Controls.Add(Me.LabelDateCreateMPW)
        Me.PanelMPWinfo.Controls.Add(Me.LabelDateInfoCreateMPW)
        Me.PanelMPWinfo.Controls.Add(Me.LabelDateChangeMPW)
        Me.PanelMPWinfo.Controls.Add(Me.LabelDateInfoChangeMPW)
        Me.PanelMPWinfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMPWinfo.Size = New System.Drawing.Size(600, 55)
        Me.PanelMPWinfo.Name = "PanelMPWinfo"
        '
        'LabelPasswordInfo
        '
        Me.LabelPasswordInfo.AutoSize = True
        Me.LabelPasswordInfo.Location = New System.Drawing.Point(8, 6)
        Me.LabelPasswordInfo.Name = "LabelPasswordInfo"
        Me.LabelPasswordInfo.Text = ""
        '
        'LabelDateCreateMPW
        '
        Me.LabelDateCreateMPW.AutoSize = True
        Me.LabelDateCreateMPW.Location = New System.Drawing.Point(8, 30)
        Me.LabelDateCreateMPW.Name = "LabelDateCreateMPW"
        Me.LabelDateCreateMPW.Text = "Créé le :"
        '
        'LabelDateInfoCreateMPW
        '
        Me.LabelDateInfoCreateMPW.AutoSize = True
        Me.LabelDateInfoCreateMPW.Location = New System.Drawing.Point(80, 30)
        Me.LabelDateInfoCreateMPW.Name = "LabelDateInfoCreateMPW"
        Me.LabelDateInfoCreateMPW.Text = ""
        '
        'LabelDateChangeMPW
        '
        Me.LabelDateChangeMPW.AutoSize = True
        Me.LabelDateChangeMPW.Location = New System.Drawing.Point(200, 30)
        Me.LabelDateChangeMPW.Name = "LabelDateChangeMPW"
        Me.LabelDateChangeMPW.Text = "Modifié le :"
        '
        'LabelDateInfoChangeMPW
        '
        Me.LabelDateInfoChangeMPW.AutoSize = True
        Me.LabelDateInfoChangeMPW.Location = New System.Drawing.Point(272, 30)
        Me.LabelDateInfoChangeMPW.Name = "LabelDateInfoChangeMPW"
        Me.LabelDateInfoChangeMPW.Text = ""
        '
        'ToolMPWnew
        '
        Me.ToolMPWnew.Name = "ToolMPWnew"
        Me.ToolMPWnew.Text = "Nouveau"
        '
        'ToolMPWchange
        '
        Me.ToolMPWchange.Name = "ToolMPWchange"
        Me.ToolMPWchange.Text = "Enregistrer"
        '
        'ToolMPWduplicate
        '
        Me.ToolMPWduplicate.Name = "ToolMPWduplicate"
        Me.ToolMPWduplicate.Text = "Dupliquer"
        '
        'ToolMPWmove
        '
        Me.ToolMPWmove.Name = "ToolMPWmove"
        Me.ToolMPWmove.Text = "Déplacer"
        Me.ToolMPWmove.ToolTipText = "Déplacer le mot de passe vers une autre catégorie"
        '
        'ToolMPWdelete
        '
        Me.ToolMPWdelete.Name = "ToolMPWdelete"
        Me.ToolMPWdelete.Text = "Supprimer"
        Me.ToolMPWdelete.ToolTipText = "Supprimer le mot de passe"
        '
        'ToolMPWicon
        '
        Me.ToolMPWicon.Name = "ToolMPWicon"
        Me.ToolMPWicon.Text = "Icône"
        '
        'ToolMPWseparator1
        '
        Me.ToolMPWseparator1.Name = "ToolMPWseparator1"
        '
        'ToolMPWinit
        '
        Me.ToolMPWinit.Name = "ToolMPWinit"
        Me.ToolMPWinit.Text = "Vider"
        '
        'ToolMPWSeparator2
        '
        Me.ToolMPWSeparator2.Name = "ToolMPWSeparator2"
        '
        'ToolMPWexport
        '
        Me.ToolMPWexport.Name = "ToolMPWexport"
        Me.ToolMPWexport.Text = "Exporter"
        '
        'ToolMPWimport
        '
        Me.ToolMPWimport.Name = "ToolMPWimport"
        Me.ToolMPWimport.Text = "Importer"
        '
        'ToolMPWseparator3
        '
        Me.ToolMPWseparator3.Name = "ToolMPWseparator3"
        '
        'ToolMPWdataLabelData
        '
        Me.ToolMPWdataLabelData.Name = "ToolMPWdataLabelData"
        Me.ToolMPWdataLabelData.Text = "Donnée :"
        '
        'ToolMPWdataGenerate
        '
        Me.ToolMPWdataGenerate.Name = "ToolMPWdataGenerate"
        Me.ToolMPWdataGenerate.Text = "Générer"
        '
        'ToolMPWdataCopy
        '
        Me.ToolMPWdataCopy.Name = "ToolMPWdataCopy"
        Me.ToolMPWdataCopy.Text = "Copier"
        '
        'ToolMPWdataChange
        '
        Me.ToolMPWdataChange.Name = "ToolMPWdataChange"
        Me.ToolMPWdataChange.Text = "Modifier"
        '
        'ToolMPWseparator4
        '
        Me.ToolMPWseparator4.Name = "ToolMPWseparator4"
        '
        'ToolMPWdataLabelLink
        '
        Me.ToolMPWdataLabelLink.Name = "ToolMPWdataLabelLink"
        Me.ToolMPWdataLabelLink.Text = "Lien :"
        '
        'ToolMPWdataOpen
        '
        Me.ToolMPWdataOpen.Name = "ToolMPWdataOpen"
        Me.ToolMPWdataOpen.Text = "Ouvrir"
        '
        'ToolMPWseparator5
        '
        Me.ToolMPWseparator5.Name = "ToolMPWseparator5"
        '
        'ToolMPWdataLabelCustom
        '
        Me.ToolMPWdataLabelCustom.Name = "ToolMPWdataLabelCustom"
        Me.ToolMPWdataLabelCustom.Text = "Personnalisé :"
        '
        'ToolMPWdataCustomAdd
        '
        Me.ToolMPWdataCustomAdd.Name = "ToolMPWdataCustomAdd"
        Me.ToolMPWdataCustomAdd.Text = "Ajouter"
        Me.ToolMPWdataCustomAdd.ToolTipText = "Ajouter un champ personnalisé"
        '
        'ToolMPWdataCustomChange
        '
        Me.ToolMPWdataCustomChange.Name = "ToolMPWdataCustomChange"
        Me.ToolMPWdataCustomChange.Text = "Modifier"
        Me.ToolMPWdataCustomChange.ToolTipText = "Modifier le champ personnalisé"
        '
        'ToolMPWdataCustomDelete
        '
        Me.ToolMPWdataCustomDelete.Name = "ToolMPWdataCustomDelete"
        Me.ToolMPWdataCustomDelete.Text = "Supprimer"
        '
        'ListMPWdata
        '
        Me.ListMPWdata.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Information, Me.Label})
        ListViewGroup1.Name = "ListGroupMPW"
        ListViewGroup2.Name = "ListGroupLink"
        ListViewGroup3.Name = "ListGroupCustom"
        Me.ListMPWdata.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3})
        ListViewItem1.Group = ListViewGroup1
        ListViewItem1.ImageKey = "Key"
        ListViewItem1.Tag = "String"
        ListViewItem2.Group = ListViewGroup1
        ListViewItem2.ImageKey = "Login"
        ListViewItem2.Tag = "String"
        ListViewItem3.Group = ListViewGroup1
        ListViewItem3.ImageKey = "Main"
        ListViewItem3.Tag = "Password"
        ListViewItem4.Group = ListViewGroup1
        ListViewItem4.ImageKey = "Date"
        ListViewItem4.Tag = "Date"
        ListViewItem5.Group = ListViewGroup2
        ListViewItem5.ImageKey = "Web"
        ListViewItem5.Tag = "Url"
        ListViewItem6.Group = ListViewGroup2
        ListViewItem6.ImageKey = "File"
        ListViewItem6.Tag = "File"
        ListViewItem7.Group = ListViewGroup2
        ListViewItem7.ImageKey = "Dial"
        ListViewItem7.Tag = "Phone"
        Me.ListMPWdata.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7})
        Me.ListMPWdata.ContextMenuStrip = Me.ContextMenuEdit
        Me.ListMPWdata.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListMPWdata.FullRowSelect = True
        Me.ListMPWdata.LabelEdit = True
        Me.ListMPWdata.MultiSelect = False
        Me.ListMPWdata.ShowItemToolTips = True
        Me.ListMPWdata.SmallImageList = Me.ImageListTree
        Me.ListMPWdata.View = System.Windows.Forms.View.Details
        Me.ListMPWdata.Name = "ListMPWdata"
        '
        'Information
        '
        Me.Information.Width = 250
        Me.Information.Name = "Information"
        Me.Information.Text = "Information"
        '
        'Label
        '
        Me.Label.Width = 150
        Me.Label.Name = "Label"
        Me.Label.Text = "Libellé"
        '
        'TabMPW
        '
        Me.TabMPW.Controls.Add(Me.TabMPWnotes)
        Me.TabMPW.Controls.Add(Me.TabMPWimage)
        Me.TabMPW.Controls.Add(Me.TabMPWhelp)
        Me.TabMPW.Controls.Add(Me.TabMPWweb)
        Me.TabMPW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabMPW.Name = "TabMPW"
        '
        'ToolTabMPW
        '
        Me.ToolTabMPW.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolTabMPWbuttonNote, Me.ToolTabMPWseparator1, Me.ToolTabMPWbuttonImage, Me.ToolTabMPWseparator2, Me.ToolTabMPWbuttonWeb, Me.ToolStripSeparator1, Me.ToolTabMPWbuttonHelp})
        Me.ToolTabMPW.Name = "ToolTabMPW"
        '
        'ToolTabMPWbuttonNote
        '
        Me.ToolTabMPWbuttonNote.Name = "ToolTabMPWbuttonNote"
        Me.ToolTabMPWbuttonNote.Text = "Note"
        '
        'ToolTabMPWseparator1
        '
        Me.ToolTabMPWseparator1.Name = "ToolTabMPWseparator1"
        '
        'ToolTabMPWbuttonImage
        '
        Me.ToolTabMPWbuttonImage.Name = "ToolTabMPWbuttonImage"
        Me.ToolTabMPWbuttonImage.Text = "Image"
        '
        'ToolTabMPWseparator2
        '
        Me.ToolTabMPWseparator2.Name = "ToolTabMPWseparator2"
        '
        'ToolTabMPWbuttonWeb
        '
        Me.ToolTabMPWbuttonWeb.Name = "ToolTabMPWbuttonWeb"
        Me.ToolTabMPWbuttonWeb.Text = "Web"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'ToolTabMPWbuttonHelp
        '
        Me.ToolTabMPWbuttonHelp.Name = "ToolTabMPWbuttonHelp"
        Me.ToolTabMPWbuttonHelp.Text = "Aide"
        '
        'TabMPWnotes
        '
        Me.TabMPWnotes.Controls.Add(Me.TextMPWnote)
        Me.TabMPWnotes.Controls.Add(Me.ToolMPWnote)
        Me.TabMPWnotes.Name = "TabMPWnotes"
        Me.TabMPWnotes.Text = "Notes"
        '
        'TabMPWimage
        '
        Me.TabMPWimage.Controls.Add(Me.PicturePassword)
        Me.TabMPWimage.Controls.Add(Me.ToolMPWimage)
        Me.TabMPWimage.Name = "TabMPWimage"
        Me.TabMPWimage.Text = "Image"
        '
        'TabMPWhelp
        '
        Me.TabMPWhelp.Controls.Add(Me.ListMPWhelp)
        Me.TabMPWhelp.Name = "TabMPWhelp"
        Me.TabMPWhelp.Text = "Aide"
        '
        'TabMPWweb
        '
        Me.TabMPWweb.Controls.Add(Me.WebBrowserMPW)
        Me.TabMPWweb.Name = "TabMPWweb"
        Me.TabMPWweb.Text = "Web"
        '
        'TextMPWnote
        '
        Me.TextMPWnote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextMPWnote.Multiline = True
        Me.TextMPWnote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextMPWnote.Name = "TextMPWnote"
        '
        'ToolMPWnote
        '
        Me.ToolMPWnote.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolMPWnoteFile, Me.ToolMPWnoteDate, Me.ToolMPWnoteHour})
        Me.ToolMPWnote.Name = "ToolMPWnote"
        '
        'ToolMPWnoteFile
        '
        Me.ToolMPWnoteFile.Name = "ToolMPWnoteFile"
        Me.ToolMPWnoteFile.Text = "Depuis un fichier..."
        '
        'ToolMPWnoteDate
        '
        Me.ToolMPWnoteDate.Name = "ToolMPWnoteDate"
        Me.ToolMPWnoteDate.Text = "Date"
        '
        'ToolMPWnoteHour
        '
        Me.ToolMPWnoteHour.Name = "ToolMPWnoteHour"
        Me.ToolMPWnoteHour.Text = "Heure"
        '
        'PicturePassword
        '
        Me.PicturePassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PicturePassword.Name = "PicturePassword"
        '
        'ToolMPWimage
        '
        Me.ToolMPWimage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolMPWimageFile, Me.ToolMPWimageSave, Me.ToolMPWimageDelete})
        Me.ToolMPWimage.Name = "ToolMPWimage"
        '
        'ToolMPWimageFile
        '
        Me.ToolMPWimageFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolMPWimageFileSize})
        Me.ToolMPWimageFile.Name = "ToolMPWimageFile"
        Me.ToolMPWimageFile.Text = "Charger..."
        '
        'ToolMPWimageSave
        '
        Me.ToolMPWimageSave.Enabled = False
        Me.ToolMPWimageSave.Name = "ToolMPWimageSave"
        Me.ToolMPWimageSave.Text = "Enregistrer..."
        '
        'ToolMPWimageDelete
        '
        Me.ToolMPWimageDelete.Enabled = False
        Me.ToolMPWimageDelete.Name = "ToolMPWimageDelete"
        Me.ToolMPWimageDelete.Text = "Supprimer"
        '
        'ToolMPWimageFileSize
        '
        Me.ToolMPWimageFileSize.Name = "ToolMPWimageFileSize"
        Me.ToolMPWimageFileSize.Text = "Ajuster l'image"
        '
        'ListMPWhelp
        '
        Me.ListMPWhelp.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.HeaderIconHelp, Me.HeaderLabelHelp})
        Me.ListMPWhelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListMPWhelp.SmallImageList = Me.ImageListTree
        Me.ListMPWhelp.View = System.Windows.Forms.View.Details
        Me.ListMPWhelp.Name = "ListMPWhelp"
        '
        'HeaderIconHelp
        '
        Me.HeaderIconHelp.Width = 60
        Me.HeaderIconHelp.Name = "HeaderIconHelp"
        Me.HeaderIconHelp.Text = "Icône"
        '
        'HeaderLabelHelp
        '
        Me.HeaderLabelHelp.Width = 300
        Me.HeaderLabelHelp.Name = "HeaderLabelHelp"
        Me.HeaderLabelHelp.Text = "Signification"
        '
        'WebBrowserMPW
        '
        Me.WebBrowserMPW.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowserMPW.Name = "WebBrowserMPW"
        '
        'MultiPassWordForm
        '
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.Controls.Add(Me.SplitMainForm)
        Me.Controls.Add(Me.ToolMain)
        Me.Controls.Add(Me.StatusMain)
        Me.Controls.Add(Me.MenuMain)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuMain
        Me.Name = "MultiPassWordForm"
        Me.Text = "MultiPassWord"
        Me.ToolMPWimage.ResumeLayout(False)
        Me.ToolMPWimage.PerformLayout()
        Me.ToolMPWnote.ResumeLayout(False)
        Me.ToolMPWnote.PerformLayout()
        Me.TabMPWweb.ResumeLayout(False)
        Me.TabMPWweb.PerformLayout()
        Me.TabMPWhelp.ResumeLayout(False)
        Me.TabMPWhelp.PerformLayout()
        Me.TabMPWimage.ResumeLayout(False)
        Me.TabMPWimage.PerformLayout()
        Me.TabMPWnotes.ResumeLayout(False)
        Me.TabMPWnotes.PerformLayout()
        Me.ToolTabMPW.ResumeLayout(False)
        Me.ToolTabMPW.PerformLayout()
        Me.TabMPW.ResumeLayout(False)
        Me.PanelMPWinfo.ResumeLayout(False)
        Me.PanelMPWinfo.PerformLayout()
        Me.ToolMPWdata.ResumeLayout(False)
        Me.ToolMPWdata.PerformLayout()
        Me.SplitPWD.Panel1.ResumeLayout(False)
        Me.SplitPWD.Panel2.ResumeLayout(False)
        Me.SplitPWD.ResumeLayout(False)
        Me.SplitPWD.PerformLayout()
        Me.PanelTrashCommand.ResumeLayout(False)
        Me.PanelTrashCommand.PerformLayout()
        Me.ToolDefaultCategory.ResumeLayout(False)
        Me.ToolDefaultCategory.PerformLayout()
        Me.TabControlOptionPhone.ResumeLayout(False)
        Me.TabControlOptionPhone.PerformLayout()
        Me.TabControlOptionBackup.ResumeLayout(False)
        Me.TabControlOptionBackup.PerformLayout()
        Me.TabControlOptionDisplay.ResumeLayout(False)
        Me.TabControlOptionDisplay.PerformLayout()
        Me.TabControlOptionDatabase.ResumeLayout(False)
        Me.TabControlOptionDatabase.PerformLayout()
        Me.TabControlOptionPassword.ResumeLayout(False)
        Me.TabControlOptionPassword.PerformLayout()
        Me.PanelOptionCommand.ResumeLayout(False)
        Me.PanelOptionCommand.PerformLayout()
        Me.TabControlOption.ResumeLayout(False)
        Me.PanelPropertyCommand.ResumeLayout(False)
        Me.PanelPropertyCommand.PerformLayout()
        Me.PanelPropertyInformation.ResumeLayout(False)
        Me.PanelPropertyInformation.PerformLayout()
        Me.ToolPropertyNote.ResumeLayout(False)
        Me.ToolPropertyNote.PerformLayout()
        Me.PanelInfoCommand.ResumeLayout(False)
        Me.PanelInfoCommand.PerformLayout()
        Me.PanelInfo.ResumeLayout(False)
        Me.PanelInfo.PerformLayout()
        Me.PanelAboutHeader.ResumeLayout(False)
        Me.PanelAboutHeader.PerformLayout()
        Me.SplitAbout.Panel1.ResumeLayout(False)
        Me.SplitAbout.Panel2.ResumeLayout(False)
        Me.SplitAbout.ResumeLayout(False)
        Me.SplitAbout.PerformLayout()
        Me.TabPageMPW.ResumeLayout(False)
        Me.TabPageMPW.PerformLayout()
        Me.TabPageTrash.ResumeLayout(False)
        Me.TabPageTrash.PerformLayout()
        Me.TabPageOption.ResumeLayout(False)
        Me.TabPageOption.PerformLayout()
        Me.TabPageStat.ResumeLayout(False)
        Me.TabPageStat.PerformLayout()
        Me.TabPageProperty.ResumeLayout(False)
        Me.TabPageProperty.PerformLayout()
        Me.TabPageInfo.ResumeLayout(False)
        Me.TabPageInfo.PerformLayout()
        Me.TabPageAbout.ResumeLayout(False)
        Me.TabPageAbout.PerformLayout()
        Me.TabLessControlMain.ResumeLayout(False)
        Me.ToolDataView.ResumeLayout(False)
        Me.ToolDataView.PerformLayout()
        Me.SplitMainForm.Panel1.ResumeLayout(False)
        Me.SplitMainForm.Panel2.ResumeLayout(False)
        Me.SplitMainForm.ResumeLayout(False)
        Me.SplitMainForm.PerformLayout()
        Me.StatusMain.ResumeLayout(False)
        Me.StatusMain.PerformLayout()
        Me.ToolMain.ResumeLayout(False)
        Me.ToolMain.PerformLayout()
        Me.MenuMain.ResumeLayout(False)
        Me.MenuMain.PerformLayout()
        Me.ContextMenuTray.ResumeLayout(False)
        Me.ContextMenuFolder.ResumeLayout(False)
        Me.ContextMenuEdit.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
