Partial Class LanguageDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButtonImportControlOtherLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonImportMessage As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ButtonImportMessageOtherLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonImportClass As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ButtonImportClassOtherLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonImportApplication As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ButtonImportApplicationOtherLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolMessageLabelSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonImportWindowLanguage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolClassSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonImportClassLanguage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparatorMesssage3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolSeparatorControl3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonBingTranslateControl As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ButtonBingTranslateAllControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonBingTranslateMessage As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ButtonBingTranslateAllMessage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolSeparatorApplication4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolSeparatorClass3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonBingTranslateClass As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ButtonBingTranslateAllClass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonBingTranslateApplication As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ButtonBingTranslateAllApplication As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolSeparatorLanguage2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonBingConfigurationCountry As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ButtonBingConfigurationCountrySource As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonBingConfigurationCountryDestination As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonBingTranslateCountApplication As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonBingTranslateCountMessage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonBingTranslateCountClass As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonBingTranslateCountControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusMain As System.Windows.Forms.StatusStrip
    Friend WithEvents LabelStatusInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ButtonStatusError As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TimerStatusError As System.Windows.Forms.Timer
    Friend WithEvents ToolMessageLabelSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WindowNameLabelCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ClassNameLabelCount As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolClassSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonImportControlINI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonImportControlPHP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CountryList As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ButtonMergeDatabase As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolSeparatorLanguage3 As System.Windows.Forms.ToolStripSeparator
End Class
