Partial Class MultiPassWordForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBoxDatabaseAutoBackupMonth As System.Windows.Forms.CheckBox
    Friend WithEvents TabControlOptionBackup As System.Windows.Forms.TabPage
    Friend WithEvents DatabaseBackupFolderLabel As System.Windows.Forms.Label
    Friend WithEvents DatabaseBackupFolderText As System.Windows.Forms.TextBox
    Friend WithEvents DatabaseBackupFolderButton As System.Windows.Forms.Button
    Friend WithEvents CheckBoxDatabaseConfigurationBackup As System.Windows.Forms.CheckBox
    Friend WithEvents LabelBeta As System.Windows.Forms.Label
    Friend WithEvents LabelTrashInformation As System.Windows.Forms.Label
    Friend WithEvents PictureBackupDirConfirm As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonStatusOptionSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonStatusBrowser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisplayMenuItemSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DisplayMenuItemLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisplayMenuItemListLanguage As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents LabelStatusInfo As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents ListViewStatistic As System.Windows.Forms.ListView
    Friend WithEvents CheckBoxOptionPasswordTipHide As System.Windows.Forms.CheckBox
    Friend WithEvents HeaderLabelHelp As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolDataViewCategoryDelete As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolDataViewAllCategoryDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolDataViewCategorySeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolDataViewCategoryExpandAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PicturePasswordStrength As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonStatusCheckRelease As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelNewRelease As System.Windows.Forms.Label
    Friend WithEvents HelpMenuItemSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonStatusClearClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolMPWduplicate As System.Windows.Forms.ToolStripButton
    Friend WithEvents CheckBoxOptionPasswordInitCategory As System.Windows.Forms.CheckBox
    Friend WithEvents CategoryMenuItemSort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxOptionConfirmDelete As System.Windows.Forms.CheckBox
    Friend WithEvents FileMenuItemMerge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenuItemSep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LabelPasswordFile As System.Windows.Forms.Label
    Friend WithEvents HelpMenuItemInternetSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpMenuItemInternetDonate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolMainSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolMainDonate As System.Windows.Forms.ToolStripButton
    Friend WithEvents DisplayMenuItemLanguageInit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisplayMenuItemSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TimerNewVersion As System.Windows.Forms.Timer
    Friend WithEvents ToolMPWexport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWimport As System.Windows.Forms.ToolStripButton
    Friend WithEvents DisplayMenuItemSimplyGUI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItemInternetKey As System.Windows.Forms.ToolStripMenuItem

End Class
