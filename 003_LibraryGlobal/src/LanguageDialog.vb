Imports System.ComponentModel
Imports System.Resources
Imports LibraryGlobal.LanguageMgnt

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class LanguageDialog
    Inherits System.Windows.Forms.Form

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents ColIdClass As DataGridViewTextBoxColumn
    Friend WithEvents ColMessageClass As DataGridViewTextBoxColumn
    Friend WithEvents ColIdWindow As DataGridViewTextBoxColumn
    Friend WithEvents ColMessageWindow As DataGridViewTextBoxColumn
    Friend WithEvents ButtonExportControlJSON As ToolStripMenuItem
    Friend WithEvents ButtonExportMessageJSON As ToolStripMenuItem
    Friend WithEvents ButtonExportApplicationJSON As ToolStripMenuItem
    Friend WithEvents ButtonExportClassJSON As ToolStripMenuItem
    Friend WithEvents ButtonExportControlPeaZip As ToolStripMenuItem
    Friend WithEvents ButtonExportControlSeparator1 As ToolStripSeparator
    Friend WithEvents ColIdControl As DataGridViewTextBoxColumn
    Friend WithEvents ColLabelControl As DataGridViewTextBoxColumn
    Friend WithEvents ColTipControl As DataGridViewTextBoxColumn
    Friend WithEvents ButtonGoogleTranslateApplication As ToolStripSplitButton
    Friend WithEvents ButtonGoogleTranslateAllApplication As ToolStripMenuItem
    Friend WithEvents ButtonGoogleConfigurationCountry As ToolStripSplitButton
    Friend WithEvents ButtonGoogleConfigurationCountrySource As ToolStripMenuItem
    Friend WithEvents ButtonGoogleConfigurationCountryDestination As ToolStripMenuItem
    Friend WithEvents ButtonGoogleTranslateMessage As ToolStripSplitButton
    Friend WithEvents ButtonGoogleTranslateAllMessage As ToolStripMenuItem
    Friend WithEvents ButtonGoogleTranslateControl As ToolStripSplitButton
    Friend WithEvents ButtonGoogleTranslateAllControl As ToolStripMenuItem
    Friend WithEvents ButtonGoogleTranslateClass As ToolStripSplitButton
    Friend WithEvents ButtonGoogleTranslateAllClass As ToolStripMenuItem

    ' Informations
    Private Const InfoLabel As String = NameOf(LanguageDialog)

    ' Log started

    ' The language database (contained the language managment)

    ' Check read only row in datagrid

    ' Remove first row empty

    ' Initial the language has changed

    ' Initial the DataGrid application modified

    ' Initial the DataGrid Window modified by user

    ' Initial the DataGrid Class modified by user

    ' The search value

End Class
