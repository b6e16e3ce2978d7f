Partial Class MultiPassWordForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBoxDatabaseAutoClose As System.Windows.Forms.CheckBox
    Friend WithEvents ListDefaultCategory As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeaderLabel As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolDefaultCategory As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolDefaultCategoryLabel As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolDefaultCategoryAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolDefaultCategoryChange As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolDefaultCategoryDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolPropertyLabelNote As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CategoryMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CategoryMenuItemNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CategoryMenuItemChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CategoryMenuItemSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CategoryMenuItemSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CategoryMenuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CategoryMenuItemSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CategoryMenuItemEndPassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CategoryMenuItemSep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CategoryMenuItemImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CategoryMenuItemExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextMPWnote As System.Windows.Forms.TextBox
    Friend WithEvents ListMPWdata As System.Windows.Forms.ListView
    Friend WithEvents Information As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolMPWdata As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolMPWdataCopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWnote As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolMPWnoteFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWnoteDate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWnoteHour As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWdataChange As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWseparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolMPWdataLabelLink As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolMPWdataOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWseparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolMPWdataLabelCustom As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolMPWdataCustomAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWdataCustomChange As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWdataCustomDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWseparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolMPWnew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWchange As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWdelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolMPWdataLabelData As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ImageListTree As System.Windows.Forms.ImageList
    Friend WithEvents TabLessControlMain As ControlTabLess.TabLessControl
    Friend WithEvents TabPageProperty As System.Windows.Forms.TabPage

End Class
