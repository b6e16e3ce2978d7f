' Drives the main window's enabled and visible states for the category tree, the selected entry's
' data list and the simple-versus-full layout, and builds a password entry as a subtree under a
' category. MainGUIenableTree sets the category tools from the selected tree node and then
' delegates to MainGUIenablePWD, which sets the entry and field tools from the selected tree node
' and the selected data row. SimplifyGUI switches the layout, forces some options on in simple
' mode and always ends by calling MainGUIenableTree. AddPWD reads the seven fixed rows of
' ListMPWdata, the custom rows, the note and the picture, and writes them as child nodes of a new
' or reused entry node. It then sorts, optionally saves and resets the fields through InitPWD, and
' reselects the node.
Imports System.Data.SQLite
Imports System.Environment
Imports System.IO
Imports LibraryGlobal
Imports LibraryGlobal.ButtonTabLessMgnt
Imports LibraryGlobal.CheckBoxTabLessMgnt
Imports LibraryGlobal.ConfigurationMgnt
Imports LibraryGlobal.ControlMsg
Imports LibraryGlobal.ControlMsg.msgSeverityEnum
Imports LibraryGlobal.CryptoMgnt
Imports LibraryGlobal.Common
Imports LibraryGlobal.CsvMgnt
Imports LibraryGlobal.DeviceMgnt
Imports LibraryGlobal.EncodingMgnt
Imports LibraryGlobal.EncodingMgnt.Format
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.ListViewColumnSorter
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.StatusMgnt
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Math
Imports LibraryGlobal.EncodingMgnt.MethodEncoding

Partial Public Class MultiPassWordForm
    Inherits System.Windows.Forms.Form

#Region "GUI management"

    ' enable/disable Tree - return: true if done
    Private Function MainGUIenableTree(Optional ByVal simplifyIt As Boolean = False) As Boolean
        ' Returns False unless the delegated password-field pass reports success at the end of the
        ' Try block.
        MainGUIenableTree = False
        Try
            ' Every category tool starts disabled, so an empty tree or no selection leaves them
            ' all off; the branches below only switch tools back on.
            ToolDataViewCategoryNew.Enabled = False
            ToolDataViewCategoryChange.Enabled = False
            ToolDataViewCategoryDelete.Enabled = False
            ToolDataViewSearch.Enabled = False
            ToolDataViewEndDate.Enabled = False
            ToolDataViewCategoryImport.Enabled = False
            ToolDataViewCategoryExport.Enabled = False

            ' TREE Category

            If TreeViewData.Nodes.Count > 0 Then

                ' data fields for Tree array item selected
                If TreeViewData.SelectedNode IsNot Nothing Then

                    ' Search, end-date, import and export apply to any selected node, but the Case
                    ' Else branch can switch them off again for non-category nodes or in simple
                    ' mode.
                    ToolDataViewSearch.Enabled = True
                    ToolDataViewEndDate.Enabled = True
                    ToolDataViewCategoryImport.Enabled = True
                    ToolDataViewCategoryExport.Enabled = True

                    ' CATEGORY
                    Select Case TreeViewData.SelectedNode.ImageKey
                        ' A node shown with the main icon is a top-level category container, so
                        ' only New applies to it, and only in the full layout.
                        Case cIcoMain

                            ' main categories but not result tree in simply GUI mode
                            If Not DisplayMenuItemSimplyGUI.Checked Then
                                ToolDataViewCategoryNew.Enabled = True
                            End If

                        Case Else
                            ' This branch is for category nodes in the full layout; every other
                            ' node type, and every node in simple mode, falls to the Else branch.
                            If (isCategory(TreeViewData.SelectedNode)) And Not DisplayMenuItemSimplyGUI.Checked Then

                                ' not info category in search
                                If TreeViewData.SelectedNode.Parent.ImageKey <> cIcoInfo Then
                                    ' trash category or child
                                    Dim nodTrash As TreeNode
                                    ' Looks up the trash node by its icon key so the selection can
                                    ' be tested for lying inside it; if no trash node exists,
                                    ' every category keeps full rights.
                                    nodTrash = SelectRightNode(cIcoTrash)
                                    Dim bAuthorized As Boolean
                                    bAuthorized = True

                                    If nodTrash IsNot Nothing Then
                                        ' The trash node and every node below it
                                        ' cannot get new or renamed categories. Deletion stays
                                        ' allowed there.
                                        bAuthorized = Not IsInTrash(TreeViewData.SelectedNode, nodTrash)
                                    End If

                                    ' New and Change follow the trash test; for example, a
                                    ' subcategory under trash gets New and Change disabled but
                                    ' Delete still enabled.
                                    ToolDataViewCategoryNew.Enabled = bAuthorized

                                    ToolDataViewCategoryChange.Enabled = bAuthorized
                                    ' Delete starts enabled and is withdrawn below only for a
                                    ' category that has children while the empty-category option
                                    ' is unchecked.
                                    ToolDataViewCategoryDelete.Enabled = True

                                    ' not empty category deletion only if option checked
                                    If CheckBoxOptionEmptyCategory.Checked = False And TreeViewData.SelectedNode.Nodes.Count > 0 Then
                                        ' A category with one or more child nodes can be deleted
                                        ' only when the option allowing non-empty deletion is
                                        ' checked.
                                        ToolDataViewCategoryDelete.Enabled = False
                                    End If
                                End If
                            Else

                                ' result tree in simply GUI mode 
                                ToolDataViewSearch.Enabled = DisplayMenuItemSimplyGUI.Checked
                                ' Search and end-date stay available only in simple mode; for a
                                ' password node in the full layout both end up disabled.
                                ToolDataViewEndDate.Enabled = DisplayMenuItemSimplyGUI.Checked

                                ' Import and export never apply to non-category nodes or to the
                                ' simple-mode result tree.
                                ToolDataViewCategoryImport.Enabled = False
                                ToolDataViewCategoryExport.Enabled = False
                            End If
                    End Select
                End If

                '----------
                ' menu item View/Display actions with searching or new, change, delete categories
                '----------

                CategoryMenuItemNew.Enabled = ToolDataViewCategoryNew.Enabled
                ' The Category menu mirrors the toolbar so both entry points always agree; Sort
                ' reuses the New state because both need a category that accepts children.
                CategoryMenuItemChange.Enabled = ToolDataViewCategoryChange.Enabled
                CategoryMenuItemSort.Enabled = ToolDataViewCategoryNew.Enabled
                CategoryMenuItemDelete.Enabled = ToolDataViewCategoryDelete.Enabled

                ' These mirror the search and end-date buttons as they stand after the Select Case
                ' adjustments.
                CategoryMenuItemSearch.Enabled = ToolDataViewSearch.Enabled
                CategoryMenuItemEndPassword.Enabled = ToolDataViewEndDate.Enabled

                ' Import and export menu entries follow the toolbar buttons set above.
                CategoryMenuItemImport.Enabled = ToolDataViewCategoryImport.Enabled
                CategoryMenuItemExport.Enabled = ToolDataViewCategoryExport.Enabled
            End If

            '----------
            ' GUI PASSWORD
            '----------

            MainGUIenableTree = MainGUIenablePWD(simplifyIt)

        Catch ex As Exception
            ' The error is logged and the function returns False; the Finally still clears the
            ' status text.
            AddError("MultiPassWord- enabling GUI Tree View operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)

        Finally
            ' Clears the status label whatever the outcome, including after an exception.
            LabelStatusInfo.Text = Nothing
        End Try
    End Function

    ' enable GUI for option tab
    Private Function EnableCategoryOptionGUI() As Boolean
        ' Returns True only after all three buttons have been evaluated.
        EnableCategoryOptionGUI = False
        Try
            ' All default-category buttons start disabled and are switched on by the list state
            ' below.
            ToolDefaultCategoryChange.Enabled = False
            ToolDefaultCategoryDelete.Enabled = False
            ToolDefaultCategoryClear.Enabled = False

            ' Change and Delete act on a selected entry, so they need at least one selected row.
            If ListDefaultCategory.SelectedItems.Count > 0 Then
                ToolDefaultCategoryChange.Enabled = True
                ToolDefaultCategoryDelete.Enabled = True
            End If

            ' Clear needs only a non-empty list, with or without a selection.
            If ListDefaultCategory.Items.Count > 0 Then
                ToolDefaultCategoryClear.Enabled = True
            End If

            ' Reaching this line means no exception occurred.
            EnableCategoryOptionGUI = True

        Catch ex As Exception
            ' On failure the buttons keep whatever state was reached and False is returned.
            AddError("MultiPassWord- enabling GUI option view operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Function

    ' enable data fields for Tree array item selected - return: true if done
    Private Function MainGUIenablePWD(Optional ByVal simplifyIt As Boolean = False) As Boolean
        ' Returns True only when every step finished without an exception.
        MainGUIenablePWD = False
        Try
            ' When simplifyIt is True the tree-level entry tools are left untouched, so states set
            ' elsewhere for simple mode, such as in InitPWD, survive this pass.
            If Not simplifyIt Then
                ToolMPWnew.Enabled = False
                ToolMPWchange.Enabled = False
                ToolMPWdelete.Enabled = False
                ToolMPWduplicate.Enabled = False
                ToolMPWmove.Enabled = False
                MenuFolderCategory.Enabled = False
                ToolMPWexport.Enabled = False

                ' With no selection, or an empty tree, the entry tools stay disabled.
                If TreeViewData.Nodes.Count > 0 AndAlso TreeViewData.SelectedNode IsNot Nothing Then
                    ' A category can receive a new entry, while change, delete, duplicate, move
                    ' and export need an entry node itself.
                    If isCategory(TreeViewData.SelectedNode) Then
                        ToolMPWnew.Enabled = True
                    End If
                    If isPassword(TreeViewData.SelectedNode) Then
                        ToolMPWchange.Enabled = True
                        ToolMPWdelete.Enabled = True
                        ToolMPWduplicate.Enabled = True
                        ToolMPWmove.Enabled = True
                        MenuFolderCategory.Enabled = True
                        ToolMPWexport.Enabled = True
                    End If
                End If
            End If

            ' Field-level tools are recomputed in both modes from the selected row of ListMPWdata.
            ToolMPWdataGenerate.Enabled = False
            ToolMPWdataCopy.Enabled = False
            ToolMPWdataChange.Enabled = False
            ToolMPWdataOpen.Enabled = False
            ToolMPWdataCustomChange.Enabled = False
            ToolMPWdataCustomDelete.Enabled = False

            ' Only the first selected row drives the state, so multi-selection behaves as if only
            ' SelectedItems(0) were selected.
            If ListMPWdata.SelectedItems.Count > 0 Then

                ToolMPWdataCopy.Enabled = True
                ToolMPWdataChange.Enabled = True

                ' Rows outside any group enable only Copy and Change.
                If ListMPWdata.SelectedItems(0).Group IsNot Nothing Then
                    Select Case ListMPWdata.SelectedItems(0).Group.Name
                        ' Generate is offered only for rows of the fixed entry group whose icon is
                        ' the login or the main icon.
                        Case gGroupMPWName

                            If ListMPWdata.SelectedItems(0).ImageKey = "Login" _
                                OrElse ListMPWdata.SelectedItems(0).ImageKey = cIcoMain Then
                                ToolMPWdataGenerate.Enabled = True
                            End If

                            ' The tooltip is filled lazily, once per row: only when the row
                            ' carries a Tag and has no tooltip yet.
                            If ListMPWdata.SelectedItems(0).SubItems(0).Tag IsNot Nothing And Len(ListMPWdata.SelectedItems(0).ToolTipText) <= 0 Then

                                Select Case ListMPWdata.SelectedItems(0).ImageKey
                                    Case cIcoMain
                                        ' Main-icon rows show their own text as tooltip.
                                        ListMPWdata.SelectedItems(0).ToolTipText = ListMPWdata.SelectedItems(0).Text

                                    ' Other rows show the part of the Tag before the first "]|["
                                    ' separator; for a Tag of "abc]|[123" the tooltip becomes
                                    ' "abc".
                                    Case Else

                                        ' first line of data
                                        ListMPWdata.SelectedItems(0).ToolTipText = Split(CStr(ListMPWdata.SelectedItems(
                                            0).SubItems(0).Tag), "]|[")(0)
                                End Select
                            End If

                        ' Link rows can be opened but not generated.
                        Case gGroupLinkName
                            ToolMPWdataOpen.Enabled = True

                        ' Custom rows enable editing and deleting of custom data.
                        Case gGroupCustomName
                            ToolMPWdataCustomChange.Enabled = True
                            ToolMPWdataCustomDelete.Enabled = True
                    End Select
                End If
            End If

            MainGUIenablePWD = True
        Catch ex As Exception
            ' Any exception makes the function return False after logging.
            AddError("MultiPassWord- enabling GUI password operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Function

    ' simplify GUI - return: true if done
    Private Function SimplifyGUI(ByVal simplifyIt As Boolean) As Boolean
        ' The value is set to True by the Return statement; the Finally then always re-runs
        ' MainGUIenableTree with the same mode.
        SimplifyGUI = False
        Try
            ' Set when simple mode had to force autosave or monthly backup on, so those option
            ' values are pushed into the tree further down.
            Dim bRestoreSimpleOption As Boolean
            bRestoreSimpleOption = False

            ' data last item displayed
            Dim arrLastItem() As String = {"", ""}

            ' Entering simple mode rebuilds the easy list and remembers the current entry so it
            ' can be shown again after the tree selection is cleared.
            If simplifyIt Then

                '-----------------------------------------------
                ' empty list Easy Password view
                '-----------------------------------------------

                SetEasyPasswordList(Nothing)

                '-----------------------------------------------
                ' last item displayed
                '-----------------------------------------------

                If TreeViewData.SelectedNode Is Nothing = False Then
                    ' Only an entry node is remembered; for a category both elements stay empty
                    ' strings.
                    If Not isCategory(TreeViewData.SelectedNode) Then
                        arrLastItem(0) = TreeViewData.SelectedNode.Text

                        If Not TreeViewData.SelectedNode.Parent Is Nothing Then
                            ' The parent text lets DisplayEasyItem tell apart entries with the
                            ' same title in different categories.
                            arrLastItem(1) = TreeViewData.SelectedNode.Parent.Text
                        End If
                    End If
                End If

                '-----------------------------------------------
                ' clean selected item
                '-----------------------------------------------

                TreeViewData.SelectedNode = Nothing
            End If

            '-----------------------------------------------
            ' Displays Menu / Button Bar Items Style Text or Image
            '------------------------------------------------

            For Each btn In New ToolStripButton() {ToolMPWnew, ToolMPWchange, ToolMPWmove, ToolMPWdelete,
                                                    ToolMPWinit, ToolMPWdataCopy, ToolMPWdataChange, ToolMPWdataOpen,
                                                    ToolMPWdataCustomAdd, ToolMPWdataCustomChange,
                                                    ToolMPWdataCustomDelete}
                ' Simple mode shows image and text on these buttons, the full layout image only.
                btn.DisplayStyle = If(simplifyIt, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
            Next

            ' simply GUI - easy password list and Tree are mutually exclusivly
            If TreeViewData.Nodes.Count > 0 Then
                ' The easy list and the tree are swapped only when the tree has nodes; with an
                ' empty tree their visibility is left as it was.
                ListViewEasyPassword.Visible = simplifyIt
                TreeViewData.Visible = Not simplifyIt
            End If

            '-----------------------------------------------
            ' Category Menu
            '------------------------------------------------

            CategoryMenuItem.Visible = Not simplifyIt

            ' Main form Min size
            SplitMainForm.Panel1MinSize = If(simplifyIt, 250, 200)

            ' File Menu
            FileMenuItemSep1.Visible = Not simplifyIt
            ' Save, Save As and Merge are hidden in simple mode, where saving goes through the
            ' forced autosave below.
            FileMenuItemSave.Visible = Not simplifyIt
            FileMenuItemSaveUnder.Visible = Not simplifyIt

            ' Merge is hidden alongside the save entries in simple mode.
            FileMenuItemMerge.Visible = Not simplifyIt

            ' Sorting, import and export of categories are unavailable in simple mode.
            CategoryMenuItemSort.Visible = Not simplifyIt
            CategoryMenuItemSep3.Visible = Not simplifyIt

            CategoryMenuItemImport.Visible = Not simplifyIt
            CategoryMenuItemExport.Visible = Not simplifyIt

            ' The language menus are hidden in simple mode.
            DisplayMenuItemSep1.Visible = Not simplifyIt
            DisplayMenuItemLanguage.Visible = Not simplifyIt

            ' Reset-language is enabled only when the backup language file exists in the
            ' application folder, in either mode.
            DisplayMenuItemLanguageInit.Visible = Not simplifyIt
            ' presence of backup Language-backup.xml
            DisplayMenuItemLanguageInit.Enabled _
                = File.Exists(CheckPath(Application.StartupPath, False, Nothing) & "Language-backup.xml")

            ' The list-language entry and its separator follow the same mode rule.
            DisplayMenuItemSep2.Visible = Not simplifyIt
            DisplayMenuItemListLanguage.Visible = Not simplifyIt

            '--------------
            ' Button Bar
            '--------------

            ToolMainSave.Visible = Not simplifyIt
            ' Save and Donate buttons with their separators disappear in simple mode.
            ToolMainSeparator3.Visible = Not simplifyIt

            ToolMainDonate.Visible = Not simplifyIt

            ToolMainSeparator4.Visible = Not simplifyIt

            ' Category 
            ToolDataViewCategoryNew.Visible = Not simplifyIt
            ' All category editing tools on the tree toolbar are hidden in simple mode.
            ToolDataViewCategoryChange.Visible = Not simplifyIt
            ToolDataViewCategoryDelete.Visible = Not simplifyIt
            ToolDataViewSeparator2.Visible = Not simplifyIt

            ' Category export and import buttons are hidden with their separator in simple mode.
            ToolDataViewCategoryExport.Visible = Not simplifyIt
            ToolDataViewCategoryImport.Visible = Not simplifyIt
            ToolDataViewSeparator3.Visible = Not simplifyIt

            ' Color, expand-all and new-default tools are hidden in simple mode.
            ToolDataViewCategoryChangeColor.Visible = Not simplifyIt
            ToolDataViewCategorySeparator.Visible = Not simplifyIt

            ToolDataViewCategoryExpandAll.Visible = Not simplifyIt

            ToolDataViewCategoryNewDefault.Visible = Not simplifyIt

            '--------------
            ' option tab
            '--------------

            ToolDefaultCategory.Visible = Not simplifyIt
            ' The default-category tools and their list are hidden in simple mode.
            ListDefaultCategory.Visible = Not simplifyIt

            ' autosave always checked in simplyGUI mode
            CheckBoxDatabaseAutosave.Visible = Not simplifyIt
            ' These forced checks run only in simple mode, so the full GUI keeps the user's
            ' autosave and monthly backup settings.
            If simplifyIt AndAlso CheckBoxDatabaseAutosave.Checked = False Then
                ' Records that an option was changed here so the tree copy of the options is
                ' refreshed below.
                bRestoreSimpleOption = True
                CheckBoxDatabaseAutosave.Checked = True
            End If

            ' The remaining database options are only hidden in simple mode; their values are not
            ' changed.
            CheckBoxDatabasePlusMinor.Visible = Not simplifyIt

            LabelDatabaseFont.Visible = Not simplifyIt
            RadioDatabaseFontSmall.Visible = Not simplifyIt
            RadioDatabaseFontMedium.Visible = Not simplifyIt
            RadioDatabaseFontLarge.Visible = Not simplifyIt

            ' Configuration backup is hidden in simple mode and keeps its value.
            CheckBoxDatabaseConfigurationBackup.Visible = Not simplifyIt

            ' Backup always checked in simplyGUI mode
            CheckBoxDatabaseAutoBackupMonth.Visible = Not simplifyIt

            ' Same forced-on rule as autosave, and it also marks the options for refresh.
            If simplifyIt AndAlso CheckBoxDatabaseAutoBackupMonth.Checked = False Then
                bRestoreSimpleOption = True
                CheckBoxDatabaseAutoBackupMonth.Checked = True
            End If

            '--------------
            ' Tab GUI for MultiPassWord Login Tag or Categry Edit
            '--------------

            ' Data
            ToolMPWduplicate.Visible = Not simplifyIt
            ' Duplicate, export, import, generate and note tools exist only in the full layout.
            ToolMPWSeparator2.Visible = Not simplifyIt
            ToolMPWexport.Visible = Not simplifyIt
            ToolMPWimport.Visible = Not simplifyIt
            ToolMPWdataGenerate.Visible = Not simplifyIt

            ToolMPWimport.Visible = Not simplifyIt
            ToolMPWnote.Visible = Not simplifyIt

            '----------------
            ' Status Bar
            '----------------

            ButtonStatusTrace.Visible = Not simplifyIt

            ' trace open last file on checked in simplyGUI mode
            If ButtonStatusOpenLastFile.Checked = False Then
                ' These two status options are set checked here in both modes, not only in simple
                ' mode, and unlike the options above they do not trigger the tree refresh.
                ButtonStatusOpenLastFile.Checked = True
            End If

            ' trace clipboard clear on checked in simplyGUI mode
            If ButtonStatusClearClipboard.Checked = False Then
                ButtonStatusClearClipboard.Checked = True
            End If

            ' Runs only when autosave or monthly backup was forced on in this call.
            If bRestoreSimpleOption Then

                ' add option values in Tree because autosave not processed on form closing
                AddOptionValuesInTree()
            End If

            '---- Main GUI ----------

            ' hidden toolbar image
            ToolTabMPWbuttonImage.Visible = Not simplifyIt
            ' The toolbar image toggle is hidden in simple mode and the preference is saved as
            ' False in both modes.
            ToolTabMPWseparator2.Visible = Not simplifyIt
            SetPreferences(ToolTabMPWbuttonImage.Name.ToString, False, "Global")

            ' select and view last item
            If simplifyIt Then
                ' Reselects the entry remembered before the tree selection was cleared; with two
                ' empty strings nothing particular is shown.
                DisplayEasyItem(arrLastItem(0), arrLastItem(1))
            End If

            ' The Finally block still runs after this Return, so MainGUIenableTree refreshes the
            ' tools on every exit path.
            Return True

        Catch ex As Exception
            ' On failure the function returns False, and the Finally still refreshes the GUI
            ' state.
            AddError("MultiPassWord- enabling simply GUI operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        Finally
            MainGUIenableTree(simplifyIt)
        End Try
    End Function

    ' return: true if this is a password node else false
    Private Function isPassword(ByVal theNode As TreeNode) As Boolean
        ' Returns False for Nothing, for any non-entry node and when an exception is caught.
        isPassword = False
        Try
            If theNode Is Nothing = False Then
                ' Comparison is by image-list index of the node's ImageKey against the "Password"
                ' key.
                If ImageListTree.Images.IndexOfKey(theNode.ImageKey) = ImageListTree.Images.IndexOfKey("Password") Then
                    isPassword = True
                End If
            End If
        Catch ex As Exception
            AddError("MultiPassWord- checking is password node operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Function

    ' initialize field of GUI for password 
    Private Sub InitPWD()
        ' errLocal records the last step reached and is appended to the error message, so a
        ' failure while tagging the date row reports 30.
        Dim errLocal As Integer = 0
        Try
            ' A blank entry gets today as both creation and change date in short format.
            LabelDateInfoCreateMPW.Text = Now.ToShortDateString
            LabelDateInfoChangeMPW.Text = Now.ToShortDateString

            ' set key image defaultly when this is a new item
            ListMPWdata.Items(0).ImageKey = cIcoKey
            ' Row 0 gets the key icon by default; AddPWD copies that icon to the entry node only
            ' when it differs from the key icon.
            ListMPWdata.Items(0).SubItems(1).Tag = "String"

            errLocal = 10
            ' Rows 0 to 6 are the seven fixed fields in the order AddPWD reads them: title, login,
            ' password, date, web, file and phone.
            For i As Integer = 0 To 6
                If ListMPWdata.Items.Count >= i Then
                    ' Text, Tag, first-subitem Tag and tooltip are blanked so MainGUIenablePWD
                    ' rebuilds each tooltip from the next Tag.
                    ListMPWdata.Items(i).Text = ""
                    ListMPWdata.Items(i).Tag = ""
                    ListMPWdata.Items(i).SubItems(0).Tag = ""
                    ListMPWdata.Items(i).ToolTipText = ""

                    ' The second subitem's Tag holds the field type for each fixed row.
                    If ListMPWdata.Items(i).SubItems.Count > 1 Then
                        Select Case i
                            Case 2
                                errLocal = 20
                                ListMPWdata.Items(i).SubItems(1).Tag = "Password"
                            Case 3
                                errLocal = 30
                                ListMPWdata.Items(i).SubItems(1).Tag = cIcoDate

                            Case 4
                                errLocal = 40
                                ListMPWdata.Items(i).SubItems(1).Tag = "Url"

                            Case 5
                                errLocal = 50
                                ListMPWdata.Items(i).SubItems(1).Tag = "File"

                            Case 6
                                errLocal = 60
                                ListMPWdata.Items(i).SubItems(1).Tag = "Phone"

                            Case Else
                                errLocal = 70
                                ListMPWdata.Items(i).SubItems(1).Tag = "String"
                        End Select
                    End If
                End If
            Next

            ' remove custom data
            For Each it As ListViewItem In ListMPWdata.Items
                ' Rows in the custom group belong to the previous entry and are removed so AddPWD
                ' does not write them again.
                errLocal = 80

                ' delete customized data
                If Not it.Group Is Nothing Then
                    If it.Group.Name = gGroupCustomName Then
                        ListMPWdata.Items.Remove(it)
                    End If
                End If
            Next

            ' Clearing the selection lets the next MainGUIenablePWD pass disable the field tools.
            If ListMPWdata.SelectedItems.Count > 0 Then
                ListMPWdata.SelectedItems.Clear()
            End If

            TextMPWnote.Text = ""

            errLocal = 90
            ' picture in file
            PicturePassword.Image = Nothing
            PicturePassword.Tag = Nothing
            ToolMPWimageDelete.Enabled = False
            ToolMPWimageSave.Enabled = False

            errLocal = 100
            ' Navigating to an empty string clears the embedded browser view.
            WebBrowserMPW.Navigate(vbNullString)

            ' Marks the blank fields as unchanged.
            PasswordEdited = False

            errLocal = 101
            If Not DisplayMenuItemSimplyGUI.Checked Then
                ' In simple mode the password info label keeps its text.
                LabelPasswordInfo.Text = Nothing
            End If

            ' new GUI simplified menu actif or not actif
            If DisplayMenuItemSimplyGUI.Checked Then
                errLocal = 102
                ' In simple mode only New stays available for a blank entry; MainGUIenablePWD
                ' leaves these states alone when called with simplifyIt True.
                ToolMPWnew.Enabled = True
                ToolMPWchange.Enabled = False
                ToolMPWduplicate.Enabled = False
                ToolMPWmove.Enabled = False
                MenuFolderCategory.Enabled = False
                ToolMPWdelete.Enabled = False

                ' Clearing the easy list selection leaves no entry selected in simple mode.
                If ListViewEasyPassword.SelectedItems.Count > 0 Then
                    ListViewEasyPassword.SelectedItems.Clear()
                End If
                errLocal = 103
            End If

        Catch ex As Exception
            ' The errLocal value identifies the step that failed.
            AddError("MultiPassWord- initializing PWD fields operation failed: " & errLocal & "|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

#End Region

#Region "Main TreeView"

    ' Add MultiPassWord - return true if created
    Private Function AddPWD(ByVal mainNode As TreeNode, Optional ByVal useChangedDate As Boolean = False _
                            , Optional dontAutoSave As Boolean = False _
                            , Optional ByVal useMainNode As Boolean = False) As Boolean
        ' Returns True only once the entry subtree has been built; every early exit, message or
        ' exception leaves False.
        AddPWD = False
        ' Kept outside the Try so the Finally can show the created node in the easy list.
        Dim newNode As TreeNode = Nothing

        Try
            If mainNode Is Nothing Then
                ' Without a parent category there is nowhere to attach the entry.
                Exit Function
            End If

            ' Nothing is added while the entry list holds no rows.
            If ListMPWdata.Items.Count > 0 Then

                ' form title and login
                If Len(ListMPWdata.Items(0).Text) <= 0 _
                                    Or Len(ListMPWdata.Items(1).Text) <= 0 Then

                    ' add/modify node pwd tree
                    Dim editDialog As PasswordEdit = New PasswordEdit(logActivity, False)

                    ' The dialog receives every fixed row trimmed, plus the note, so nothing
                    ' already typed is lost.
                    If editDialog Is Nothing = False Then
                        editDialog.TextPasswordTitle.Text = ListMPWdata.Items(0).Text.Trim()
                        editDialog.TextPasswordLogin.Text = ListMPWdata.Items(1).Text.Trim()
                        editDialog.TextPasswordPassword.Text = ListMPWdata.Items(2).Text.Trim()

                        ' The date checkbox is ticked only when row 3 parses as a date; otherwise
                        ' the picker keeps its default.
                        If IsDate(ListMPWdata.Items(3).Text) Then
                            editDialog.CheckPasswordDate.Checked = True
                            editDialog.TextPasswordDate.Value = CDate(ListMPWdata.Items(3).Text)
                        End If

                        editDialog.TextPasswordWeb.Text = ListMPWdata.Items(4).Text.Trim()
                        editDialog.TextPasswordFile.Text = ListMPWdata.Items(5).Text.Trim()
                        editDialog.TextPasswordPhone.Text = ListMPWdata.Items(6).Text.Trim()

                        editDialog.TextPasswordNote.Text = TextMPWnote.Text.Trim()

                        editDialog.ShowDialog()

                        ' Only OK copies the dialog back; Cancel leaves the rows as they were and
                        ' the title and login test below decides.
                        If editDialog.DialogResult = DialogResult.OK Then
                            ListMPWdata.Items(0).Text = editDialog.TextPasswordTitle.Text.Trim()
                            ListMPWdata.Items(1).Text = editDialog.TextPasswordLogin.Text.Trim()
                            ListMPWdata.Items(2).Text = editDialog.TextPasswordPassword.Text.Trim()
                            ' The password row's Tag is the password, "]|[" and its string hash;
                            ' for "abc" it is "abc]|[" followed by the hash digits, and
                            ' MainGUIenablePWD shows the part before the separator as tooltip.
                            ListMPWdata.Items(2).SubItems(0).Tag = ListMPWdata.Items(2).Text & "]|[" & ListMPWdata.Items(2).Text.GetHashCode.ToString

                            ' Row 3 is emptied first so an unticked date in the dialog removes any
                            ' earlier date.
                            ListMPWdata.Items(3).Text = ""
                            If editDialog.CheckPasswordDate.Checked Then
                                ListMPWdata.Items(3).Text = editDialog.TextPasswordDate.Value.ToShortDateString
                            End If

                            ListMPWdata.Items(4).Text = editDialog.TextPasswordWeb.Text.Trim()
                            ListMPWdata.Items(5).Text = editDialog.TextPasswordFile.Text.Trim()
                            ListMPWdata.Items(6).Text = editDialog.TextPasswordPhone.Text.Trim()
                            TextMPWnote.Text = editDialog.TextPasswordNote.Text.Trim()
                        End If
                        ' The dialog is disposed after its values are read, whatever the result.
                        editDialog.Dispose()
                    End If
                End If

                ' form title and login must be obligatorily filled 
                If Len(ListMPWdata.Items(0).Text) > 0 And Len(ListMPWdata.Items(1).Text) > 0 Then
                    ' The edited flag is cleared once the required fields are present, before the
                    ' duplicate test.
                    PasswordEdited = False

                    ' test if this item exist in parent
                    If Not useMainNode Then
                        ' A new entry must not reuse an existing title under the same category; on
                        ' a match message 10 is shown and nothing is created.
                        If SearchNodeChild(ListMPWdata.Items(0).Text.Trim(), mainNode, False, True, TreeMgnt.CompareType.Equal, True) IsNot Nothing Then

                            DialogMessage(GetFormMessage(theFormName, 10, Nothing, False), Nothing)
                            ' Leaving here runs the Finally, which refreshes the picture buttons
                            ' and the busy state.
                            Exit Function
                        End If
                    End If

                    If Not useMainNode Then
                        ' A new child node with the entry icon is created under the category.
                        newNode = AddTreeNode(ListMPWdata.Items(0).Text.Trim(), mainNode, "Password", Nothing, Nothing)

                    Else
                        ' same node
                        newNode = mainNode
                    End If

                    ' tag = add date + | + modification date
                    If Not newNode Is Nothing Then
                        ' The title is kept so the entry can be found again after sorting.
                        Dim alpha As String = ListMPWdata.Items(0).Text.Trim()

                        ' Tree drawing is suspended while children are added; the Catch also calls
                        ' EndUpdate so an exception does not leave the tree frozen.
                        TreeViewData.BeginUpdate()

                        ' When reusing the node, its title is updated and all old children are
                        ' removed before the current fields are written, so the result replaces
                        ' the old entry.
                        If useMainNode Then

                            ' delete children's node and apply same data
                            newNode.Text = ListMPWdata.Items(0).Text.Trim()
                            DeleteChildrenTreeNode(newNode)
                        End If

                        ' default key
                        If ListMPWdata.Items(0).ImageKey <> cIcoKey Then
                            ' A non-default icon on row 0 is copied as both normal and selected
                            ' icon of the entry node.
                            newNode.ImageKey = ListMPWdata.Items(0).ImageKey
                            newNode.SelectedImageKey = ListMPWdata.Items(0).ImageKey
                        End If

                        ' Without useChangedDate the second part is today's date, so a plain save
                        ' always counts as a change now.
                        newNode.Tag = LabelDateInfoCreateMPW.Text & "]|[" & IIf(useChangedDate,
                        LabelDateInfoChangeMPW.Text, Now.ToShortDateString).ToString

                        ' other nodes
                        If Len(ListMPWdata.Items(1).Text.Trim()) > 0 Then
                            ' Each non-empty fixed field becomes one child node whose icon marks
                            ' its type; empty fields produce no node.
                            AddTreeNode(ListMPWdata.Items(1).Text.Trim(), newNode, "Login", Nothing, Nothing)
                        End If

                        If Len(ListMPWdata.Items(2).Text.Trim()) > 0 Then
                            ' hex value in tag
                            AddTreeNode(cIcoKey, newNode, cIcoKey, Nothing, Nothing).Tag = ListMPWdata.Items(2).SubItems(0).Tag
                        End If

                        If Len(ListMPWdata.Items(3).Text.Trim()) > 0 Then
                            ' Date, web and file rows each become a child node with their own
                            ' icon.
                            AddTreeNode(ListMPWdata.Items(3).Text.Trim(), newNode, cIcoDate, Nothing, Nothing)
                        End If

                        If Len(ListMPWdata.Items(4).Text.Trim()) > 0 Then
                            AddTreeNode(ListMPWdata.Items(4).Text.Trim(), newNode, cIcoWeb, Nothing, Nothing)
                        End If

                        If Len(ListMPWdata.Items(5).Text.Trim()) > 0 Then
                            AddTreeNode(ListMPWdata.Items(5).Text.Trim(), newNode, "File", Nothing, Nothing)
                        End If

                        ' The phone row is read only when a seventh row exists.
                        If ListMPWdata.Items.Count > 6 Then
                            If Len(ListMPWdata.Items(6).Text.Trim()) > 0 Then
                                AddTreeNode(ListMPWdata.Items(6).Text.Trim(), newNode, cIcoDial, Nothing, Nothing)
                            End If
                        End If

                        ' subkey for custom data
                        Dim customCategory As TreeNode = Nothing

                        ' Every custom-group row becomes a child of one shared custom folder node.
                        For Each it As ListViewItem In ListMPWdata.Items
                            If it.Group IsNot Nothing AndAlso it.Group.Name = gGroupCustomName Then

                                ' Categories are named ucustom to avoid any confusion
                                If customCategory Is Nothing Then
                                    ' The folder is created lazily on the first custom row, so an
                                    ' entry without custom rows gets no folder; its name is the
                                    ' header of the third group.
                                    customCategory = AddTreeNode(ListMPWdata.Groups(2).Header.Trim(), newNode,
                                                                 "FolderCustom", Nothing, Nothing)
                                End If

                                ' All custom rows share this folder node.
                                If Not customCategory Is Nothing Then

                                    ' seperate sign for SPLIT function in adjust notes - view in tree
                                    ' title:detail element customized - first in the list
                                    Dim NewItemTree As TreeNode = AddTreeNode(
                                        it.SubItems(1).Text.Trim() & ":" & it.Text.Trim(), customCategory,
                                        cIcoCustom, Nothing, Nothing)

                                    ' The tag is set only when the node was created.
                                    If Not NewItemTree Is Nothing Then
                                        ' password is useless - to be able viewing it use preference
                                        NewItemTree.Tag = it.Text.Trim() & "]|[" & it.SubItems(1).Text.Trim()
                                    End If
                                End If
                            End If
                        Next

                        '-----------------
                        ' node notes
                        '-----------------

                        If Len(TextMPWnote.Text.Trim()) > 0 Then
                            ' --> LibraryGlobal
                            customCategory = AddTreeNodeTextBox(TextMPWnote, newNode, cIcoNote, cIcoQuote, TabMPWnotes.Text, Nothing, True)
                        End If

                        '-----------------
                        ' node picture path in file
                        '-----------------

                        If Not PicturePassword.Image Is Nothing And Not PicturePassword.Tag Is Nothing Then
                            ' The picture node stores the picture's path taken from the Tag, and
                            ' is written only when both image and Tag are set.
                            AddTreeNode(PicturePassword.Tag.ToString(), newNode, "Photo", Nothing, Nothing)
                        End If

                        ' Success is recorded before sorting and saving, so a later exception is
                        ' logged but the function still returns True.
                        AddPWD = True

                        ' Trier dans le groupe
                        mainNode = newNode.Parent
                        ' Sorting the parent places the entry among its siblings in ascending
                        ' order.
                        SortRootNode(mainNode, SortOrder.Ascending)

                        ' Callers adding several entries in a row can pass dontAutoSave to skip
                        ' saving and field reset each time.
                        If Not dontAutoSave Then
                            ' set all option from sub item 
                            SetOptionValuesFromTree(Nothing, False)

                            ' save database configuration
                            SaveDataBaseCheck()

                            ' init GUI fields
                            If CheckBoxOptionPasswordInit.Checked Then
                                ' The fields are blanked after saving only when the password-init
                                ' option is checked.
                                InitPWD()
                            End If
                        End If

                        ' tree expanding
                        TreeViewData.EndUpdate()

                        If Not useMainNode Then
                            ' Expansion is skipped when the reused node's parent is already in
                            ' view.
                            mainNode.Expand()
                        End If

                        ' control if add password and choose this node in tree
                        newNode = SearchNodeChild(alpha, mainNode, False, True, TreeMgnt.CompareType.Equal, True)

                        ' easy display item selected in simply display mode
                        If Not newNode Is Nothing Then
                            ' Selecting and scrolling to the entry shows it to the user.
                            TreeViewData.SelectedNode = newNode
                            TreeViewData.SelectedNode.EnsureVisible()
                        End If
                    End If

                Else
                    ' Title or login still empty after the dialog: message 9 is shown and nothing
                    ' is created.
                    DialogMessage(GetFormMessage(theFormName, 9, Nothing, False), Nothing)
                End If
            End If
        Catch ex As Exception
            ' Resumes tree drawing, since an exception may occur between BeginUpdate and
            ' EndUpdate.
            TreeViewData.EndUpdate()
            AddError("MultiPassWord- adding password node operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        Finally

            ' remove busy
            Busy(Nothing, False, False)

            '-----------------------------------------------
            ' enable MPW picture fields
            '-----------------------------------------------

            If Not PicturePassword.Image Is Nothing And Not PicturePassword.Tag Is Nothing Then
                ' The picture buttons follow the same image-plus-path rule used when writing the
                ' picture node.
                ToolMPWimageDelete.Enabled = True
                ToolMPWimageSave.Enabled = True
            Else
                ToolMPWimageDelete.Enabled = False
                ToolMPWimageSave.Enabled = False
            End If

            If DisplayMenuItemSimplyGUI.Checked Then
                ' In simple mode the easy list is rebuilt so the new entry appears there, and
                ' shown by title and category.
                SetEasyPasswordList(Nothing)
                ' easy display item selected
                If Not newNode Is Nothing Then
                    DisplayEasyItem(newNode.Text, newNode.Parent.Text)
                End If
            End If

            ' Ends the busy state last, after the easy list is refreshed.
            NotBusy(False, False)
        End Try
    End Function

#End Region

End Class
