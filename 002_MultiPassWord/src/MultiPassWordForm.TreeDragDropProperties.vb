' Handles the data tree's drag-and-drop, single-click expansion, and the edit controls of the
' property and option panels. A drag starts in ItemDrag through DoDragDrop. DragEnter judges the
' dragged node's image key, DragOver judges the target kinds, and DragDrop hands the move to
' TreeNodeDragDrop and then calls SaveDataBaseCheck only on success. Each drag handler rebuilds
' its allowed-key array from ImageListTree the same way, so changing the order of that image list
' changes which nodes can move. The property and option handlers share ButtonOkProperty and
' ButtonOkOption, which they enable or disable as fields change, and ImageListIcon, where index 0
' marks a failed check and index 1 a passed one.
Imports System.IO
Imports System.ComponentModel
Imports System.Data.SQLite
Imports ControlTabLess.TabControlEx
Imports LibraryGlobal
Imports LibraryGlobal.PictureManagement
Imports LibraryGlobal.ScreenManagement
Imports LibraryGlobal.MenuManagement
Imports LibraryGlobal.ToolsManagement
Imports LibraryGlobal.EntryManagement
Imports LibraryGlobal.LanguageManagement
Imports LibraryGlobal.DialogManagement
Imports LibraryGlobal.MenuItemManagement
Imports LibraryGlobal.InstanceManagement
Imports LibraryGlobal.FolderManagement
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.RegexManagement
Imports LibraryGlobal.ListManagement
Imports LibraryGlobal.ImageListManagement
Imports LibraryGlobal.ErrorLogManagement
Imports LibraryGlobal.CsvManagement
Imports LibraryGlobal.PreferencesManagement
Imports LibraryGlobal.CryptManagement
Imports LibraryGlobal.MimeTypeManagement
Imports LibraryTool.SQLiteManagement
Imports LibraryGlobal.TreeManagement
Imports LibraryGlobal.ClipboardManagement
Imports MultiPassWord.ImportDatabaseManagement
Imports MultiPassWord.ExportPasswordManagement
Imports MultiPassWord.ActivityManagement
Imports LibraryGlobal.WyseManagement
Imports MultiPassWord.LimitSessionManagement
Imports System.Configuration


Partial Public Class MultiPassWordForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds two key arrays: tKey holds the image keys of nodes allowed to move, and tIcoKey holds
    ''' the image keys of nodes allowed to receive them. Both arrays get the same extra keys from
    ''' ImageListTree. After TreeNodeDragDrop succeeds, SaveDataBaseCheck runs. A refused drop only
    ''' writes log lines and returns without saving.
    ''' </summary>
    Private Sub TreeViewData_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeViewData.DragDrop
        Try
            logIt("Ask to drag tree node...", False)

            'get part of image list : beginning with cFolder
            'Beware : list (index) is managed from end to beginning (due to insertion).
            Dim tKey() As String = {"Password", cIcoFolder}
            'Look in image list if it is "lower or equal" to folder 
            Dim tIcoKey() As String = {cIcoMain, cIcoFolder, cIcoTrash}
            ' Appends every key whose index is at or after cIcoFolder's index, so cIcoFolder
            ' itself is appended again. With keys A, B, cIcoFolder, C in that order, tKey becomes
            ' {"Password", cIcoFolder, cIcoFolder, C}. IndexOfKey returns -1 for an unknown key,
            ' so if cIcoFolder were absent from ImageListTree, every key would pass.
            For Each imgKey As String In ImageListTree.Images.Keys
                If ImageListTree.Images.IndexOfKey(imgKey) >= ImageListTree.Images.IndexOfKey(cIcoFolder) Then
                    ' ReDim takes an upper bound, so passing the current Length grows the array by
                    ' exactly one slot. For example, length 2 becomes upper bound 2 and length 3,
                    ' and the new slot is index Length - 1.
                    ReDim Preserve tKey(tKey.Length)
                    tKey(tKey.Length - 1) = imgKey
                    ReDim Preserve tIcoKey(tIcoKey.Length)
                    tIcoKey(tIcoKey.Length - 1) = imgKey
                End If
            Next

            'allowing to drag at root only of folder or password node
            If Not TreeNodeDragDrop(sender, e, tKey, tIcoKey, False, True) Then
                logIt("Unable to DraDrop node...", False)

                'Get back data
                Dim DragNode As TreeNode = e.Data.GetData("System.Windows.Forms.TreeNode")
                ' GetData returns Nothing when the drag data holds no TreeNode, for example files
                ' dragged in from outside, so the source is logged only when it is present.
                If DragNode IsNot Nothing Then logIt("...from source Node: " & DragNode.SelectedImageKey, False)
                ' The target logged is the tree's currently selected node, read through sender
                ' cast to TreeView, and it is guarded because nothing may be selected.
                Dim TargetNode As TreeView = sender
                If (TargetNode IsNot Nothing) AndAlso (TargetNode.SelectedNode IsNot Nothing) Then logIt("...to target Node: " & TargetNode.SelectedNode.SelectedImageKey, False)
                ' Leaving here skips SaveDataBaseCheck, so a refused drop never triggers the save
                ' check.
                Exit Sub
            End If
            ' Reached only when TreeNodeDragDrop returned True.
            logIt("Successful drag'n drop tree node...", False)

            SaveDataBaseCheck()

        Catch ex As Exception
            ' Exceptions are logged through ErrorListMgnt and swallowed, so a failing drop never
            ' escapes the drag event; every handler below follows the same pattern with its own
            ' message.
            ErrorListMgnt.AddError("MultiPassWord- drag drop operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same movable-key list as DragDrop's tKey and refuses the drag at once when the
    ''' dragged node's key is not in it. Otherwise it leaves the decision to TreeNodeDragEnter.
    ''' </summary>
    Private Sub TreeViewData_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeViewData.DragEnter
        Try
            'get part of image list : beginning with cFolder
            'Beware : list (index) is managed from end to beginning (due to insertion).
            Dim tKey() As String = {"Password", cIcoFolder}
            'Look in image list if it is "lower or equal" to folder 
            For Each imgKey As String In ImageListTree.Images.Keys
                If ImageListTree.Images.IndexOfKey(imgKey) >= ImageListTree.Images.IndexOfKey(cIcoFolder) Then
                    ReDim Preserve tKey(tKey.Length)
                    tKey(tKey.Length - 1) = imgKey
                End If
            Next

            Dim DragNode As TreeNode = e.Data.GetData("System.Windows.Forms.TreeNode")
            ' When the data carries no TreeNode, DragNode is Nothing and the condition is False,
            ' so non-node data also goes on to TreeNodeDragEnter.
            If (DragNode IsNot Nothing) AndAlso Not ListContainsString(tKey, DragNode.SelectedImageKey, False) Then
                ' DragDropEffects.None shows the no-drop cursor, and DragDrop will not fire for
                ' this drag.
                e.Effect = System.Windows.Forms.DragDropEffects.None
            Else
                'Allow drag'n drop node
                TreeNodeDragEnter(sender, e, tKey)

            End If


        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- drag enter operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike DragEnter, the list starts from the target kinds (main, folder, trash), matching
    ''' DragDrop's tIcoKey. Hovering is therefore judged by what lies under the cursor, while
    ''' DragEnter judges what is carried.
    ''' </summary>
    Private Sub TreeViewData_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeViewData.DragOver
        Try
            'get part of image list : beginning with cFolder
            'Beware : list (index) is managed from end to beginning (due to insertion).
            Dim tKey() As String = {cIcoMain, cIcoFolder, cIcoTrash}
            'Look in image list if it is "lower or equal" to folder 
            For Each imgKey As String In ImageListTree.Images.Keys
                ' Same index test as in DragDrop: keys at or after cIcoFolder in ImageListTree are
                ' accepted as targets too.
                If ImageListTree.Images.IndexOfKey(imgKey) >= ImageListTree.Images.IndexOfKey(cIcoFolder) Then
                    ReDim Preserve tKey(tKey.Length)
                    tKey(tKey.Length - 1) = imgKey
                End If
            Next
            ' The False flag is passed as is to TreeNodeDragOver, which sets the effect for the
            ' node under the cursor.
            TreeNodeDragOver(sender, e, tKey, False)

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- drag over operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a drag only when a node is selected and its SelectedImageKey is in the movable-key
    ''' list. The list starts from "Password" and cIcoFolder and grows with the same ImageListTree
    ''' index test as the other drag handlers.
    ''' </summary>
    Private Sub TreeViewData_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeViewData.ItemDrag
        Try
            'No drag and drop for root
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            'Set the drag node and initiate DragDrop
            'get part of image list : beginning with cFolder
            'Beware : list (index) is managed from end to beginning (due to insertion).
            Dim tKey() As String = {"Password", cIcoFolder}
            'Look in image list if it is "lower or equal" to folder 
            For Each imgKey As String In ImageListTree.Images.Keys
                ' Same growth rule as DragDrop's loop, so the movable set here matches the one
                ' DragEnter checks.
                If ImageListTree.Images.IndexOfKey(imgKey) >= ImageListTree.Images.IndexOfKey(cIcoFolder) Then
                    ReDim Preserve tKey(tKey.Length)
                    tKey(tKey.Length - 1) = imgKey
                End If
            Next
            'Allow drag'n only for folder or password image key
            If ListContainsString(tKey, TreeViewData.SelectedNode.SelectedImageKey, False) Then
                ' The check reads TreeViewData.SelectedNode, while the object dragged is e.Item.
                ' Only Move is offered, so DragEnter, DragOver and DragDrop then decide the rest.
                DoDragDrop(e.Item, DragDropEffects.Move)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- item drag operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A click on a category node or the trash node toggles its expansion, but only while the
    ''' plus/minus glyphs are hidden, giving those nodes a way to open without the glyphs.
    ''' </summary>
    Private Sub TreeViewData_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeViewData.NodeMouseClick
        Try
            ' AndAlso stops before isCategory is called when the node is Nothing or the glyphs are
            ' shown, so isCategory never receives Nothing.
            If (e.Node IsNot Nothing) And Not TreeViewData.ShowPlusMinus AndAlso
            ((isCategory(e.Node)) Or (e.Node.SelectedImageKey = cIcoTrash)) Then
                If e.Node.IsExpanded Then
                    e.Node.Collapse()
                Else
                    e.Node.Expand()
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- clicking tree node operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the password panel on each password edit. It sets the strength picture, enables
    ''' the confirmation box only for a non-empty password, and enables OK only when the password is
    ''' non-empty and equals the confirmation. For example, "abc" with an empty confirmation shows
    ''' image 0 with OK disabled, and two empty fields also keep OK disabled.
    ''' </summary>
    Private Sub TextPropertyPasswordChanged()
        Try
            'Get from password strength advisor
            Select Case PasswordAdvisor.CheckStrength(TextPropertyPassword.Text)
                ' Scores map to consecutive ImageListIcon indices, 2 for Blank through 8 for Best.
                ' Unlike the confirmation pictures, these lines have no count guard, so a list
                ' shorter than nine images throws, and the Catch below logs it.
                Case PasswordAdvisor.PasswordScore.Blank
                    PicturePasswordStrength.Image = ImageListIcon.Images(2)
                Case PasswordAdvisor.PasswordScore.VeryWeak
                    PicturePasswordStrength.Image = ImageListIcon.Images(3)
                Case PasswordAdvisor.PasswordScore.Weak
                    PicturePasswordStrength.Image = ImageListIcon.Images(4)
                Case PasswordAdvisor.PasswordScore.Medium
                    PicturePasswordStrength.Image = ImageListIcon.Images(5)
                Case PasswordAdvisor.PasswordScore.Strong
                    PicturePasswordStrength.Image = ImageListIcon.Images(6)
                Case PasswordAdvisor.PasswordScore.VeryStrong
                    PicturePasswordStrength.Image = ImageListIcon.Images(7)
                Case PasswordAdvisor.PasswordScore.Best
                    PicturePasswordStrength.Image = ImageListIcon.Images(8)
            End Select

            'Get length 
            TextPropertyConfirm.Enabled = False
            ' Len of an empty text is 0, so the confirmation box stays disabled until something is
            ' typed; disabling it does not clear its text.
            If Len(TextPropertyPassword.Text) > 0 Then
                TextPropertyConfirm.Enabled = True
            End If

            'Check length and confirmation
            If (TextPropertyPassword.Text <> TextPropertyConfirm.Text) Or (Len(TextPropertyPassword.Text) <= 0) Then
                ' The length test keeps OK disabled when both fields are empty, even though their
                ' texts are then equal.
                ButtonOkProperty.Enabled = False
                If ImageListIcon.Images.Count > 0 Then PicturePasswordConfirm.Image = ImageListIcon.Images(0)
            Else
                'Allow modification
                ButtonOkProperty.Enabled = True
                If ImageListIcon.Images.Count > 0 Then PicturePasswordConfirm.Image = ImageListIcon.Images(1)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- editing main password operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Edits to the name, user and note fields enable OK unless the password and confirmation
    ''' differ. This check has no length test, so with both password fields empty ("" = "") OK
    ''' becomes enabled here.
    ''' </summary>
    Private Sub TextPropertyName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextPropertyName.TextChanged
        Try
            ButtonOkProperty.Enabled = True
            If TextPropertyPassword.Text <> TextPropertyConfirm.Text Then
                ButtonOkProperty.Enabled = False
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- changing text name property operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as the name field: OK follows only the password-confirmation equality.
    ''' </summary>
    Private Sub TextPropertyUser_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextPropertyUser.TextChanged
        Try
            ButtonOkProperty.Enabled = True
            If TextPropertyPassword.Text <> TextPropertyConfirm.Text Then
                ButtonOkProperty.Enabled = False
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- changing text user property operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' All password-field logic lives in TextPropertyPasswordChanged, so it can also be called
    ''' without a text event.
    ''' </summary>
    Private Sub TextPropertyPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextPropertyPassword.TextChanged
        Try
            TextPropertyPasswordChanged()


        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- changing main password operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Re-checks only equality, not length. Typing into an empty confirmation when the password is
    ''' also empty is impossible, because that box is disabled until the password has text.
    ''' </summary>
    Private Sub TextPropertyConfirm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextPropertyConfirm.TextChanged
        Try
            'Check confirm password
            If TextPropertyPassword.Text <> TextPropertyConfirm.Text Then
                ButtonOkProperty.Enabled = False
                ' Image 0 marks a mismatch and image 1 a match, the same pair used by
                ' TextPropertyPasswordChanged.
                If ImageListIcon.Images.Count > 0 Then PicturePasswordConfirm.Image = ImageListIcon.Images(0)
            Else
                'Allow modification
                ButtonOkProperty.Enabled = True
                If ImageListIcon.Images.Count > 0 Then PicturePasswordConfirm.Image = ImageListIcon.Images(1)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- editing main confirmation password operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ToolNotePropertyFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolNotePropertyFile.Click
        Try
            ' The file content goes into TextPropertyNote through InsertNotesFromFile; its
            ' TextChanged then re-evaluates OK.
            InsertNotesFromFile(TextPropertyNote)
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- adding content file in note property operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ToolNotePropertyDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolNotePropertyDate.Click
        Try
            ' SelectedText replaces the current selection, or inserts at the caret when nothing is
            ' selected, with a space followed by today's short date in the current culture.
            TextPropertyNote.SelectedText = " " & Now.ToShortDateString

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- adding Date in note property operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ToolNotePropertyHour_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolNotePropertyHour.Click
        Try
            ' Same as the date tool, but with the current culture's short time.
            TextPropertyNote.SelectedText = " " & Now.ToShortTimeString

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- adding Hour in note property operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub TextNoteProperty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextPropertyNote.TextChanged
        Try
            ' Same OK rule as the name and user fields.
            ButtonOkProperty.Enabled = True
            If TextPropertyPassword.Text <> TextPropertyConfirm.Text Then
                ButtonOkProperty.Enabled = False
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- changing text notes property operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the panel values through AddPropertyValuesInTree, passing today's date formatted with
    ''' the current culture's short date pattern. When the password field is non-empty, it then
    ''' shows the form's message 32.
    ''' </summary>
    Private Sub ButtonOkProperty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOkProperty.Click
        Try
            logIt("Ask to validate property values.", False)

            'Add property values in tree, with current date
            AddPropertyValuesInTree(Format(Now, System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.ShortDatePattern))

            'Advise future changing in main password
            If Len(TextPropertyPassword.Text) > 0 Then
                ' Reached only after AddPropertyValuesInTree returns without an exception, since
                ' any throw jumps straight to the Catch.
                DialogMessage(GetFormMessage(theFormName, 32, Nothing, False), Nothing)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- validating properties operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler and the checkbox and radio handlers after it only mark the options as changed
    ''' by enabling ButtonOkOption; none of them applies a value itself.
    ''' </summary>
    Private Sub CheckBoxOptionPasswordHide_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxOptionPasswordHide.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting PasswordHide check operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub CheckBoxOptionPasswordTipHide_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxOptionPasswordTipHide.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting PasswordHideTip check operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern: a change in this check only enables OK.
    ''' </summary>
    Private Sub CheckBoxOptionPasswordInit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxOptionPasswordInit.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting Password Init check operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub CheckBoxOptionPasswordInitCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxOptionPasswordInitCategory.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting Password Init Category check operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub CheckBoxOptionEmptyCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxOptionEmptyCategory.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting EmptyCategory check operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern: a change in this check only enables OK.
    ''' </summary>
    Private Sub CheckBoxOptionConfirmDelete_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxOptionConfirmDelete.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting Confirm Deletion check operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub CheckBoxDatabaseAutosave_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseAutosave.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting AutoSave check operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the duration and sound controls together with the check. Checking it while the
    ''' duration is 0 or less sets 5, and ValueChanged unchecks it again whenever the duration drops
    ''' to 0 or less, so a checked box never sits with a zero duration.
    ''' </summary>
    Private Sub CheckBoxDatabaseAutoclose_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseAutoClose.CheckedChanged
        Try
            ButtonOkOption.Enabled = True
            ' Left disabled while unchecked, so the duration cannot be edited without the check.
            OptionDurationAutoClose.Enabled = CheckBoxDatabaseAutoClose.Checked
            'Set default value if null
            If (CheckBoxDatabaseAutoClose.Checked) And (OptionDurationAutoClose.Value <= 0) Then OptionDurationAutoClose.Value = 5
            ' The sound option follows the same enabled state as the duration control.
            CheckBoxDatabaseAutoCloseSound.Enabled = CheckBoxDatabaseAutoClose.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting duration autoclose check operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empty; all reaction to the duration lives in ValueChanged.
    ''' </summary>
    Private Sub OptionDurationAutoClose_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionDurationAutoClose.Scroll
    End Sub

    ''' <summary>
    ''' Keeps the text label in step with the duration and enforces the positive-duration rule. For
    ''' example, moving the value to 0 sets Checked to False, which raises CheckedChanged and
    ''' disables the duration control.
    ''' </summary>
    Private Sub OptionDurationAutoClose_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptionDurationAutoClose.ValueChanged
        Try
            ButtonOkOption.Enabled = True
            ' The label shows the raw Value as text, with no unit added.
            OptionDurationAutoCloseValue.Text = OptionDurationAutoClose.Value.ToString()
            'Uncheck if value is null (and not allowed)
            If OptionDurationAutoClose.Value <= 0 Then
                CheckBoxDatabaseAutoClose.Checked = False
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- updating duration autoclose value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' While PreferencesMgnt.FormIsLoading or OptionsIsLoading is set, a programmatic change
    ''' neither enables OK nor plays a sound; only later changes do.
    ''' </summary>
    Private Sub CheckBoxDatabaseAutoCloseSound_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseAutoCloseSound.CheckedChanged
        Try
            'Ignore if loading
            If PreferencesMgnt.FormIsLoading Or OptionsIsLoading Then Exit Sub

            ' Set only after the loading guard, so filling the options does not mark them as
            ' changed.
            ButtonOkOption.Enabled = True

            'Play sound
            If CheckBoxDatabaseAutoCloseSound.Checked Then My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- choosing autoclose sound operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The color button and the preview follow the check, so a color can only be picked while the
    ''' option is on.
    ''' </summary>
    Private Sub CheckBoxDatabaseBackcolor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseBackcolor.CheckedChanged
        Try
            ButtonOkOption.Enabled = True
            ButtonOptionBackcolor.Enabled = CheckBoxDatabaseBackcolor.Checked
            BackcolorDatabaseView.Enabled = CheckBoxDatabaseBackcolor.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting backcolor selection operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' BackcolorDatabaseView.BackColor is handed to DialogColorSelection, and OK is enabled only
    ''' when that call returns True.
    ''' </summary>
    Private Sub ButtonOptionBackcolor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOptionBackcolor.Click
        Try
            If DialogColorSelection(BackcolorDatabaseView.BackColor, False) Then ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- operation failed of setting background color of data tree." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern: a change in the plus/minus check only enables OK.
    ''' </summary>
    Private Sub CheckBoxDatabasePlusMinor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDatabasePlusMinor.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting data tree PlusMinus operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Switching radio buttons raises CheckedChanged on both the button being cleared and the one
    ''' being set; both calls only enable OK, so the double call is harmless.
    ''' </summary>
    Private Sub RadioDatabaseFontSmall_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioDatabaseFontSmall.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting small font selection operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    Private Sub RadioDatabaseFontMedium_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioDatabaseFontMedium.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting medium font selection operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the other font radios: only enables OK.
    ''' </summary>
    Private Sub RadioDatabaseFontLarge_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioDatabaseFontLarge.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting large font selection operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern: a change in this check only enables OK.
    ''' </summary>
    Private Sub CheckBoxDatabaseMinimizeCopy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseMinimizeCopy.CheckedChanged
        Try
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting minimize on copy operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the folder mark from DatabaseBackupFolderText whether the box is being checked or
    ''' cleared: image 0 when the folder is missing, image 1 when it exists. Directory.Exists
    ''' returns False rather than throwing for an empty or invalid path, so a blank folder field
    ''' shows image 0.
    ''' </summary>
    Private Sub CheckBoxDatabaseConfigurationBackup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseConfigurationBackup.CheckedChanged
        Try
            'Show error picture if folder does not exist
            If ImageListIcon.Images.Count > 0 Then
                If Not Directory.Exists(DatabaseBackupFolderText.Text) Then
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(0)
                Else
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(1)
                End If
            End If
            ButtonOkOption.Enabled = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- updating backup file configuration value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shares the backup-folder mark with the configuration-backup check and enables
    ''' OptionAutoBackupValue with the check. When the check is set while OptionNumberAutoBackup
    ''' holds 0 or less, that value defaults to 3.
    ''' </summary>
    Private Sub CheckBoxDatabaseAutoBackup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDatabaseAutoBackup.CheckedChanged
        Try
            'Show error picture if folder does not exist
            If ImageListIcon.Images.Count > 0 Then
                If Not Directory.Exists(DatabaseBackupFolderText.Text) Then
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(0)
                Else
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(1)
                End If
            End If
            ButtonOkOption.Enabled = True

            ' The enabled state follows the check, so the value control is editable only while
            ' automatic backup is on.
            OptionAutoBackupValue.Enabled = CheckBoxDatabaseAutoBackup.Checked
            'Set default value if null
            If (CheckBoxDatabaseAutoBackup.Checked) And (OptionNumberAutoBackup.Value <= 0) Then OptionNumberAutoBackup.Value = 3

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting backup number check operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

End Class
