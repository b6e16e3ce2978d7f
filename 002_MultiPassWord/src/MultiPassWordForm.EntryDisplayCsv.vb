' Moves password entries between the tree view, the entry editor and tables for CSV import and
' export, using "]|[" as the field separator inside node tags. DisplayPWD copies one password
' node's children into the editor: the fixed rows of ListMPWdata, appended custom rows, the note
' box and the picture. ImportMPWcsvFile works the other way round. For each imported row it builds
' the category path under mainNode, loads the row into the same editor controls and commits it
' with AddPWD, so the editor serves as a staging area between rows. ExportPWD turns one password
' node into a row of the "Password" table plus rows of "Customs". ExportMPWcsvFile builds such a
' DataSet for a whole folder and shows its Password table in a grid dialog.
Imports LibraryGlobal

Partial Public Class MultiPassWordForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when the node is a password node and its children were copied into the
    ''' editor. A childless node instead leads to a question about deleting it. Any exception is
    ''' logged and leaves the result False.
    ''' </summary>
    Private Function DisplayPWD(ByVal theNode As TreeNode) As Boolean

        DisplayPWD = False

        Try
            ' A Nothing node returns False, but the Finally block still refreshes the image
            ' buttons.
            If theNode Is Nothing Then Exit Try

            If theNode.Nodes.Count <= 0 Then
                If DialogMgnt.DialogTrueFalse(LanguageMgnt.GetFormMessage(theFormName, 38, Nothing, False), Nothing) Then
                    ' This node no longer contains any characteristic.
                    ' Then this node is no more similar to a password node.
                    ' So remove it?
                    Dim mNode As TreeNode = theNode.Parent

                    logIt("Removing critical Node: " & theNode.Text, False)

                    ' The parent was read before the call because a TreeNode removed from its tree
                    ' has no Parent any more.
                    If DeleteNode(theNode, True, False) Then
                        logIt("Critical Node is removed. Parent is selected: " & mNode.Text, False)
                    End If

                    ' The parent is selected whether or not DeleteNode reported success.
                    TreeViewData.SelectedNode = mNode
                End If
                Exit Try
            End If

            ' Info category are not filled from tree nodes.
            If theNode.Parent.ImageKey = cIcoInfo Then Exit Try

            If isPassword(theNode) Then

                DisplayPWDcategory(theNode, False)
                InitPWD()
                LabelPasswordInfo.Text = theNode.Parent.Text
                TabMPW.SelectedTab = TabMPWnotes

                ' Fixed rows are addressed by index throughout: 0 title, 1 login, 2 key, 3 date, 4
                ' web, 5 file, 6 dial. Custom rows are appended after them.
                ListMPWdata.Items(0).Text = theNode.Text
                ' Row 0 takes the node's selected image only when the node's ImageKey differs from
                ' "Password".
                If theNode.ImageKey <> "Password" Then ListMPWdata.Items(0).ImageKey = theNode.SelectedImageKey
                ' Info"]|[" & Created & "]|[" & Changed

                If theNode.Tag IsNot Nothing Then
                    ' aTag(0) is read as the created date and aTag(1) as the changed date. The tag
                    ' must split into at least two fields, and a field that IsDate rejects leaves
                    ' its label untouched.
                    Dim aTag As String() = Split(theNode.Tag.ToString, "]|[")

                    If IsDate(aTag(0)) Then LabelDateInfoCreateMPW.Text = Format(CDate(aTag(0)), System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
                    If IsDate(aTag(1)) Then LabelDateInfoChangeMPW.Text = Format(CDate(aTag(1)), System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
                End If

                ' Children are dispatched by ImageKey, and a key with no case is ignored. If two
                ' children share a key, the later one overwrites the fixed row.
                For Each aNode As TreeNode In theNode.Nodes

                    Select Case aNode.ImageKey
                        Case "Login"
                            ListMPWdata.Items(1).Text = aNode.Text
                            ListMPWdata.Items(1).ToolTipText = aNode.Text
                        Case cIcoKey
                            ListMPWdata.Items(2).Text = aNode.Text

                            ' -----------------------------------------------------------------------------------
                            ' Forcing hiding password:
                            ' easier to change to visible password by user than real data to clear password!
                            ' -----------------------------------------------------------------------------------
                            If cIcoKey = aNode.Text Then
                                ' When the key child's text is the icon name itself, it is masked
                                ' with one asterisk per character of cIcoKey's hash code printed
                                ' as a number. For example, a hash code that prints as -1234567
                                ' gives eight asterisks.
                                ListMPWdata.Items(2).Text = StrDup(Len(cIcoKey.GetHashCode.ToString), "*")
                            End If

                            ListMPWdata.Items(2).ToolTipText = ListMPWdata.Items(2).Text

                            ' Option values are set for password item list view.
                            If SetOptionValuesFromTree(Nothing, False) AndAlso aNode.Tag IsNot Nothing Then
                                ' The first tag field is the real password. It is kept in
                                ' SubItems(0).Tag and shown in the text or tooltip only when the
                                ' matching hide option is unchecked.
                                ListMPWdata.Items(2).SubItems(0).Tag = aNode.Tag.ToString

                                If Not CheckBoxOptionPasswordHide.Checked Then
                                    ListMPWdata.Items(2).Text = Split(aNode.Tag, "]|[")(0)
                                End If
                                If Not CheckBoxOptionPasswordTipHide.Checked Then
                                    ListMPWdata.Items(2).ToolTipText = Split(aNode.Tag, "]|[")(0)
                                End If
                            End If

                        Case cIcoDate
                            ListMPWdata.Items(3).Text = aNode.Text
                            ListMPWdata.Items(3).ToolTipText = aNode.Text

                            ' The tooltip falls back to the raw text when the date cannot be
                            ' parsed.
                            If IsDate(aNode.Text) Then
                                ListMPWdata.Items(3).ToolTipText = FormatDateTime(CDate(aNode.Text), DateFormat.LongDate)
                            End If
                        Case cIcoWeb
                            ListMPWdata.Items(4).Text = aNode.Text
                            ListMPWdata.Items(4).ToolTipText = aNode.Text
                        Case "File"
                            ListMPWdata.Items(5).Text = aNode.Text
                            ListMPWdata.Items(5).ToolTipText = aNode.Text
                        Case cIcoDial
                            ListMPWdata.Items(6).Text = aNode.Text
                            ListMPWdata.Items(6).ToolTipText = aNode.Text
                        ' Each custom child's tag is split into label and value. Field 0 becomes
                        ' the new item's text, and field 1 becomes its tooltip and second column,
                        ' under the custom group.
                        Case "FolderCustom"

                            Dim aTag() As String

                            For Each cNode As TreeNode In aNode.Nodes
                                Select Case cNode.ImageKey
                                    Case cIcoCustom
                                        ' A custom child without a tag or without the separator
                                        ' raises an exception here, which skips the remaining
                                        ' children and leaves the result False.
                                        aTag = Split(cNode.Tag.ToString, "]|[")
                                        Dim aItem As ListViewItem = ListMPWdata.Items.Add(aTag(0).ToString)
                                        If aItem IsNot Nothing Then
                                            aItem.ImageKey = cIcoCustom
                                            aItem.ToolTipText = aTag(1).ToString
                                            aItem.SubItems.Add(aTag(1).ToString)
                                            aItem.Group = ListViewMgnt.GetGroup(ListMPWdata, gGroupCustomName, True)
                                            aItem.SubItems(1).Tag = "String"
                                        End If
                                End Select
                            Next
                        Case cIcoNote
                            For Each cNode As TreeNode In aNode.Nodes
                                Select Case cNode.ImageKey
                                    Case cIcoQuote
                                        ' Each Quote child is one note line, joined with CRLF
                                        ' (none after the last line).
                                        If cNode.Index > 0 Then TextMPWnote.Text &= vbCrLf
                                        TextMPWnote.Text &= cNode.Text
                                End Select
                            Next
                        Case "Photo"
                            ' Set Photo
                            GraphicsMgnt.SetImageFromByte(PicturePassword, Convert.FromBase64String(aNode.Text))

                            Exit Select
                    End Select
                Next

                ' The flag is reset only after all controls are filled, so the filling itself does
                ' not count as an edit.
                PasswordEdited = False
                DisplayPWD = True
            End If

            Exit Try

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- displaying password node operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        Finally

            ' This runs on every exit path. The delete and save image buttons are enabled only
            ' when the picture has both an Image and a Tag.
            If PicturePassword.Image IsNot Nothing And PicturePassword.Tag IsNot Nothing Then
                ToolMPWimageDelete.Enabled = True
                ToolMPWimageSave.Enabled = True
            Else
                ToolMPWimageDelete.Enabled = False
                ToolMPWimageSave.Enabled = False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Appends a custom row whose text is the value and whose second column is the label. It
    ''' selects the row and scrolls it into view. An empty label adds nothing and returns False.
    ''' </summary>
    Private Function AddCustomItem(ByVal theLabel As String, Optional ByVal theValue As String = "") As Boolean

        AddCustomItem = False

        Try
            If Len(theLabel) <= 0 Then Exit Try

            Dim aItem As ListViewItem = ListMPWdata.Items.Add(theValue, cIcoCustom)

            aItem.Group = ListViewMgnt.GetGroup(ListMPWdata, gGroupCustomName, False)
            aItem.SubItems.Add(theLabel).Tag = "String"
            aItem.Selected = True
            aItem.EnsureVisible()
            AddCustomItem = True
            Exit Try

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- adding custom item operation failed: " & theValue & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Function

    ''' <summary>
    ''' The import dialog gets twelve column titles from messages 20 to 31, so the columns are
    ''' indexed 0 to 11. Message 21, column 1 (the title), is mandatory.
    ''' </summary>
    Private Sub ImportMPWcsvFile(ByRef mainNode As TreeNode)

        Dim ImportManagement As ImportMgnt.ImportCSVMgnt = Nothing
        Dim gDefaultTitleName As Collection = Nothing
        Dim aMandatoryList As Collection
        Dim treeUpdating As Boolean = False

        Try
            If mainNode Is Nothing Then Exit Try

            BusyMgnt.Busy(Nothing, False, False)

            gDefaultTitleName = New Collection
            If gDefaultTitleName Is Nothing Then Exit Try

            ' Messages 20 to 31 map in order to columns 0 to 11: path, title, login, password,
            ' date, web, file, note, created, changed, icon, and the value written to row 6.
            For i = 20 To 31
                gDefaultTitleName.Add(LanguageMgnt.GetFormMessage(theFormName, i, Nothing, False))
            Next

            ImportManagement = New ImportMgnt.ImportCSVMgnt(gDefaultTitleName, logActivity)
            If ImportManagement Is Nothing Then Exit Try

            aMandatoryList = New Collection
            aMandatoryList.Add(LanguageMgnt.GetFormMessage(theFormName, 21, Nothing, False))
            ImportManagement.SetMandatoryList(aMandatoryList)

            ' Rows are processed only when Display returns True.
            If ImportManagement.Display("", Nothing) Then
                If ImportManagement.theDataResult Is Nothing Then
                    logIt("Unable to import empty password list.", False)
                    Exit Try
                End If

                BusyMgnt.Busy("Import...", False, False)
                TreeViewData.BeginUpdate()
                ' The flag lets Finally call EndUpdate if an exception leaves the loop, so the
                ' tree is not left suspended.
                treeUpdating = True

                For Each aRow As DataRow In ImportManagement.theDataResult.Rows
                    Dim aPasswordTitle As String

                    ' Rows without a title are skipped, which matches the mandatory column set
                    ' above.
                    If Len(aRow(1).ToString) <= 0 Then Continue For

                    aPasswordTitle = aRow(0).ToString
                    Dim newNode As TreeNode = mainNode

                    If Len(aPasswordTitle) > 0 Then
                        ' Only " / " with spaces splits the path. "Work / Mail" gives the folders
                        ' Work then Mail, while "Work/Mail" stays one folder with that name.
                        Dim aSplit() As String = Split(aPasswordTitle, " / ")

                        Dim parentNode As TreeNode = mainNode
                        For Each Idx As String In aSplit
                            Idx = Trim(Idx)

                            Do
                                ' An exact child match is reused only if its icon index is at or
                                ' after the folder icon. Otherwise "_" is appended and the search
                                ' repeats, so "Mail" becomes "Mail_", then "Mail__", until a free
                                ' name or a category match is found. A key missing from the list
                                ' gives index -1, which also counts as below the folder icon.
                                newNode = TreeMgnt.SearchNodeChild(Idx, parentNode, False, True, TreeMgnt.CompareType.Exact, True)
                                If newNode Is Nothing Then
                                    newNode = TreeMgnt.AddTreeNode(Idx, parentNode, cIcoFolder, Nothing, Nothing)
                                    Exit Do
                                End If
                                ' Same name can not be stored in different icon.
                                If Not ImageListTree.Images.IndexOfKey(newNode.ImageKey) < ImageListTree.Images.IndexOfKey(cIcoFolder) Then
                                    Exit Do
                                End If
                                Idx &= "_"
                            Loop
                            parentNode = newNode
                        Next

                        ' The icon in column 10 applies only to the last folder of the path. An
                        ' exact key is accepted only at or after the folder icon. Otherwise the
                        ' name without "Dir" is passed to GetFirstSimilarImage.
                        If Len(aRow(10).ToString) > 0 Then
                            If ImageListTree.Images.ContainsKey(aRow(10).ToString) Then
                                If ImageListTree.Images.IndexOfKey(aRow(10).ToString) >= ImageListTree.Images.IndexOfKey(cIcoFolder) Then
                                    parentNode.ImageKey = aRow(10).ToString
                                    parentNode.SelectedImageKey = parentNode.ImageKey
                                End If
                            Else
                                ' Not same icon name. Looking similar part in categories.
                                Dim aKeyImage As String = VbGUImgnt.GetFirstSimilarImage(ImageListTree, aRow(10).ToString.Replace("Dir", ""), cIcoFolder)

                                If Len(aKeyImage) > 0 Then
                                    parentNode.ImageKey = aKeyImage
                                    parentNode.SelectedImageKey = parentNode.ImageKey
                                End If
                            End If
                        End If
                    End If

                    ' With an empty path the entry goes straight under mainNode. The row is
                    ' dropped when the target node is not a category.
                    If newNode Is Nothing OrElse Not isCategory(newNode) Then Continue For

                    InitPWD()

                    If IsDate(aRow(8).ToString) Then LabelDateInfoCreateMPW.Text = Format(CDate(aRow(8).ToString), System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
                    If IsDate(aRow(9).ToString) Then LabelDateInfoChangeMPW.Text = Format(CDate(aRow(9).ToString), System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.ShortDatePattern)

                    ListMPWdata.Items(0).Text = aRow(1).ToString
                    ListMPWdata.Items(1).Text = aRow(2).ToString
                    ' An empty or blank login becomes the literal text "Login".
                    If Len(ListMPWdata.Items(1).Text.Trim) <= 0 Then ListMPWdata.Items(1).Text = "Login"

                    If Len(aRow(3).ToString) > 0 Then
                        ' The password is masked with the same number of asterisks, and the real
                        ' value goes into SubItems(0).Tag, where DisplayPWD also puts it.
                        ListMPWdata.Items(2).Text = StrDup(Len(aRow(3).ToString), "*")
                        ListMPWdata.Items(2).SubItems(0).Tag = aRow(3).ToString
                    End If

                    ' The date is kept as raw text, and only when it parses.
                    If IsDate(aRow(4).ToString) Then
                        ListMPWdata.Items(3).Text = aRow(4).ToString
                    End If

                    ListMPWdata.Items(4).Text = aRow(5).ToString
                    If Not StringMgnt.StrIn(ListMPWdata.Items(4).Text, "http://", True, -1) And Not StringMgnt.StrIn(ListMPWdata.Items(4).Text, "https://", True, -1) Then
                        ListMPWdata.Items(4).Text = "http://" & ListMPWdata.Items(4).Text
                    End If

                    ListMPWdata.Items(5).Text = aRow(6).ToString
                    TextMPWnote.Text = aRow(7).ToString

                    ' With fewer than six rows, a custom row labelled with message 30 is added
                    ' first. The value lands in row 6 only if more than six rows exist: with seven
                    ' rows it goes straight in, but five rows plus the added one make only six, so
                    ' the value is dropped.
                    If Len(aRow(11).ToString) > 0 Then
                        If ListMPWdata.Items.Count < 6 Then
                            AddCustomItem(LanguageMgnt.GetFormMessage(theFormName, 30, Nothing, False))
                        End If

                        If ListMPWdata.Items.Count > 6 Then
                            ListMPWdata.Items(6).Text = aRow(11).ToString
                        End If
                    End If

                    ' AddPWD commits the staged editor content under newNode. A failure is logged,
                    ' and the loop continues with the next row.
                    If Not AddPWD(newNode, True, True, False) Then
                        logIt("unable to import password data: " & aRow(1).ToString, False)
                    End If

                Next

                ' The flag is cleared right after EndUpdate so that Finally does not call it a
                ' second time.
                TreeViewData.EndUpdate()
                treeUpdating = False

                logIt("Ending to import password list: " & CStr(ImportManagement.theDataResult.Rows.Count), False)

                If mainNode IsNot Nothing Then
                    mainNode.ExpandAll()
                End If

                ' To save the new password tree.
                SaveDataBaseCheck()

                ' After the import, the node found by SelectRightNode for the statistics icon is
                ' selected when it exists.
                Dim statNode As TreeNode = SelectRightNode(cIcoStat)
                If statNode IsNot Nothing Then
                    TreeViewData.SelectedNode = statNode
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- importing CSV password file operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        Finally
            If treeUpdating Then TreeViewData.EndUpdate()
            ImportManagement = Nothing
            gDefaultTitleName = Nothing
            ' InitPWD runs on every exit path, after the loop has used the editor for staging.
            InitPWD()
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the new Password row, or Nothing when the node is not a password node, has no
    ''' children, the table is missing, or a step fails. addMore also fills Categories, which needs
    ''' a grandparent node, as well as the created and changed dates and the photo.
    ''' </summary>
    Private Function ExportPWD(ByVal theNode As TreeNode, ByRef theDataSet As DataSet, Optional ByVal addMore As Boolean = False) As DataRow

        ExportPWD = Nothing
        ' IdxError records the last step reached and goes into the error text. For example,
        ' "failed: 104|…" means the custom row's link to its id failed.
        Dim IdxError As Integer = 0

        Try
            If theNode Is Nothing Then Exit Try

            If theNode.SelectedImageKey <> "Password" Then Exit Try
            If theNode.Nodes.Count <= 0 Then Exit Try
            If theDataSet Is Nothing Then Exit Try
            If Not theDataSet.Tables.Contains("Password") Then Exit Try

            IdxError = 10
            Dim aNewRow As DataRow = theDataSet.Tables("Password").NewRow
            If aNewRow Is Nothing Then Exit Try

            IdxError = 20
            ' The row is added to the table before it is filled, so a failure part-way leaves a
            ' partial row in the table while the function returns Nothing.
            theDataSet.Tables("Password").Rows.Add(aNewRow)

            ' The parent node's text (category name) goes in the [Category] column of the table Password.
            aNewRow("Category") = theNode.Parent.Text

            If addMore Then
                aNewRow("Categories") = theNode.Parent.Parent.Text
            End If

            aNewRow("Title") = theNode.Text
            ' Tag the last update date of the password node.
            ' Info"]|[" & Created & "]|[" & Changed

            If addMore Then
                IdxError = 25

                ' create / update
                aNewRow("created") = Nothing
                aNewRow("changed") = Nothing

                If theNode.Tag IsNot Nothing Then
                    Dim aTag As String() = Split(theNode.Tag.ToString, "]|[")

                    If IsDate(aTag(0)) Then aNewRow("created") = Format(CDate(aTag(0)), System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
                    If IsDate(aTag(1)) Then aNewRow("changed") = Format(CDate(aTag(1)), System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
                End If
            End If

            IdxError = 30
            ' Children are dispatched by ImageKey, and a key without a case adds nothing to the
            ' row.
            For Each aNode As TreeNode In theNode.Nodes

                Select Case aNode.ImageKey
                    Case "Login"
                        IdxError = 40
                        aNewRow("Login") = aNode.Text

                    Case cIcoKey
                        IdxError = 50
                        aNewRow("Password") = Nothing
                        ' The password column stays empty without a tag. Otherwise it receives the
                        ' first tag field.
                        If aNode.Tag Is Nothing Then Exit Select
                        If Len(aNode.Tag.ToString) <= 0 Then Exit Select
                        ' Extract password from Tag (password + date info).
                        aNewRow("Password") = Split(aNode.Tag, "]|[")(0)

                    Case cIcoDate
                        IdxError = 60
                        aNewRow(cIcoDate) = Nothing
                        If IsDate(aNode.Text) Then aNewRow(cIcoDate) = Format(CDate(aNode.Text), System.Windows.Forms.Application.CurrentCulture.DateTimeFormat.ShortDatePattern)

                    Case cIcoWeb
                        IdxError = 70
                        aNewRow(cIcoWeb) = aNode.Text

                    Case "File"
                        IdxError = 80
                        aNewRow("Link") = aNode.Text

                    Case cIcoNote
                        IdxError = 90

                        ' Each note line gets a trailing CRLF: lines "a" and "b" give "a" CRLF "b"
                        ' CRLF. DisplayPWD joins them without the final break.
                        aNewRow(XmlNotes) = Nothing
                        For Each cNode As TreeNode In aNode.Nodes
                            Select Case cNode.ImageKey
                                Case cIcoQuote
                                    IdxError = 91
                                    aNewRow(XmlNotes) = aNewRow(XmlNotes).ToString & cNode.Text & vbCrLf
                            End Select
                        Next

                    Case "Photo"
                        IdxError = 95

                        ' The photo is exported only with addMore.
                        If Not addMore Then Exit Select
                        aNewRow("Photo") = aNode.Text

                    Case "FolderCustom"

                        Dim aNewRowCustoms As DataRow = Nothing

                        IdxError = 100
                        For Each cNode As TreeNode In aNode.Nodes
                            Select Case cNode.ImageKey
                                Case cIcoCustom
                                    IdxError = 101

                                    ' Custom children with an empty or blank tag produce no row.
                                    ' Only the Password table was checked above, so "Customs" must
                                    ' also exist.
                                    If cNode.Tag Is Nothing OrElse Len(Trim(cNode.Tag.ToString)) <= 0 Then Continue For
                                    IdxError = 102

                                    aNewRowCustoms = theDataSet.Tables("Customs").NewRow
                                    If aNewRowCustoms Is Nothing Then Continue For

                                    IdxError = 103
                                    theDataSet.Tables("Customs").Rows.Add(aNewRowCustoms)

                                    IdxError = 104
                                    aNewRowCustoms("value") = aNewRow("id")
                                    IdxError = 105
                                    ' Content holds the whole tag, label and value with the
                                    ' separator, linked to the Password row through its id in the
                                    ' value column.
                                    aNewRowCustoms("Content") = cNode.Tag.ToString
                            End Select
                        Next
                End Select
            Next

            ExportPWD = aNewRow
            Exit Try

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- exporting password operation failed: " & CStr(IdxError) & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Function

    ''' <summary>
    ''' The DataSet comes from NewTablePWD and is filled from mainNode by ExportFolder. Only the
    ''' Password table is shown in the grid dialog, although both tables must exist, and this method
    ''' writes no file itself.
    ''' </summary>
    Private Sub ExportMPWcsvFile(ByRef mainNode As TreeNode)
        Try
            If mainNode Is Nothing Then Exit Try

            ' Read current treeView directory.
            Dim DataExportSet As DataSet = Nothing
            If NewTablePWD(DataExportSet, False) Then
                If ExportFolder(mainNode, DataExportSet, False) Then
                    If DataExportSet.Tables.Contains("Password") And DataExportSet.Tables.Contains("Customs") Then
                        GridViewMgnt.DialogDGV(DataExportSet.Tables("Password"), Nothing, Nothing, True, False, Nothing, DataGridViewAutoSizeColumnsMode.DisplayedCells, True, Nothing)
                    End If
                End If
            End If

            Exit Try

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- exporting one category operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try
    End Sub

End Class
