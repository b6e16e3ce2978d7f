Partial Class LanguageDialog
    Inherits Form

    Friend WithEvents ButtonExportMessageHTML As ToolStripMenuItem
    Friend WithEvents ButtonExportApplication As ToolStripSplitButton
    Friend WithEvents ButtonExportApplicationHTML As ToolStripMenuItem
    Friend WithEvents ButtonExportClass As ToolStripSplitButton
    Friend WithEvents ButtonExportClassHTML As ToolStripMenuItem
    Friend WithEvents ToolSeparatorApplication3 As ToolStripSeparator
    Friend WithEvents ButtonWRTranslateApplication As ToolStripButton
    Friend WithEvents ButtonImportControlHTML As ToolStripMenuItem
    Friend WithEvents ButtonWRTranslateMessage As ToolStripButton
    Friend WithEvents ToolSeparatorMesssage2 As ToolStripSeparator
    Friend WithEvents ButtonWRTranslateControl As ToolStripButton
    Friend WithEvents ToolSeparatorControl2 As ToolStripSeparator
    Friend WithEvents ButtonWRTranslateClass As ToolStripButton
    Friend WithEvents ToolSeparatorClass2 As ToolStripSeparator
    Friend WithEvents ButtonChangeWindow As ToolStripButton
    Friend WithEvents ButtonAddWindow As ToolStripButton
    Friend WithEvents ButtonChangeClass As ToolStripButton
    Friend WithEvents ButtonAddClass As ToolStripButton
    Friend WithEvents ButtonExportControlXSLT As ToolStripMenuItem
    Friend WithEvents ButtonRenameCountry As ToolStripButton
    Friend WithEvents ToolSeparatorLanguage1 As ToolStripSeparator
    Friend WithEvents ButtonSearchApplication As ToolStripSplitButton
    Friend WithEvents ButtonSearchReplaceApplication As ToolStripMenuItem
    Friend WithEvents ButtonSearchClass As ToolStripSplitButton
    Friend WithEvents ButtonSearchReplaceClass As ToolStripMenuItem
    Friend WithEvents ButtonSearchMessage As ToolStripSplitButton
    Friend WithEvents ButtonSearchReplaceMessage As ToolStripMenuItem
    Friend WithEvents ButtonSearchControl As ToolStripSplitButton
    Friend WithEvents ButtonSearchReplaceControl As ToolStripMenuItem
    Friend WithEvents ButtonSearchAdvanceApplication As ToolStripMenuItem
    Friend WithEvents ButtonSearchAdvanceMessage As ToolStripMenuItem
    Friend WithEvents ButtonSearchAdvanceControl As ToolStripMenuItem
    Friend WithEvents ButtonSearchAdvanceClass As ToolStripMenuItem
    Friend WithEvents ButtonExportApplicationRC As ToolStripMenuItem
    Friend WithEvents ButtonExportMessageRC As ToolStripMenuItem
    Friend WithEvents ButtonExportClassRC As ToolStripMenuItem
    Friend WithEvents ButtonExportControlINI As ToolStripMenuItem
    Friend WithEvents ButtonExportMessageINI As ToolStripMenuItem
    Friend WithEvents ButtonExportApplicationINI As ToolStripMenuItem
    Friend WithEvents ButtonExportClassINI As ToolStripMenuItem
    Friend WithEvents ButtonSearchReplaceControlID As ToolStripMenuItem
    Friend WithEvents ButtonImportControlSep As ToolStripSeparator
End Class
