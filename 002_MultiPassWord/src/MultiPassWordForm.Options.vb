' Keeps the form's option controls and the option node of the data tree in step, in both
' directions. AddOptionValuesInTree rebuilds the node's children from the controls and applies
' font, colour and plus/minus settings to the views. It also writes backup and phone settings to
' the preferences and to the language, prefs and log objects, then saves the database.
' SetOptionValuesFromTree goes the other way: it resets the controls to defaults, then either
' writes those defaults into an empty option node or restores each control from a child node,
' chosen by the node's image key. Each child's text is a control's Name and its Tag holds the
' value, so control names must stay stable for saved options to load back.
Imports System.Runtime.InteropServices
Imports System.Net.Sockets
Imports System.IO
Imports LibraryGlobal

Partial Public Class MultiPassWordForm
    Inherits System.Windows.Forms.Form

#Region "Option"
    ''' <summary>
    ''' Returns True only when the option node is found and rebuilt; a failed database save is
    ''' logged but still returns True. The Finally block calls EnableCategoryOptionGUI even when an
    ''' exception ends the rebuild early.
    ''' </summary>
    Private Function AddOptionValuesInTree() As Boolean
        Dim success As Boolean = False

        Try

            Dim optionNode As TreeNode
            optionNode = SelectRightNode(cIcoOption)

            If optionNode IsNot Nothing Then
                Dim subNode As TreeNode = Nothing

                ' Children are removed first, so the node reflects only the current state. An
                ' unchecked box is stored as a missing node, which is why the loader clears every
                ' checkbox before applying nodes.
                TreeMgnt.DeleteChildrenTreeNode(optionNode)

                If CheckBoxOptionPasswordHide.Checked Then
                    ' The node text is the control's Name, which SetOptionValuesFromTree later
                    ' finds with Controls.ContainsKey; renaming the control stops old trees from
                    ' restoring this option.
                    TreeMgnt.AddTreeNode(CheckBoxOptionPasswordHide.Name.ToString, optionNode, cIcoCustom)
                End If
                If CheckBoxOptionPasswordTipHide.Checked Then
                    TreeMgnt.AddTreeNode(CheckBoxOptionPasswordTipHide.Name.ToString, optionNode, cIcoCustom)
                End If
                If CheckBoxOptionPasswordInit.Checked Then
                    TreeMgnt.AddTreeNode(CheckBoxOptionPasswordInit.Name.ToString, optionNode, cIcoCustom)
                End If
                If CheckBoxOptionPasswordInitCategory.Checked Then
                    TreeMgnt.AddTreeNode(CheckBoxOptionPasswordInitCategory.Name.ToString, optionNode, cIcoCustom)
                End If
                If CheckBoxOptionEmptyCategory.Checked Then
                    TreeMgnt.AddTreeNode(CheckBoxOptionEmptyCategory.Name.ToString, optionNode, cIcoCustom)
                End If
                If CheckBoxOptionConfirmDelete.Checked Then
                    TreeMgnt.AddTreeNode(CheckBoxOptionConfirmDelete.Name.ToString, optionNode, cIcoCustom)
                End If

                ' Default categories are stored under one "FolderCustom" child whose children are
                ' the item texts. The loader matches this child by its image key, so the label
                ' text used as its name may change freely.
                If ListDefaultCategory.Items.Count > 0 Then
                    subNode = TreeMgnt.AddTreeNode(ToolDefaultCategoryLabel.Text, optionNode, "FolderCustom")
                    If subNode IsNot Nothing Then
                        For Each item As ListViewItem In ListDefaultCategory.Items
                            TreeMgnt.AddTreeNode(item.Text, subNode, cIcoCustom)
                        Next
                    End If
                End If

                If CheckBoxDatabaseAutosave.Checked Then
                    TreeMgnt.AddTreeNode(CheckBoxDatabaseAutosave.Name.ToString, optionNode, cIcoCustom)
                End If
                If CheckBoxDatabaseAutoClose.Checked Then
                    TreeMgnt.AddTreeNode(CheckBoxDatabaseAutoClose.Name.ToString, optionNode, cIcoCustom)

                    ' The duration node exists only while auto close is checked, so otherwise the
                    ' loader keeps the default of 6 set in InitOptionsValue. Its Tag is read back
                    ' into a TrackBar value.
                    subNode = TreeMgnt.AddTreeNode(OptionDurationAutoClose.Name.ToString, optionNode, cIcoInfo)
                    If subNode IsNot Nothing Then
                        subNode.Tag = OptionDurationAutoClose.Value
                    End If

                    ' This node sits inside the auto-close branch, so with auto close off the
                    ' sound option is not stored and loads back unchecked.
                    If CheckBoxDatabaseAutoCloseSound.Checked Then
                        TreeMgnt.AddTreeNode(CheckBoxDatabaseAutoCloseSound.Name.ToString, optionNode, cIcoCustom)
                    End If
                End If

                If CheckBoxDatabaseBackcolor.Checked Then
                    logIt("Set tree backcolor with stored color.", False)
                    TreeMgnt.AddTreeNode(CheckBoxDatabaseBackcolor.Name.ToString, optionNode, cIcoCustom)
                    ' The colour is stored as an ARGB integer in text form, for example opaque
                    ' white becomes "-1". The loader turns it back with CInt and Color.FromArgb.
                    subNode = TreeMgnt.AddTreeNode(BackcolorDatabaseView.Name.ToString, optionNode, cIcoColor)
                    If subNode IsNot Nothing Then
                        TreeViewData.BackColor = BackcolorDatabaseView.BackColor
                        subNode.Tag = BackcolorDatabaseView.BackColor.ToArgb.ToString

                        ListViewEasyPassword.BackColor = TreeViewData.BackColor
                    End If
                Else
                    logIt("Set tree backcolor with default Window frame color.", False)
                    ' Without a stored colour, both views return to the system Window colour; no
                    ' colour node is written, so the loader leaves the colour picker at the tree's
                    ' current colour.
                    TreeViewData.BackColor = System.Drawing.Color.FromName("Window")
                    ListViewEasyPassword.BackColor = TreeViewData.BackColor
                End If

                If CheckBoxDatabasePlusMinor.Checked Then
                    TreeMgnt.AddTreeNode(CheckBoxDatabasePlusMinor.Name.ToString, optionNode, cIcoCustom)
                End If
                ' Applied whether or not the box is checked, unlike the node, which exists only
                ' when it is checked.
                TreeViewData.ShowPlusMinus = CheckBoxDatabasePlusMinor.Checked

                If CheckBoxDatabaseMinimizeCopy.Checked Then
                    TreeMgnt.AddTreeNode(CheckBoxDatabaseMinimizeCopy.Name.ToString, optionNode, cIcoCustom)
                End If

                ' Font sizes in points are 9 for small, 11 for medium and 14 for large. Large is
                ' the fallback whenever neither small nor medium is checked.
                If RadioDatabaseFontSmall.Checked Then
                    logIt("Set tree small font.", False)
                    subNode = TreeMgnt.AddTreeNode(RadioDatabaseFontSmall.Name.ToString, optionNode, cIcoRadio)
                    If subNode IsNot Nothing Then
                        subNode.Tag = 9
                        TreeViewData.Font = New Font(TreeViewData.Font.Name, CInt(subNode.Tag))
                    End If
                ElseIf RadioDatabaseFontMedium.Checked Then
                    logIt("Set tree medium font.", False)
                    subNode = TreeMgnt.AddTreeNode(RadioDatabaseFontMedium.Name.ToString, optionNode, cIcoRadio)
                    If subNode IsNot Nothing Then
                        subNode.Tag = 11
                        TreeViewData.Font = New Font(TreeViewData.Font.Name, CInt(subNode.Tag))
                    End If
                Else
                    logIt("Set tree large font.", False)
                    subNode = TreeMgnt.AddTreeNode(RadioDatabaseFontLarge.Name.ToString, optionNode, cIcoRadio)
                    If subNode IsNot Nothing Then
                        subNode.Tag = 14
                        TreeViewData.Font = New Font(TreeViewData.Font.Name, CInt(subNode.Tag))
                    End If
                End If

                ' Both lists follow the tree font, so all three views share one size.
                ListMPWdata.Font = TreeViewData.Font
                ListViewEasyPassword.Font = TreeViewData.Font

                If CheckBoxDatabaseConfigurationBackup.Checked Then
                    TreeMgnt.AddTreeNode(CheckBoxDatabaseConfigurationBackup.Name.ToString, optionNode, cIcoCustom)
                End If
                ' The backup-before-saving flag goes to the app preferences, the language object
                ' and the "Backup" preference section. The language object's copy is set again in
                ' the block further down.
                If theAppPrefs IsNot Nothing Then
                    theAppPrefs.backupBeforeSaving = CheckBoxDatabaseConfigurationBackup.Checked
                End If
                If currentLanguage IsNot Nothing Then
                    currentLanguage.backupBeforeSaving = CheckBoxDatabaseConfigurationBackup.Checked
                End If
                SetPreferences("Backup", CheckBoxDatabaseConfigurationBackup.Checked, "Backup")
                If CheckBoxDatabaseAutoBackup.Checked Then
                    TreeMgnt.AddTreeNode(CheckBoxDatabaseAutoBackup.Name.ToString, optionNode, cIcoCustom)

                    ' The rotation count is stored in the tree only when auto backup is on, but it
                    ' is written to the "BackupMonthRotation" preference in every case.
                    subNode = TreeMgnt.AddTreeNode(OptionNumberAutoBackup.Name.ToString, optionNode, cIcoInfo)
                    If subNode IsNot Nothing Then
                        subNode.Tag = OptionNumberAutoBackup.Value
                    End If
                End If
                SetPreferences("BackupAuto", CheckBoxDatabaseAutoBackup.Checked, "Backup")
                SetPreferences("BackupMonthRotation", OptionNumberAutoBackup.Value, "Backup")

                If CheckBoxDatabaseAutoBackupMonth.Checked Then
                    TreeMgnt.AddTreeNode(CheckBoxDatabaseAutoBackupMonth.Name.ToString, optionNode, cIcoCustom)
                End If
                SetPreferences("BackupMonth", CheckBoxDatabaseAutoBackupMonth.Checked, "Backup")

                ' The backup folder node is always added, even for an empty path, and the same
                ' text is copied to the language, preference and log objects.
                subNode = TreeMgnt.AddTreeNode(DatabaseBackupFolderText.Name.ToString, optionNode, cIcoQuote)
                If subNode IsNot Nothing Then
                    subNode.Tag = DatabaseBackupFolderText.Text
                End If
                If currentLanguage IsNot Nothing Then
                    currentLanguage.backupFolderTarget = DatabaseBackupFolderText.Text
                End If
                If theAppPrefs IsNot Nothing Then
                    theAppPrefs.backupFolderTarget = DatabaseBackupFolderText.Text
                End If
                If theAppLogs IsNot Nothing Then
                    theAppLogs.backupFolderTarget = DatabaseBackupFolderText.Text
                End If
                SetPreferences("BackupFolder", DatabaseBackupFolderText.Text, "Backup")

                ' Recomputes the language object's backup settings. For example, with
                ' configuration backup checked and the count at 3, it gets backupBeforeSaving True
                ' and rotation 3; unchecked, it gets False and rotation 1. The same block ends
                ' SetOptionValuesFromTree, so both directions leave these fields consistent.
                If currentLanguage IsNot Nothing Then
                    currentLanguage.backupRotation = 1
                    currentLanguage.backupBeforeSaving = False
                    currentLanguage.backupFolderTarget = DatabaseBackupFolderText.Text

                    If CheckBoxDatabaseConfigurationBackup.Checked Then
                        currentLanguage.backupBeforeSaving = True
                        currentLanguage.backupRotation = OptionNumberAutoBackup.Value
                    End If
                    currentLanguage.backupMonth = False
                    If CheckBoxDatabaseAutoBackupMonth.Checked Then
                        currentLanguage.backupMonth = True
                    End If
                End If

                ' Dial options use their own image key, but the loader restores them like ordinary
                ' checkboxes. The two phone text nodes are always added, each carrying its text in
                ' Tag.
                If CheckSetSkype.Checked Then
                    TreeMgnt.AddTreeNode(CheckSetSkype.Name.ToString, optionNode, cIcoDial)
                End If
                If CheckSetSkypeApp.Checked Then
                    TreeMgnt.AddTreeNode(CheckSetSkypeApp.Name.ToString, optionNode, cIcoDial)
                End If
                If CheckSetPhoneProgram.Checked Then
                    TreeMgnt.AddTreeNode(CheckSetPhoneProgram.Name.ToString, optionNode, cIcoDial)
                End If
                subNode = TreeMgnt.AddTreeNode(TextPhoneProgram.Name.ToString, optionNode, cIcoQuote)
                If subNode IsNot Nothing Then
                    subNode.Tag = TextPhoneProgram.Text
                End If

                If CheckSetPhoneWeb.Checked Then
                    TreeMgnt.AddTreeNode(CheckSetPhoneWeb.Name.ToString, optionNode, cIcoDial)
                End If
                subNode = TreeMgnt.AddTreeNode(TextPhoneWeb.Name.ToString, optionNode, cIcoQuote)
                If subNode IsNot Nothing Then
                    subNode.Tag = TextPhoneWeb.Text
                End If

                ' Phone and Skype settings also go to the "Global" preference section under the
                ' same keys InitOptionsValue reads. Changing a key on only one side breaks the
                ' round trip.
                SetPreferences("SkypeCallMode", CheckSetSkype.Checked, "Global")
                SetPreferences("Phone", CheckSetPhoneProgram.Checked, "Global")
                SetPreferences("PhoneWeb", CheckSetPhoneWeb.Checked, "Global")
                SetPreferences("SkypeCallModeAccess", CheckSetSkypeApp.Checked, "Global")
                If Not CheckSetSkype.Checked Then
                    SetPreferences("SkypeCallModeAccess", CheckSetSkypeApp.Checked, "Global")
                End If
                SetPreferences("PhoneProgram", TextPhoneProgram.Text, "Global")
                SetPreferences("PhoneProgramWeb", TextPhoneWeb.Text, "Global")

                ' The OK button is disabled because the controls and the tree now match.
                ButtonOkOption.Enabled = False

                ' The tree is saved with the current key; failure only logs, since the options
                ' already live in the in-memory tree.
                If Not SaveDataBase(defaultDatabase, _theCryptKey) Then
                    logIt("Options are recorded in DataTree but not saved in File.", False)
                End If
                success = True
            End If

        Catch ex As Exception
            AddError("MultiPassWord- adding options values operation failed.|" & ex.Message)
        Finally
            EnableCategoryOptionGUI()
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Sets every option control to fixed defaults. It then reads the phone and Skype settings from
    ''' the "Global" preferences, passing each control's current value as the fallback. The backup
    ''' folder is emptied here, so CheckBackupDirectory later fills it with a fallback unless a tree
    ''' node restores it.
    ''' </summary>
    Private Sub InitOptionsValue()
        Try
            'init default value
            CheckBoxOptionPasswordHide.Checked = True
            CheckBoxOptionPasswordTipHide.Checked = True
            CheckBoxOptionPasswordInit.Checked = True
            CheckBoxOptionPasswordInitCategory.Checked = False
            CheckBoxOptionEmptyCategory.Checked = True
            CheckBoxOptionConfirmDelete.Checked = True

            CheckBoxDatabaseAutosave.Checked = True
            CheckBoxDatabaseAutoClose.Checked = True
            CheckBoxDatabaseAutoCloseSound.Checked = True
            OptionDurationAutoClose.Value = 6

            CheckBoxDatabaseBackcolor.Checked = False
            CheckBoxDatabasePlusMinor.Checked = False
            RadioDatabaseFontMedium.Checked = True
            CheckBoxDatabaseMinimizeCopy.Checked = False

            CheckBoxDatabaseConfigurationBackup.Checked = False
            CheckBoxDatabaseAutoBackup.Checked = True
            OptionNumberAutoBackup.Value = 3
            CheckBoxDatabaseAutoBackupMonth.Checked = True
            DatabaseBackupFolderText.Text = ""

            'load value
            CheckSetSkype.Checked = GetPreferences("SkypeCallMode", CheckSetSkype.Checked, "Global")
            CheckSetPhoneProgram.Checked = GetPreferences("Phone", CheckSetPhoneProgram.Checked, "Global")
            CheckSetPhoneWeb.Checked = GetPreferences("PhoneWeb", CheckSetPhoneWeb.Checked, "Global")
            CheckSetSkypeApp.Checked = GetPreferences("SkypeCallModeAccess", CheckSetSkypeApp.Checked, "Global")
            If Not CheckSetSkype.Checked Then
                CheckSetSkypeApp.Checked = GetPreferences("SkypeCallModeAccess", CheckSetSkypeApp.Checked, "Global")
            End If
            TextPhoneProgram.Text = GetPreferences("PhoneProgram", TextPhoneProgram.Text, "Global")
            TextPhoneWeb.Text = GetPreferences("PhoneProgramWeb", TextPhoneWeb.Text, "Global")
        Catch ex As Exception
            AddError("MultiPassWord- initializing database options values operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces an empty or missing backup folder with defaultMainDir followed by "Backup", using
    ''' plain concatenation, so it is a subfolder only if defaultMainDir ends with a path separator.
    ''' If that folder is missing too, it reports an error, turns off configuration backup and
    ''' clears the path. It never creates the directory.
    ''' </summary>
    Private Sub CheckBackupDirectory()
        Try
            ' Or evaluates both sides, but Directory.Exists returns False for an empty string
            ' rather than throwing.
            If (Len(DatabaseBackupFolderText.Text) <= 0) Or Not Directory.Exists(DatabaseBackupFolderText.Text) Then
                DatabaseBackupFolderText.Text = defaultMainDir & "Backup"
                logIt("Changing default backup directory to: " & DatabaseBackupFolderText.Text, False)
                If Not Directory.Exists(DatabaseBackupFolderText.Text) Then
                    AddError("Backup directory does not exist. Please select new one.|" & DatabaseBackupFolderText.Text)
                    CheckBoxDatabaseConfigurationBackup.Checked = False
                    DatabaseBackupFolderText.Text = ""
                End If
            End If

        Catch ex As Exception
            AddError("MultiPassWord- checking backup directory operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' When mainNode is Nothing, the option node is found with SelectRightNode. With
    ''' setFullOptionValues False, colour, fonts, radio options, the plus/minus flag and the backup
    ''' directory check are skipped, while checkboxes, track bars, texts and categories are still
    ''' restored. OptionsIsLoading stays True for the whole call and is reset in Finally.
    ''' </summary>
    Private Function SetOptionValuesFromTree(Optional mainNode As TreeNode = Nothing, Optional setFullOptionValues As Boolean = True) As Boolean
        Dim success As Boolean = False
        OptionsIsLoading = True
        Dim step1 As Integer = 0
        Dim optionNode As TreeNode = mainNode
        Dim optionFont As Font = Nothing

        Try
            ' Defaults come first, so any track bar, text or radio option missing from the tree
            ' keeps its default value.
            InitOptionsValue()

            ' The font is reset to 11 points and the colour picker takes the tree's current
            ' colour, so a tree without font or colour nodes shows these values.
            If setFullOptionValues Then
                BackcolorDatabaseView.BackColor = TreeViewData.BackColor
                optionFont = New Font(TreeViewData.Font.Name, 11)
                TreeViewData.Font = optionFont
                ListMPWdata.Font = optionFont
                ListViewEasyPassword.Font = optionFont
            End If

            If optionNode Is Nothing Then
                optionNode = SelectRightNode(cIcoOption)
            End If
            ' A node without the option image key leaves the tree untouched and returns False,
            ' although the controls have already been reset to defaults.
            If optionNode IsNot Nothing AndAlso optionNode.SelectedImageKey = cIcoOption Then
                ' An empty option node receives the defaults through AddOptionValuesInTree, which
                ' also saves the database.
                If optionNode.Nodes.Count <= 0 Then 'all option with default value or current value
                    step1 = 1
                    success = AddOptionValuesInTree()
                Else
                    step1 = 2
                    ' Only direct children of each tab page are searched, here and in the
                    ' ContainsKey lookups below, so a checkbox placed inside a container on a page
                    ' is neither cleared nor restored. The exact type-name test also skips classes
                    ' derived from CheckBox.
                    For Each page As TabPage In TabControlOption.TabPages
                        For Each ctrl As Control In page.Controls
                            Dim boxType As String = ctrl.GetType.ToString
                            If boxType = "System.Windows.Forms.CheckBox" Then
                                CType(ctrl, CheckBox).Checked = False
                            End If
                        Next
                    Next

                    For Each treenode As TreeNode In optionNode.Nodes
                        ' Dispatches on the node's image key: the node text names the control to
                        ' set, and the Tag carries the value for colour, radio, track bar and text
                        ' nodes.
                        Select Case treenode.SelectedImageKey
                            Case cIcoColor
                                If setFullOptionValues Then
                                    step1 = 3
                                    If treenode.Tag IsNot Nothing Then
                                        ' CInt parses the stored ARGB text, for example "-1"
                                        ' becomes opaque white.
                                        TreeViewData.BackColor = System.Drawing.Color.FromArgb(CInt(treenode.Tag))

                                        BackcolorDatabaseView.BackColor = TreeViewData.BackColor
                                        ListViewEasyPassword.BackColor = TreeViewData.BackColor
                                    End If
                                End If
                            Case cIcoCustom
                                step1 = 4
                                For Each page As TabPage In TabControlOption.TabPages
                                    ' The control found under the node's name is cast to CheckBox,
                                    ' so a custom node must name a checkbox.
                                    If page.Controls.ContainsKey(treenode.Text) Then
                                        CType(page.Controls(treenode.Text), CheckBox).Checked = True
                                    End If
                                Next
                                ' The plus/minus flag is rechecked after each custom node, so the
                                ' tree picks up the setting once its node is reached.
                                If setFullOptionValues And (TreeViewData.ShowPlusMinus <> CheckBoxDatabasePlusMinor.Checked) Then
                                    TreeViewData.ShowPlusMinus = CheckBoxDatabasePlusMinor.Checked
                                End If
                            Case cIcoRadio
                                If setFullOptionValues Then
                                    step1 = 5
                                    For Each page As TabPage In TabControlOption.TabPages
                                        If page.Controls.ContainsKey(treenode.Text) Then
                                            CType(page.Controls(treenode.Text), RadioButton).Checked = True
                                            ' Only radio names containing "Font" change fonts, and
                                            ' a missing Tag counts as 11. For example, a Tag of 14
                                            ' against an 11-point tree builds a 14-point font for
                                            ' all three views.
                                            If InStr(treenode.Text, "Font") > 0 Then
                                                If treenode.Tag Is Nothing Then
                                                    treenode.Tag = 11
                                                End If
                                                If CInt(treenode.Tag) <> TreeViewData.Font.Size Then
                                                    optionFont = New Font(TreeViewData.Font.Name, CInt(treenode.Tag))
                                                    TreeViewData.Font = optionFont
                                                    ListMPWdata.Font = optionFont
                                                    ListViewEasyPassword.Font = optionFont
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            Case cIcoInfo
                                step1 = 6
                                For Each page As TabPage In TabControlOption.TabPages
                                    If page.Controls.ContainsKey(treenode.Text) Then
                                        ' A value outside the TrackBar's Minimum and Maximum
                                        ' throws, which ends the loop in the handler with step1
                                        ' equal to 6.
                                        CType(page.Controls(treenode.Text), TrackBar).Value = CInt(treenode.Tag)
                                    End If
                                Next
                            Case cIcoQuote
                                step1 = 7
                                For Each page As TabPage In TabControlOption.TabPages
                                    If page.Controls.ContainsKey(treenode.Text) Then
                                        CType(page.Controls(treenode.Text), TextBox).Text = CStr(treenode.Tag)
                                    End If
                                Next
                            ' The category list is rebuilt from the subnode texts. Without this
                            ' node the list keeps its previous items, since InitOptionsValue does
                            ' not clear it.
                            Case "FolderCustom"
                                step1 = 8
                                ListDefaultCategory.Items.Clear()

                                For Each subnode As TreeNode In treenode.Nodes
                                    ListDefaultCategory.Items.Add(subnode.Text)
                                Next
                            Case cIcoDial
                                step1 = 9
                                For Each page As TabPage In TabControlOption.TabPages
                                    If page.Controls.ContainsKey(treenode.Text) Then
                                        CType(page.Controls(treenode.Text), CheckBox).Checked = True
                                    End If
                                Next
                        End Select
                    Next
                    ButtonOkOption.Enabled = False
                    success = True
                End If

                If setFullOptionValues Then 'no check db backup when reading database as all preferences are untied from database
                    CheckBackupDirectory()
                End If

                ' Runs even when setFullOptionValues is False, so the language object's backup
                ' settings always follow the restored controls.
                If currentLanguage IsNot Nothing Then
                    currentLanguage.backupRotation = 1
                    currentLanguage.backupBeforeSaving = False
                    currentLanguage.backupFolderTarget = DatabaseBackupFolderText.Text
                    If CheckBoxDatabaseConfigurationBackup.Checked Then
                        currentLanguage.backupBeforeSaving = True
                        currentLanguage.backupRotation = OptionNumberAutoBackup.Value
                    End If
                    currentLanguage.backupMonth = False
                    If CheckBoxDatabaseAutoBackupMonth.Checked Then
                        currentLanguage.backupMonth = True
                    End If
                End If
            End If
        Catch ex As Exception
            ' step1 names the last stage reached: 1 for an empty node, 2 while clearing
            ' checkboxes, and 3 to 9 for each node kind.
            AddError("MultiPassWord- setting option values operation failed: " & step1 & "|" & ex.Message)
        Finally
            ' Only the local reference is dropped; the font stays assigned to the three views and
            ' is not disposed.
            optionFont = Nothing
            OptionsIsLoading = False
        End Try

        Return success
    End Function
#End Region

End Class
