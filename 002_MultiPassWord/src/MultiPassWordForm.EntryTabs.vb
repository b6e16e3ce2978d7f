' Handles user commands on the password entry view: the context menu and events of the ListMPWdata
' list, the icon buttons that switch TabMPW between its notes, image, web and help pages, and the
' note and image toolbars. Each handler wraps its work in Try/Catch and passes failures to
' AddError as a message prefixed "MultiPassWord-" with the exception text after a "|". Handlers
' that change entry content set the shared PasswordEdited flag. For items in the link group, the
' Tag of subitem 1 acts as a type marker: "Phone" leads to dialling, "Url" to the embedded
' WebBrowserMPW, and anything else to a browser.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Security.AccessControl
Imports LibraryGlobal

Partial Public Class MultiPassWordForm
    Inherits Form

    Private Sub ToolMPWdataGenerate_Click(sender As Object, e As EventArgs) Handles ToolMPWdataGenerate.Click
        Try
            ' stopTimer is raised for the whole generation and cleared in Finally, so it is reset
            ' even when the edit throws.
            stopTimer = True
            If ListMPWdata.SelectedItems.Count > 0 Then
                ' Only the first selected item is used, and its ImageKey picks the generator:
                ' "Login" items get a value from GetPseudonyme and cIcoMain items one from
                ' GetPassword. Items with any other key are left unchanged.
                Select Case ListMPWdata.SelectedItems.Item(0).ImageKey
                    Case "Login"
                        ' The generated value goes to EditListViewItem as the new text.
                        ' PasswordEdited is set only when that call returns True.
                        If EditListViewItem(ListMPWdata, 0, 1, GetPseudonyme(3, False), False) Then PasswordEdited = True
                    Case cIcoMain
                        If EditListViewItem(ListMPWdata, 0, 1, GetPassword(6, 5), False) Then PasswordEdited = True
                End Select
            End If
        Catch ex As Exception
            AddError("MultiPassWord- generating data item operation failed.|" & ex.Message, True, False, True)
        Finally
            stopTimer = False
        End Try
    End Sub

    Private Sub ToolMPWdataCopy_Click(sender As Object, e As EventArgs) Handles ToolMPWdataCopy.Click
        Try
            ' Transfer current list view item into Clipboard
            If ListMPWdata.SelectedItems.Count > 0 AndAlso Len(ListMPWdata.SelectedItems(0).Text) > 0 Then
                ' The visible text is copied first. For cIcoMain items that have a Tag, the next
                ' step overwrites the clipboard.
                Clipboard.SetText(ListMPWdata.SelectedItems(0).Text)
                If ListMPWdata.SelectedItems(0).ImageKey = cIcoMain AndAlso Len(ListMPWdata.SelectedItems(0).SubItems(0).Tag) > 0 Then
                    ' The Tag holds segments joined by "]|[", and only the first segment reaches
                    ' the clipboard. For example, a Tag of "abc]|[def" splits into "abc" and
                    ' "def", and "abc" is copied.
                    Clipboard.SetText(Split(ListMPWdata.SelectedItems(0).SubItems(0).Tag, "]|[")(0))
                End If
                ' Minimizing happens after the copy, and only when the database option box is
                ' ticked.
                If CheckBoxDatabaseMinimizeCopy.Checked Then WindowState = FormWindowState.Minimized
            End If
        Catch ex As Exception
            AddError("MultiPassWord- copying data item operation failed.|" & ex.Message, True, False, True)
        End Try
    End Sub

    Private Sub ToolMPWdataChange_Click(sender As Object, e As EventArgs) Handles ToolMPWdataChange.Click
        Try
            If EditListViewItem(ListMPWdata, 0, 1) Then PasswordEdited = True
        Catch ex As Exception
            AddError("MultiPassWord- changing data item operation failed.|" & ex.Message, True, False, True)
        End Try
    End Sub

    Private Sub ToolMPWdataOpen_Click(sender As Object, e As EventArgs) Handles ToolMPWdataOpen.Click
        Dim theLink As String = Nothing
        Try
            logIt("Ask to open password link...")
            ' Only an item in the link group can be opened. A selection in any other group does
            ' nothing.
            If ListMPWdata.SelectedItems.Count > 0 AndAlso ListMPWdata.SelectedItems(0).Group.Name = gGroupLinkName Then
                theLink = ListMPWdata.SelectedItems(0).Text
                If IsNothing(ListMPWdata.SelectedItems(0).SubItems(1).Tag) Then
                    ' A missing Tag is replaced by an empty string so the ToString in the Select
                    ' below cannot hit Nothing. An empty marker falls into Case Else and is
                    ' treated as a browser link.
                    ListMPWdata.SelectedItems(0).SubItems(1).Tag = ""
                End If
                If Len(theLink) > 0 Then
                    BusyMgnt.Busy(LabelStatusInfo, theLink)
                    Select Case ListMPWdata.SelectedItems(0).SubItems(1).Tag.ToString
                        Case "Phone"
                            ' Call this phone num
                            CallThisNumber(theLink)
                        Case Else
                            ' Open With Internet Browser choosen by the user if any
                            If ButtonStatusBrowser.Tag IsNot Nothing And Not ButtonStatusBrowser.Checked Then
                                logIt("Ask to open password link with this programm: " & ButtonStatusBrowser.Tag.ToString)
                                ' The command line is the stored program path, a space, then the
                                ' link text, exactly as stored.
                                Shell(ButtonStatusBrowser.Tag.ToString & " " & theLink, AppWinStyle.NormalFocus)
                            Else
                                ' Open with default web browser
                                logIt("Ask to open password link with default programm: " & theLink)
                                ' CheckURL is applied only to items with the cIcoWeb image. Other
                                ' links reach Process.Start unchanged.
                                If ListMPWdata.SelectedItems(0).ImageKey = cIcoWeb Then theLink = CheckURL(theLink)
                                Process.Start(theLink)
                            End If
                    End Select
                Else
                    ' Reached when the selected link item has empty text. Form message 43 is shown
                    ' instead of opening anything.
                    DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 43))
                End If
            End If
        Catch ex As Exception
            AddError("MultiPassWord- opening link operation failed: " & theLink & "|" & ex.Message, True, False, True)
        Finally
            ' NotBusy runs in Finally, so the status label is cleared on every path, including
            ' ones where Busy was never called.
            BusyMgnt.NotBusy(LabelStatusInfo)
        End Try
    End Sub

    Private Sub ToolMPWdataCustomAdd_Click(sender As Object, e As EventArgs) Handles ToolMPWdataCustomAdd.Click
        Try
            logIt("Ask to add password custom item and content.")
            Dim nItemName As String = Nothing
            Dim nItemContent As String = Nothing
            ' Add a new custom item in the database list
            If DialogTextTextResult(nItemName, nItemContent, ToolMPWdataCustomAdd.ToolTipText, ListMPWdata.Columns(0).Text) Then
                If AddCustomItem(nItemName, nItemContent) Then PasswordEdited = True
            End If
        Catch ex As Exception
            AddError("MultiPassWord- adding custom item operation failed.|" & ex.Message, True, False, True)
        End Try
    End Sub

    Private Sub ToolMPWdataCustomChange_Click(sender As Object, e As EventArgs) Handles ToolMPWdataCustomChange.Click
        Try
            If ListMPWdata.SelectedItems.Count > 0 AndAlso ListMPWdata.SelectedItems(0).Group.Name = gGroupCustomName Then
                ' The dialog opens prefilled with the current value in subitem 1.
                Dim theText As String = DialogText(ToolMPWdataCustomChange.ToolTipText, , ListMPWdata.SelectedItems(0).SubItems(1).Text, False, , True, False)
                ' An empty result leaves the existing value untouched, so clearing the field
                ' cannot blank the item.
                If Len(theText) > 0 Then
                    ListMPWdata.SelectedItems(0).SubItems(1).Text = theText
                    PasswordEdited = True
                End If
            End If
        Catch ex As Exception
            AddError("MultiPassWord- editing custom item operation failed.|" & ex.Message, True, False, True)
        End Try
    End Sub

    Private Sub ToolMPWdataCustomDelete_Click(sender As Object, e As EventArgs) Handles ToolMPWdataCustomDelete.Click
        Try
            If ListMPWdata.SelectedItems.Count > 0 AndAlso ListMPWdata.SelectedItems(0).Group.Name = gGroupCustomName Then
                ' The confirmation shows both the subitem 1 text and the item text. Only a vbYes
                ' answer removes the item.
                If DialogYesNo(LanguageMgnt.GetMessage(17) & vbCrLf & vbCrLf & vbTab & ListMPWdata.SelectedItems(0).SubItems(1).Text & vbCrLf & vbTab & ListMPWdata.SelectedItems(0).Text) = vbYes Then
                    ListMPWdata.Items.Remove(ListMPWdata.SelectedItems(0))
                    PasswordEdited = True
                End If
            End If
        Catch ex As Exception
            AddError("MultiPassWord- deleting custom item operation failed.|" & ex.Message, True, False, True)
        End Try
    End Sub
    ' End ContextMenuStrip Password

    Private Sub ListMPWdata_ColumnWidthChanged(sender As System.Object, e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles ListMPWdata.ColumnWidthChanged
        Try
            ' Actualize column width
            If ListMPWdata.Columns.Item(0).Width < 100 Then ListMPWdata.Columns.Item(0).Width = 100
            If ListMPWdata.Columns.Item(1).Width < 100 Then ListMPWdata.Columns.Item(1).Width = 100
        Catch ex As Exception
            AddError("MultiPassWord- recording password data column width operation failed.|" & ex.Message, False, False, True)
        End Try
    End Sub

    Private Sub ListMPWdata_AfterLabelEdit(sender As Object, e As LabelEditEventArgs) Handles ListMPWdata.AfterLabelEdit
        Try
            ' The sender is converted with CTypeDynamic, so the handler works on whichever
            ' ListView raised the event.
            Dim TheListView As ListView = CTypeDynamic(Of ListView)(sender)
            If TheListView IsNot Nothing AndAlso TheListView.SelectedItems IsNot Nothing Then
                If e.Label IsNot Nothing Then
                    ' WinForms passes a Nothing label when editing ends with no change, so nothing
                    ' is checked then. Otherwise the result of CheckEditedLabelType for the first
                    ' selected item and column 1 becomes CancelEdit.
                    e.CancelEdit = CheckEditedLabelType(TheListView.SelectedItems(0), e.Label.ToString(), 1, True)
                    If e.CancelEdit Then PasswordEdited = True
                End If
            End If
        Catch ex As Exception
            AddError("MultiPassWord- after data editing operation failed.|" & ex.Message, True, False, True)
        End Try
    End Sub

    Private Sub ListMPWdata_BeforeLabelEdit(sender As Object, e As LabelEditEventArgs) Handles ListMPWdata.BeforeLabelEdit
        Try
            Dim TheListView As ListView = CTypeDynamic(Of ListView)(sender)
            If TheListView IsNot Nothing AndAlso TheListView.SelectedItems IsNot Nothing Then
                ' CheckEditingLabelType decides for the first selected item whether in-place
                ' editing may start. True cancels the edit before the editor opens.
                e.CancelEdit = CheckEditingLabelType(TheListView.SelectedItems(0), 1)
            End If
        Catch ex As Exception
            AddError("MultiPassWord- before data editing operation failed.|" & ex.Message, True, False, True)
        End Try
    End Sub

    Private Sub ListMPWdata_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListMPWdata.ItemSelectionChanged
        Try
            ' ItemSelectionChanged fires for both selecting and deselecting. Each time,
            ' MainGUIenablePWD is re-run with the current check state of the simple-GUI menu item.
            MainGUIenablePWD(DisplayMenuItemSimplyGUI.Checked)
        Catch ex As Exception
            AddError("MultiPassWord- selecting data item operation failed.|" & ex.Message, True, False, True)
        End Try
    End Sub

    Private Sub ListMPWdata_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListMPWdata.SelectedIndexChanged
        Try
            ' Any change of selection clears the busy text left in the status label.
            BusyMgnt.NotBusy(LabelStatusInfo)
        Catch ex As Exception
            AddError("MultiPassWord- selecting data item operation failed.|" & ex.Message, True, False, True)
        End Try
    End Sub

    Private Sub ListMPWdata_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListMPWdata.MouseDoubleClick
        Try
            stopTimer = True
            ' The tooltip stays untouched when the edit is refused. cIcoMain items never
            ' get their text copied into the tooltip.
            If EditListViewItem(ListMPWdata, 0, 1) Then
                ' Actualize Tooltip with the selected item fro verification
                If ListMPWdata.SelectedItems.Item(0).ImageKey <> cIcoMain Then ListMPWdata.SelectedItems.Item(0).ToolTipText = ListMPWdata.SelectedItems.Item(0).Text
                ' The flag is set only after an accepted edit. A refused edit leaves both
                ' PasswordEdited and the tooltip unchanged.
                PasswordEdited = True
            End If
        Catch ex As Exception
            AddError("MultiPassWord- double-clicking data item operation failed.|" & ex.Message, True, False, True)
        Finally
            stopTimer = False
        End Try
    End Sub

    Private Sub ToolTabMPWbuttonNote_Click(sender As Object, e As EventArgs) Handles ToolTabMPWbuttonNote.Click
        Try
            ' TabMPW is cast to TabControl before its SelectedTab is set.
            CType(TabMPW, TabControl).SelectedTab = TabMPWnotes
        Catch ex As Exception
            AddError("MultiPassWord- selecting Note icon button operation failed.|" & ex.Message, False, False, True)
        End Try
    End Sub

    Private Sub ToolTabMPWbuttonImage_Click(sender As Object, e As EventArgs) Handles ToolTabMPWbuttonImage.Click
        Try
            CType(TabMPW, TabControl).SelectedTab = TabMPWimage
            ' The preference defaults to False, so the first click shows form message 19. It is
            ' stored as True before the message appears, so later clicks under the same "Global"
            ' preferences skip the message.
            If Not PreferencesMgnt.GetPreferences(ToolTabMPWbuttonImage.Name.ToString, False, "Global") Then
                PreferencesMgnt.SetPreferences(ToolTabMPWbuttonImage.Name.ToString, True, "Global")
                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 19))
            End If
        Catch ex As Exception
            AddError("MultiPassWord- selecting Image icon button operation failed.|" & ex.Message, False, False, True)
        End Try
    End Sub

    Private Sub ToolTabMPWbuttonWeb_Click(sender As Object, e As EventArgs) Handles ToolTabMPWbuttonWeb.Click
        Dim theLink As String = Nothing
        Try
            ' Always switch before loading, so if an error accurred, at least we can see it in WebBrowser
            CType(TabMPW, TabControl).SelectedTab = TabMPWweb
            ' This runs before the link search, while theLink is still Nothing. The chosen address
            ' is navigated further down.
            WebBrowserMPW.Navigate(theLink)
            ' Display 1st link from the list
            For Each TheItem As ListViewItem In ListMPWdata.Items
                ' Is there a link ? is this a url 
                If TheItem.Group.Name = gGroupLinkName AndAlso (Len(TheItem.Text) > 0 And Not (TheItem.SubItems(1).Tag Is Nothing)) AndAlso TheItem.SubItems(1).Tag.ToString = "Url" Then
                    ' Diplay 1st link item and quit the loop
                    ListMPWdata.SelectedItems.Clear()
                    ' The selection is cleared first so that the first link-group item with text
                    ' and a "Url" marker becomes SelectedItems(0). If no item matches, the earlier
                    ' selection is kept and checked below.
                    TheItem.Selected = True
                    TheItem.EnsureVisible()
                    Exit For
                End If
            Next
            ' With no matching Url item, an earlier selection of a "Phone" link item reaches the
            ' Else branch and shows message 42. A selection outside the link group shows nothing.
            If ListMPWdata.SelectedItems.Count > 0 AndAlso ListMPWdata.SelectedItems(0).Group.Name = gGroupLinkName Then
                theLink = ListMPWdata.SelectedItems(0).Text
                If Len(theLink) > 0 And Not ListMPWdata.SelectedItems(0).SubItems(1).Tag Is Nothing Then
                    If ListMPWdata.SelectedItems(0).SubItems(1).Tag.ToString = "Url" Then
                        BusyMgnt.Busy(LabelStatusInfo, theLink)
                        logIt("Ask to launch Internal link or url: " & theLink)
                        WebBrowserMPW.Navigate(theLink)
                        ' Busy and NotBusy wrap only the Navigate call, which starts loading the
                        ' page.
                        BusyMgnt.NotBusy(LabelStatusInfo, theLink)
                    Else
                        DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 42))
                    End If
                Else
                    ' Reached when the selected link item has empty text or no type marker.
                    DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 43))
                End If
            End If
        Catch ex As Exception
            AddError("MultiPassWord- opening link from internal browser operation failed: " & theLink & "|" & ex.Message, True, False, True)
        End Try
    End Sub

    Private Sub ToolTabMPWbuttonHelp_Click(sender As Object, e As EventArgs) Handles ToolTabMPWbuttonHelp.Click
        Try
            CType(TabMPW, TabControl).SelectedTab = TabMPWhelp
        Catch ex As Exception
            AddError("MultiPassWord- selecting Help icon button operation failed.|" & ex.Message, False, False, True)
        End Try
    End Sub

    Private Sub ToolMPWnoteFile_Click(sender As Object, e As EventArgs) Handles ToolMPWnoteFile.Click
        Try
            logIt("Ask to insert file into password note field.")
            ' InsertNotesFromFile receives the note box itself.
            InsertNotesFromFile(TextMPWnote)
        Catch ex As Exception
            AddError("MultiPassWord- adding content file in password note operation failed.|" & ex.Message, False, False, True)
        End Try
    End Sub

    Private Sub ToolMPWnoteDate_Click(sender As Object, e As EventArgs) Handles ToolMPWnoteDate.Click
        Try
            ' The date replaces any selected text at the caret and is preceded by a space. Its
            ' format follows the current culture's short date pattern.
            TextMPWnote.SelectedText = " " & Now.ToShortDateString()
        Catch ex As Exception
            AddError("MultiPassWord- adding Hour in password note operation failed.|" & ex.Message, False, False, True)
        End Try
    End Sub

    Private Sub ToolMPWnoteHour_Click(sender As Object, e As EventArgs) Handles ToolMPWnoteHour.Click
        Try
            ' Works like the date button, but uses the culture's short time pattern.
            TextMPWnote.SelectedText = " " & Now.ToShortTimeString()
        Catch ex As Exception
            AddError("MultiPassWord- adding Hour in password note operation failed.|" & ex.Message, False, False, True)
        End Try
    End Sub

    Private Sub TextMPWnote_TextChanged(sender As Object, e As EventArgs) Handles TextMPWnote.TextChanged
        Try
            ' Every text change marks the entry as edited, including changes from the date, hour
            ' and file insert buttons above.
            PasswordEdited = True
        Catch ex As Exception
            AddError("MultiPassWord- changing notes operation failed.|" & ex.Message, False, False, True)
        End Try
    End Sub

    Private Sub ToolMPWimageFile_ButtonClick(sender As Object, e As EventArgs) Handles ToolMPWimageFile.ButtonClick
        Try
            logIt("Ask to load image from file...")
            Dim theImageFile As String = DialogFileOpen(LanguageMgnt.GetMessage(LanguageMgnt.Translation.ID.TypeImage), "", "Image", LanguageMgnt.GetMessage(LanguageMgnt.Translation.ID.DialogSelFile))
            ' File.Exists is False for an empty or cancelled dialog result, so cancelling changes
            ' nothing.
            If File.Exists(theImageFile) Then
                ' Image and Tag are cleared before loading, so a failed SetImageFromByte leaves
                ' the box empty rather than showing the previous picture.
                PicturePassword.Image = Nothing
                PicturePassword.Tag = Nothing
                ' PasswordEdited is set only when SetImageFromByte reports success.
                If SetImageFromByte(PicturePassword, GetFileContent(theImageFile)) Then
                    logIt("Display picture is a success.")
                    PasswordEdited = True
                End If
            End If
        Catch ex As Exception
            AddError("MultiPassWord- adding image from file operation failed.|" & ex.Message, False, False, True)
        Finally
            ' Delete and Save are enabled only when both Image and Tag are set. Running this in
            ' Finally keeps the buttons matching the picture box after an exception too.
            If PicturePassword.Image IsNot Nothing And PicturePassword.Tag IsNot Nothing Then
                ToolMPWimageDelete.Enabled = True
                ToolMPWimageSave.Enabled = True
            Else
                ToolMPWimageDelete.Enabled = False
                ToolMPWimageSave.Enabled = False
            End If
        End Try
    End Sub

    Private Sub ToolMPWimageFileSize_Click(sender As Object, e As EventArgs) Handles ToolMPWimageFileSize.Click
        Try
            ' The menu item is toggled by hand here. The new state sets stretch or normal sizing
            ' and is saved under the control's name in the "Global" preferences.
            ToolMPWimageFileSize.Checked = Not ToolMPWimageFileSize.Checked
            PicturePassword.SizeMode = If(ToolMPWimageFileSize.Checked, PictureBoxSizeMode.StretchImage, PictureBoxSizeMode.Normal)
            PreferencesMgnt.SetPreferences(ToolMPWimageFileSize.Name.ToString, ToolMPWimageFileSize.Checked, "Global")
        Catch ex As Exception
            AddError("MultiPassWord- setting image size operation failed.|" & ex.Message, False, False, True)
        End Try
    End Sub

    Private Sub ToolMPWimageDelete_Click(sender As Object, e As EventArgs) Handles ToolMPWimageDelete.Click
        Try
            logIt("Ask to clear password image...")
            ' The image is cleared only after the user confirms message 69.
            If DialogTrueFalse(LanguageMgnt.GetMessage(69)) Then
                PicturePassword.Image = Nothing
                PicturePassword.Tag = Nothing
                PasswordEdited = True
            End If
        Catch ex As Exception
            AddError("MultiPassWord- deleting associated image operation failed.|" & ex.Message, False, False, True)
        Finally
            ' Button state is checked again in Finally, so a declined confirmation leaves both
            ' buttons enabled.
            If PicturePassword.Image IsNot Nothing And PicturePassword.Tag IsNot Nothing Then
                ToolMPWimageDelete.Enabled = True
                ToolMPWimageSave.Enabled = True
            Else
                ToolMPWimageDelete.Enabled = False
                ToolMPWimageSave.Enabled = False
            End If
        End Try
    End Sub

    Private Sub ToolMPWimageSave_Click(sender As Object, e As EventArgs) Handles ToolMPWimageSave.Click
        Try
            logIt("Ask to save password image...")
            If PicturePassword.Image IsNot Nothing And PicturePassword.Tag IsNot Nothing Then
                Dim theName As String = ApplicationTitle.Text
                ' The suggested file name is the trimmed text of the first list item. For example,
                ' "  Bank  " becomes "Bank". If that text is empty or the list is empty, the
                ' application title is used.
                If ListMPWdata.Items.Count > 0 AndAlso Len(Trim(ListMPWdata.Items.Item(0).Text)) > 0 Then theName = ListMPWdata.Items.Item(0).Text.Trim
                ' The save dialog suggests "png" and starts in defaultMainDir. Its returned path
                ' is passed straight to SaveImage.
                SaveImage(PicturePassword, DialogFileSave(LanguageMgnt.GetMessage(LanguageMgnt.Translation.ID.TypeImage), "png", theName, ApplicationTitle.Text, defaultMainDir, True))
            End If
        Catch ex As Exception
            AddError("MultiPassWord- saving image under a file operation failed.|" & ex.Message, False, False, True)
        End Try
    End Sub

    Private Sub ButtonInfoHelp_Click(sender As Object, e As EventArgs) Handles ButtonInfoHelp.Click
        Try
            ' A Help.htm file in the application directory takes precedence over the online pages.
            Dim theFile As String = CheckPath(My.Application.Info.DirectoryPath) & "Help.htm"
            If File.Exists(theFile) Then
                WebBrowserInfo.Navigate(theFile)
            ElseIf isFrenchLanguage(False) Then
                WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/MultiPassWord/edit.html")
            Else
                WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/MultiPassWord/index-EN.html")
            End If
        Catch ex As Exception
            AddError("MultiPassWord- display help web page operation failed.|" & ex.Message, False, False, True)
        End Try
    End Sub


End Class
