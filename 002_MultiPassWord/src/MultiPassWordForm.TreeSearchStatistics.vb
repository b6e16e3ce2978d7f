' Exports the password tree into a DataSet, lays out and maintains the tree view, moves deleted
' entries to the trash, fills the statistics list, runs date and value searches, and rebuilds the
' property-info branch before saving. Nodes are told apart by their image keys, not by type, and
' SelectRightNode finds the node with a given key, starting from the current selection.
' DeleteNode, UpdateStatistic and AddPropertyValuesInTree all rely on it. NewTablePWD builds the
' Password and Customs tables, and ExportFolder then walks the tree and hands password nodes to
' ExportPWD with the same DataSet. Each routine catches its own exceptions, logs them through
' ErrorListMgnt, and returns False or does nothing further.
Imports System.IO
Imports LibraryGlobal
Imports LibraryTool
Imports System.Data
Imports System.Data.SqlClient
Imports ControlTabLess
Imports System.Linq

Partial Public Class MultiPassWordForm
    Inherits Form



    ''' <summary>
    ''' Walks the children of mainNode recursively. Folder nodes are descended into, and password
    ''' nodes go to ExportPWD. Any other node is descended into only if it is a category or sits
    ''' under one. A node matching none of these is skipped along with its whole subtree.
    ''' </summary>
    Private Function ExportFolder(mainNode As TreeNode, ByRef theDataSet As DataSet, Optional addMore As Boolean = False) As Boolean
        ExportFolder = False
        Try
            If mainNode IsNot Nothing AndAlso mainNode.Nodes.Count > 0 Then
                For Each theNode As TreeNode In mainNode.Nodes
                    Select Case theNode.SelectedImageKey
                        Case Is = cIcoFolder
                            ExportFolder(theNode, theDataSet, addMore)
                        Case Is = "Password"
                            ExportPWD(theNode, theDataSet, addMore)
                        Case Else
                            If isCategory(theNode) Then
                                ' A category whose parent carries the info icon is not descended
                                ' into, so the property-info branch stays out of the export.
                                If theNode.Parent.ImageKey <> cIcoInfo Then
                                    ExportFolder(theNode, theDataSet, addMore)
                                End If
                            ElseIf isCategory(theNode.Parent) Then
                                ExportFolder(theNode, theDataSet, addMore)
                            End If
                    End Select
                Next
                ' True means only that this level had children and threw nothing; the results of
                ' the nested calls are discarded.
                ExportFolder = True
            End If
        Catch ex As Exception
            ' The log text includes the addMore flag, so it shows which export layout failed.
            ErrorListMgnt.AddError("MultiPassWord- exporting password folder operation failed: " & addMore & "|" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Builds fresh Password and Customs tables in the DataSet. theDataSet is ByRef, so passing
    ''' Nothing hands a new DataSet back to the caller. addMore adds four columns: Categories,
    ''' created, changed and Photo. Column captions come from the second column of the first six
    ''' ListMPWdata rows, so fewer rows or subitems throw and the result is False.
    ''' </summary>
    Private Function NewTablePWD(ByRef theDataSet As DataSet, Optional addMore As Boolean = False) As Boolean
        NewTablePWD = False
        Try
            If theDataSet Is Nothing Then theDataSet = New DataSet
            If theDataSet IsNot Nothing Then
                ' Existing tables are removed first because adding a second table with the same
                ' name to a DataSet throws. Each export therefore starts from empty tables.
                If theDataSet.Tables.Contains("Password") Then theDataSet.Tables.Remove("Password")
                If theDataSet.Tables.Contains("Customs") Then theDataSet.Tables.Remove("Customs")
                Dim theTablePWD As New DataTable("Password")
                If theTablePWD IsNot Nothing Then
                    theDataSet.Tables.Add(theTablePWD)
                    ' With seed 1 and the default step, rows added without an id get 1, 2, 3 and
                    ' so on. Unique rejects a duplicate id.
                    theTablePWD.Columns.Add("id", Type.GetType("System.Decimal"))
                    theTablePWD.Columns("id").Unique = True
                    theTablePWD.Columns("id").AutoIncrement = True
                    theTablePWD.Columns("id").AutoIncrementSeed = 1
                    theTablePWD.Columns.Add("Category", Type.GetType("System.String"))
                    If addMore Then theTablePWD.Columns.Add("Categories", Type.GetType("System.String"))
                    theTablePWD.Columns.Add("Title", Type.GetType("System.String")).Caption = ListMPWdata.Items(0).SubItems(1).Text
                    ' Only the text before the first "/" is kept, trimmed: "Login / User" gives
                    ' "Login". Text without a slash is kept whole.
                    theTablePWD.Columns.Add("Login", Type.GetType("System.String")).Caption = Split(ListMPWdata.Items(1).SubItems(1).Text, "/")(0).Trim
                    theTablePWD.Columns.Add("Password", Type.GetType("System.String")).Caption = Split(ListMPWdata.Items(2).SubItems(1).Text, "/")(0).Trim
                    theTablePWD.Columns.Add(cIcoDate, Type.GetType("System.String")).Caption = ListMPWdata.Items(3).SubItems(1).Text
                    If addMore Then
                        theTablePWD.Columns.Add("created", Type.GetType("System.String"))
                        theTablePWD.Columns.Add("changed", Type.GetType("System.String"))
                    End If
                    theTablePWD.Columns.Add(cIcoWeb, Type.GetType("System.String")).Caption = ListMPWdata.Items(4).SubItems(1).Text
                    theTablePWD.Columns.Add("Link", Type.GetType("System.String")).Caption = ListMPWdata.Items(5).SubItems(1).Text
                    theTablePWD.Columns.Add(XmlNotes, Type.GetType("System.String"))
                    If addMore Then theTablePWD.Columns.Add("Photo", Type.GetType("System.String"))
                    Dim theTableCustoms As New DataTable("Customs")
                    If theTableCustoms IsNot Nothing Then
                        theDataSet.Tables.Add(theTableCustoms)
                        theTableCustoms.Columns.Add("id", Type.GetType("System.Decimal"))
                        theTableCustoms.Columns("id").Unique = True
                        theTableCustoms.Columns("id").AutoIncrement = True
                        theTableCustoms.Columns("id").AutoIncrementSeed = 1
                        theTableCustoms.Columns.Add("value", Type.GetType("System.String"))
                        theTableCustoms.Columns.Add("Content", Type.GetType("System.String"))
                    End If
                    NewTablePWD = True
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- allocating password table operation failed.|" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' True undocks the tree and places it below ToolDataView with a 3-pixel gap, filling the rest
    ''' of Panel1. For example, a 400-pixel panel with a 25-pixel toolbar gives top 28 and height
    ''' 372. False lets the tree fill the panel again.
    ''' </summary>
    Private Sub ResizeTreeView(visibleValue As Boolean)
        Try
            If visibleValue Then
                TreeViewData.Dock = DockStyle.None
                ' The four anchor flags are separate bits, so adding them gives the same value as
                ' Or. The tree then keeps its margins when the panel resizes.
                TreeViewData.Anchor = AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Top + AnchorStyles.Right
                TreeViewData.Top = ToolDataView.Height + 3
                TreeViewData.Left = 0
                TreeViewData.Height = SplitMainForm.Panel1.ClientSize.Height - (ToolDataView.Height + 3)
                TreeViewData.Width = SplitMainForm.Panel1.ClientSize.Width
            Else
                TreeViewData.Dock = DockStyle.Fill
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- sizing tree view operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Detaches theNode. If it was outside the trash and moveToTrash is set, it is reattached under
    ''' the trash node; otherwise it is dropped for good. With dontSaveIt the redraw suspension,
    ''' EnsureVisible and the save are all skipped, and success returns True. Without a trash node
    ''' nothing is removed and the result is False.
    ''' </summary>
    Private Function DeleteNode(ByRef theNode As TreeNode, Optional moveToTrash As Boolean = True,
        Optional dontSaveIt As Boolean = False) As Boolean

        DeleteNode = False
        Try
            If theNode Is Nothing Then Exit Function
            Dim trashNode As TreeNode = SelectRightNode(cIcoTrash)
            If trashNode Is Nothing Then Exit Function
            If Not dontSaveIt Then TreeViewData.BeginUpdate()
            ' Trash membership is checked before Remove, because a detached node no longer has its
            ' path inside the tree view.
            Dim theInTrash As Boolean = IsInTrash(theNode, trashNode)
            theNode.Remove()
            If Not theInTrash Then
                If moveToTrash Then
                    trashNode.Nodes.Add(theNode)
                    If Not dontSaveIt Then theNode.EnsureVisible()
                End If
            End If
            ' In the simplified view the selected list item is removed as well. If its group is
            ' left empty, an item with empty text is put into it, so the group keeps an entry.
            If DisplayMenuItemSimplyGUI.Checked And ListViewEasyPassword.SelectedItems.Count > 0 Then
                Dim theGroup As ListViewGroup = ListViewEasyPassword.SelectedItems(0).Group
                ListViewEasyPassword.Items.Remove(ListViewEasyPassword.SelectedItems(0))
                If theGroup IsNot Nothing Then
                    If theGroup.Items.Count <= 0 Then
                        Dim newItem As ListViewItem = ListViewEasyPassword.Items.Add("")
                        If newItem IsNot Nothing Then newItem.Group = theGroup
                    End If
                End If
            End If
            If Not dontSaveIt Then
                ' Option values are taken from the tree before saving. The function's result is
                ' then the result of SaveDataBaseCheck.
                SetOptionValuesFromTree(Nothing, False)
                DeleteNode = SaveDataBaseCheck()
            Else
                DeleteNode = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- deleting the node operation failed.|" & ex.Message)
        Finally
            ' EndUpdate runs on the same condition as BeginUpdate, so the tree redraws again even
            ' after an exception.
            If Not dontSaveIt Then TreeViewData.EndUpdate()
        End Try
    End Function

    ''' <summary>
    ''' Resets every statistics row to "0", then sets each row's count from its image key. Counts
    ''' are taken under the main node, except the trash rows, which count below the trash node.
    ''' </summary>
    Private Sub UpdateStatistic()
        Try
            For Each theItem As ListViewItem In ListViewStatistic.Items
                ' Ensures each row has a second column, so the check before writing a count always
                ' succeeds.
                If theItem.SubItems.Count <= 1 Then theItem.SubItems.Add("0") Else theItem.SubItems(1).Text = "0"
            Next
            ' If no main node is found, every row keeps the "0" set above.
            Dim theMainNode As TreeNode = SelectRightNode(cIcoMain)
            If theMainNode IsNot Nothing Then
                Dim theValueCount As Integer = 0
                For Each theItem As ListViewItem In ListViewStatistic.Items
                    Select Case theItem.ImageKey
                        Case Is = cIcoKey
                            theValueCount = TreeMgnt.CountChildNodes(theMainNode, "Password")
                        Case Is = cIcoFolder
                            ' Folders are counted by their index in ImageListTree rather than by
                            ' key.
                            theValueCount = TreeMgnt.CountChildNodesIndex(theMainNode,
                                ImageListTree.Images.IndexOfKey(cIcoFolder), ImageListTree)
                        Case Is = cIcoTrash, "TrashNot"
                            theValueCount = TreeMgnt.CountChildNodes(SelectRightNode(cIcoTrash), "Password")
                        Case Is = cIcoDate
                            theValueCount = TreeMgnt.CountChildNodes(theMainNode, cIcoDate)
                        Case Is = cIcoWeb
                            theValueCount = TreeMgnt.CountChildNodes(theMainNode, cIcoWeb)
                        Case Is = "File"
                            theValueCount = TreeMgnt.CountChildNodes(theMainNode, "File")
                        ' The quote row shows the number of note nodes.
                        Case Is = cIcoQuote
                            theValueCount = TreeMgnt.CountChildNodes(theMainNode, cIcoNote)
                        Case Is = "Login"
                            ' Password nodes minus login nodes. For example, 10 passwords and 7
                            ' logins give 3.
                            theValueCount = TreeMgnt.CountChildNodes(theMainNode, "Password") -
                                TreeMgnt.CountChildNodes(theMainNode, "Login")
                        Case Is = cIcoNoPasswd
                            ' Password nodes minus key nodes, counted the same way as the login
                            ' row.
                            theValueCount = TreeMgnt.CountChildNodes(theMainNode, "Password") -
                                TreeMgnt.CountChildNodes(theMainNode, cIcoKey)
                        Case Else
                            theValueCount = 0
                    End Select
                    If theItem.SubItems.Count > 1 Then theItem.SubItems(1).Text = theValueCount.ToString
                Next
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- updating statistic operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a date, defaulting to now, and stops if the dialog is cancelled. It then searches
    ''' date nodes under fromNode using comparisonType.
    ''' </summary>
    Private Sub SearchDate(fromNode As TreeNode, Optional comparisonType As TreeMgnt.CompareType = TreeMgnt.CompareType.DateCompareEgal)
        Try
            If fromNode Is Nothing Then Exit Sub
            Dim theDateSearch As Date = Now
            If Not DialogMgnt.DialogDateSelection(theDateSearch) Then Exit Sub
            ' The date is passed as a short date string, so the match follows the current
            ' culture's format.
            Dim theNewNode As TreeNode = TreeMgnt.SearchNodeDialog(fromNode, theDateSearch.ToShortDateString,
                False, cIcoDate, True, comparisonType,
                True, (Not DisplayMenuItemSimplyGUI.Checked), (Not DisplayMenuItemSimplyGUI.Checked))
            ' The hit is a date node, so its parent, the entry itself, is selected. In the
            ' simplified view that entry is shown through DisplayEasyItem instead.
            If theNewNode IsNot Nothing Then
                If Not DisplayMenuItemSimplyGUI.Checked Then
                    TreeViewData.SelectedNode = theNewNode.Parent
                Else
                    DisplayEasyItem(theNewNode.Parent.Text, fromNode.Text)
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- searching date operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Like SearchDate, but compares against today without asking for a date, and shows form
    ''' message 6 when no node matches.
    ''' </summary>
    Private Sub SearchExpiratedDate(fromNode As TreeNode)
        Try
            If fromNode IsNot Nothing Then
                Dim theNewNode As TreeNode = TreeMgnt.SearchNodeDialog(fromNode, Now.ToShortDateString,
                    False, cIcoDate, False, TreeMgnt.CompareType.DateCompareEgal, True,
                    (Not DisplayMenuItemSimplyGUI.Checked), (Not DisplayMenuItemSimplyGUI.Checked))
                If theNewNode IsNot Nothing Then
                    If Not DisplayMenuItemSimplyGUI.Checked Then
                        TreeViewData.SelectedNode = theNewNode.Parent
                    Else
                        DisplayEasyItem(theNewNode.Parent.Text, fromNode.Text)
                    End If
                Else
                    DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 6))
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- searching expirated date operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Searches node text under fromNode. In the simplified view a miss can fall back to the list
    ''' view.
    ''' </summary>
    Private Sub SearchValue(fromNode As TreeNode)
        Try
            If fromNode Is Nothing Then Exit Sub
            ' Starts empty. The list fallback runs only if the search call leaves a non-empty
            ' value here.
            Dim theValue As String = Nothing
            Dim theRetNode As TreeNode = TreeMgnt.SearchNodeDialog(fromNode, theValue,
                True, Nothing, True, TreeMgnt.CompareType.StringCompareEgal, False,
                (Not DisplayMenuItemSimplyGUI.Checked), (Not DisplayMenuItemSimplyGUI.Checked))
            If Not DisplayMenuItemSimplyGUI.Checked Then
                If theRetNode IsNot Nothing Then TreeViewData.SelectedNode = theRetNode
            Else
                If theRetNode IsNot Nothing Then
                    DisplayEasyItem(theRetNode.Text, fromNode.Text)
                ElseIf Len(theValue) > 0 Then
                    Dim selectedIndex As Integer = ListViewMgnt.SearchListVPositionValue(
                        ListViewEasyPassword, theValue)
                    If selectedIndex >= 0 Then DisplayEasyItem(ListViewEasyPassword.Items(selectedIndex).Text, Nothing)
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- searching node operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True for the trash node itself and every node below it; a sibling whose name only begins
    ''' with the trash node's name is not in the trash.
    ''' </summary>
    Private Function IsInTrash(theNode As TreeNode, trashNode As TreeNode) As Boolean
        ' For a trash path "Main\Trash", "Main\Trash\Old" is in the trash and "Main\Trash2" is
        ' not, because the separator is appended before StartsWith.
        Return theNode.FullPath = trashNode.FullPath OrElse theNode.FullPath.StartsWith(trashNode.FullPath & TreeViewData.PathSeparator)
    End Function

    ''' <summary>
    ''' Returns the selected node if its selected image key is theIco. Otherwise it searches below
    ''' the selection, and if that finds nothing or nothing is selected, it searches from the first
    ''' root. Returns Nothing for an empty tree or when no node has the key.
    ''' </summary>
    Private Function SelectRightNode(theIco As String) As TreeNode
        SelectRightNode = Nothing
        Try
            If TreeViewData.Nodes.Count > 0 Then
                If TreeViewData.SelectedNode Is Nothing Then
                    SelectRightNode = TreeMgnt.SearchNodeChildImage(theIco, TreeViewData.Nodes(0))
                ElseIf TreeViewData.SelectedNode.SelectedImageKey <> theIco Then
                    SelectRightNode = TreeMgnt.SearchNodeChildImage(theIco, TreeViewData.SelectedNode)
                Else
                    SelectRightNode = TreeViewData.SelectedNode
                End If
                If SelectRightNode Is Nothing Then
                    SelectRightNode = TreeMgnt.SearchNodeChildImage(theIco, TreeViewData.Nodes(0))
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- selecting right node operation failed.|" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the info node's children from the property fields and saves the database with the
    ''' entered password as the key. Mismatched password fields show message 11, disable OK and
    ''' return False without changing the tree.
    ''' </summary>
    Private Function AddPropertyValuesInTree(Optional theChangeDate As String = Nothing) As Boolean
        AddPropertyValuesInTree = False
        Try
            Dim xNode As TreeNode = SelectRightNode(cIcoInfo)
            If xNode IsNot Nothing Then
                If TextPropertyPassword.Text <> TextPropertyConfirm.Text Then
                    DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 11))
                    ButtonOkProperty.Enabled = False
                    Exit Function
                End If
                ' Old children are deleted first, so the branch holds only the nodes added below
                ' and no duplicates.
                TreeMgnt.DeleteChildrenTreeNode(xNode)
                ' A non-empty theChangeDate replaces the shown change date before it goes into the
                ' tag.
                If Len(theChangeDate) > 0 Then LabelDateInfoChange.Text = theChangeDate
                Dim theDateNode As TreeNode = TreeMgnt.AddTreeNode(cIcoDate, xNode, cIcoDate)
                ' The tag holds the creation and change dates joined by "]|[". Each label goes
                ' through CDate, so unparsable text throws and is logged.
                If theDateNode IsNot Nothing Then theDateNode.Tag = CDate(LabelDateInfoCreate.Text) & "]|[" &
                    CDate(LabelDateInfoChange.Text)
                ' Name, user and note nodes are added only when their fields are non-empty; the
                ' note's text must be non-blank after trimming.
                If Len(TextPropertyName.Text) > 0 Then TreeMgnt.AddTreeNode(TextPropertyName.Text, xNode, cIcoCustom)
                If Len(TextPropertyUser.Text) > 0 Then TreeMgnt.AddTreeNode(TextPropertyUser.Text, xNode, "Login")
                If Len(TextPropertyNote.Text.Trim) > 0 Then TreeMgnt.AddTreeNodeTextBox(TextPropertyNote, xNode,
                    cIcoNote, cIcoQuote, ToolPropertyLabelNote.Text)
                ButtonOkProperty.Enabled = False
                ' The new password replaces _theCryptKey and is passed as the key to SaveDataBase.
                ' The save's result becomes the result of this function.
                _theCryptKey = TextPropertyPassword.Text
                Return SaveDataBase(defaultDatabase, _theCryptKey)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- saving properties operation failed.|" & ex.Message)
        End Try
    End Function

End Class
