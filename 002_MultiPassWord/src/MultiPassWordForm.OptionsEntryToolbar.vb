' Handles the options pane and the password toolbar of the main form. Most option handlers only
' enable ButtonOkOption as a pending-change marker, and the values are stored only when
' ButtonOkOption_Click calls AddOptionValuesInTree. Toolbar handlers act on
' TreeViewData.SelectedNode: AddPWD adds, updates or duplicates, MoveSelectedPassword moves a node
' under another category node, and DeleteNode removes it; changed trees are then reread with
' SetOptionValuesFromTree and saved through SaveDataBaseCheck. The shared edit state is the
' PasswordEdited flag, the first row of ListMPWdata and currentItemEasy. Each handler catches its
' own exception and passes a context text and the message, joined by "|", to
' ErrorListMgnt.AddError.
Imports System.IO
Imports LibraryGlobal
Imports LibraryGlobal.DialogMgnt
Partial Public Class MultiPassWordForm
    Inherits Form

    ''' <summary>
    ''' Change the value of auto backup number (put in label hidden + check if it's necessary to uncheck the main option 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OptionNumberAutoBackup_ValueChanged(sender As Object, e As EventArgs) Handles OptionNumberAutoBackup.ValueChanged
        Try

            ' Enabling the OK button is the only record of a pending change; nothing is stored
            ' until ButtonOkOption_Click runs.
            ButtonOkOption.Enabled = True

            ' The spinner value is mirrored as text into OptionAutoBackupValue; for example, a
            ' value of 5 becomes "5".
            OptionAutoBackupValue.Text = OptionNumberAutoBackup.Value.ToString

            'NO AUTO BACKUP IF VALUE IS EMPTY
            If OptionNumberAutoBackup.Value <= 0 Then
                ' A value of zero or below unchecks the main auto-backup option. Raising the value
                ' later does not check it again, so the user must re-check it by hand.
                CheckBoxDatabaseAutoBackup.Checked = False
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- updating backup number value operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Put backup directory picture 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckBoxDatabaseAutoBackupMonth_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxDatabaseAutoBackupMonth.CheckedChanged
        Try

            ' The icon shows whether the folder typed in DatabaseBackupFolderText exists: image 0
            ' when it is missing and image 1 when it is present. The icon is not touched when the
            ' image list is empty.
            If ImageListIcon.Images.Count > 0 Then
                If Not IO.Directory.Exists(DatabaseBackupFolderText.Text) Then
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(0)
                Else
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(1)
                End If
            End If

            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- updating monthly auto backup value operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Change the value of backup directory (put in label hidden + check if a picture is missing
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DatabaseBackupFolderText_TextChanged(sender As Object, e As EventArgs) Handles DatabaseBackupFolderText.TextChanged
        Try

            If ImageListIcon.Images.Count > 0 Then
                ' This is the same existence check as the monthly handler, but here the icon is
                ' hidden when the image list holds no images.
                PictureBackupDirConfirm.Visible = True
                If Not IO.Directory.Exists(DatabaseBackupFolderText.Text) Then
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(0)
                Else
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(1)
                End If
            Else
                PictureBackupDirConfirm.Visible = False
            End If

            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- changing backup directory value operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Call Find backup directory
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DatabaseBackupFolderButton_Click(sender As Object, e As EventArgs) Handles DatabaseBackupFolderButton.Click
        Try

            ' An empty box is first filled with defaultMainDir followed by "Backup" so the folder
            ' dialog starts there. That text change fires DatabaseBackupFolderText_TextChanged,
            ' which already enables OK.
            If Len(DatabaseBackupFolderText.Text) <= 0 Then
                DatabaseBackupFolderText.Text = defaultMainDir & "Backup"
            End If
            Dim DirSel As String = DialogFolderSelect(Nothing, Environment.SpecialFolder.Desktop, DatabaseBackupFolderText.Text, True, logActivity)
            ' Only a non-empty selection replaces the text, so the box keeps the previous or
            ' seeded path when no folder comes back.
            If Len(DirSel) > 0 Then
                ButtonOkOption.Enabled = True
                DatabaseBackupFolderText.Text = DirSel
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- selecting backup folder operation failed.|" & ex.Message)
        End Try
    End Sub

#Region "Default Item category option"

    ''' <summary>
    ''' Add a default category to select when new password is created
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolDefaultCategoryAdd_Click(sender As Object, e As EventArgs) Handles ToolDefaultCategoryAdd.Click
        Try

            ' OK is enabled only when the ListViewMgnt call returns True, with the category list
            ' and the label text as input.
            If ListViewMgnt.AddItemListView(ListDefaultCategory, ToolDefaultCategoryLabel.Text) Then
                ButtonOkOption.Enabled = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- adding default Category operation failed.|" & ex.Message)
        Finally
            ' The Finally block refreshes the category tools after success, refusal or an
            ' exception, so the toolbar buttons match the list's current contents.
            EnableCategoryOptionGUI()
        End Try
    End Sub

    ''' <summary>
    ''' Change selected category category that items will take
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolDefaultCategoryChange_Click(sender As Object, e As EventArgs) Handles ToolDefaultCategoryChange.Click
        Try

            ' This is the same change call that a double-click on the list triggers, and it is
            ' followed here by the toolbar refresh.
            If ListViewMgnt.ChangeItemListView(ListDefaultCategory, ToolDefaultCategoryLabel.Text) Then
                ButtonOkOption.Enabled = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- changing default category operation failed.|" & ex.Message)
        Finally
            EnableCategoryOptionGUI()
        End Try
    End Sub

    ''' <summary>
    ''' Delete selected category category that should not be affected to item
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolDefaultCategoryDelete_Click(sender As Object, e As EventArgs) Handles ToolDefaultCategoryDelete.Click
        Try

            logIt("Ask to delete default category item.", False)

            ' The delete call receives the same label text as add and change; OK is enabled only
            ' on a True result.
            If ListViewMgnt.DeleteItemListView(ListDefaultCategory, ToolDefaultCategoryLabel.Text) Then
                ButtonOkOption.Enabled = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- deleting default category operation failed.|" & ex.Message)
        Finally
            EnableCategoryOptionGUI()
        End Try
    End Sub

    ''' <summary>
    ''' Delete all category in the ListView inside
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolDefaultCategoryClear_Click(sender As Object, e As EventArgs) Handles ToolDefaultCategoryClear.Click
        Try

            logIt("Ask to delete default category item.", False)

            ' Clearing uses the same True-result pattern as the single-item operations, and it
            ' logs the same text as delete.
            If ListViewMgnt.ClearItemsListView(ListDefaultCategory, ToolDefaultCategoryLabel.Text) Then
                ButtonOkOption.Enabled = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- clearing default category operation failed.|" & ex.Message)
        Finally
            EnableCategoryOptionGUI()
        End Try
    End Sub

    ''' <summary>
    ''' Edit listview item label
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListDefaultCategory_AfterLabelEdit(sender As Object, e As LabelEditEventArgs) Handles ListDefaultCategory.AfterLabelEdit
        Try
            ' CTypeDynamic converts sender to a ListView. The next line leaves when the result is
            ' Nothing or has no selection collection.
            Dim ListViewItem As ListView = CTypeDynamic(Of ListView)(sender)

            If ListViewItem Is Nothing OrElse ListViewItem.SelectedItems Is Nothing Then Exit Sub

            ' WinForms sets e.Label to Nothing when an edit ends without a change, so nothing
            ' happens then. An empty new label is refused by cancelling the edit, which restores
            ' the old text.
            If e.Label IsNot Nothing Then
                If Len(e.Label.ToString) <= 0 Then
                    e.CancelEdit = True
                Else
                    ButtonOkOption.Enabled = True
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- editing default item category operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Double click on item to change it
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListDefaultCategory_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListDefaultCategory.MouseDoubleClick
        Try

            ' A double-click routes to the same ListViewMgnt change call as the Change toolbar
            ' button and enables OK only on a True result.
            If ListViewMgnt.ChangeItemListView(ListDefaultCategory, ToolDefaultCategoryLabel.Text) Then
                ButtonOkOption.Enabled = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- double-clicking item Type operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Selection category item in the list (usefull to active item category in tooltip during multi selection)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListDefaultCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListDefaultCategory.SelectedIndexChanged
        Try

            ' Every selection change, including multi-selection, recomputes which category tools
            ' are enabled.
            EnableCategoryOptionGUI()

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- selecting default item category operation failed.|" & ex.Message)
        End Try
    End Sub

#End Region

#Region "Phone option"

    ''' <summary>
    ''' Validate skype phone option.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckSetSkype_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSetSkype.CheckedChanged
        Try

            ' Checking Skype disables the program and web modes and enables its direct-app
            ' sub-option. Unchecking it re-enables both other modes and disables the sub-option,
            ' which keeps the three phone modes exclusive.
            CheckSetSkypeApp.Enabled = CheckSetSkype.Checked
            CheckSetPhoneProgram.Enabled = Not CheckSetSkype.Checked
            CheckSetPhoneWeb.Enabled = Not CheckSetSkype.Checked
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting automatic skype mode operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validate skype direct app option
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckSetSkypeApp_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSetSkypeApp.CheckedChanged
        Try

            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting direct mode of skype operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validate program option
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckSetPhoneProgram_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSetPhoneProgram.CheckedChanged
        Try

            ' Checking the program mode locks out Skype and web. When Skype is not checked, its
            ' direct-app sub-option is also cleared and disabled.
            CheckSetSkype.Enabled = Not CheckSetPhoneProgram.Checked
            CheckSetPhoneWeb.Enabled = Not CheckSetPhoneProgram.Checked
            If Not CheckSetSkype.Checked Then
                CheckSetSkypeApp.Checked = False
                CheckSetSkypeApp.Enabled = False
            End If
            TextPhoneProgram.Enabled = CheckSetPhoneProgram.Checked
            ButtonSelectPhoneProgram.Enabled = CheckSetPhoneProgram.Checked
            ' When the mode is checked but TextPhoneProgram does not name an existing file, the
            ' file picker opens at once. If no existing file results,
            ' ButtonSelectPhoneProgram_Click unchecks the mode, and this handler runs again with
            ' Checked False, which re-enables Skype and web.
            If CheckSetPhoneProgram.Checked And Not File.Exists(TextPhoneProgram.Text) Then
                ButtonSelectPhoneProgram_Click(sender, e)
            End If

            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting to use external phone program operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Change phone program path
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextPhoneProgram_TextChanged(sender As Object, e As EventArgs) Handles TextPhoneProgram.TextChanged
        Try

            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- editing program phone access operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Select program path
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonSelectPhoneProgram_Click(sender As Object, e As EventArgs) Handles ButtonSelectPhoneProgram.Click
        Try
            ' The open dialog is filtered to .exe files and starts from the current path; the
            ' select button's tooltip text is passed along.
            Dim PhoneProgram As String = DialogFileOpen("Application (*.exe)|*.exe", ".exe", TextPhoneProgram.Text, ToolTipLanguage.GetToolTip(ButtonSelectPhoneProgram), Nothing)

            ' An empty result keeps the previous path, and the next line checks whichever path is
            ' then in the box.
            If Len(PhoneProgram) > 0 Then TextPhoneProgram.Text = PhoneProgram
            ' Unchecking here fires CheckSetPhoneProgram_CheckedChanged, which frees the Skype and
            ' web modes again.
            If Not File.Exists(TextPhoneProgram.Text) Then CheckSetPhoneProgram.Checked = False

            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- selecting phone program operation failed: " & TextPhoneProgram.Text & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validate web phone option
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckSetPhoneWeb_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSetPhoneWeb.CheckedChanged
        Try

            ' The web mode uses the same exclusion as the other two modes and enables its address
            ' box only while checked.
            TextPhoneWeb.Enabled = CheckSetPhoneWeb.Checked
            CheckSetSkype.Enabled = Not CheckSetPhoneWeb.Checked
            CheckSetPhoneProgram.Enabled = Not CheckSetPhoneWeb.Checked
            If Not CheckSetSkype.Checked Then
                CheckSetSkypeApp.Checked = False
                CheckSetSkypeApp.Enabled = False
            End If

            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting to use web phone operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Change web phone program path
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TextPhoneWeb_TextChanged(sender As Object, e As EventArgs) Handles TextPhoneWeb.TextChanged
        Try

            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- editing web phone access operation failed.|" & ex.Message)
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Apply change option
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonOkOption_Click(sender As Object, e As EventArgs) Handles ButtonOkOption.Click
        Try

            ' This is the only place where the option values are committed; every other option
            ' handler just enables this button.
            AddOptionValuesInTree()

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- validating option operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Delete all item inside Trash menu
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonEmptyTrash_Click(sender As Object, e As EventArgs) Handles ButtonEmptyTrash.Click
        Try

            logIt("Ask to empty trash.", False)

            ' SelectRightNode with cIcoTrash finds the trash category node. Its children are
            ' cleared and the database saved only if the node exists, has a child collection and
            ' the user answers Yes.
            Dim myBaseNode As TreeNode = SelectRightNode(cIcoTrash)
            If myBaseNode IsNot Nothing AndAlso myBaseNode.Nodes IsNot Nothing AndAlso DialogYesNo(LanguageMgnt.GetFormMessage(theFormName, 17)) = vbYes Then
                myBaseNode.Nodes.Clear()
                SaveDataBaseCheck()
            End If

            ' The button is disabled after every attempt, whatever the user answered.
            ButtonEmptyTrash.Enabled = False

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- trashing all password operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Prepare new item
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolMPWnew_Click(sender As Object, e As EventArgs) Handles ToolMPWnew.Click
        Try

            'SELECT BASE NODE
            If TreeViewData.SelectedNode Is Nothing Then
                ' A new password needs a selected node to know where it goes, so with no selection
                ' nothing is added.
                logIt("Unable to add new password, selected node is empty", False)
                Exit Sub
            End If
            Dim myBaseNode As TreeNode = TreeViewData.SelectedNode

            ' In simple display mode a selected password is replaced by its parent, so the new
            ' entry goes into that password's category. For example, selecting an entry under
            ' category Mail adds the new one into Mail.
            If DisplayMenuItemSimplyGUI.Checked AndAlso Not isCategory(myBaseNode) Then
                myBaseNode = myBaseNode.Parent
            End If

            If isCategory(myBaseNode) Then
                ' A successful add clears PasswordEdited, so the fresh entry does not count as
                ' unsaved work.
                If AddPWD(myBaseNode, False, False, False) Then PasswordEdited = False
            Else
                ' The image key of the refused node is logged to show which kind of node was
                ' selected.
                logIt("Unable to add new password, it is not the right selected node: " & myBaseNode.ImageKey, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- adding password data operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Update data password
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolMPWchange_Click(sender As Object, e As EventArgs) Handles ToolMPWchange.Click
        Try

            ' The busy indicator covers the whole update, and the Finally block always releases
            ' it.
            BusyMgnt.Busy(LanguageMgnt.GetFormMessage(theFormName, 18))

            If TreeViewData.SelectedNode IsNot Nothing Then
                Dim myNode As TreeNode = TreeViewData.SelectedNode
                ' Only password nodes are updated. AddPWD receives the node itself; on success the
                ' option values are reread from the tree and the database is saved.
                If isPassword(myNode) AndAlso AddPWD(myNode, False, True, True) Then
                    SetOptionValuesFromTree(Nothing, False)
                    SaveDataBaseCheck()
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- changing password data operation failed.|" & ex.Message)
        Finally
            BusyMgnt.NotBusy()
        End Try
    End Sub

    ''' <summary>
    ''' Duplicate las node item
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolMPWduplicate_Click(sender As Object, e As EventArgs) Handles ToolMPWduplicate.Click
        Try

            logIt("Ask to duplicate the current password.", False)

            If TreeViewData.SelectedNode IsNot Nothing Then
                Dim myNode As TreeNode = TreeViewData.SelectedNode
                If isPassword(myNode) Then
                    ' Before AddPWD adds a copy under the same parent, the edit row's name is
                    ' suffixed so the copy is distinguishable; for example, "Bank" becomes "Bank
                    ' DOUBLE".
                    ListMPWdata.Items(0).Text = myNode.Text & " DOUBLE"
                    If AddPWD(myNode.Parent, False, True, False) Then
                        SetOptionValuesFromTree(Nothing, False)
                        SaveDataBaseCheck()
                    End If
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- duplicating password operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Move selected password to different category
    ''' </summary>
    ''' <remarks></remarks>
    Private Function MoveSelectedPassword() As Boolean
        ' Returns True once the node has been moved, even if the later save fails, because that
        ' failure is only logged. Every early exit returns False.
        MoveSelectedPassword = False

        Try
            logIt("Ask to move the current password.", False)

            If Not TreeViewData.SelectedNode Is Nothing Then
                Dim myNode As TreeNode = TreeViewData.SelectedNode
                If isPassword(myNode) Then
                    ' With unsaved edits the user must confirm first. Any answer other than Yes
                    ' leaves everything untouched and returns False.
                    If PasswordEdited Then
                        logIt("Ask to move the current Node but current password is editing... " & myNode.Text, False)

                        'SAVE CURRENT FIRST PASSWORD?
                        If DialogYesNo(LanguageMgnt.GetFormMessage(Name, 34)) <> vbYes Then Exit Function
                        PasswordEdited = False
                    End If

                    Dim CategoryList As New Collection

                    ' ListViewEasyPassword is rebuilt first so its groups match the current
                    ' categories. Each group header is a category name, and the group's Tag is
                    ' used below as the destination tree node.
                    SetEasyPasswordList(Nothing)

                    'REBUILD LIST OF ANOTHER CATEGORY AVAILABLE 
                    For Each myGroup As ListViewGroup In ListViewEasyPassword.Groups
                        ' The password's current category is left out. For example, with groups A,
                        ' B and C and the password under B, the dialog offers only A and C.
                        If myGroup.Header <> TreeViewData.SelectedNode.Parent.Text Then CategoryList.Add(myGroup.Header)
                    Next myGroup

                    'SELECT THE BASE OF FOLDER
                    Dim myType As String = DialogList(ToolMPWmove.ToolTipText, CategoryList)
                    ' An empty choice from DialogList means no destination was picked, so the
                    ' function returns False without moving anything.
                    If Len(myType) > 0 Then
                        BusyMgnt.Busy(ToolMPWmove.ToolTipText)

                        Dim BaseNode As TreeNode = Nothing

                        'SELECT BASE NODE IN THE LIST
                        For Each myGroup As ListViewGroup In ListViewEasyPassword.Groups
                            ' The first group whose header matches and whose Tag is set becomes
                            ' the destination. If no group qualifies, an error is recorded and the
                            ' node stays where it was.
                            If myGroup.Header = myType And myGroup.Tag IsNot Nothing Then
                                BaseNode = myGroup.Tag
                                Exit For
                            End If
                        Next myGroup
                        If BaseNode Is Nothing Then
                            'MOVING NOT DONE
                            ErrorListMgnt.AddError("MultiPassWord- moving password to this category operation failed: " & myType & "|Unable to identify destination!")
                            Exit Function
                        End If

                        'CHANGE LISTVIEW PWD SITE
                        TreeViewData.BeginUpdate()
                        myNode.Remove()
                        BaseNode.Nodes.Add(myNode)
                        myNode.EnsureVisible()
                        TreeViewData.EndUpdate()

                        SetOptionValuesFromTree(Nothing, False)
                        If Not SaveDataBaseCheck() Then logIt("Error on saving password list after catageory changing: " & myType, False)

                        ' When the easy list is showing it is rebuilt to reflect the move;
                        ' otherwise the moved node is selected again in the tree.
                        If ListViewEasyPassword.Visible Then
                            SetEasyPasswordList(Nothing)
                        Else
                            TreeViewData.SelectedNode = myNode
                        End If
                        MoveSelectedPassword = True
                    End If
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- moving password operation failed.|" & ex.Message)
        Finally
            ' NotBusy also runs on early exits that never called Busy.
            BusyMgnt.NotBusy()
        End Try
    End Function

    ''' <summary>
    ''' Move selected password menu
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolMPWmove_Click(sender As Object, e As EventArgs) Handles ToolMPWmove.Click
        Try

            ' The Boolean result of the move is not used by the menu handler.
            MoveSelectedPassword()

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- moving password operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' delete password
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolMPWdelete_Click(sender As Object, e As EventArgs) Handles ToolMPWdelete.Click
        Try

            logIt("Ask to delete one password.", False)

            ' Only password nodes can be deleted. The confirmation, which shows the node text
            ' after a blank line and a tab, appears only when CheckBoxOptionConfirmDelete is
            ' checked.
            If TreeViewData.SelectedNode Is Nothing OrElse Not isPassword(TreeViewData.SelectedNode) Then Exit Sub
            If CheckBoxOptionConfirmDelete.Checked Then
                If DialogYesNo(LanguageMgnt.GetFormMessage(theFormName, 16) & vbNewLine & vbNewLine & vbTab & TreeViewData.SelectedNode.Text) <> vbYes Then Exit Sub
            End If
            BusyMgnt.Busy(ToolMPWdelete.ToolTipText)

            ' The parent is captured before deletion because the selected node no longer exists
            ' afterwards; selection then falls back to that category.
            Dim BaseNode As TreeNode = TreeViewData.SelectedNode.Parent

            If DeleteNode(TreeViewData.SelectedNode, True, False) Then
                ' currentItemEasy is cleared so the easy view keeps no reference to the deleted
                ' item before InitPWD runs.
                currentItemEasy = Nothing
                TreeViewData.SelectedNode = BaseNode
                InitPWD()
            End If

            ' The easy list is rebuilt whenever it is visible, even when DeleteNode returned
            ' False.
            If ListViewEasyPassword.Visible Then SetEasyPasswordList(Nothing)

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- deleting password data operation failed.|" & ex.Message)
        Finally
            BusyMgnt.NotBusy()
        End Try
    End Sub

    ''' <summary>
    ''' Initialize password data
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolMPWinit_Click(sender As Object, e As EventArgs) Handles ToolMPWinit.Click
        Try

            ' InitPWD is the same call made after a successful delete, here triggered directly
            ' from the toolbar.
            InitPWD()

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- initializing password data operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Export password data
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolMPWexport_Click(sender As Object, e As EventArgs) Handles ToolMPWexport.Click
        Try

            ' Exporting is done entirely by SaveCurrentPWD; this handler only records a failure.
            SaveCurrentPWD()

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- exporting current password data operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Import data
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolMPWimport_Click(sender As Object, e As EventArgs) Handles ToolMPWimport.Click
        Try

            ' Importing is done entirely by OpenCurrentPWD; this handler only records a failure.
            OpenCurrentPWD()

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- importing password data operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Change icon item
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolMPWicon_Click(sender As Object, e As EventArgs) Handles ToolMPWicon.Click
        Try

            ' DialogIconSelection offers the images of ImageListTree, with "Password" among its
            ' arguments, and returns the chosen key.
            Dim myTreeKey As String = DialogIconSelection(ImageListTree, Nothing, Nothing, Nothing, Nothing, "Password", True, True)

            ' When the edit row's own image list already holds the key, the row simply switches to
            ' that image.
            If ListMPWdata.Items(0).ImageList.Images.ContainsKey(myTreeKey) Then
                ListMPWdata.Items(0).ImageKey = myTreeKey
            ElseIf Len(myTreeKey) > 0 Then
                Dim myIndex As Integer = ImageListTree.Images.IndexOfKey(myTreeKey)
                ' Keys whose index in ImageListTree comes before that of "Password" are refused.
                ' For example, if "Password" is at index 12, picking index 5 changes nothing and
                ' picking index 15 is accepted.
                If myIndex >= ImageListTree.Images.IndexOfKey("Password") Then
                    If Not ListMPWdata.Items(0).ImageList.Images.ContainsKey(myTreeKey) Then
                        ' The image is copied into the edit row's list. Add appends it, so Count -
                        ' 1 is the new image's index and receives the key name.
                        ListMPWdata.Items(0).ImageList.Images.Add(ImageListTree.Images(myIndex))
                        ListMPWdata.Items(0).ImageList.Images.SetKeyName(ListMPWdata.Items(0).ImageList.Images.Count - 1, myTreeKey)
                    End If

                    ListMPWdata.Items(0).ImageKey = myTreeKey

                    ' Only this copy branch marks PasswordEdited; switching to an image the row
                    ' already holds does not.
                    PasswordEdited = True
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- choosing password icon operation failed.|" & ex.Message)
        End Try
    End Sub

End Class
