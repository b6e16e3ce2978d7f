' Merges a second password database into the open one and handles the file, category and display
' menu clicks. The merge click handler gets a file path and typed password from a dialog, loads
' that file into a temporary TreeView, and finds the Main node in both trees. It then calls
' MergePasswordTree, which walks the source children recursively. Folder and category nodes are
' matched or created in the destination, through MergeCategory for folders. Password nodes go to
' MergePassword, which adds, replaces or fills in according to the chosen MergeOption. The merge
' functions log exceptions to ErrorListMgnt and return a Boolean; the other handlers mostly log
' and delegate, holding stopTimer True around search, import and export.
Imports System.IO

Imports LibraryGlobal

Partial Public Class MultiPassWordForm
    Inherits System.Windows.Forms.Form



#Region "Merge Database Passwords"

    ''' <summary>
    ''' Merges one source password node into theCategory, matching an existing child by its text.
    ''' Without a match the source is cloned in whatever the option is. With a match,
    ''' ReplacePassword swaps the whole node, EmptyField only fills in what the destination lacks,
    ''' and AddAll passes every child kind to DuplicateFindTreeNode and lets source custom-folder
    ''' leaves override matching ones.
    ''' </summary>
    Private Function MergePassword(ByRef aNodeSrc As TreeNode, ByRef theCategory As TreeNode, Optional theOption As MergeOption = MergeOption.EmptyField) As Boolean

        MergePassword = False

        Try

            ' A missing node leaves the result False, because Exit Try skips the final True
            ' assignment.
            If aNodeSrc Is Nothing Or theCategory Is Nothing Then Exit Try

            Dim theNodeDst As TreeNode = TreeMgnt.SearchNodeChild(aNodeSrc.Text, theCategory, False, True, TreeMgnt.CompareType.TextNode, True)

            If theNodeDst Is Nothing Then
                ' A clone is added rather than the node itself, because the source lives in a
                ' temporary tree that the caller disposes once the merge ends.
                theCategory.Nodes.Add(aNodeSrc.Clone)
            Else
                Select Case theOption

                    Case MergeOption.ReplacePassword

                        ' The replacement is appended at the end of the category, so it loses its
                        ' old position until the caller sorts the category.
                        theCategory.Nodes.Remove(theNodeDst)
                        theCategory.Nodes.Add(aNodeSrc.Clone)

                    Case MergeOption.EmptyField

                        ' Keeps the part of the Tag before the first "]|[" and appends today's
                        ' short date, so "abc]|[old" becomes "abc]|[" followed by today. A Tag
                        ' without the separator is kept whole with the separator and date
                        ' appended.
                        If theNodeDst.Tag IsNot Nothing Then theNodeDst.Tag = Split(theNodeDst.Tag.ToString, "]|[")(0) & "]|[" & Now.ToShortDateString

                        ' Each call handles one kind of child, identified by the label or icon key
                        ' passed. Only the FolderCustom call's result is used.
                        TreeMgnt.DuplicateNotFindTreeNode(theNodeDst, aNodeSrc, "Login")
                        TreeMgnt.DuplicateNotFindTreeNode(theNodeDst, aNodeSrc, cIcoKey)
                        TreeMgnt.DuplicateNotFindTreeNode(theNodeDst, aNodeSrc, cIcoDate)
                        TreeMgnt.DuplicateNotFindTreeNode(theNodeDst, aNodeSrc, cIcoWeb)
                        TreeMgnt.DuplicateNotFindTreeNode(theNodeDst, aNodeSrc, "File")

                        ' When the FolderCustom call returns False, the custom folders are merged
                        ' leaf by leaf below instead.
                        If TreeMgnt.DuplicateNotFindTreeNode(theNodeDst, aNodeSrc, "FolderCustom") = False Then

                            ' The leaf merge runs only when both nodes have a FolderCustom child.
                            ' A source leaf is cloned in only if no destination leaf matches it,
                            ' so existing destination leaves are never overwritten in this mode.
                            Dim aRootFolder As TreeNode = TreeMgnt.SearchNodeChildImage("FolderCustom", aNodeSrc, False, True, True)
                            Dim aRootFolderDst As TreeNode = TreeMgnt.SearchNodeChildImage("FolderCustom", theNodeDst, False, True, True)

                            If aRootFolder IsNot Nothing And aRootFolderDst IsNot Nothing Then

                                For Each aLeaf As TreeNode In aRootFolder.Nodes
                                    ' Leaves are matched with SearchNodeChildTagSplit, passing
                                    ' index 1 and the same "]|[" separator the tags use, rather
                                    ' than by text.
                                    If TreeMgnt.SearchNodeChildTagSplit(aLeaf, aRootFolderDst, 1, False, True, "]|[", True) Is Nothing Then
                                        aRootFolderDst.Nodes.Add(aLeaf.Clone)
                                    End If
                                Next

                            End If

                        End If

                        ' Notes are handled last, after the custom folder has been merged.
                        TreeMgnt.DuplicateNotFindTreeNode(theNodeDst, aNodeSrc, cIcoNote)

                    Case MergeOption.AddAll

                        ' The destination date is refreshed exactly as in the EmptyField case. The
                        ' child kinds then go through DuplicateFindTreeNode instead of the NotFind
                        ' variant.
                        If theNodeDst.Tag IsNot Nothing Then theNodeDst.Tag = Split(theNodeDst.Tag.ToString, "]|[")(0) & "]|[" & Now.ToShortDateString
                        TreeMgnt.DuplicateFindTreeNode(theNodeDst, aNodeSrc, "Login")
                        TreeMgnt.DuplicateFindTreeNode(theNodeDst, aNodeSrc, cIcoKey)
                        TreeMgnt.DuplicateFindTreeNode(theNodeDst, aNodeSrc, cIcoDate)
                        TreeMgnt.DuplicateFindTreeNode(theNodeDst, aNodeSrc, cIcoWeb)
                        TreeMgnt.DuplicateFindTreeNode(theNodeDst, aNodeSrc, "File")

                        Dim aRootFolder As TreeNode = TreeMgnt.SearchNodeChildImage("FolderCustom", aNodeSrc, False, True, True)

                        ' With no custom folder in the source, nothing is done here. If only the
                        ' source has one, the whole folder is cloned in. Otherwise each source
                        ' leaf goes through the replace-or-append loop below.
                        If aRootFolder IsNot Nothing Then

                            Dim aRootFolderDst As TreeNode = TreeMgnt.SearchNodeChildImage("FolderCustom", theNodeDst, False, True, True)

                            If aRootFolderDst Is Nothing Then
                                theNodeDst.Nodes.Add(aRootFolder.Clone)

                            Else

                                For Each aLeaf As TreeNode In aRootFolder.Nodes

                                    Dim aNode As TreeNode = TreeMgnt.SearchNodeChildTagSplit(aLeaf, aRootFolderDst, 1, False, True, "]|[", True)

                                    ' Removing the matching leaf before adding the clone keeps one
                                    ' copy per match, so the source version wins and is moved to
                                    ' the end of the folder.
                                    If aNode IsNot Nothing Then aRootFolderDst.Nodes.Remove(aNode)

                                    aRootFolderDst.Nodes.Add(aLeaf.Clone)

                                Next

                            End If

                        End If

                        TreeMgnt.DuplicateFindTreeNode(theNodeDst, aNodeSrc, cIcoNote)

                End Select
            End If

            ' Reached only when no exception occurred and both input nodes were present.
            MergePassword = True

        Catch ex As Exception

            ErrorListMgnt.AddError("MultiPassWord- merging specific password operation failed." & "|" & ex.Message)

        End Try

    End Function

    ''' <summary>
    ''' Finds or creates the destination category that matches aNodeSrc by text under nodeDst and
    ''' hands it back through the ByRef theCategory, which the caller then uses as its recursion
    ''' target.
    ''' </summary>
    Private Function MergeCategory(ByRef aNodeSrc As TreeNode, ByRef nodeDst As TreeNode, ByRef theCategory As TreeNode, Optional theOption As MergeOption = MergeOption.EmptyField) As Boolean

        MergeCategory = False

        Try

            theCategory = TreeMgnt.SearchNodeChild(aNodeSrc.Text, nodeDst, False, True, TreeMgnt.CompareType.TextNode, True)

            If theCategory Is Nothing Then
                ' A new category is created with the source image key but no Tag.
                theCategory = TreeMgnt.AddTreeNode(aNodeSrc.Text, nodeDst, aNodeSrc.ImageKey, Nothing, Nothing)
            End If

            ' With ReplacePassword an existing category keeps its own icons and Tag. The other two
            ' options copy them from the source, including the colour file path kept in Tag.
            Select Case theOption

                Case MergeOption.EmptyField, MergeOption.AddAll

                    theCategory.ImageKey = aNodeSrc.ImageKey
                    theCategory.SelectedImageKey = aNodeSrc.SelectedImageKey
                    theCategory.Tag = aNodeSrc.Tag    ''color file path

            End Select

            MergeCategory = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- merging specific category operation failed." & "|" & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Walks the direct children of nodeSrc and merges each into nodeDst, recursing into folders
    ''' and categories. The source tree is only read and clones go into the destination, so the For
    ''' Each enumeration over nodeSrc.Nodes is not disturbed.
    ''' </summary>
    Private Function MergePasswordTree(ByRef nodeSrc As TreeNode, ByRef nodeDst As TreeNode, Optional theOption As MergeOption = MergeOption.EmptyField) As Boolean

        MergePasswordTree = False

        Try

            If nodeSrc IsNot Nothing And nodeDst IsNot Nothing Then

                ' theCurrentCategory carries over between iterations. After a folder child, later
                ' password siblings merge into that folder's destination match, not into nodeDst.
                ' For example, source children [FolderA, Pwd1] put Pwd1 into the destination
                ' FolderA.
                Dim theCurrentCategory As TreeNode = nodeDst

                For Each aNode As TreeNode In nodeSrc.Nodes

                    Select Case aNode.ImageKey

                        Case cIcoFolder

                            If MergeCategory(aNode, nodeDst, theCurrentCategory, theOption) Then
                                ' The recursive result only decides whether the matched category
                                ' is sorted. The function's own result is set True after the loop
                                ' whatever the nested calls returned.
                                MergePasswordTree = MergePasswordTree(aNode, theCurrentCategory, theOption)
                                If MergePasswordTree Then
                                    TreeMgnt.SortRootNode(theCurrentCategory, SortOrder.Ascending)
                                End If

                            End If

                        Case "Password"

                            MergePassword(aNode, theCurrentCategory, theOption)

                        Case Else

                            If isCategory(aNode) Then

                                ' The category lookup always starts from nodeDst, not from the
                                ' previously matched category. Unlike the folder case, an existing
                                ' match keeps its icon and Tag.
                                theCurrentCategory = TreeMgnt.SearchNodeChild(aNode.Text, nodeDst, False, True, TreeMgnt.CompareType.TextNode, True)

                                If theCurrentCategory Is Nothing Then
                                    theCurrentCategory = TreeMgnt.AddTreeNode(aNode.Text, nodeDst, aNode.ImageKey, Nothing, Nothing)
                                End If

                                MergePasswordTree = MergePasswordTree(aNode, theCurrentCategory, theOption)
                                If MergePasswordTree Then
                                    TreeMgnt.SortRootNode(theCurrentCategory, SortOrder.Ascending)
                                End If

                            Else
                                ' A node that is neither a folder, a password nor a category is
                                ' merged as a password only when its source parent is a category.
                                If isCategory(aNode.Parent) Then MergePassword(aNode, theCurrentCategory, theOption)
                            End If

                    End Select

                Next

            End If

            ' True also when either node is Nothing, since the loop is simply skipped.
            ' MergePassword returns False in that case.
            MergePasswordTree = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- merging database file operation failed." & "|" & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Runs the whole merge. It validates the chosen file, loads it into a throwaway tree, merges
    ''' the source Main node into the current Main node, then sorts and saves. Every exit path goes
    ''' through Finally, which disposes the temporary objects and clears the busy state.
    ''' </summary>
    Private Sub FileMenuItemMerge_Click(sender As Object, e As EventArgs) Handles FileMenuItemMerge.Click

        Dim aTreeXMLMgnt As TreeViewXmlMgnt.TreeXmlMgnt = Nothing
        Dim theTree As TreeView = Nothing
        Dim aPasswordMerge As PasswordMerge = Nothing

        Try

            aPasswordMerge = New PasswordMerge(defaultMainDir, cPwd, theFormName, defaultDatabase, logActivity)
            If aPasswordMerge Is Nothing Then Exit Try

            If aPasswordMerge.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Try

            Dim aFilePath As String = aPasswordMerge.DatabaseMergeFileText.Text
            Dim aPasswordTyped As String = Nothing
            ' The dialog passes the typed password through the text box Tag. When the Tag is empty
            ' it stays Nothing for SetFile.
            If aPasswordMerge.DatabaseMergeFileText.Tag IsNot Nothing Then aPasswordTyped = aPasswordMerge.DatabaseMergeFileText.Tag.ToString

            ' Len returns 0 for Nothing as well as for an empty string, so both stop here.
            If Len(aFilePath) <= 0 Then

                logIt("Unable to import empty database filename.")

                Exit Try

            End If

            If File.Exists(aFilePath) = False Then

                ErrorListMgnt.AddError("MultiPassWord- importing this database operation failed. File does not exist." & "|" & aFilePath)

                Exit Try

            End If

            ' Refuses to merge the open database into itself; the paths are compared as plain
            ' strings.
            If defaultDatabase = aFilePath Then

                ErrorListMgnt.AddError("MultiPassWord- unable to merge current database itselft." & "|" & aFilePath)
                Exit Try

            End If

            BusyMgnt.Busy("Import...")

            '' Init list of error
            If ErrorListMgnt.theErrorList IsNot Nothing Then ErrorListMgnt.theErrorList.initErrorList()

            ' The error list is cleared and the button disabled, so only errors raised by this
            ' merge re-enable it in Finally.
            ButtonStatusError.Enabled = False

            ' Selecting the live Main node matters because nodeDst is read from SelectedNode
            ' further down. This makes Main the merge target whatever the user had selected.
            TreeViewData.SelectedNode = TreeMgnt.SearchNodeChildImage(cIcoMain, TreeViewData.Nodes(0), False, True, True)

            theTree = New TreeView

            ' The temporary tree shares the form's ImageList, so image keys such as cIcoMain and
            ' cIcoFolder resolve the same way in both trees.
            theTree.ImageList = ImageListTree
            aTreeXMLMgnt = New TreeViewXmlMgnt.TreeXmlMgnt(theTree, logActivity)

            If aTreeXMLMgnt IsNot Nothing Then

                ' SetFile receives the typed password. If the file cannot be set up, message 35 is
                ' shown and nothing is merged.
                If aTreeXMLMgnt.SetFile(aFilePath, True, aPasswordTyped) = False Then

                    DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 35, Nothing, False), Nothing)
                    Exit Try

                End If

                '' Check whether this is a MultiPass-Word file or anything else
                BusyMgnt.Busy(LanguageMgnt.GetFormMessage(theFormName, 55, Nothing, False))

                If aTreeXMLMgnt.LoadDataToTree(True) Then

                    If theTree.Nodes.Count > 0 Then

                        Dim nodeSrc As TreeNode = TreeMgnt.SearchNodeChildImage(cIcoMain, theTree.Nodes(0), False, True, True)

                        If nodeSrc Is Nothing Then
                            logIt("Unable to access source Root password: Main")
                            Exit Try
                        End If

                        Dim nodeDst As TreeNode = TreeViewData.SelectedNode

                        If nodeDst Is Nothing Then
                            logIt("Unable to access destination Root password: Main")
                            Exit Try
                        End If

                        ' Confirms that the selection really is the Main node before anything is
                        ' changed.
                        If nodeDst.SelectedImageKey <> cIcoMain Then
                            logIt("Unable to use destination Root password: Main")
                            Exit Try
                        End If

                        '' Extract optioms
                        Dim aMergeOption As MergeOption = MergeOption.EmptyField

                        ' The Replace option maps to ReplacePassword and the Erase option to
                        ' AddAll. With neither checked, EmptyField is kept.
                        If aPasswordMerge.DatabaseMergeOptionReplace.Checked Then
                            aMergeOption = MergeOption.ReplacePassword
                        ElseIf aPasswordMerge.DatabaseMergeOptionErase.Checked Then
                            aMergeOption = MergeOption.AddAll
                        End If

                        ' The root is sorted and the save check run only when the tree merge
                        ' reports success.
                        If MergePasswordTree(nodeSrc, nodeDst, aMergeOption) Then
                            TreeMgnt.SortRootNode(nodeDst, SortOrder.Ascending)
                            SaveDataBaseCheck()
                        End If
                    End If

                End If

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- importing database file operation failed." & "|" & ex.Message)

        Finally

            If theTree IsNot Nothing Then
                ' The ImageList is detached before disposal because it belongs to the form and
                ' stays in use by TreeViewData.
                theTree.ImageList = Nothing
                theTree.Dispose()
            End If
            theTree = Nothing
            aTreeXMLMgnt = Nothing

            If aPasswordMerge IsNot Nothing Then aPasswordMerge.Dispose()
            aPasswordMerge = Nothing

            ' The error button is re-enabled only if errors were collected during the merge.
            If ErrorListMgnt.theErrorList IsNot Nothing Then ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList

            BusyMgnt.NotBusy()

        End Try

    End Sub

#End Region

#Region "Event Load History Recent Database"

    ''' <summary>
    ''' Each of the five recent-file items passes its own menu text as the database path. The number
    ''' in the error message identifies which slot failed.
    ''' </summary>
    Private Sub FileMenuRecentFile1_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile1.Click

        Try

            OpenDataBaseRecent(FileMenuRecentFile1.Text)

        Catch ex As Exception

            ErrorListMgnt.AddError("MultiPassWord- opening recent database operation failed: 1" & "|" & ex.Message)

        End Try

    End Sub

    Private Sub FileMenuRecentFile2_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile2.Click

        Try

            OpenDataBaseRecent(FileMenuRecentFile2.Text)

        Catch ex As Exception

            ErrorListMgnt.AddError("MultiPassWord- opening recent database operation failed: 2" & "|" & ex.Message)

        End Try

    End Sub

    Private Sub FileMenuRecentFile3_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile3.Click

        Try

            OpenDataBaseRecent(FileMenuRecentFile3.Text)

        Catch ex As Exception

            ErrorListMgnt.AddError("MultiPassWord- opening recent database operation failed: 3" & "|" & ex.Message)

        End Try

    End Sub

    Private Sub FileMenuRecentFile4_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile4.Click

        Try
            OpenDataBaseRecent(FileMenuRecentFile4.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- opening recent database operation failed: 4" & "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern for the fifth recent-file slot.
    ''' </summary>
    Private Sub FileMenuRecentFile5_Click(sender As Object, e As EventArgs) Handles FileMenuRecentFile5.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile5.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- opening recent database operation failed: 5" & "|" & ex.Message)
        End Try
    End Sub

    Private Sub FileMenuItemTray_Click(sender As Object, e As EventArgs) Handles FileMenuItemTray.Click

        Try

            ' Delegates minimizing to the tray entirely to ToIconProgram.
            ToIconProgram()

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- minimizing program operation failed." & "|" & ex.Message)
        End Try

    End Sub

    Private Sub FileMenuItemExit_Click(sender As Object, e As EventArgs) Handles FileMenuItemExit.Click

        Try

            ' Exiting goes through EndProgram, so any shutdown steps it performs apply to the menu
            ' exit too.
            EndProgram()

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- ending program operation failed." & "|" & ex.Message)
        End Try

    End Sub

#End Region

#Region "Category Menu"

    ''' <summary>
    ''' The category menu handlers log the request, then delegate to the shared category routines.
    ''' </summary>
    Private Sub CategoryMenuItemNew_Click(sender As Object, e As EventArgs) Handles CategoryMenuItemNew.Click
        Try
            logIt("Ask to add new password category from menu.")
            AddCategory()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- adding new category operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub CategoryMenuItemChange_Click(sender As Object, e As EventArgs) Handles CategoryMenuItemChange.Click

        Try
            logIt("Ask to change current category label from menu.")
            ChangeCategory()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- changing current category operation failed." & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the selected node's children in ascending order and runs the save check. Root and Main
    ''' nodes are sorted directly; any other selection is sorted only when it is a category, so a
    ''' selected password does nothing.
    ''' </summary>
    Private Sub CategoryMenuItemSort_Click(sender As Object, e As EventArgs) Handles CategoryMenuItemSort.Click
        Try
            logIt("Ask to sort current category from menu.")

            If TreeViewData.SelectedNode IsNot Nothing Then

                Select Case TreeViewData.SelectedNode.SelectedImageKey

                    Case "Root", cIcoMain
                        BusyMgnt.Busy()
                        TreeMgnt.SortRootNode(TreeViewData.SelectedNode, SortOrder.Ascending)
                        SaveDataBaseCheck()
                        BusyMgnt.NotBusy()

                    Case Else
                        If isCategory(TreeViewData.SelectedNode) = False Then Exit Try
                        BusyMgnt.Busy()
                        TreeMgnt.SortRootNode(TreeViewData.SelectedNode, SortOrder.Ascending)
                        SaveDataBaseCheck()
                        BusyMgnt.NotBusy()

                End Select

            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- sorting current category operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub CategoryMenuItemDelete_Click(sender As Object, e As EventArgs) Handles CategoryMenuItemDelete.Click
        Try
            logIt("Ask to delete current category from menu.")
            DeleteCategory()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- deleting current category operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub CategoryMenuItemSearch_Click(sender As Object, e As EventArgs) Handles CategoryMenuItemSearch.Click

        Try

            ' Exit Try still runs Finally, so stopTimer is cleared even when no search took place.
            If TreeViewData.SelectedNode Is Nothing Then Exit Try
            ' stopTimer stays True for the whole search and is reset in Finally on every path,
            ' including exceptions.
            stopTimer = True
            logIt("Ask to search value from menu")
            SearchValue(TreeViewData.SelectedNode)

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- searching text operation failed." & "|" & ex.Message)
        Finally
            stopTimer = False
        End Try

    End Sub

    Private Sub CategoryMenuItemEndPassword_Click(sender As Object, e As EventArgs) Handles CategoryMenuItemEndPassword.Click

        Try

            If TreeViewData.SelectedNode Is Nothing Then Exit Try
            logIt("Ask from menu to list all expirated date: " & TreeViewData.SelectedNode.SelectedImageKey)
            ' Lists expired dates starting from the selected node, whatever its kind.
            SearchExpiratedDate(TreeViewData.SelectedNode)

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- searching from menu date operation failed." & "|" & ex.Message)
        End Try

    End Sub

    Private Sub CategoryMenuItemImport_Click(sender As Object, e As EventArgs) Handles CategoryMenuItemImport.Click

        Try

            If TreeViewData.SelectedNode IsNot Nothing Then
                ' As with search, stopTimer is held True while the CSV import runs and is cleared
                ' in Finally.
                stopTimer = True
                logIt("Ask from menu to import in selected category: " & TreeViewData.SelectedNode.SelectedImageKey)

                ImportMPWcsvFile(TreeViewData.SelectedNode)

            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("MultiPassWord- importing from menu the current category operation failed." & "|" & ex.Message)

        Finally
            stopTimer = False
        End Try

    End Sub

    Private Sub CategoryMenuItemExport_Click(sender As Object, e As EventArgs) Handles CategoryMenuItemExport.Click

        Try

            If TreeViewData.SelectedNode IsNot Nothing Then
                ' The CSV export of the selected node runs under the same stopTimer guard.
                stopTimer = True
                logIt("Ask from menu to export the selected category: " & TreeViewData.SelectedNode.SelectedImageKey)
                ExportMPWcsvFile(TreeViewData.SelectedNode)
            End If

        Catch ex As Exception

            ErrorListMgnt.AddError("MultiPassWord- exporting from menu the current category operation failed." & "|" & ex.Message)

        Finally
            stopTimer = False
        End Try

    End Sub

#End Region

#Region "Display Menu"

    ''' <summary>
    ''' Visibility follows the Checked state, so any code that sets Checked also shows or hides the
    ''' main toolbar.
    ''' </summary>
    Private Sub DisplayMenuItemMainIcon_CheckedChanged(sender As Object, e As EventArgs) Handles DisplayMenuItemMainIcon.CheckedChanged
        Try
            ToolMain.Visible = DisplayMenuItemMainIcon.Checked
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- checking display main icon bar operation failed." & "|" & ex.Message)
        End Try
    End Sub

    Private Sub DisplayMenuItemMainIcon_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemMainIcon.Click

        Try

            ' Flipping Checked raises CheckedChanged, which applies the toolbar change. The new
            ' state is then stored as a Global preference under the menu item's name.
            DisplayMenuItemMainIcon.Checked = Not DisplayMenuItemMainIcon.Checked

            PreferencesMgnt.SetPreferences(DisplayMenuItemMainIcon.Name.ToString, DisplayMenuItemMainIcon.Checked, "Global")

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting display main icon bar operation failed." & "|" & ex.Message)
        End Try

    End Sub

    Private Sub DisplayMenuItemCategoryIcon_CheckedChanged(sender As Object, e As EventArgs) Handles DisplayMenuItemCategoryIcon.CheckedChanged

        Try

            ' Showing or hiding the category toolbar also resizes the tree view to the space that
            ' remains.
            ToolDataView.Visible = DisplayMenuItemCategoryIcon.Checked
            ResizeTreeView(DisplayMenuItemCategoryIcon.Checked)

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- checking display category icon bar operation failed." & "|" & ex.Message)
        End Try

    End Sub

    Private Sub DisplayMenuItemCategoryIcon_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemCategoryIcon.Click

        Try

            ' Flips the category toolbar state, which raises CheckedChanged, and saves it as a
            ' Global preference.
            DisplayMenuItemCategoryIcon.Checked = Not DisplayMenuItemCategoryIcon.Checked
            PreferencesMgnt.SetPreferences(DisplayMenuItemCategoryIcon.Name.ToString, DisplayMenuItemCategoryIcon.Checked, "Global")

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting display category icon bar operation failed." & "|" & ex.Message)
        End Try

    End Sub

    Private Sub DisplayMenuItemSimplyGUI_CheckedChanged(sender As Object, e As EventArgs) Handles DisplayMenuItemSimplyGUI.CheckedChanged

        Try
            ' The simplified interface is applied whenever Checked changes, whether by a click or
            ' by code.
            SimplifyGUI(DisplayMenuItemSimplyGUI.Checked)

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- simplifing user interface operation failed." & "|" & ex.Message)
        End Try

    End Sub

#End Region

End Class
