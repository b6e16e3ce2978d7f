Partial Class MultiPassWordForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListViewEasyPassword As ListView
    Friend WithEvents HeaderEasyPasswordTitle As ColumnHeader
    Friend WithEvents LabelPasswordInfo As System.Windows.Forms.Label
    Friend WithEvents FileMenuItemProperties As ToolStripMenuItem
    Friend WithEvents FileMenuItemOptions As ToolStripMenuItem
    Friend WithEvents FileMenuItemSep0 As ToolStripSeparator
    Friend WithEvents ToolMPWmove As ToolStripButton
    Friend WithEvents PanelAboutHeader As Panel
    Friend WithEvents TabMPWweb As TabPage
    Friend WithEvents WebBrowserMPW As WebBrowser
    Friend WithEvents ToolTabMPWbuttonWeb As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolDataViewCategoryExport As ToolStripSplitButton
    Friend WithEvents ToolDataViewCategoryExportSQLite As ToolStripMenuItem
    Friend WithEvents ToolMainTray As ToolStripButton
    Friend WithEvents FileMenuItemTray As ToolStripMenuItem
    Friend WithEvents NotifyIconMPW As NotifyIcon
    Friend WithEvents ContextMenuTray As ContextMenuStrip
    Friend WithEvents MenuTrayOpen As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents MenuTrayHelp As ToolStripMenuItem
    Friend WithEvents MenuTrayAbout As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents MenuTrayExit As ToolStripMenuItem
    Friend WithEvents ButtonStatusIconTray As ToolStripMenuItem
    Friend WithEvents MenuTrayMPW As ToolStripMenuItem
    Friend WithEvents ToolDataViewCategoryExportCSV As ToolStripMenuItem
    Friend WithEvents ToolMainAdvert As ToolStripButton
    Friend WithEvents ButtonStatusLoadWeb As ToolStripMenuItem
    Friend WithEvents TabControlOptionPhone As TabPage
    Friend WithEvents TextPhoneWeb As TextBox
    Friend WithEvents CheckSetPhoneWeb As CheckBox
    Friend WithEvents CheckSetSkype As CheckBox
    Friend WithEvents CheckSetSkypeApp As CheckBox
    Friend WithEvents CheckSetPhoneProgram As CheckBox
    Friend WithEvents TextPhoneProgram As TextBox
    Friend WithEvents ButtonSelectPhoneProgram As Button
    Friend WithEvents PanelInfoCommand As Panel
    Friend WithEvents MenuFolderSeparator3 As ToolStripSeparator
    Friend WithEvents MenuFolderCategory As ToolStripMenuItem

    Private Enum MergeOption As Integer
        ReplacePassword = 0
        EmptyField = 1
        AddAll = 2
    End Enum
End Class
