Imports System.ComponentModel
Imports LibraryGlobal
Imports LibraryGlobal.Constante

Partial Public Class MultiPassWordForm
    Inherits System.Windows.Forms.Form
    ' --> Application startup form..
#Region "Main form declaration"

#End Region

    'Required by the Windows Form Designer

#Region "Main form events about splitter entity"

    ' Horizontal splitter resizing event...
    Private Sub SplitAbout_Resize(sender As Object, e As EventArgs) Handles SplitAbout.Resize, SplitPWD.Resize
        Try
            ' This handler also runs when SplitPWD is resized, but only SplitAbout is refreshed.
            SplitAbout.Refresh()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- refreshing horizontal splitter operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

#End Region

#Region "Main form events about menu strip edit entity"

    ' Copy password/platform command pressed...
    Private Sub MenuCopy_Click(sender As Object, e As EventArgs) Handles MenuCopy.Click
        Try
            If Me.ListMPWdata.SelectedItems.Count > 0 AndAlso Len(Me.ListMPWdata.SelectedItems(0).Text) > 0 Then ' is data to copy ?
                ' For every item the text is copied first. Items with the main icon then have it
                ' replaced by the password alone.
                Clipboard.SetText(Me.ListMPWdata.SelectedItems(0).Text) ' copy data to clipboard...
                If Me.ListMPWdata.SelectedItems(0).ImageKey = cIcoMain AndAlso Len(Me.ListMPWdata.SelectedItems(0).SubItems(0).Tag) > 0 Then ' is a password data to copy ?
                    ' The tag holds the password and its hint joined by "]|[". Element (0) is the
                    ' password, so a tag of "abc]|[my hint" puts "abc" on the clipboard in place
                    ' of the item text copied just above.
                    Clipboard.SetText(Split(Me.ListMPWdata.SelectedItems(0).SubItems(0).Tag, "]|[")(0)) ' yes, copy the password alone...
                End If
                ' When the option is checked, the form is minimized right after a successful copy.
                If CheckBoxDatabaseMinimizeCopy.Checked Then Me.WindowState = FormWindowState.Minimized ' must automaticaly minimize the program after a safely copying value ?
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- coping value operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' Paste data from clipboard in selected password data...
    Private Sub MenuPaste_Click(sender As Object, e As EventArgs) Handles MenuPaste.Click
        Try
            If Me.ListMPWdata.SelectedItems.Count > 0 Then
                Dim sTextValue As String = Clipboard.GetText() ' get data from clipboard...
                If Me.ListMPWdata.SelectedItems(0).ImageKey = cIcoMain Then ' is a password data to paste ?
                    ' Only the password part of the tag is replaced. The hint after "]|[" is kept,
                    ' so the current tag must already contain the separator for element (1) to
                    ' exist.
                    Me.ListMPWdata.SelectedItems(0).SubItems(0).Tag = sTextValue & "]|[" & Split(Me.ListMPWdata.SelectedItems(0).SubItems(0).Tag, "]|[")(1) ' yes, paste the password & hint...
                Else
                    ' Items without the main icon take the clipboard text as their visible text.
                    Me.ListMPWdata.SelectedItems(0).Text = sTextValue ' ...else before pasting, replace the data...
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- pasting value operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' Edit context menu opening...
    Private Sub ContextMenuEdit_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuEdit.Opening
        Try
            ' When nothing is selected the copy item keeps whatever enabled state it had before.
            If Me.ListMPWdata.SelectedItems.Count > 0 Then Me.MenuCopy.Enabled = (Len(Me.ListMPWdata.SelectedItems(0).Text) > 0) ' enable button copy ?
            ' Paste depends only on the clipboard holding text. The click handler checks the
            ' selection itself.
            Me.MenuPaste.Enabled = (Len(Clipboard.GetText()) > 0) ' enable button paste ?
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- opening edit context menu operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

#End Region

#Region "Main form events about menu strip folder entity"

    ' adds new password category button selected...
    Private Sub MenuFolderAdd_Click(sender As Object, e As EventArgs) Handles MenuFolderAdd.Click
        Try
            ' Without a selected node there is no place to add the category, so the click is
            ' ignored.
            If Me.TreeViewData.SelectedNode Is Nothing Then Return ' control if tree has selected node event to prevent misuse...
            AddCategory() ' add new category in the root of selected node...
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- adding new password category operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' changes category name button selected...
    Private Sub MenuFolderEdit_Click(sender As Object, e As EventArgs) Handles MenuFolderEdit.Click
        Try
            If Me.TreeViewData.SelectedNode Is Nothing Then Return ' control if tree has selected node event to prevent misuse...
            ChangeCategory() ' change the category name...
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- changing category operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' changes category color button selected...
    Private Sub MenuFolderColor_Click(sender As Object, e As EventArgs) Handles MenuFolderColor.Click
        Try
            If Me.TreeViewData.SelectedNode Is Nothing Then Return ' control if tree has selected node evnet to prevent misuse...
            ' The save check runs only when the colour dialog returns True.
            If DialogMgnt.DialogColorSelection(Me.TreeViewData.SelectedNode.BackColor, False) Then SaveDataBaseCheck() ' ask user for a new category color...
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- color changing operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' changes category icon button selected...
    Private Sub MenuFolderIcon_Click(sender As Object, e As EventArgs) Handles MenuFolderIcon.Click
        Try
            ChangeIconCategory(Me.TreeViewData.SelectedNode) ' ask user for a new category icon...
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- icon changing operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' deletes category button selected...
    Private Sub MenuFolderDelete_Click(sender As Object, e As EventArgs) Handles MenuFolderDelete.Click
        Try
            If Me.TreeViewData.SelectedNode Is Nothing Then Return ' control if tree has selected node evnet to prevent misuse...
            DeleteCategory(False, Nothing) ' delete category...
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- category deleting operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' moves selected category button selected...
    Private Sub MenuFolderCategory_Click(sender As Object, e As EventArgs) Handles MenuFolderCategory.Click
        Try
            MoveSelectedPassword() ' move the password...
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- password moving operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' Folder context menu opening...
    Private Sub ContextMenuFolder_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuFolder.Opening
        Try
            ' The context menu mirrors the toolbar buttons, so both routes allow the same actions
            ' at the same time.
            Me.MenuFolderAdd.Enabled = Me.ToolDataViewCategoryNew.Enabled ' enable or disable add new category button...
            Me.MenuFolderEdit.Enabled = Me.ToolDataViewCategoryChange.Enabled ' enable or disable category edit button...
            ' Colour and icon follow the edit item, not a toolbar button of their own.
            Me.MenuFolderColor.Enabled = Me.MenuFolderEdit.Enabled ' enable or disable color button...
            Me.MenuFolderIcon.Enabled = Me.MenuFolderEdit.Enabled ' enable or disable icon button...
            Me.MenuFolderDelete.Enabled = Me.ToolDataViewCategoryDelete.Enabled ' enable or disable remove category button...
            Me.MenuFolderCategory.Enabled = Me.ToolMPWmove.Enabled ' enable or disable to move category button...
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- opening category context menu operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

#End Region

#Region "Main form events about easy password entity"

    ' resizing automaticaly the first column of the easy list according to width of the first panel...
    Private Sub ResizeMainColumnOfEasyList()
        Try
            ' The column keeps a 50 pixel margin and is resized only when the result exceeds 100.
            ' A 180 pixel panel gives a 130 pixel column; a 140 pixel panel leaves the column
            ' unchanged.
            If Me.DisplayMenuItemSimplyGUI.Checked AndAlso (SplitMainForm.Panel1.Width - 50) > 100 Then ' application is in easy style mode and new width is noticeble...
                Me.ListViewEasyPassword.Columns(0).Width = SplitMainForm.Panel1.Width - 50 ' resize the first column...
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- resizing automaticaly the first columun of Easy list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' Recording any user changes made about password list column width...
    Private Sub ListViewEasyPassword_ColumnWidthChanged(sender As Object, e As ColumnWidthChangedEventArgs) Handles ListViewEasyPassword.ColumnWidthChanged
        Try
            ' This enforces a minimum width of 100. Setting the width here raises this event
            ' again, but the width is then 100, so it stops after one more pass.
            If Me.ListViewEasyPassword.Columns(0).Width < 100 Then Me.ListViewEasyPassword.Columns(0).Width = 100
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- recording password list column width operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' Automaticaly select the same node for the selected item in the tree listview (and not otherwise)...
    Private Sub ListViewEasyPassword_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListViewEasyPassword.ItemSelectionChanged
        Dim nodeTree As TreeNode = Nothing ' reset temp variable...
        Try
            If Me.ListViewEasyPassword.SelectedItems.Count <= 0 Then Return ' no item selected ?

            ' Items with no tag are category rows. Their group tag holds the matching tree node.
            If Me.ListViewEasyPassword.SelectedItems(0).Tag Is Nothing Then
                If Me.ListViewEasyPassword.SelectedItems(0).Group.Tag Is Nothing Then Return ' reject click when no category founded...
                Me.TreeViewData.SelectedNode = Me.ListViewEasyPassword.SelectedItems(0).Group.Tag ' select the category in data tree...
                InitPWD() ' clear password form...
            Else ' not a category, but an element... 
                ' Only one item is highlighted at a time, so the previous one goes back to the
                ' list's font and colour before the new one is marked.
                If Me.currentItemEasy IsNot Nothing Then ' there is already one current item (to reset) ?
                    Me.currentItemEasy.Font = Me.ListViewEasyPassword.Font ' reset font...
                    Me.currentItemEasy.BackColor = Me.ListViewEasyPassword.BackColor ' reset color...
                End If
                ' set new current item (to bold and colorate)...
                Me.currentItemEasy = Me.ListViewEasyPassword.SelectedItems(0) ' put new item as selected item...
                ' A new bold font is built from the item's current font name and size.
                Me.currentItemEasy.Font = New Font(Me.currentItemEasy.Font.Name, Me.currentItemEasy.Font.Size, FontStyle.Bold) ' in bold...
                Me.currentItemEasy.BackColor = Color.Gold ' and colored...
                ' retreive associated node in data tree..
                nodeTree = Me.currentItemEasy.Tag
                If nodeTree IsNot Nothing Then
                    ' A node without a parent sits at the tree root and is not selected from here.
                    ' Clearing the selection raises this event again, and that call leaves at the
                    ' empty-selection check.
                    If nodeTree.Parent Is Nothing Then ' if customer trying to select a sub item without category sense...
                        Me.ListViewEasyPassword.SelectedItems.Clear() ' ignore click...
                    Else ' else of valid element... 
                        ' Selecting the node already selected in the tree is skipped.
                        If Me.TreeViewData.SelectedNode IsNot Nothing AndAlso Me.TreeViewData.SelectedNode.Equals(nodeTree) Then Return ' reject click when no change in selected element...
                        ' The parent category is expanded before the node is selected inside it.
                        If Not nodeTree.Parent.IsExpanded Then nodeTree.Parent.Expand() ' expand category before selecting node...
                        Me.TreeViewData.SelectedNode = nodeTree ' select node...
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- selecting easy password operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' Use is selecting another password data row in the easy mode, reset start time / stop time...
    Private Sub ListViewEasyPassword_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewEasyPassword.SelectedIndexChanged
    End Sub

#End Region

#Region "Main form events about to icon proram function"

    ' Hiding program in the notification area of the icon tray instead of closing it...
    Private Function ToIconProgram() As Boolean
        ' The function starts as False, and the prompts below return False to keep the form
        ' visible.
        ToIconProgram = False ' Ask to close ? ...
        Try
            logIt("Hiding program...", False)
            ' Hiding goes on only when the save question is answered Yes. No or Cancel both leave
            ' the form shown.
            If PasswordEdited AndAlso (DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 34, Nothing, False), Nothing, MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes) Then Return False ' ...asking save the opened data base...
            ' The flag is cleared so a later exit does not ask the same question again.
            PasswordEdited = False ' reset state - don't ask it again if exit is demanded...
            ' A visible password alert needs a second confirmation before the form is hidden.
            If Me.ButtonStatusAlert.Enabled AndAlso Not DialogMgnt.DialogTrueFalse(LanguageMgnt.GetFormMessage(theFormName, 7, Nothing, False), Nothing) Then Return False ' ... and asking exiting if a password alert is visible !
            Me.Hide() ' erase the form in the tray icon notification area...
            ' The timer is restarted only if it is off and has not been stopped on purpose.
            If Not Me.TimerPWD.Enabled And Not Me.stopTimer Then Me.TimerPWD.Enabled = True : Me.TimerPWD.Tag = 1 ' update timer button icon...
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- hiding program operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Function

    ' Directly exiting program in tray icon...
    Private Sub MenuTrayExit_Click(sender As Object, e As EventArgs) Handles MenuTrayExit.Click
        Try
            EndProgram()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- exiting program operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' About window ...
    Private Sub MenuTrayAbout_Click(sender As Object, e As EventArgs) Handles MenuTrayAbout.Click
        Try
            ShowAboutDialog(Nothing)
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- displaying about window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' Help ...
    Private Sub MenuTrayHelp_Click(sender As Object, e As EventArgs) Handles MenuTrayHelp.Click
        Try
            HelpMenuItemInternetWeb_Click(sender, e) ' show help web page...
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- displaying help web page operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' Opening database from icon tray...
    Private Sub MenuTrayOpen_Click(sender As Object, e As EventArgs) Handles MenuTrayOpen.Click
        Try
            ' The timer is re-armed and the form shown before any database work, so the open
            ' prompt appears over a visible window.
            Me.stopTimer = False ' reset timer control, start it as launch ..
            Me.TimerPWD.Enabled = True ' programs auto ptogress...
            Me.Show() ' Show the form...
            ' Any open database is closed before another is opened.
            CloseDataBase() ' closing old data base if needed...
            ' A failed open is followed by a close, so no partly opened database is left behind.
            If Not OpenDataBase() Then CloseDataBase() ' open new data base, in case of failled, then close ...
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- opening database from icon tray operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' Program button from icon tray...
    Private Sub MenuTrayMPW_Click(sender As Object, e As EventArgs) Handles MenuTrayMPW.Click
        Try
            ' In a single-line If, every statement joined by ":" is conditional. An already
            ' visible form is left alone and its timer is not reset.
            If Not Me.Visible Then Me.stopTimer = False : Me.TimerPWD.Enabled = True : Me.Show() ' Show the main form if desirable...
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- showing program database from icon tray operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

    ' Program icon from tray...
    Private Sub NotifyIconMPW_DoubleClick(sender As Object, e As EventArgs) Handles NotifyIconMPW.DoubleClick
        Try
            ' This matches the tray menu item: all three statements run only when the form is
            ' hidden.
            If Not Me.Visible Then Me.stopTimer = False : Me.TimerPWD.Enabled = True : Me.Show() ' Show the main form if desirable...
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- showing program from icon tray operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Other)
        End Try
    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base class dispose run even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
