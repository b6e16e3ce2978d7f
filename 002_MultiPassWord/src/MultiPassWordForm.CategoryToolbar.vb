' Handles the data tree's category toolbar and the tree's own select, expand, collapse and
' label-edit events for the main form. Toolbar buttons act on the currently selected node, and
' most of them stop when nothing is selected. In the simplified view, the search buttons act on
' the selected node's parent instead. The import and export handlers raise the shared stopTimer
' flag while they work, lower it in Finally, and then show web content when advertising is on.
' Every handler catches its own exceptions and reports them through AddError, so none of them
' reach the form.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports System.IO
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.MsgMgnt
Imports LibraryGlobal.TimerMgnt
Imports LibraryGlobal.TreeMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.AppMgnt
Imports LibraryGlobal.PreferencesMgnt
Imports LibraryGlobal.FileMgnt
Imports LibraryGlobal.EventExplorerMgnt
Imports LibraryGlobal.BusyMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.FormMgnt


Imports MultiPassWord.MultiPassWordGlobal
Imports LibraryGlobal.XmlMgnt
Imports System.Runtime.Serialization.Formatters.Binary
Imports LibraryGlobal.LicenceKeyManagement
Imports System.Diagnostics.Eventing.Reader
Imports LibraryGlobal
Imports System.Data.SQLite

Partial Public Class MultiPassWordForm
    Inherits System.Windows.Forms.Form

    Private Sub ToolDataViewCategoryChangeColor_Click(sender As System.Object, e As System.EventArgs) Handles ToolDataViewCategoryChangeColor.Click
        Try
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            logIt("Ask to change current category color from button: " & TreeViewData.SelectedNode.SelectedImageKey, False)

            ' The selected node's BackColor is passed to the colour dialog, and the database save
            ' check runs only when the dialog reports a change.
            If DialogColorSelection(TreeViewData.SelectedNode.BackColor, False) Then SaveDataBaseCheck()
        Catch ex As Exception
            AddError("MultiPassWord- changing category's color operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ToolDataViewCategoryChangeIcon_Click(sender As System.Object, e As System.EventArgs) Handles ToolDataViewCategoryChangeIcon.Click
        Try
            ' There is no selection guard here, so ChangeIconCategory receives whatever is
            ' selected, including Nothing.
            ChangeIconCategory(TreeViewData.SelectedNode)
        Catch ex As Exception
            AddError("MultiPassWord- changing category's icon operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ToolDataViewCategoryExpandAll_Click(sender As System.Object, e As System.EventArgs) Handles ToolDataViewCategoryExpandAll.Click
        Try
            ' Busy is paired with NotBusy in Finally, so the busy state is cleared even when
            ' expanding throws.
            Busy(Nothing, False, False)

            ExpandCategory(TreeViewData.SelectedNode)
        Catch ex As Exception
            AddError("MultiPassWord- expanding category operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        Finally
            NotBusy(False, False)
        End Try
    End Sub

    Private Sub ToolDataViewCategoryDelete_ButtonClick(sender As System.Object, e As System.EventArgs) Handles ToolDataViewCategoryDelete.ButtonClick
        Try
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            logIt("Ask to delete current category from button: " & TreeViewData.SelectedNode.Text, False)

            ' Called with False and no node, unlike the bulk delete below, which passes True and
            ' the node to remove.
            DeleteCategory(False, Nothing)
        Catch ex As Exception
            AddError("MultiPassWord- deleting current category operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ToolDataViewAllCategoryDelete_Click(sender As System.Object, e As System.EventArgs) Handles ToolDataViewAllCategoryDelete.Click
        Try
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            logIt("Ask to delete all categories...", False)

            ' Deletion works on the children of the node found by the main icon key. If no such
            ' node exists, the handler does nothing after logging.
            Dim NodeTree As TreeNode = SelectRightNode(cIcoMain)
            Dim LastDelete As String = ""
            Dim Proceed As Boolean = True

            If NodeTree IsNot Nothing Then
                ' Asks for confirmation with message 37, followed by a blank line and the target
                ' node's text on a tabbed line. Declining leaves the tree untouched.
                If Not DialogTrueFalse(GetFormMessage(theFormName, 37, Nothing, False) _
                 & vbNewLine & vbNewLine _
                 & vbTab & NodeTree.Text, Nothing) Then Exit Sub

                ' Tree repainting is suspended while many nodes are removed and resumed right
                ' after the loop.
                TreeViewData.BeginUpdate()

                ' Removes the last child on each pass. With children A, B and C, the loop deletes
                ' C, then B, then A.
                Do While NodeTree.GetNodeCount(False) > 0
                    ' If the last child's text matches the one just deleted, the previous delete
                    ' did not remove it, so the loop exits instead of repeating forever. Adjacent
                    ' siblings with the same text also end the loop at that point.
                    If LastDelete = NodeTree.LastNode.Text Then Exit Do

                    LastDelete = NodeTree.LastNode.Text

                    ' A refused or failed delete stops the loop and clears Proceed, which skips
                    ' both the save and the move to the trash node.
                    If Not DeleteCategory(True, NodeTree.LastNode) Then
                        Proceed = False
                        Exit Do
                    End If
                Loop

                TreeViewData.EndUpdate()

                If Proceed Then
                    ' Saves once after all deletions rather than once per category, then selects
                    ' the trash node if it can be found.
                    SaveDataBaseCheck()

                    NodeTree = SelectRightNode(cIcoTrash)
                    If NodeTree IsNot Nothing Then TreeViewData.SelectedNode = NodeTree
                End If
            End If
        Catch ex As Exception
            AddError("MultiPassWord- deleting all categories operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ToolDataViewSearch_Click(sender As System.Object, e As System.EventArgs) Handles ToolDataViewSearch.Click
        Try
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            ' In the simplified view, the search starts from the selected node's parent and
            ' nothing is logged. Otherwise it starts from the node itself.
            If Not DisplayMenuItemSimplyGUI.Checked Then
                logIt("Ask to search value from button: " & TreeViewData.SelectedNode.SelectedImageKey, False)
                SearchValue(TreeViewData.SelectedNode)
            Else
                SearchValue(TreeViewData.SelectedNode.Parent)
            End If
        Catch ex As Exception
            AddError("MultiPassWord- searching text operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ToolDataViewEndDate_ButtonClick(sender As System.Object, e As System.EventArgs) Handles ToolDataViewEndDate.ButtonClick
        Try
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            If Not DisplayMenuItemSimplyGUI.Checked Then
                logIt("Ask to search date from button: " & TreeViewData.SelectedNode.SelectedImageKey, False)
                ' Searches from the chosen node for dates greater than or equal to the value the
                ' search asks for.
                SearchDate(TreeViewData.SelectedNode, CompareType.GreaterOrEqual)
            Else
                SearchDate(TreeViewData.SelectedNode.Parent, CompareType.GreaterOrEqual)
            End If
        Catch ex As Exception
            AddError("MultiPassWord- searching date operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ToolDataViewEndDateList_Click(sender As System.Object, e As System.EventArgs) Handles ToolDataViewEndDateList.Click
        Try
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub

            If Not DisplayMenuItemSimplyGUI.Checked Then
                logIt("Ask to list all expirated date: " & TreeViewData.SelectedNode.SelectedImageKey, False)
                SearchExpiratedDate(TreeViewData.SelectedNode)
            Else
                SearchExpiratedDate(TreeViewData.SelectedNode.Parent)
            End If
        Catch ex As Exception
            AddError("MultiPassWord- listing expirated date operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub ToolDataViewCategoryImport_Click(sender As System.Object, e As System.EventArgs) Handles ToolDataViewCategoryImport.Click
        Try
            If Not TreeViewData.SelectedNode Is Nothing Then
                ' The flag is raised only when a node is selected, but Finally lowers it in every
                ' case.
                stopTimer = True
                logIt("Ask to import in selected category: " & TreeViewData.SelectedNode.SelectedImageKey, False)

                ImportMPWcsvFile(TreeViewData.SelectedNode)
            End If
        Catch ex As Exception
            AddError("MultiPassWord- importing in category operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        Finally
            stopTimer = False
            If LicenceKeyManagement.AdvertizingView Then DisplayWebContent()
        End Try
    End Sub

    Private Sub ToolDataViewCategoryExport_ButtonClick(sender As System.Object, e As System.EventArgs) Handles ToolDataViewCategoryExport.ButtonClick
        ' Raised before Try so the Finally block always has a flag to lower, even when nothing is
        ' selected.
        stopTimer = True

        Try
            If Not TreeViewData.SelectedNode Is Nothing Then
                logIt("Ask to export selected category: " & TreeViewData.SelectedNode.SelectedImageKey, False)

                ExportMPWcsvFile(TreeViewData.SelectedNode)
            End If
        Catch ex As Exception
            AddError("MultiPassWord- exporting current category operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        Finally
            stopTimer = False
            If LicenceKeyManagement.AdvertizingView Then DisplayWebContent()
        End Try
    End Sub

    Private Sub ToolDataViewCategoryExportSQLite_Click(sender As System.Object, e As System.EventArgs) Handles ToolDataViewCategoryExportSQLite.Click
        stopTimer = True

        Dim SQLiteDB As String = Nothing
        Dim Label As String = Nothing
        Dim Content As String = Nothing
        Dim conn As SQLiteConnection = Nothing
        Dim CMD As SQLiteCommand = Nothing
        Dim count1 As Integer = 0
        Dim count2 As Integer = 0

        Try
            If TreeViewData.SelectedNode Is Nothing Then Exit Sub
            ' A category with no child nodes has nothing to export, so no file dialog is shown.
            If TreeViewData.SelectedNode.Nodes.Count <= 0 Then Exit Sub

            ' Spaces are removed from the category name to build the default file name. For
            ' example, "Bank Accounts" gives "SQLiteBankAccountsExport.db" in the documents path.
            Label = TreeViewData.SelectedNode.Text.Replace(" ", "")
            SQLiteDB = GetDocumentsPath(False, False) & "SQLite" & Label & "Export.db"
            SQLiteDB = DialogFileSave(LanguageMgnt.currentLanguage.GetMessage(88, Nothing, False), "db", SQLiteDB, Label & " - " & LanguageMgnt.currentLanguage.GetMessage(26, Nothing, False), Nothing, True)

            ' An empty path from the save dialog means the user cancelled. The Exit Sub still runs
            ' Finally, which resets the timer flag and the busy state.
            If Len(SQLiteDB) <= 0 Then Exit Sub
            ' An existing file is removed so the CREATE TABLE statements below run against an
            ' empty database instead of failing on tables that already exist.
            If File.Exists(SQLiteDB) Then File.Delete(SQLiteDB)

            Busy("SQLite Export...", False, False)

            conn = New SQLiteConnection("Data Source=" & SQLiteDB)

            If conn Is Nothing Then
                AddError("MultiPassWord- allocating new SQLite access operation failed.|" & SQLiteDB, False, False, True, True, TypeOfLog.Error)
                Exit Sub
            Else
                logIt("Accessing to SQLite DB: " & conn.ServerVersion, False)
            End If

            Dim tmp As String = String.Empty
            Dim tmpRetype As String = String.Empty

            ' The password is asked for twice, using messages 56 and 57. Only an accepted,
            ' non-empty entry is applied; otherwise the export continues without calling
            ' SetPassword.
            If DialogTextTextResult(tmp, tmpRetype, Nothing, Nothing, Nothing, Nothing, Nothing, GetFormMessage(theFormName, 56, Nothing, False), GetFormMessage(theFormName, 57, Nothing, False), False, True) _
                AndAlso Len(tmp) > 0 Then
                Try
                    ' A failure here is logged and the export stops, so no unprotected file is
                    ' written.
                    conn.SetPassword(tmp)
                Catch ex As Exception
                    AddError("MultiPassWord- setting database password operation failed: " & SQLiteDB & "|" & ex.Message, False, False, True, True, TypeOfLog.Error)
                    Exit Sub
                End Try
                ' The typed password is cleared from the local variable once it has been handed to
                ' the connection.
                tmp = String.Empty
            End If

            ' The connection opens only after any password has been set, so the password is
            ' applied to the new file.
            conn.Open()

            CMD = New SQLiteCommand("", conn)

            If CMD Is Nothing Then
                AddError("MultiPassWord- creating new SQLite database operation failed.|" & SQLiteDB, False, False, True, True, TypeOfLog.Error)
                Exit Sub
            End If

            ' Creates the two tables in one transaction. MultiPassWord has 13 columns keyed by
            ' passwordid, and CustomData rows point back to a password through passwordid with
            ' cascading delete and update.
            CMD.CommandText = "BEGIN TRANSACTION; CREATE TABLE ""MultiPassWord"" (    `passwordid`	TEXT NOT NULL PRIMARY KEY UNIQUE,    `categoryroot`	TEXT,    `category`	TEXT,    `created`	DATE,    `changed`	DATE,    `expired`	DATE,    `title`	TEXT,    `login`	TEXT,    `passwordvalue`	TEXT,    `weblink`	TEXT,    `filelink`	TEXT,    `notes`	TEXT,    `photo`	TEXT);" _
                & "CREATE TABLE ""CustomData"" (    `label`	TEXT,    `value`	TEXT,    `passwordid`	TEXT REFERENCES MultiPassWord(passwordid) ON DELETE CASCADE ON UPDATE CASCADE);" _
                & "COMMIT;"

            If Len(CMD.CommandText) <= 0 Then
                AddError("MultiPassWord- building SQLite tables operation failed. DB scheme is empty!|" & SQLiteDB, False, False, True, True, TypeOfLog.Error)
                Exit Sub
            Else
                CMD.ExecuteNonQuery()
            End If

            Dim dsExport As DataSet = Nothing

            ' NewTablePWD prepares dsExport and ExportFolder fills it from the selected category.
            ' A False from either ends the export with the empty tables already written.
            If Not NewTablePWD(dsExport, True) Then Exit Sub
            If Not ExportFolder(TreeViewData.SelectedNode, dsExport, True) Then Exit Sub

            ' Stops when a Password table exists without a Customs table, because the loop below
            ' reads both.
            If dsExport.Tables.Contains("Password") And Not dsExport.Tables.Contains("Customs") Then Exit Sub

            ' Each password row is inserted in its own transaction, and count1 numbers the rows
            ' for the busy text and for error messages.
            For Each rowPWD As DataRow In dsExport.Tables("Password").Rows
                Try
                    count1 += 1

                    Busy("Export #" & CStr(count1), False, False)

                    ' VALUES has no column list, so the 13 parameters must stay in the same order
                    ' as the columns in the CREATE TABLE statement above.
                    CMD.CommandText = "BEGIN TRANSACTION;INSERT INTO MultiPassWord VALUES (@passwordid,@categoryroot,@category,@created,@changed,@expired,@title,@login,@passwordvalue,@weblink,@filelink,@notes,@photo);COMMIT;"
                    ' The single command object is reused for every row, so earlier parameters are
                    ' cleared before the new ones are added.
                    CMD.Parameters.Clear()

                    CMD.Parameters.AddWithValue("@passwordid", rowPWD("id"))
                    CMD.Parameters.AddWithValue("@categoryroot", rowPWD("Categories").ToString)
                    CMD.Parameters.AddWithValue("@category", rowPWD("Category").ToString)
                    CMD.Parameters.AddWithValue("@created", rowPWD("created").ToString)
                    CMD.Parameters.AddWithValue("@changed", rowPWD("changed").ToString)
                    ' The expiry, web link and notes columns are read through the cIcoDate,
                    ' cIcoWeb and XmlNotes constants rather than literal names.
                    CMD.Parameters.AddWithValue("@expired", rowPWD(cIcoDate).ToString)
                    CMD.Parameters.AddWithValue("@title", rowPWD("Title").ToString)
                    CMD.Parameters.AddWithValue("@login", rowPWD("Login").ToString)
                    CMD.Parameters.AddWithValue("@passwordvalue", rowPWD("Password").ToString)
                    CMD.Parameters.AddWithValue("@weblink", rowPWD(cIcoWeb).ToString)
                    CMD.Parameters.AddWithValue("@filelink", rowPWD("Link").ToString)
                    CMD.Parameters.AddWithValue("@notes", rowPWD(XmlNotes).ToString)
                    CMD.Parameters.AddWithValue("@photo", rowPWD("Photo").ToString)

                    CMD.ExecuteNonQuery()

                Catch ex As Exception
                    AddError("MultiPassWord- inserting password data to SQLite operation failed: " & CStr(count1) & "|" & ex.Message, False, False, True, True, TypeOfLog.Error)
                    ' AutoCommit is False while the BEGIN above is still open because COMMIT never
                    ' ran. Rolling it back lets the next row start its own transaction.
                    If Not conn.AutoCommit Then
                        CMD.Parameters.Clear()
                        CMD.CommandText = "ROLLBACK;"
                        CMD.ExecuteNonQuery()
                    End If
                    ' A password that failed to insert is skipped, along with its custom fields,
                    ' so no CustomData row points to a missing password.
                    Continue For
                End Try

                ' Every Customs row is scanned for each password and matched by its "value"
                ' column. For example, 10 passwords and 50 custom rows give 500 comparisons.
                For Each rowCustom As DataRow In dsExport.Tables("Customs").Rows
                    If rowCustom("value").ToString = rowPWD("id").ToString Then
                        Try
                            count2 += 1
                            If Len(rowCustom("Content").ToString) > 0 Then
                                ' Content is stored as value, "]|[", then label. For example,
                                ' "1234]|[Pin" gives Label "Pin" and Content "1234". Content
                                ' without the separator makes index 1 out of range, which the
                                ' inner Catch logs with count2.
                                Label = Split(rowCustom("Content").ToString, "]|[")(1).ToString
                                Content = Split(rowCustom("Content").ToString, "]|[")(0).ToString
                            Else
                                ' Empty content inserts the row with Nothing for both label and
                                ' value.
                                Label = Nothing
                                Content = Nothing
                            End If

                            CMD.CommandText = "BEGIN TRANSACTION;INSERT INTO CustomData VALUES (@label,@value,@passwordid);COMMIT;"
                            CMD.Parameters.Clear()

                            CMD.Parameters.AddWithValue("@label", Label)
                            CMD.Parameters.AddWithValue("@value", Content)
                            CMD.Parameters.AddWithValue("@passwordid", rowCustom("value"))
                            CMD.ExecuteNonQuery()

                        Catch ex As Exception
                            AddError("MultiPassWord- inserting Custom data to SQLite operation failed: " & CStr(count2) & "|" & ex.Message, False, False, True, True, TypeOfLog.Error)
                            ' Rolls back the custom-field transaction in the same way as for
                            ' password rows. Processing then moves on to the next custom row.
                            If Not conn.AutoCommit Then
                                CMD.Parameters.Clear()
                                CMD.CommandText = "ROLLBACK;"
                                CMD.ExecuteNonQuery()
                            End If
                        End Try
                    End If
                Next
            Next

        Catch ex As Exception
            ' Label may hold either the category name or the last custom label read, depending on
            ' where the failure occurred.
            AddError("MultiPassWord- exporting data to SQLite operation failed: #" & CStr(count1) & " " & Label & "|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        Finally
            ' Finally runs for every early Exit Sub above, so the command and connection are
            ' always released and the busy state is cleared.
            If CMD IsNot Nothing Then
                CMD.Dispose()
            End If
            CMD = Nothing

            If conn IsNot Nothing Then conn.Close()
            conn = Nothing

            stopTimer = False
            If LicenceKeyManagement.AdvertizingView Then DisplayWebContent()

            NotBusy(False, False)
        End Try
    End Sub

    Private Sub ToolDataViewCategoryExportCSV_Click(sender As System.Object, e As System.EventArgs) Handles ToolDataViewCategoryExportCSV.Click
        Try
            ' The CSV menu item reuses the export button handler, including its timer flag and
            ' advertising steps.
            ToolDataViewCategoryExport_ButtonClick(sender, e)
        Catch ex As Exception
            AddError("MultiPassWord- exporting current category To CSV operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub TreeViewData_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewData.AfterSelect
        Try
            ' Selections fired while the form is still loading are ignored. Finally still calls
            ' MainGUIenableTree.
            If FormIsLoading Then Exit Sub
            If e.Node Is Nothing Then Exit Sub

            logIt("Click On data tree view: " & e.Node.ImageKey, False)

            ' Any selection turns off the new-version timer and clears the password info label
            ' before the new content is shown.
            TimerNewVersion.Enabled = False
            LabelPasswordInfo.Text = Nothing

            ' The node's image key decides which panel is displayed.
            Select Case e.Node.ImageKey
                Case "Root"
                    DisplayHelpContent()

                Case cIcoInfo
                    DisplayProperties(e.Node)

                Case cIcoStat
                    DisplayStatistic()

                Case cIcoOption
                    DisplayOptions(e.Node)

                Case cIcoTrash, "TrashNot"
                    ' The empty-trash button is enabled only while the trash node has children.
                    If e.Node.Nodes IsNot Nothing Then
                        ButtonEmptyTrash.Enabled = (e.Node.Nodes.Count > 0)
                    Else
                        ButtonEmptyTrash.Enabled = False
                    End If

                    TabLessControlMain.SelectedTab = TabPageTrash

                Case cIcoMain
                    DisplayAbout(False)

                Case cIcoFolder
                    DisplayPWDcategory(e.Node, True)

                Case "Password"
                    DisplayPWD(e.Node)

                Case Else
                    ' A node with no image key is given the folder icon for both its normal and
                    ' selected states, and the About panel is shown.
                    If e.Node.ImageKey = "" Then
                        e.Node.ImageKey = cIcoFolder
                        e.Node.SelectedImageKey = cIcoFolder
                        DisplayAbout(False)
                    Else
                        ' A category shows its password list unless its parent is the info node.
                        ' Any other node is shown as a password when its parent is a category.
                        If isCategory(e.Node) Then
                            If Not e.Node.Parent.ImageKey = cIcoInfo Then
                                DisplayPWDcategory(e.Node, True)
                            End If
                        Else
                            If isCategory(e.Node.Parent) Then
                                DisplayPWD(e.Node)
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception
            AddError("MultiPassWord- selecting tree node operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        Finally
            ' The tree-related controls are refreshed after every selection, including early
            ' exits.
            MainGUIenableTree(False)
        End Try
    End Sub

    Private Sub TreeViewData_BeforeCollapse(sender As Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewData.BeforeCollapse
        Try
            If e.Node Is Nothing Then Exit Sub

            Select Case e.Node.ImageKey
                ' The root node and the main node cannot be collapsed.
                Case "Root", cIcoMain
                    e.Cancel = True

                Case Else
            End Select

            ' The node is selected even when the collapse was cancelled, which raises the normal
            ' selection events.
            TreeViewData.SelectedNode = e.Node

        Catch ex As Exception
            AddError("MultiPassWord- collapsing tree node operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub TreeViewData_BeforeExpand(sender As Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewData.BeforeExpand
        Try
            If e.Node Is Nothing Then Exit Sub

            Select Case e.Node.ImageKey
                ' Info, option, statistics and password nodes cannot be expanded. The node is
                ' still selected afterwards.
                Case cIcoInfo, cIcoOption, cIcoStat, "Password"
                    e.Cancel = True

                Case Else
            End Select

            TreeViewData.SelectedNode = e.Node
        Catch ex As Exception
            AddError("MultiPassWord- expanding tree node operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub TreeViewData_BeforeLabelEdit(sender As Object, e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeViewData.BeforeLabelEdit
        Try
            If e.Node Is Nothing Then Exit Sub

            logIt("Click to edit tree node label: " & e.Node.ImageKey, False)

            Select Case e.Node.ImageKey
                ' Info, option and statistics nodes cannot be renamed. All other nodes, including
                ' passwords, keep label editing.
                Case cIcoInfo, cIcoOption, cIcoStat
                    e.CancelEdit = True

                Case Else
            End Select
        Catch ex As Exception
            AddError("MultiPassWord- editing tree node label operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

    Private Sub TreeViewData_BeforeSelect(sender As Object, e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeViewData.BeforeSelect
        Try

            ' While a password is being edited, the user must confirm before leaving it. With
            ' message 34 and Yes/No/Cancel, only Yes clears the flag and lets the selection go
            ' ahead. No or Cancel keeps the current node selected.
            If PasswordEdited Then
                logIt("Current password is editing...", False)

                Select Case DialogYesNo(GetFormMessage(Me.Name, 34, Nothing, False), Nothing, MsgBoxStyle.YesNoCancel)
                    Case MsgBoxResult.Yes
                        PasswordEdited = False

                    Case Else
                        e.Cancel = True
                End Select
            End If

        Catch ex As Exception
            AddError("MultiPassWord- before selecting tree node operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.Error)
        End Try
    End Sub

End Class
