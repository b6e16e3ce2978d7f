' Declares the main window's fixed names and its controls. The text constants cover the password
' file extensions, table names, icon keys, XML element names and relative web page paths. The
' WithEvents fields hold the menus, toolbars, tree view, note box and option tabs. Because the
' class carries the DesignerGenerated attribute, Visual Studio treats it as designer-managed form
' code.
Imports System.Resources
Imports System.Threading
Imports System.IO
Imports System.Xml
Imports System.Data.SQLite
Imports System.Environment
Imports System.Windows.Forms
Imports System.ComponentModel
Imports MultiPassWord.TreeViewMPW
Imports ControlTabLess
Imports LibraryTool
Imports LibraryTool.ToolWeb
Imports LibraryTool.ToolExpertXml
Imports LibraryTool.CryptographyTripleDES
Imports LibraryTool.ToolSystem
Imports LibraryTool.ToolString
Imports LibraryTool.ToolFile
Imports LibraryTool.ToolDateTime
Imports LibraryTool.SQLiteTable

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MultiPassWordForm
    Inherits Form

#Region "Declaration"

    '-----------------------------------------------------------------------------------------------------------------
    '--Global components
    '-----------------------------------------------------------------------------------------------------------------
#Region "Globals"
    ' Information raising
    Private Const InfoLabel As String = "MultiPassWord"

    ' Title raising
    Private Const TitleLabel As String = "MultiPassWord"

    ' Trace activities
#End Region

    '-----------------------------------------------------------------------------------------------------------------
    '--Encrypt decrypt
    '-----------------------------------------------------------------------------------------------------------------
#Region "Encrypt & Decrypt"
    ' Password file extension
    Private Const cPwd As String = "pwd"
    ''' <summary>
    ''' Each extension comes in a bare and a dotted form. The dotted one is the bare one with a
    ''' leading period, so pwd becomes .pwd. Change both together or they stop matching.
    ''' </summary>
    Private Const cPwdExt As String = ".pwd"
    ''' <summary>
    ''' Same bare and dotted pairing as above: pass becomes .pass.
    ''' </summary>
    Private Const cPas As String = "pass"
    Private Const cPasExt As String = ".pass"

    ' Crypt key constant

    ' Default database file name without extension

#End Region

    '-----------------------------------------------------------------------------------------------------------------
    '--Data treeview structure
    '-----------------------------------------------------------------------------------------------------------------
#Region "Treeview MPW"
    ' Default resource file directory

    '--Structure of database table :

    ' Information table
    Private Const gGroupMPWName As String = "ListGroupMPW"

    ' Category custom +images
    Private Const gGroupCustomName As String = "ListGroupCustom"

    ' Global image 
    Private Const gGroupLinkName As String = "ListGroupLink"

    '--Files icons resource :

    ' Icons
    Private Const cIcoInfo As String = "Info"
    ''' <summary>
    ''' Icon constants are plain text names, not images, so renaming a value changes the name being
    ''' matched rather than any picture.
    ''' </summary>
    Private Const cIcoStat As String = "Stat"
    Private Const cIcoOption As String = "Option"
    Private Const cIcoTrash As String = "Trash"

    ''' <summary>
    ''' Folder and Main stand apart from the Info, Stat, Option and Trash group above.
    ''' </summary>
    Private Const cIcoFolder As String = "Folder"
    Private Const cIcoMain As String = "Main"

    ' Resource icons without password
    Private Const cIcoNoPasswd As String = "NoPassword"

    ' Resource icons with password
    Private Const cIcoPasswd As String = "Password"

    ' Dll associate with data file
    Private Const cIcoLogin As String = "Login"
    ''' <summary>
    ''' Some icon names equal XML names below. For example, cIcoLogin and XmlLogin are both "Login",
    ''' and cIcoPhoto and XmlPhoto are both "Photo". Editing one does not change the other.
    ''' </summary>
    Private Const cIcoKey As String = "Key"
    Private Const cIcoDate As String = "Date"
    Private Const cIcoWeb As String = "Web"
    Private Const cIcoDial As String = "Dial"
    Private Const cIcoColor As String = "Color"
    Private Const cIcoCustom As String = "Custom"
    Private Const cIcoRadio As String = "Radio"
    Private Const cIcoNote As String = "Note"
    Private Const cIcoQuote As String = "Quote"
    Private Const cIcoPhoto As String = "Photo"
    ''' <summary>
    ''' "Not" is a name like the others, not a logical operator.
    ''' </summary>
    Private Const cIcoNot As String = "Not"

    ' Manage separate treeview

    ' ithe password is modified 

    ' Only load one time

    ' Stop the xml update list

    Private Const XmlLogin As String = "Login"
    ''' <summary>
    ''' XmlPasswd holds "Password", the same text as cIcoPasswd, though they are separate constants.
    ''' </summary>
    Private Const XmlPasswd As String = "Password"
    Private Const XmlNotes As String = "Notes"
    Private Const XmlPhoto As String = "Photo"
    Private Const XmlPasswordList As String = "PasswordList"

#End Region

#Region "WebProgram"
    ' Web info
    Private Const cWebProgramSite As String = "/MultiPassWord/"
    ''' <summary>
    ''' Page names are relative to cWebProgramSite. The part after # names an anchor inside the
    ''' page, so index.html#operation opens index.html at its operation section.
    ''' </summary>
    Private Const cWebProgramInfo As String = "index.html#operation"
    Private Const cWebProgramHelp As String = "edit.html"
    Private Const cWebProgramRelease As String = "release.html"
    Private Const cWebProgramHistory As String = "version.html#version"
    Private Const cWebProgramPrice As String = "version.html#donate"
    Private Const cWebProgramCopyright As String = "copyright.html"
    Private Const cWebProgramAdvert As String = "pub.html"

    ' Web info english
    Private Const cWebProgramInfoEN As String = "index-EN.html#operation"
    ''' <summary>
    ''' English pages add -EN before .html. History is the one that changes its anchor too: #version
    ''' becomes #download.
    ''' </summary>
    Private Const cWebProgramHelpEN As String = "index-EN.html"
    Private Const cWebProgramHistoryEN As String = "version-EN.html#download"
    Private Const cWebProgramPriceEN As String = "version-EN.html#donate"
    Private Const cWebProgramCopyrightEN As String = "copyright-EN.html"
    Private Const cWebProgramAdvertEN As String = "pub-EN.html"

#End Region

    ''' <summary>
    ''' This ListViewItem field is Nothing until something assigns it, so code that reads it must
    ''' handle Nothing.
    ''' </summary>
    Private currentItemEasy As ListViewItem

#End Region

    ''' <summary>
    ''' It is typed as the IContainer interface, so any container implementation can be assigned to
    ''' it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls with Handles clauses. Assigning a new
    ''' object to one of these fields moves those handlers onto the new object.
    ''' </summary>
    Friend WithEvents StatusMain As StatusStrip
    Friend WithEvents ToolTipLanguage As ToolTip
    Friend WithEvents ToolMain As ToolStrip
    Friend WithEvents MenuMain As MenuStrip
    ''' <summary>
    ''' The File menu items and the ToolMain buttons below declare parallel New, Open, Close, Save
    ''' and Exit entries.
    ''' </summary>
    Friend WithEvents FileMenuItem As ToolStripMenuItem
    Friend WithEvents FileMenuItemNew As ToolStripMenuItem
    Friend WithEvents FileMenuItemOpen As ToolStripMenuItem
    Friend WithEvents FileMenuItemClose As ToolStripMenuItem
    ''' <summary>
    ''' Separators only divide items visually and raise no commands of their own.
    ''' </summary>
    Friend WithEvents FileMenuItemSep1 As ToolStripSeparator
    Friend WithEvents FileMenuItemSave As ToolStripMenuItem
    Friend WithEvents FileMenuItemSaveUnder As ToolStripMenuItem
    Friend WithEvents FileMenuItemSep2 As ToolStripSeparator
    Friend WithEvents FileMenuItemExit As ToolStripMenuItem
    Friend WithEvents HelpMenuItem As ToolStripMenuItem
    Friend WithEvents HelpMenuItemInternet As ToolStripMenuItem
    Friend WithEvents HelpMenuItemInternetVersion As ToolStripMenuItem
    Friend WithEvents HelpMenuItemInternetWeb As ToolStripMenuItem
    Friend WithEvents HelpMenuItemAbout As ToolStripMenuItem
    ''' <summary>
    ''' A SplitContainer has two panels that share the window along one movable splitter.
    ''' </summary>
    Friend WithEvents SplitMainForm As SplitContainer
    Friend WithEvents TreeViewData As TreeView
    Friend WithEvents ToolDataView As ToolStrip
    Friend WithEvents ToolMainExit As ToolStripButton
    Friend WithEvents ToolMainSeparator1 As ToolStripSeparator
    Friend WithEvents ToolMainNew As ToolStripButton
    Friend WithEvents ToolMainOpen As ToolStripButton
    Friend WithEvents ToolMainClose As ToolStripButton
    Friend WithEvents ToolMainSeparator2 As ToolStripSeparator
    Friend WithEvents ToolMainSave As ToolStripButton
    Friend WithEvents ToolDataViewSeparator1 As ToolStripSeparator
    Friend WithEvents ToolDataViewSeparator2 As ToolStripSeparator
    Friend WithEvents ToolDataViewSearch As ToolStripButton
    Friend WithEvents ToolDataViewSeparator3 As ToolStripSeparator
    Friend WithEvents ToolDataViewCategoryImport As ToolStripButton
    ''' <summary>
    ''' This text box sits alongside ToolPropertyNote, whose File, Date and Hour buttons are
    ''' declared next.
    ''' </summary>
    Friend WithEvents TextPropertyNote As TextBox
    Friend WithEvents ToolPropertyNote As ToolStrip
    Friend WithEvents ToolNotePropertyFile As ToolStripButton
    Friend WithEvents ToolNotePropertyDate As ToolStripButton
    Friend WithEvents ToolNotePropertyHour As ToolStripButton
    ''' <summary>
    ''' The option tabs split into a Password page and a Database page. The four check boxes that
    ''' follow each hold a True or False Checked value.
    ''' </summary>
    Friend WithEvents TabControlOption As TabControl
    Friend WithEvents TabControlOptionPassword As TabPage
    Friend WithEvents TabControlOptionDatabase As TabPage
    Friend WithEvents CheckBoxOptionPasswordInit As CheckBox
    Friend WithEvents CheckBoxOptionPasswordHide As CheckBox
    Friend WithEvents CheckBoxOptionEmptyCategory As CheckBox
    Friend WithEvents CheckBoxDatabaseAutosave As CheckBox

End Class
