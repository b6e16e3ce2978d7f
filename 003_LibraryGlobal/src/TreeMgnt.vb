Imports System.Windows.Forms
Imports LibraryTool

Public Module TreeMgnt

    ''' <summary>
    ''' Prefix put before every error and log message this module writes, so its entries can be told
    ''' apart from other modules in the shared error list.
    ''' </summary>
    Private InfoLabel As String = "TreeMgnt"
    'Internal sorter for treeNode object or on string collection
    Public Class NodeSorter
        Implements IComparer
        ''' <summary>
        ''' When set, Compare looks up both nodes' texts under this node before ordering them; when
        ''' left Nothing, every pair is compared directly on text.
        ''' </summary>
        Private startSortFromNode As TreeNode = Nothing
        ''' <summary>
        ''' The optional node limits which nodes Compare will order; pass Nothing to compare any two
        ''' nodes by their text alone.
        ''' </summary>
        Public Sub New(Optional ByVal mainNodeToSort As TreeNode = Nothing)
            Try
                startSortFromNode = mainNodeToSort
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- comparing text nodes operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Orders two TreeNodes by Text without regard to case, e.g. "apple" against "Banana" gives
        ''' a negative value. With startSortFromNode set, each text must also appear somewhere in
        ''' that node's subtree (found recursively, with exact case, by the node-against-node
        ''' SearchNodeChild); if either text is missing, the pair is reported as equal (0). A failed
        ''' cast of x or y is logged and also yields 0.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim tempResult As Integer = 0

            Try
                'Start the sort comparison
                Dim n1 As TreeNode = CType(x, TreeNode)
                Dim n2 As TreeNode = CType(y, TreeNode)

                'Just want to compare one main Node value
                If Not startSortFromNode Is Nothing Then
                    'Looking for the x Node value
                    If Not SearchNodeChild(n1, startSortFromNode, True, False, False, CompareType.StringCompare) Then GoTo End_Sub
                    'Looking for the y Node value
                    If Not SearchNodeChild(n2, startSortFromNode, True, False, False, CompareType.StringCompare) Then GoTo End_Sub
                End If

                'Do the comparison
                tempResult = String.Compare(n1.Text, n2.Text, True)


            Catch ex As Exception
                ' Any failure, such as an argument that is not a TreeNode, is logged and leaves
                ' tempResult at 0, so the sort treats the pair as equal rather than stopping.
                ErrorListMgnt.AddError(InfoLabel & "- comparing text Nodes operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

' Reached both by the GoTo when a text is not found (tempResult still 0) and by normal flow after
' the comparison.
End_Sub:
            'Result of comparison
            Return tempResult

        End Function
    End Class
    ''' <summary>
    ''' Module-level collections of "]|["-separated text records, filled by ExploreTheDirGetInfo.
    ''' They are never reset between scans here, so InitTopFileList must be called before a new scan
    ''' or the records of earlier scans stay mixed in.
    ''' </summary>
    Public topFileOld_Create As New Collection
    Public topFileOld_Change As New Collection
    Public topFileOld_Access As New Collection
    ''' <summary>
    ''' Records of the form "directory]|[count" for each explored directory, where count is the
    ''' number of files (topDirNumFile) or subdirectories (topDirNumDir) directly inside it.
    ''' </summary>
    Public topDirNumFile As New Collection
    Public topDirNumDir As New Collection
    ''' <summary>
    ''' Keyed by file extension; each value has the form "extension]|[fileCount]|[totalBytes" and is
    ''' rebuilt each time another file with that extension is seen.
    ''' </summary>
    Public topTypeBySize As New Dictionary(Of String, String)
    ''' <summary>
    ''' Records of the form "path]|[lastWriteTime]|[sizeInBytes", one per file found.
    ''' </summary>
    Public topFileBySize As New Collection
    ''' <summary>
    ''' Read after each entry in both explore loops; once True, the current loop logs the stop and
    ''' ends, and every enclosing recursive call then sees the same flag and ends its own loop too.
    ''' </summary>
    Private treeStopProcess As Boolean
    
    'Treenode icon predefined available
    Public Const cIcoRoot As String = "Root"
    Public Const cIcoFile As String = "File"
    Public Const cIcoFolder As String = "Folder"
    Public Const cIcoFolderEmpty As String = "FolderEmpty"

    'Type of Node icons (to match Nodes manager one)
    Public Enum IconType
        iconRoot = 0
        iconFolder
        iconFolderEmpty
        iconFile
        iconVol
    End Enum

    'Search type of comparison
    Public Enum CompareType
        ''' <summary>
        ''' The search functions branch on these values: string cases test Text equality or
        ''' containment, decimal cases convert with CDbl, and date cases convert with CDate, always
        ''' after IsNumeric or IsDate succeed for both sides.
        ''' </summary>
        StringCompare = 0                   'Compare string value
        DecimalCompare                      'Compare numeric value
        DecimalCompareLess                  'Compare numeric value less than
        DecimalCompareMore                  'Compare numeric value more than
        DateCompare
        DateCompareLess
        DateCompareMore
        ' Names used by MultiPassWord for the same comparisons
        SameString = StringCompare
        ''' <summary>
        ''' These aliases share the value 0, so every Select Case treats them exactly as
        ''' StringCompare.
        ''' </summary>
        TextNode = StringCompare
        Equal = StringCompare
        Exact = StringCompare
        StringCompareEgal = StringCompare
        ''' <summary>
        ''' GreaterOrEqual (&gt;=) and DateCompareEgal (&lt;=) both compare as dates and are handled
        ''' only by the two SearchNodeChild overloads that take a label and return a collection or a
        ''' single node; the node-against-node and except-node overloads have no case for them and
        ''' never match with these values.
        ''' </summary>
        GreaterOrEqual = 100               'Compare date value more than or equal
        DateCompareEgal = 101              'Compare date value less than or equal (expired)
    End Enum

#Region "Drag'n Drop"

    ''' <summary>
    ''' Completes a drag: the drop target is read from tv.SelectedNode, which TreeNodeDragOver keeps
    ''' on the node under the cursor, so both must be wired to the same TreeView. The optional icon
    ''' lists restrict moves by SelectedImageKey of the dragged and target nodes; acceptDoubleText
    ''' False refuses a drop when the target already has a direct child with the same text. Returns
    ''' True only when the node has been moved.
    ''' </summary>
    Public Function TreeNodeDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs, Optional ByVal sourceIcon() As String = Nothing, Optional ByVal targetIcon() As String = Nothing, Optional ByVal acceptDoubleText As Boolean = False, Optional ByVal sortDestination As Boolean = True) As Boolean
        Dim bResult As Boolean = False

        Try
            'Test sender & data present
            If sender Is Nothing Or e Is Nothing Then Exit Function
            'Check control if tree node is present
            If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then Exit Function

            LogEventManagement.WriteTheLog(InfoLabel & "- Tree Node Drag'n Drop...", LogEventManagement.TypeOfLog.LogDefault, False, False)

            ' If sender is not a TreeView the cast throws, the exception is logged and False is
            ' returned.
            Dim tv As TreeView = CType(sender, TreeView)
            If tv Is Nothing Then Exit Function

            'Get dragged node 
            Dim dragedNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            If dragedNode Is Nothing Then Exit Function

            'If the user drag and drop on itself then don't do anything
            If dragedNode Is tv.SelectedNode Then Exit Function

            'Only authorized icon of Node could be moved
            If Not sourceIcon Is Nothing Then
                ' The dragged node's SelectedImageKey must be one of sourceIcon; the False
                ' argument is passed through to ListMgnt.ListContainsString unchanged.
                If Not ListMgnt.ListContainsString(sourceIcon, dragedNode.SelectedImageKey, False) Then
                    LogEventManagement.WriteTheLog(InfoLabel & "- Node source is not authorized to move: " & dragedNode.SelectedImageKey, LogEventManagement.TypeOfLog.LogDefault, False, False)
                    Exit Function
                End If
            End If

            'Get the current selected Node where mouse is
            Dim theDestinationNode As TreeNode = tv.SelectedNode
            ' With no node under the cursor (DragOver then sets SelectedNode to Nothing) the drop
            ' is abandoned here.
            If theDestinationNode Is Nothing Then Exit Function

            'Only authorized icon of Node could be moved
            If Not targetIcon Is Nothing Then
                ' Same check as for the source, applied to the destination's SelectedImageKey
                ' against targetIcon.
                If Not ListMgnt.ListContainsString(targetIcon, theDestinationNode.SelectedImageKey, False) Then
                    LogEventManagement.WriteTheLog(InfoLabel & "- Node destination is not authorized to move: " & theDestinationNode.SelectedImageKey, LogEventManagement.TypeOfLog.LogDefault, False, False)
                    Exit Function
                End If
            End If

            'If you don't accept to have 2 similar values into the destination branch
            If Not acceptDoubleText Then
                'Check if already exist just to update it (could be the same if only change position)
                If Not SearchNodeChild(dragedNode.Text, theDestinationNode, False, True) Is Nothing Then
                    ' The duplicate test looks only at direct children of the destination,
                    ' ignoring case; dropping a node onto its own current parent is refused too,
                    ' because the dragged node is itself found there.
                    LogEventManagement.WriteTheLog(InfoLabel & "- Node destination is already exist with same label: " & dragedNode.Text, LogEventManagement.TypeOfLog.LogDefault, False, False)
                    Exit Function
                End If
            End If

            'Remove the drag node from its current location
            dragedNode.Remove()

            'If there is No target node(i.e. blank area of treeview), then add the drag node to treeview,
            'else insert the drag node to the target node
            If theDestinationNode Is Nothing Then
                tv.Nodes.Add(dragedNode)
            Else
                theDestinationNode.Nodes.Add(dragedNode)
            End If

            ' EnsureVisible expands the new parent chain and scrolls, so the moved node can be
            ' seen before it is selected.
            dragedNode.EnsureVisible()
            ' Selection happens before the optional sort that follows, which calls SortRootNode on
            ' the new parent.
            tv.SelectedNode = dragedNode

            'Sort option
            If sortDestination Then SortRootNode(dragedNode.Parent)

            ' Reached only when every check passed and the node was re-parented.
            bResult = True

        Catch ex As Exception
            ' Any exception, including one from the optional sort, is logged and the result stays
            ' False.
            ErrorListMgnt.AddError(InfoLabel & "- draging drop operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        'End of function
        Return bResult
    End Function

    ''' <summary>
    ''' DragEnter handler: allows Move only when the data holds a TreeNode and, if sourceIcon is
    ''' given, its SelectedImageKey is in that list; otherwise sets None. With sourceIcon Nothing
    ''' every TreeNode is accepted.
    ''' </summary>
    Public Sub TreeNodeDragEnter(ByRef sender As Object, ByRef e As System.Windows.Forms.DragEventArgs, Optional ByVal sourceIcon() As String = Nothing)

        Try

            'Check control if tree node is present
            If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
                Dim tempNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
                ' The icon check is skipped if the node could not be read or no list was given,
                ' and in that case the move is allowed.
                If Not tempNode Is Nothing And Not sourceIcon Is Nothing Then
                    'Only authorized icon of Node could be moved
                    If Not ListMgnt.ListContainsString(sourceIcon, tempNode.SelectedImageKey, False) Then
                        ' Exit right after setting None so the Move assignment below does not
                        ' overwrite it.
                        e.Effect = DragDropEffects.None
                        Exit Sub
                    End If
                End If
                'Ok to drag'n drop data
                e.Effect = DragDropEffects.Move
            Else
                'Not authorized
                e.Effect = DragDropEffects.None
            End If


        Catch ex As Exception
            ' On failure Effect keeps whatever value it had before the exception.
            ErrorListMgnt.AddError(InfoLabel & "- draging enter operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' DragOver handler: finds the node under the cursor, refuses targets whose SelectedImageKey is
    ''' not in targetIcon, moves the selection to the hovered node (TreeNodeDragDrop reads it as the
    ''' destination), then refuses targets that are the dragged node or one of its descendants.
    ''' Returns True when Move is allowed.
    ''' </summary>
    Public Function TreeNodeDragOver(ByRef sender As Object, ByRef e As System.Windows.Forms.DragEventArgs, Optional ByVal targetIcon() As String = Nothing, Optional ByVal acceptDoubleText As Boolean = False) As Boolean
        Dim bResult As Boolean = False

        Try

            ' Without a TreeNode in the data, this returns False without touching Effect, so the
            ' value from TreeNodeDragEnter stays.
            If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then Exit Function

            Dim treview As TreeView = CType(sender, TreeView)

            ' DragEventArgs gives screen coordinates, while GetNodeAt needs coordinates relative
            ' to the TreeView, hence the conversion.
            Dim targetPoint As System.Drawing.Point = CType(sender, TreeView).PointToClient(New System.Drawing.Point(e.X, e.Y))

            'Find the target Node under current mouse cursor mouse position
            Dim tempNode As TreeNode = treview.GetNodeAt(targetPoint)

            'Only authorized icon of Node could be moved
            If Not targetIcon Is Nothing And Not tempNode Is Nothing Then
                ' A target that fails the icon check exits before the selection is changed, so
                ' SelectedNode still holds the last accepted target.
                If Not ListMgnt.ListContainsString(targetIcon, tempNode.SelectedImageKey, False) Then
                    e.Effect = DragDropEffects.None
                    Exit Function
                End If
            End If


            ' Selecting the hovered node is what TreeNodeDragDrop relies on; over a blank area
            ' this sets SelectedNode to Nothing, which makes the later drop do nothing.
            If treview.SelectedNode IsNot tempNode Then
                treview.SelectedNode = tempNode
            End If

            'Check that mouse node is different of selected node (to avaoid embranchment issue)
            Dim dragNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            ' Walks up from the hovered node to the root; e.g. dragging A over A\B\C visits C, B,
            ' then A, finds the dragged node and refuses, so a node is never dropped into its own
            ' subtree.
            Do Until tempNode Is Nothing
                If tempNode Is dragNode Then
                    e.Effect = DragDropEffects.None
                    Exit Function
                End If
                ' tempNode becomes Nothing after the root, which ends the loop with Move allowed.
                tempNode = tempNode.Parent
            Loop

            'Authorized to paste data
            e.Effect = DragDropEffects.Move
            ' True tells the caller the current position would accept the drop.
            bResult = True

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- draging over operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return bResult

    End Function

#End Region

#Region "Child node"

    ''' <summary>
    ''' Counts every descendant of mainNode, at any depth, whose SelectedImageKey sits at position
    ''' theIndex or later in IndexList. E.g. images [Root, Folder, File] and theIndex 1 counts
    ''' Folder and File nodes but not Root ones. A theIndex of 0 or less, or a missing node or list,
    ''' returns 0.
    ''' </summary>
    Public Function CountChildNodesIndex(ByVal mainNode As TreeNode, ByVal theIndex As Integer, ByVal IndexList As ImageList) As Integer
        Dim intCount As Integer = 0
        Try
            'Check variable
            If Not mainNode Is Nothing And Not IndexList Is Nothing And theIndex > 0 Then
                'Looking for father
                For Each sNode As TreeNode In mainNode.Nodes
                    'Looking for current Node
                    If theIndex <= IndexList.Images.IndexOfKey(sNode.SelectedImageKey) Then
                        'Here subNode is an authorized type
                        intCount += 1
                    End If
                    'Looking for children
                    intCount += CountChildNodesIndex(sNode, theIndex, IndexList)
                Next
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- counting index Node operation failed: " & theIndex & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        'Return value
        Return intCount

    End Function


    ''' <summary>
    ''' Counts all descendants whose ImageKey (not SelectedImageKey) equals theImage, ignoring case
    ''' through UCase; mainNode itself is not counted.
    ''' </summary>
    Public Function CountChildNodes(ByVal mainNode As TreeNode, ByVal theImage As String) As Integer
        Dim intCount As Integer = 0
        Try
            'Check variable
            If Not mainNode Is Nothing Then
                'Looking for father
                For Each sNode As TreeNode In mainNode.Nodes
                    'Looking for current Node
                    If UCase(sNode.ImageKey) = UCase(theImage) Then
                        'Here subNode is an authorized type
                        intCount += 1
                    End If
                    'Looking for children
                    intCount += CountChildNodes(sNode, theImage)
                Next
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- counting Node operation failed: " & theImage & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        'Return value
        Return intCount

    End Function


    ''' <summary>
    ''' Depth-first search that returns True at the first checked descendant; theNode's own Checked
    ''' state is ignored. A Nothing node raises an exception that is logged, and the result is
    ''' False.
    ''' </summary>
    Public Function HasCheckedChildNodes(ByVal theNode As TreeNode) As Boolean
        'Check all sub node having one checked ?
        Dim bResult As Boolean = False
        Try
            ' Each child is tested before its own subtree, and the search stops at the first hit,
            ' so large unchecked branches are walked in full only when nothing is checked.
            If theNode.Nodes.Count > 0 Then
                For Each tempNode As TreeNode In theNode.Nodes
                    If tempNode.Checked Then
                        bResult = True
                        Return bResult
                    End If
                    If HasCheckedChildNodes(tempNode) Then
                        bResult = True
                        Return bResult
                    End If
                Next
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- searching is Node checked operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return bResult

    End Function

    ''' <summary>
    ''' Builds a DialogTreeSearch with its second argument True and disposes it at once without
    ''' showing it; its construction is the only work done. Returns True when the form was created.
    ''' </summary>
    Public Function LoadFormLabelsTreeView(Optional ByVal traceActivity As Boolean = False) As Boolean
        Dim bResult As Boolean = False
        'Force loading (using New)
        Try
            Dim newForm As DialogTreeSearch = New DialogTreeSearch(traceActivity, True)
            If Not newForm Is Nothing Then
                newForm.Dispose()
                newForm = Nothing
                bResult = True
            End If

        Catch ex As Exception
            ' Unlike most calls in this module, this one passes True as the second argument of
            ' ErrorListMgnt.AddError.
            ErrorListMgnt.AddError(InfoLabel & "- force loading Labels & Tips operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return bResult

    End Function

    ''' <summary>
    ''' Shows DialogTreeSearch to ask for a label under mainNode, then searches with the dialog's
    ''' options: the all-tree radio makes the search recursive and an unchecked case box makes it
    ''' case-insensitive. List mode collects every match and asks the user to pick one when there
    ''' are several; single mode returns the first match. defaultValue fills the text box on entry
    ''' and is handed back as the searched text when list mode is used or nothing is found.
    ''' </summary>
    Public Function SearchNodeDialog(ByVal mainNode As TreeNode, Optional ByRef defaultValue As String = Nothing, Optional ByVal allowEdit As Boolean = True, Optional ByVal onlyThisIcon As String = Nothing, Optional ByVal displayDialog As Boolean = True, Optional ByVal comparisonType As CompareType = CompareType.StringCompare, Optional ByVal strictComparison As Boolean = True, Optional ByVal enableOptionList As Boolean = True, Optional ByVal enableSearchZone As Boolean = True, Optional ByVal removeRootChoiceList As Boolean = False, Optional ByVal theListStyle As ComboBoxStyle = ComboBoxStyle.DropDownList) As TreeNode
        Dim theResult As TreeNode = Nothing
        Dim newForm As DialogTreeSearch = Nothing

        Try
            ' Jumping out of the Try still runs the Finally block; newForm is Nothing at this
            ' point, so nothing is disposed.
            If mainNode Is Nothing Then GoTo End_Function

            ' False, False here, as opposed to True in LoadFormLabelsTreeView; these are passed
            ' unchanged to the dialog's constructor.
            newForm = New DialogTreeSearch(False, False)
            If Not newForm Is Nothing Then
                'Add details
                newForm.Text &= " > " & mainNode.Text
                'Default value and possibility to be edited
                newForm.TextInfo.Text = defaultValue
                ' Edit controls are locked only when a default value exists; with an empty or
                ' Nothing defaultValue they keep their designer state whatever allowEdit says.
                If Len(defaultValue) > 0 Then
                    newForm.LabelInfo.Visible = allowEdit
                    newForm.TextInfo.Enabled = allowEdit
                    newForm.CheckOptionCase.Enabled = allowEdit
                End If
                'Other options
                newForm.CheckOptionList.Enabled = enableOptionList
                ' Hiding the search-zone group forces the whole-tree radio off, so the search then
                ' covers direct children only.
                newForm.GroupSearchZone.Visible = enableSearchZone
                newForm.RadioChoiceTree.Checked = Not enableSearchZone
                ' Without the search zone, the dialog is shortened by the group's height; when
                ' editing is also refused and the meta option is disabled, the dialog is skipped
                ' and the search runs with the preset text.
                If Not enableSearchZone Then
                    'Move some parts
                    newForm.Height -= newForm.GroupSearchZone.Height
                    'ignore special display
                    If Not allowEdit And Not newForm.CheckOptionMeta.Enabled Then displayDialog = False
                End If

                'Show dialog
                If displayDialog Then
                    'Skip process if unable to display dialog
                    If Not newForm.ShowDialog() = DialogResult.OK Then GoTo End_Function
                End If


                'Workaround
                defaultValue = Nothing

                'Result by single or list
                If newForm.CheckOptionList.Checked Then
                    'Get the value
                    Dim collectionResult As New Collection

                    'Backup original value before erase
                    defaultValue = newForm.TextInfo.Text

                    ' The collection overload returns True when at least one node matched;
                    ' onlyThisIcon is honoured only on this path, not in single mode.
                    If SearchNodeChild(newForm.TextInfo.Text, mainNode, collectionResult, newForm.RadioChoiceAllTree.Checked, Not newForm.CheckOptionCase.Checked, onlyThisIcon, comparisonType, strictComparison) Then
                        ' Exactly one match is returned without asking the user anything.
                        If collectionResult.Count = 1 Then
                            'Unique token, return this value
                            theResult = CType(collectionResult.Item(1), TreeNode)
                        ElseIf collectionResult.Count > 1 Then
                            'Here multiple result possible
                            Dim theList As New Collection
                            For Each tempResult As TreeNode In collectionResult
                                ' Each choice reads "path => text": with FullPath "Root\A\B" and
                                ' removeRootChoiceList False it is "Root\A\B => B"; with True, the
                                ' path first goes through StringMgnt.StrAfter with the tree's
                                ' PathSeparator.
                                theList.Add(If(removeRootChoiceList, StringMgnt.StrAfter(tempResult.FullPath, tempResult.TreeView.PathSeparator), tempResult.FullPath) & " => " & tempResult.Text)
                            Next
                            'Get the user choice from dialog
                            Dim theValue As String = DialogMgnt.DialogList(Nothing, theList, newForm.Text, "", theListStyle, Nothing)
                            ' An empty choice from DialogMgnt.DialogList leaves theResult Nothing,
                            ' so the call returns no node.
                            If Len(theValue) > 0 Then
                                'Get the value
                                For Each tempResult As TreeNode In collectionResult
                                    ' The label is rebuilt the same way so the chosen text maps
                                    ' back to its node; if two matches give the same label, the
                                    ' first one in the collection wins.
                                    If theValue = If(removeRootChoiceList, StringMgnt.StrAfter(tempResult.FullPath, tempResult.TreeView.PathSeparator), tempResult.FullPath) & " => " & tempResult.Text Then
                                        theResult = tempResult
                                        Exit For
                                    End If
                                Next
                            End If
                            theList = Nothing
                        End If
                    End If
                    ' Only the local reference is dropped; the matched nodes stay in the tree.
                    collectionResult = Nothing

                Else
                    'Get the value
                    theResult = SearchNodeChild(newForm.TextInfo.Text, mainNode, newForm.RadioChoiceAllTree.Checked, Not newForm.CheckOptionCase.Checked, comparisonType, strictComparison)
                    ' The typed text is handed back only on a miss, so the caller can reuse it; on
                    ' a hit defaultValue stays Nothing.
                    If theResult Is Nothing Then defaultValue = newForm.TextInfo.Text
                End If

            End If

        Catch ex As Exception
            ' defaultValue is ByRef, so the message shows whatever value it holds when the failure
            ' happens.
            ErrorListMgnt.AddError(InfoLabel & "- searching Node label operation failed: " & defaultValue & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs on every path, including the cancel and early GoTo exits, so the dialog is
            ' always disposed once it has been created.
            If Not newForm Is Nothing Then newForm.Dispose()
            newForm = Nothing
        End Try

End_Function:
        Return theResult
    End Function


    ''' <summary>
    ''' Adds every matching node under mainNode to theList (created when Nothing) and returns True
    ''' if theList ends non-empty, which counts items the caller had placed in it before the call.
    ''' Non-recursive, it stops at the first match among direct children. Recursive, each child's
    ''' subtree is searched before the child itself, so for Root\A\B with both texts "x" the list
    ''' becomes [B, A]. onlyThisIcon limits matches to nodes with exactly that SelectedImageKey.
    ''' </summary>
    Public Function SearchNodeChild(ByVal theLabel As String, ByVal mainNode As TreeNode, ByRef theList As Collection, Optional ByVal recursiveSearch As Boolean = False, Optional ByVal upperCompare As Boolean = True, Optional ByVal onlyThisIcon As String = Nothing, Optional ByVal comparisonType As CompareType = CompareType.StringCompare, Optional ByVal strictComparison As Boolean = True) As Boolean
        Dim bResult As Boolean = False

        Try
            If mainNode Is Nothing Then GoTo End_Function
            ' Recursive calls receive this same collection ByRef, so matches from all depths land
            ' in one list.
            If theList Is Nothing Then theList = New Collection


            For Each tempNode As TreeNode In mainNode.Nodes
                Dim bIsOk As Boolean = False

                'if need children before, recursive them
                If recursiveSearch And tempNode.Nodes.Count > 0 Then SearchNodeChild(theLabel, tempNode, theList, recursiveSearch, upperCompare, onlyThisIcon, comparisonType, strictComparison)

                'Only an icon of type
                If Not Len(onlyThisIcon) > 0 OrElse CBool(tempNode.SelectedImageKey = onlyThisIcon) Then
                    Select Case comparisonType
                        Case CompareType.StringCompare
                            If upperCompare Then
                                If strictComparison Then
                                    If UCase(tempNode.Text) = UCase(theLabel) Then bIsOk = True
                                Else
                                    ' Non-strict mode matches by containment, e.g. label "rep"
                                    ' matches "Report" when case is ignored.
                                    If InStr(UCase(tempNode.Text), UCase(theLabel)) > 0 Then bIsOk = True
                                End If
                            Else
                                If strictComparison Then
                                    If tempNode.Text = theLabel Then bIsOk = True
                                Else
                                    If InStr(tempNode.Text, theLabel) > 0 Then bIsOk = True
                                End If
                            End If

                        Case CompareType.DecimalCompare
                            ' And evaluates both IsNumeric calls; CDbl runs only after both pass,
                            ' so non-numeric texts simply never match.
                            If IsNumeric(tempNode.Text) And IsNumeric(theLabel) Then
                                If strictComparison Then
                                    If CDbl(tempNode.Text) = CDbl(theLabel) Then bIsOk = True
                                Else
                                    ' Non-strict decimal matching falls back to text containment,
                                    ' so "1250" matches "25" even though the numbers differ.
                                    If InStr(tempNode.Text, theLabel) > 0 Then bIsOk = True
                                End If
                            End If

                        Case CompareType.DecimalCompareLess
                            ' (A And B) AndAlso C: the CDbl conversions run only when both texts
                            ' are numeric, which keeps them from throwing.
                            If IsNumeric(tempNode.Text) And IsNumeric(theLabel) AndAlso CDbl(tempNode.Text) < CDbl(theLabel) Then bIsOk = True

                        Case CompareType.DecimalCompareMore
                            If IsNumeric(tempNode.Text) And IsNumeric(theLabel) AndAlso CDbl(tempNode.Text) > CDbl(theLabel) Then bIsOk = True

                        Case CompareType.DateCompare
                            ' IsDate and CDate parse with the current culture, so the same text
                            ' may match on one machine and not on another.
                            If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) = CDate(theLabel) Then bIsOk = True

                        Case CompareType.DateCompareLess
                            If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) < CDate(theLabel) Then bIsOk = True

                        Case CompareType.DateCompareMore
                            If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) > CDate(theLabel) Then bIsOk = True

                        Case CompareType.GreaterOrEqual
                            ' Compares as dates, node date >= label date.
                            If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) >= CDate(theLabel) Then bIsOk = True

                        Case CompareType.DateCompareEgal
                            ' Compares as dates, node date <= label date.
                            If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) <= CDate(theLabel) Then bIsOk = True

                    End Select

                    '## Add it to collection
                    If bIsOk Then
                        theList.Add(tempNode)
                        ' In recursive mode the loop keeps going so every match is collected.
                        If Not recursiveSearch Then Exit For
                    End If
                End If


            Next

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- finding all text node operation failed: " & theLabel & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs after an exception as well, so matches found before a failure still make the
            ' result True.
            If Not theList Is Nothing AndAlso theList.Count > 0 Then bResult = True
        End Try

End_Function:
        Return bResult
    End Function
    ''' <summary>
    ''' Returns the first node under mainNode that matches theLabel, or Nothing. Each child is
    ''' tested before its own subtree (pre-order), and siblings are tried in order, so the
    ''' shallowest match on the earliest branch wins. Non-recursive, only direct children are
    ''' tested. Unlike the collection overload there is no icon filter.
    ''' </summary>
    Public Function SearchNodeChild(ByVal theLabel As String, ByVal mainNode As TreeNode, Optional ByVal recursiveSearch As Boolean = False, Optional ByVal upperCompare As Boolean = True, Optional ByVal comparisonType As CompareType = CompareType.StringCompare, Optional ByVal strictComparison As Boolean = True) As TreeNode
        Dim theResult As TreeNode = Nothing

        Try
            ' Exit Function returns the default Nothing.
            If mainNode Is Nothing Then Exit Function

            For Each tempNode As TreeNode In mainNode.Nodes
                '------------------ check parent first (before inside Node)

                Select Case comparisonType
                    Case CompareType.StringCompare
                        If upperCompare Then
                            If strictComparison Then
                                If UCase(tempNode.Text) = UCase(theLabel) Then
                                    theResult = CType(tempNode, TreeNode)
                                    Exit For
                                End If
                            Else
                                If InStr(UCase(tempNode.Text), UCase(theLabel)) > 0 Then
                                    theResult = CType(tempNode, TreeNode)
                                    Exit For
                                End If
                            End If
                        Else
                            If strictComparison Then
                                If tempNode.Text = theLabel Then
                                    theResult = CType(tempNode, TreeNode)
                                    Exit For
                                End If
                            Else
                                If InStr(tempNode.Text, theLabel) > 0 Then
                                    theResult = CType(tempNode, TreeNode)
                                    Exit For
                                End If
                            End If
                        End If

                    Case CompareType.DecimalCompare
                        If IsNumeric(tempNode.Text) And IsNumeric(theLabel) Then
                            If strictComparison Then
                                If CDbl(tempNode.Text) = CDbl(theLabel) Then
                                    theResult = CType(tempNode, TreeNode)
                                    Exit For
                                End If
                            Else
                                If InStr(tempNode.Text, theLabel) > 0 Then
                                    theResult = CType(tempNode, TreeNode)
                                    Exit For
                                End If
                            End If
                        End If

                    Case CompareType.DecimalCompareLess
                        If IsNumeric(tempNode.Text) And IsNumeric(theLabel) AndAlso CDbl(tempNode.Text) < CDbl(theLabel) Then
                            theResult = CType(tempNode, TreeNode)
                            Exit For
                        End If

                    Case CompareType.DecimalCompareMore
                        If IsNumeric(tempNode.Text) And IsNumeric(theLabel) AndAlso CDbl(tempNode.Text) > CDbl(theLabel) Then
                            theResult = CType(tempNode, TreeNode)
                            Exit For
                        End If

                    Case CompareType.DateCompare
                        If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) = CDate(theLabel) Then
                            theResult = CType(tempNode, TreeNode)
                            Exit For
                        End If

                    Case CompareType.DateCompareLess
                        If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) < CDate(theLabel) Then
                            theResult = CType(tempNode, TreeNode)
                            Exit For
                        End If

                    Case CompareType.DateCompareMore
                        If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) > CDate(theLabel) Then
                            theResult = CType(tempNode, TreeNode)
                            Exit For
                        End If

                    Case CompareType.GreaterOrEqual
                        If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) >= CDate(theLabel) Then
                            theResult = CType(tempNode, TreeNode)
                            Exit For
                        End If

                    Case CompareType.DateCompareEgal
                        If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) <= CDate(theLabel) Then
                            theResult = CType(tempNode, TreeNode)
                            Exit For
                        End If
                End Select

                ' Each case already leaves the loop on a match, so this line only repeats that
                ' rule for the non-recursive search.
                If Not recursiveSearch And Not theResult Is Nothing Then Exit For

                'if need children before ?
                If recursiveSearch Then
                    ' Reached only when this child did not match, so theResult is still Nothing; a
                    ' hit in the subtree ends the whole search.
                    theResult = SearchNodeChild(theLabel, tempNode, recursiveSearch, upperCompare, comparisonType, strictComparison)
                    If Not theResult Is Nothing Then Exit For
                End If

            Next

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- finding text node operation failed: " & theLabel & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        ' Failures are logged and whatever theResult held is returned, normally Nothing.
        Return theResult
    End Function
    ''' <summary>
    ''' Returns True when some node under mainNode matches theNode.Text and, with compareIndex, also
    ''' sits at the same Index within its own parent; e.g. "A" at index 2 matches only an "A" that
    ''' is third among its siblings. Defaults are recursive and case-sensitive. The order is
    ''' pre-order, as in the label overload; NodeSorter uses this overload.
    ''' </summary>
    Public Function SearchNodeChild(ByVal theNode As TreeNode, ByVal mainNode As TreeNode, Optional ByVal recursiveSearch As Boolean = True, Optional ByVal compareIndex As Boolean = False, Optional ByVal upperCompare As Boolean = False, Optional ByVal comparisonType As CompareType = CompareType.StringCompare, Optional ByVal strictComparison As Boolean = True) As Boolean
        Dim bResult As Boolean = False
        Try
            ' Or evaluates both null tests; a missing node on either side gives False.
            If mainNode Is Nothing Or theNode Is Nothing Then GoTo End_Function

            For Each tempNode As TreeNode In mainNode.Nodes
                '------------------ check parent first (before inside Node)

                Select Case comparisonType

                    Case CompareType.StringCompare
                        If upperCompare Then
                            If strictComparison Then
                                If UCase(tempNode.Text) = UCase(theNode.Text) Then
                                    If compareIndex Then
                                        If tempNode.Index = theNode.Index Then
                                            bResult = True
                                        End If
                                    Else
                                        bResult = True
                                    End If
                                End If
                            Else
                                If InStr(UCase(tempNode.Text), UCase(theNode.Text)) > 0 Then
                                    If compareIndex Then
                                        If tempNode.Index = theNode.Index Then
                                            bResult = True
                                        End If
                                    Else
                                        bResult = True
                                    End If
                                End If
                            End If
                        Else
                            If strictComparison Then
                                If tempNode.Text = theNode.Text Then
                                    If compareIndex Then
                                        If tempNode.Index = theNode.Index Then
                                            bResult = True
                                        End If
                                    Else
                                        bResult = True
                                    End If
                                End If
                            Else
                                If InStr(tempNode.Text, theNode.Text) > 0 Then
                                    If compareIndex Then
                                        If tempNode.Index = theNode.Index Then
                                            bResult = True
                                        End If
                                    Else
                                        bResult = True
                                    End If
                                End If
                            End If
                        End If


                    Case CompareType.DecimalCompare
                        If IsNumeric(tempNode.Text) And IsNumeric(theNode.Text) Then
                            If strictComparison Then
                                If CDbl(tempNode.Text) = CDbl(theNode.Text) Then
                                    If compareIndex Then
                                        If tempNode.Index = theNode.Index Then
                                            bResult = True
                                        End If
                                    Else
                                        bResult = True
                                    End If
                                End If
                            Else
                                If InStr(tempNode.Text, theNode.Text) > 0 Then
                                    If compareIndex Then
                                        If tempNode.Index = theNode.Index Then
                                            bResult = True
                                        End If
                                    Else
                                        bResult = True
                                    End If
                                End If
                            End If
                        End If

                    Case CompareType.DecimalCompareLess
                        If IsNumeric(tempNode.Text) And IsNumeric(theNode.Text) AndAlso CDbl(tempNode.Text) < CDbl(theNode.Text) Then
                            If compareIndex Then
                                If tempNode.Index = theNode.Index Then
                                    bResult = True
                                End If
                            Else
                                bResult = True
                            End If
                        End If

                    Case CompareType.DecimalCompareMore
                        If IsNumeric(tempNode.Text) And IsNumeric(theNode.Text) AndAlso CDbl(tempNode.Text) > CDbl(theNode.Text) Then
                            If compareIndex Then
                                If tempNode.Index = theNode.Index Then
                                    bResult = True
                                End If
                            Else
                                bResult = True
                            End If
                        End If

                    Case CompareType.DateCompare
                        If IsDate(tempNode.Text) And IsDate(theNode.Text) AndAlso CDate(tempNode.Text) = CDate(theNode.Text) Then
                            If compareIndex Then
                                If tempNode.Index = theNode.Index Then
                                    bResult = True
                                End If
                            Else
                                bResult = True
                            End If
                        End If

                    Case CompareType.DateCompareLess
                        If IsDate(tempNode.Text) And IsDate(theNode.Text) AndAlso CDate(tempNode.Text) < CDate(theNode.Text) Then
                            If compareIndex Then
                                If tempNode.Index = theNode.Index Then
                                    bResult = True
                                End If
                            Else
                                bResult = True
                            End If
                        End If

                    Case CompareType.DateCompareMore
                        If IsDate(tempNode.Text) And IsDate(theNode.Text) AndAlso CDate(tempNode.Text) > CDate(theNode.Text) Then
                            If compareIndex Then
                                If tempNode.Index = theNode.Index Then
                                    bResult = True
                                End If
                            Else
                                bResult = True
                            End If
                        End If
                End Select

                ' A match on this node ends the loop before its subtree is searched.
                If bResult Then Exit For

                'if need children before ?
                If recursiveSearch Then
                    ' The subtree result replaces bResult; it is still False here, so nothing is
                    ' lost.
                    bResult = SearchNodeChild(theNode, tempNode, recursiveSearch, compareIndex, upperCompare, comparisonType, strictComparison)
                    If bResult Then Exit For
                End If

            Next


        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- searching node operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
End_Function:
        Return bResult

    End Function

    ''' <summary>
    ''' Returns True when some node under mainNode, other than exceptNode itself (compared by
    ''' reference), matches theLabel. A Nothing exceptNode returns False at once instead of
    ''' disabling the exclusion. Defaults are recursive and case-sensitive, and the order is
    ''' pre-order.
    ''' </summary>
    Public Function SearchNodeChild(ByVal theLabel As String, ByVal mainNode As TreeNode, ByVal exceptNode As TreeNode, Optional ByVal recursiveSearch As Boolean = True, Optional ByVal upperCompare As Boolean = False, Optional ByVal comparisonType As CompareType = CompareType.StringCompare, Optional ByVal strictComparison As Boolean = True) As Boolean
        Dim bResult As Boolean = False

        Try
            If mainNode Is Nothing Or exceptNode Is Nothing Then GoTo End_Function

            For Each tempNode As TreeNode In mainNode.Nodes
                '------------------ check parent first (before inside Node)

                Select Case comparisonType

                    Case CompareType.StringCompare
                        If upperCompare Then
                            If strictComparison Then
                                If UCase(tempNode.Text) = UCase(theLabel) Then
                                    ' A node matching only by text but being exceptNode is
                                    ' skipped, and the search goes on into its subtree and later
                                    ' siblings.
                                    If tempNode IsNot exceptNode Then bResult = True
                                End If
                            Else
                                If InStr(UCase(tempNode.Text), UCase(theLabel)) > 0 Then
                                    If tempNode IsNot exceptNode Then bResult = True
                                End If
                            End If
                        Else
                            If strictComparison Then
                                If tempNode.Text = theLabel Then
                                    If tempNode IsNot exceptNode Then bResult = True
                                End If
                            Else
                                If InStr(tempNode.Text, theLabel) > 0 Then
                                    If tempNode IsNot exceptNode Then bResult = True
                                End If
                            End If
                        End If


                    Case CompareType.DecimalCompare
                        If IsNumeric(tempNode.Text) And IsNumeric(theLabel) Then
                            If strictComparison Then
                                If CDbl(tempNode.Text) = CDbl(theLabel) Then
                                    If tempNode IsNot exceptNode Then bResult = True
                                End If
                            Else
                                If InStr(tempNode.Text, theLabel) > 0 Then
                                    If tempNode IsNot exceptNode Then bResult = True
                                End If
                            End If
                        End If

                    Case CompareType.DecimalCompareLess
                        If IsNumeric(tempNode.Text) And IsNumeric(theLabel) AndAlso CDbl(tempNode.Text) < CDbl(theLabel) Then
                            If tempNode IsNot exceptNode Then bResult = True
                        End If

                    Case CompareType.DecimalCompareMore
                        If IsNumeric(tempNode.Text) And IsNumeric(theLabel) AndAlso CDbl(tempNode.Text) > CDbl(theLabel) Then
                            If tempNode IsNot exceptNode Then bResult = True
                        End If

                    Case CompareType.DateCompare
                        If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) = CDate(theLabel) Then
                            If tempNode IsNot exceptNode Then bResult = True
                        End If

                    Case CompareType.DateCompareLess
                        If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) < CDate(theLabel) Then
                            If tempNode IsNot exceptNode Then bResult = True
                        End If

                    Case CompareType.DateCompareMore
                        If IsDate(tempNode.Text) And IsDate(theLabel) AndAlso CDate(tempNode.Text) > CDate(theLabel) Then
                            If tempNode IsNot exceptNode Then bResult = True
                        End If

                End Select

                ' Stops at the first match so the rest of the tree is not scanned.
                If bResult Then Exit For

                'if need children before ?
                If recursiveSearch Then
                    ' The same exceptNode is passed down, so the exclusion holds at every depth.
                    bResult = SearchNodeChild(theLabel, tempNode, exceptNode, recursiveSearch, upperCompare, comparisonType, strictComparison)
                    If bResult Then Exit For
                End If
            Next

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- searching node exist operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

End_Function:
        Return bResult
    End Function


    ''' <summary>
    ''' Returns the first node under mainNode whose ImageKey (not SelectedImageKey) matches
    ''' theImage, in pre-order; by default it searches direct children only and ignores case.
    ''' DuplicateFindTreeNode and DuplicateNotFindTreeNode call it non-recursively with case ignored
    ''' and strict matching.
    ''' </summary>
    Public Function SearchNodeChildImage(ByVal theImage As String, ByVal mainNode As TreeNode, Optional ByVal recursiveSearch As Boolean = False, Optional ByVal upperCompare As Boolean = True, Optional ByVal strictComparison As Boolean = True) As TreeNode
        Dim theResult As TreeNode = Nothing

        Try
            If mainNode Is Nothing Then GoTo End_Function

            For Each tempNode As TreeNode In mainNode.Nodes
                '------------------ check parent first (before inside Node)

                If upperCompare Then
                    If strictComparison Then
                        If UCase(tempNode.ImageKey) = UCase(theImage) Then
                            theResult = CType(tempNode, TreeNode)
                            Exit For
                        End If
                    Else
                        ' Containment on the upper-cased key, so "folder" also finds nodes keyed
                        ' "FolderEmpty".
                        If InStr(UCase(tempNode.ImageKey), UCase(theImage)) > 0 Then
                            theResult = CType(tempNode, TreeNode)
                            Exit For
                        End If
                    End If
                Else
                    If strictComparison Then
                        If tempNode.ImageKey = theImage Then
                            theResult = CType(tempNode, TreeNode)
                            Exit For
                        End If
                    Else
                        If InStr(tempNode.ImageKey, theImage) > 0 Then
                            theResult = CType(tempNode, TreeNode)
                            Exit For
                        End If
                    End If
                End If

                'if need children before ?
                If recursiveSearch Then
                    ' Holds the subtree's result; a hit becomes the answer and ends the loop, and
                    ' a miss moves on to the next sibling.
                    tempNode = SearchNodeChildImage(theImage, tempNode, recursiveSearch, upperCompare, strictComparison)
                    If Not tempNode Is Nothing Then
                        theResult = tempNode
                        Exit For
                    End If
                End If

            Next

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- finding image node operation failed: " & theImage & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
End_Function:
        Return theResult

    End Function


    ''' <summary>
    ''' Like SearchNodeChildImage but compares tempNode.Tag.ToString with theTag; nodes whose Tag is
    ''' Nothing are skipped, yet their subtrees are still searched when recursive.
    ''' </summary>
    Public Function SearchNodeChildTag(ByVal theTag As String, ByVal mainNode As TreeNode, Optional ByVal recursiveSearch As Boolean = False, Optional ByVal upperCompare As Boolean = True, Optional ByVal strictComparison As Boolean = True) As TreeNode
        Dim theResult As TreeNode = Nothing

        Try
            If mainNode Is Nothing Then GoTo End_Function

            For Each tempNode As TreeNode In mainNode.Nodes
                '------------------ check parent first (before inside Node)

                If Not tempNode.Tag Is Nothing Then
                    If upperCompare Then
                        If strictComparison Then
                            ' ToString is taken at search time, so a non-string Tag matches on its
                            ' text form.
                            If UCase(tempNode.Tag.ToString) = UCase(theTag) Then
                                theResult = CType(tempNode, TreeNode)
                                Exit For
                            End If
                        Else
                            If InStr(UCase(tempNode.Tag.ToString), UCase(theTag)) > 0 Then
                                theResult = CType(tempNode, TreeNode)
                                Exit For
                            End If
                        End If
                    Else
                        If strictComparison Then
                            If tempNode.Tag.ToString = theTag Then
                                theResult = CType(tempNode, TreeNode)
                                Exit For
                            End If
                        Else
                            If InStr(tempNode.Tag.ToString, theTag) > 0 Then
                                theResult = CType(tempNode, TreeNode)
                                Exit For
                            End If
                        End If
                    End If
                End If

                'if need children before ?
                If recursiveSearch Then
                    If recursiveSearch Then
                        tempNode = SearchNodeChildTag(theTag, tempNode, recursiveSearch, upperCompare, strictComparison)
                        If Not tempNode Is Nothing Then
                            theResult = tempNode
                            Exit For
                        End If
                    End If

                End If

            Next

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- finding tag node operation failed: " & theTag & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
End_Function:
        Return theResult

    End Function

    ''' <summary>
    ''' Splits theTag.Tag on separatorValue, takes field splitValue, and returns the first node
    ''' under mainNode whose own Tag has the same field. E.g. a reference tag "a]|[b]|[c" with
    ''' splitValue 1 gives "b", and it matches a node tagged "x]|[B" when case is ignored. theTag
    ''' itself can be returned if it lies under mainNode.
    ''' </summary>
    Public Function SearchNodeChildTagSplit(ByVal theTag As TreeNode, ByVal mainNode As TreeNode, ByVal splitValue As Integer, Optional ByVal recursiveSearch As Boolean = False, Optional ByVal upperCompare As Boolean = True, Optional ByVal separatorValue As String = "]|[", Optional ByVal strictComparison As Boolean = True) As TreeNode
        Dim theResult As TreeNode = Nothing

        Try
            ' A negative field index, a missing reference node or a missing root returns Nothing
            ' straight away.
            If theTag Is Nothing Or mainNode Is Nothing Or splitValue < 0 Then GoTo End_Function


            ' The reference node needs a Tag, otherwise there is no field to look for.
            If theTag.Tag Is Nothing Then GoTo End_Function

            'Check TAG content
            Dim tabValue As String() = Split(theTag.Tag.ToString, separatorValue)
            ' Split yields at least one element, so splitValue 0 always exists; a higher index the
            ' reference tag lacks ends the search with Nothing.
            If splitValue > tabValue.Length - 1 Then GoTo End_Function

            For Each tempNode As TreeNode In mainNode.Nodes
                '------------------ check parent first (before inside Node)

                If Not tempNode.Tag Is Nothing Then
                    'Split the value
                    Dim tabNodeValue As String() = Split(tempNode.Tag.ToString, separatorValue)
                    ' Nodes whose tag has fewer fields than splitValue + 1 are skipped, though
                    ' their subtrees are still searched when recursive.
                    If splitValue <= tabNodeValue.Length - 1 Then
                    Dim theText As String = tabNodeValue(splitValue)

                    If upperCompare Then
                        If strictComparison Then
                            If UCase(theText) = UCase(tabValue(splitValue)) Then
                                theResult = tempNode
                                Exit For
                            End If
                        Else
                            If InStr(UCase(theText), UCase(tabValue(splitValue))) > 0 Then
                                theResult = tempNode
                                Exit For
                            End If
                        End If
                    Else
                        If strictComparison Then
                            If theText = tabValue(splitValue) Then
                                theResult = tempNode
                                Exit For
                            End If
                        Else
                            If InStr(theText, tabValue(splitValue)) > 0 Then
                                theResult = tempNode
                                Exit For
                            End If
                        End If
                    End If
                    End If
                End If

                'if need children before ?
                If recursiveSearch Then
                    ' Each recursive call splits the reference tag again with the same arguments.
                    tempNode = SearchNodeChildTagSplit(theTag, tempNode, splitValue, recursiveSearch, upperCompare, separatorValue, strictComparison)
                    If Not tempNode Is Nothing Then
                        theResult = tempNode
                        Exit For
                    End If
                End If

            Next

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- searching split tag value operation failed: " & splitValue & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

End_Function:
        Return theResult

    End Function


#End Region

#Region "Mgnt child node"

    ''' <summary>
    ''' Reorders theRoot's direct children by Text: it copies the texts, sorts them (reversing for
    ''' Descending), removes every child, then adds nodes back from a clone of theRoot taken before
    ''' the removal. The children left afterwards are the clone's nodes, subtrees included, so
    ''' references held to the old children now point to nodes removed from the tree. A Nothing root
    ''' is logged and returns False.
    ''' </summary>
    Public Function SortRootNode(ByRef theRoot As TreeNode, Optional theSortOrder As SortOrder = SortOrder.Ascending) As Boolean
        Dim bResult As Boolean = False
        Try
            Dim intLoop As Integer
            Dim newIndex As Integer
            ' With no children the upper bound is -1, so the arrays are empty, every loop is
            ' skipped and the result is still True.
            Dim tabNodeTemp(theRoot.GetNodeCount(False) - 1) As String
            ' The clone must be taken before the removal loop, because its nodes are what the
            ' children are rebuilt from.
            Dim newRoot As TreeNode = CType(theRoot.Clone, TreeNode)
            ' Marks which clone children have been placed, so that two children with the same text
            ' are each added once and in turn.
            Dim nodeUsed(newRoot.GetNodeCount(False) - 1) As Boolean

            'Get the list of node to add
            For intLoop = 0 To tabNodeTemp.Length - 1
                tabNodeTemp(intLoop) = theRoot.Nodes(intLoop).Text
            Next
            'Sort values
            If theSortOrder = SortOrder.Ascending Then
                ' Array.Sort on strings uses the default culture-aware comparison, so "b", "A",
                ' "c" becomes "A", "b", "c".
                Array.Sort(tabNodeTemp)
            Else
                ' Descending order is the ascending result reversed.
                Array.Sort(tabNodeTemp)
                Array.Reverse(tabNodeTemp)
            End If

            'Remove all values
            For intLoop = theRoot.GetNodeCount(False) - 1 To 0 Step -1
                ' Removing from the last index down keeps the remaining indexes valid during the
                ' loop.
                theRoot.Nodes(intLoop).Remove()
            Next

            'Add new sort value
            For newIndex = 0 To tabNodeTemp.Length - 1
                For intLoop = 0 To newRoot.GetNodeCount(False) - 1
                    ' The first unused clone child with the wanted text is taken; e.g. sorted
                    ' ["x", "x"] takes clone index 0, then the next unused "x".
                    If Not nodeUsed(intLoop) AndAlso tabNodeTemp(newIndex) = newRoot.Nodes(intLoop).Text Then
                        theRoot.Nodes.Add(newRoot.Nodes(intLoop))
                        nodeUsed(intLoop) = True
                        Exit For
                    End If
                Next
            Next

            bResult = True

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- sorting Node operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return bResult
    End Function
    ''' <summary>
    ''' Copies the first direct child of srcNode whose ImageKey matches theIcon (case ignored) under
    ''' destRoot, first removing a direct child of destRoot with the same key, so destRoot keeps one
    ''' current copy. The copy is a Clone, subtree included. Returns True only when srcNode had such
    ''' a child.
    ''' </summary>
    Public Function DuplicateFindTreeNode(ByRef destRoot As TreeNode, ByVal srcNode As TreeNode, ByVal theIcon As String) As Boolean
        Dim bResult As Boolean = False
        Try
            ' Or evaluates all three tests; any missing input returns False without touching
            ' destRoot.
            If destRoot Is Nothing Or srcNode Is Nothing Or Len(theIcon) <= 0 Then Exit Function

            'Looking for the found node
            Dim tempResult As TreeNode = SearchNodeChildImage(theIcon, srcNode, False, True, True)

            If Not tempResult Is Nothing Then
                'Main Node exist already ?
                Dim destMainNode As TreeNode = SearchNodeChildImage(theIcon, destRoot, False, True, True)
                'Remove it, just to update it
                If Not destMainNode Is Nothing Then destRoot.Nodes.Remove(destMainNode)
                'Add it
                destRoot.Nodes.Add(CType(tempResult.Clone, TreeNode))

                bResult = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- duplicating found node to other tree operation failed: " & theIcon & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
End_Function:
        Return bResult
    End Function

    ''' <summary>
    ''' Adds a Clone of srcNode's first direct child with image key theIcon only when destRoot has
    ''' no direct child with that key. Returns True whenever destRoot lacked one, even if srcNode
    ''' had none and nothing was added; returns False when destRoot already had one.
    ''' </summary>
    Public Function DuplicateNotFindTreeNode(ByRef destRoot As TreeNode, ByVal srcNode As TreeNode, ByVal theIcon As String) As Boolean
        Dim bResult As Boolean = False

        Try
            If destRoot Is Nothing Or srcNode Is Nothing Or Len(theIcon) <= 0 Then Exit Function

            'Find Node, else add it
            Dim temp As TreeNode = SearchNodeChildImage(theIcon, destRoot, False, True, True)

            'Not find ? add it
            If temp Is Nothing Then
                'Find mother node
                Dim tempResult As TreeNode = SearchNodeChildImage(theIcon, srcNode, False, True, True)
                If Not tempResult Is Nothing Then
                    destRoot.Nodes.Add(CType(tempResult.Clone, TreeNode))
                End If
                ' Set even when tempResult was Nothing, so True means "destRoot lacked the node"
                ' rather than "a node was added".
                bResult = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- duplicating not found node to other tree operation failed: " & theIcon & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
End_Function:
        Return bResult

    End Function

    ''' <summary>
    ''' Copies srcNode under destRoot by creating a node through AddTreeNode and then, when
    ''' addSubNode is set, recursing into each child. Text, ImageKey, Tag and the expanded state are
    ''' carried over; the new node's SelectedImageKey is set from the source's ImageKey, not its
    ''' SelectedImageKey. newIcon, when given, applies only to the top copy, because children are
    ''' called with Nothing.
    ''' </summary>
    Public Function DuplicateTreeNode(ByRef destRoot As TreeNode, ByVal srcNode As TreeNode, Optional ByVal addSubNode As Boolean = True, Optional ByVal newIcon As String = Nothing) As Boolean
        Dim bResult As Boolean = False
        Try
            If destRoot Is Nothing Or srcNode Is Nothing Then Exit Function

            ' The public AddTreeNode without selIcon sets both image keys to srcNode.ImageKey.
            Dim tempNode As TreeNode = AddTreeNode(srcNode.Text, destRoot, srcNode.ImageKey)

            If Not tempNode Is Nothing Then
                'Copy valued from source node
                tempNode.Tag = srcNode.Tag
                'Change image
                If Len(newIcon) > 0 Then
                    tempNode.ImageKey = newIcon
                    tempNode.SelectedImageKey = newIcon
                End If
                'Change opening/closing status
                tempNode.Collapse()
                ' Collapsing first makes the copy match the source either way, collapsed or
                ' expanded.
                If srcNode.IsExpanded Then tempNode.Expand()

                'Update sub node
                If addSubNode Then
                    For Each sNode As TreeNode In srcNode.Nodes
                        ' A failed child copy is logged, and the remaining siblings are still
                        ' copied.
                        If Not DuplicateTreeNode(tempNode, sNode, addSubNode, Nothing) Then
                            LogEventManagement.WriteTheLog("Unable to duplicate Node child: " & srcNode.Text & "/" & sNode.Text, LogEventManagement.TypeOfLog.LogDefault, False, False)
                        End If
                    Next
                End If
            End If

            bResult = True

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- duplicating node operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
End_Function:
        Return bResult

    End Function

    ''' <summary>
    ''' Adds a group node mainLabel under mainNode and one child per chunk of longString, as
    ''' produced by StringMgnt.SplitByInt with maxLength, each trimmed. Returns the group node, or
    ''' mainNode itself when longString is empty or the group could not be added, so the caller
    ''' always gets a usable parent.
    ''' </summary>
    Public Function AddTreeNodeLongString(ByVal longString As String, ByVal mainNode As TreeNode, ByVal mainIcon As String, ByVal textIcon As String, Optional ByVal mainLabel As String = "String", Optional ByVal maxLength As Integer = 250) As TreeNode
        Dim theResult As TreeNode = mainNode

        Try
            If Len(longString) > 0 And Not mainNode Is Nothing Then
                ' Explicit icons are passed, so IconType.iconFolder here never decides the image.
                Dim sNode As TreeNode = AddTreeNode(mainLabel, mainNode, IconType.iconFolder, mainIcon, mainIcon)
                If Not sNode Is Nothing Then
                    ' Chunks are trimmed before being added, so spaces at chunk edges do not show
                    ' in the node texts.
                    For Each tempString As String In StringMgnt.SplitByInt(longString, maxLength, True)
                        AddTreeNode(Trim(tempString), sNode, IconType.iconFolder, textIcon, textIcon)
                    Next

                    theResult = sNode
                End If
            End If

        Catch ex2 As Exception
            ErrorListMgnt.AddError(InfoLabel & "- adding long string operation failed." & "|" & ex2.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function
    ''' <summary>
    ''' Adds a group node mainLabel under mainNode with one child per line of the TextBox, then puts
    ''' theTag on the group node. Text that is empty or only whitespace adds nothing and returns
    ''' mainNode.
    ''' </summary>
    Public Function AddTreeNodeTextBox(ByVal theTextBox As TextBox, ByVal mainNode As TreeNode, ByVal mainIcon As String, ByVal textIcon As String, Optional ByVal mainLabel As String = "Note", Optional ByVal theTag As String = Nothing, Optional ByVal acceptEmptyLine As Boolean = True) As TreeNode
        Dim theResult As TreeNode = mainNode

        Try
            If Not theTextBox Is Nothing And Not mainNode Is Nothing AndAlso Len(Trim(theTextBox.Text)) > 0 Then

                Dim sNode As TreeNode = AddTreeNode(mainLabel, mainNode, IconType.iconFolder, mainIcon, mainIcon)
                If Not sNode Is Nothing Then
                    ' Lines are split on CR+LF only, so a bare line feed stays inside one node's
                    ' text.
                    For Each tempString As String In Split(theTextBox.Text, vbCrLf)
                        'Option: avoid adding empty line (blank line)
                        If Len(Trim(tempString)) <= 0 And Not acceptEmptyLine Then Continue For
                        AddTreeNode(Trim(tempString), sNode, IconType.iconFolder, textIcon, textIcon)
                    Next
                    'Add value 
                    sNode.Tag = theTag
                    'End of child
                    theResult = sNode
                End If

            End If

        Catch ex2 As Exception
            ErrorListMgnt.AddError(InfoLabel & "- adding TextBox operation failed." & "|" & ex2.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Forwards to the private overload with IconType.iconFolder and explicit keys; with no
    ''' selIcon, the selected image is the same as smallIcon. E.g. ("Docs", parent, "Folder") gives
    ''' a child whose ImageKey and SelectedImageKey are both "Folder". Returns the new node, or
    ''' mainNode if the call fails.
    ''' </summary>
    Public Function AddTreeNode(ByVal theLabel As String, ByVal mainNode As TreeNode, ByVal smallIcon As String, Optional ByVal selIcon As String = Nothing, Optional ByVal theTag As String = Nothing) As TreeNode
        Dim theResult As TreeNode = mainNode

        Try

            ' Len of Nothing is 0, so Nothing and an empty string are treated alike.
            If Len(selIcon) <= 0 Then
                theResult = AddTreeNode(theLabel, mainNode, IconType.iconFolder, smallIcon, smallIcon, theTag)
            Else
                theResult = AddTreeNode(theLabel, mainNode, IconType.iconFolder, smallIcon, selIcon, theTag)
            End If


        Catch ex2 As Exception
            ErrorListMgnt.AddError(InfoLabel & "- adding node operation failed: " & theLabel & " - " & smallIcon & "|" & ex2.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
End_Function:
        Return theResult
    End Function

    ''' <summary>
    ''' Adds theLabel under mainNode and returns the new node; when mainNode is Nothing nothing is
    ''' added and Nothing is returned. The node key is the label after StringMgnt.ReplaceExtraChar
    ''' with "_". TreeNodeCollection keys ignore case, so only the first child with a given key is
    ''' keyed and later duplicates are added without a key. Tag is always assigned, so Nothing
    ''' clears it.
    ''' </summary>
    Private Function AddTreeNode(ByVal theLabel As String, ByVal mainNode As TreeNode, ByVal typeIcon As IconType, Optional ByVal smallIcon As String = Nothing, Optional ByVal selIcon As String = Nothing, Optional ByVal theTag As String = Nothing) As TreeNode
        Dim theResult As TreeNode = mainNode

        Try
            'Add root item
            Dim theNode As TreeNode = mainNode
            If Not mainNode Is Nothing Then

                Dim valClean As String = StringMgnt.ReplaceExtraChar(theLabel, "_")
                If Not mainNode.Nodes.ContainsKey(valClean) Then
                    ' Add(key, text) lets callers find the node later through Nodes.ContainsKey or
                    ' the key indexer.
                    theNode = mainNode.Nodes.Add(valClean, theLabel)
                Else
                    ' Same text as an existing child: the node is added anyway, without a key, so
                    ' duplicate labels are allowed.
                    theNode = mainNode.Nodes.Add(theLabel)
                End If

                If theNode Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to allocate new Node." & "|" & valClean, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    GoTo End_Function
                End If

                'Ajout photo
                If Len(smallIcon) > 0 Then
                    ' An explicit smallIcon sets only ImageKey; SelectedImageKey is then set only
                    ' by selIcon below.
                    theNode.ImageKey = smallIcon
                Else
                    ' With no explicit icon the IconType sets both keys; iconVol has no case and
                    ' leaves both at their defaults.
                    Select Case typeIcon
                        Case IconType.iconRoot
                            theNode.ImageKey = cIcoRoot
                            theNode.SelectedImageKey = cIcoRoot
                        Case IconType.iconFolder
                            theNode.ImageKey = cIcoFolder
                            theNode.SelectedImageKey = cIcoFolder
                        Case IconType.iconFolderEmpty
                            theNode.ImageKey = cIcoFolderEmpty
                            theNode.SelectedImageKey = cIcoFolderEmpty
                        Case IconType.iconFile
                            theNode.ImageKey = cIcoFile
                            theNode.SelectedImageKey = cIcoFile
                    End Select
                End If
                ' Applied after the IconType choice, so an explicit selIcon always wins for the
                ' selected image.
                If Len(selIcon) > 0 Then
                    theNode.SelectedImageKey = selIcon
                End If

                'Ajout valeur
                theNode.Tag = theTag
            End If
            ' On the normal path this is the new node; after an early exit or exception the
            ' mainNode set at the start is returned.
            theResult = theNode

        Catch ex2 As Exception
            ErrorListMgnt.AddError(InfoLabel & "- node adding: " & theLabel & "|" & ex2.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
End_Function:
        Return theResult

    End Function
    ''' <summary>
    ''' Clears every child of mainNode; returns True only when there were children to remove.
    ''' </summary>
    Public Function DeleteChildrenTreeNode(ByRef mainNode As TreeNode) As Boolean
        Dim bResult As Boolean = False
        Try
            If Not mainNode Is Nothing Then
                If mainNode.Nodes.Count > 0 Then
                    'Remove all child node
                    mainNode.Nodes.Clear()
                    bResult = True
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- deleting children node operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return bResult

    End Function
#End Region

#Region "Explore directory"

    ''' <summary>
    ''' Empties every top-list collection before a new ExploreTheDirGetInfo scan. On Error Resume
    ''' Next lets each Clear run even if an earlier one fails.
    ''' </summary>
    Public Sub InitTopFileList()
        On Error Resume Next

        topFileOld_Create.Clear()
        topFileOld_Change.Clear()
        topFileOld_Access.Clear()
        topDirNumFile.Clear()
        topDirNumDir.Clear()
        topTypeBySize.Clear()
        topFileBySize.Clear()
    End Sub
    ''' <summary>
    ''' Builds a tree of directory contents under theMainNode, recursing into each subdirectory
    ''' returned by FileSystemLib.GetDirectoryFiles. Subfolders start with the FolderEmpty image and
    ''' switch to Folder once they have child nodes; files are added only when addFileNode is True.
    ''' Returns True once the loop ends, even when it was stopped by treeStopProcess.
    ''' </summary>
    Public Function ExploreTheDir(ByVal theDirName As String, ByVal theMainNode As TreeNode, Optional ByVal addFileNode As Boolean = True) As Boolean
        Dim bResult As Boolean = False

        Try

            Dim sValue As String = Nothing
            Dim tempNode_files As TreeNode = Nothing

            'Check root tree
            If theMainNode Is Nothing Then
                ErrorListMgnt.AddError("Unable to explore the data, root is null", True, False, True, True, LogEventManagement.TypeOfLog.LogError)
                GoTo End_Explore
            End If

            ' Each entry is classified with File.Exists, then Directory.Exists; an entry that is
            ' neither is skipped.
            For Each theName As String In FileSystemLib.GetDirectoryFiles(theDirName, "*.*")

                'Mouse busy
                BusyMgnt.Busy(theName & "...", True, False)

                'Truncate name
                sValue = Replace(Mid$(theName, Len(theDirName) + 1), "\", "", 1)
                'Don't know what is it ... so scheck with IO then add it
                If System.IO.File.Exists(theName) Then
                    'File found
                    'Add the file
                    If addFileNode Then
                        ' The node text is the entry name relative to theDirName: for "C:\Data"
                        ' and "C:\Data\a.txt", Mid$ from position 8 gives "\a.txt", and Replace
                        ' starting at 1 removes every backslash, leaving "a.txt".
                        tempNode_files = AddTreeNode(sValue, theMainNode, IconType.iconFile)

                        If tempNode_files Is Nothing Then ErrorListMgnt.AddError(InfoLabel & "- unable to add file to tree." & "|" & sValue, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    End If

                ElseIf System.IO.Directory.Exists(theName) Then
                    'Directory
                    'Keep the current
                    tempNode_files = AddTreeNode(sValue, theMainNode, IconType.iconFolderEmpty)

                    If Not tempNode_files Is Nothing Then
                        ' The recursive result is overwritten by the final assignment below, so a
                        ' failed subdirectory does not change the return value.
                        bResult = ExploreTheDir(theName, tempNode_files, addFileNode)
                        ' With addFileNode False, a folder holding only files gets no children and
                        ' keeps the FolderEmpty image.
                        If tempNode_files.Nodes.Count > 0 Then
                            tempNode_files.ImageKey = cIcoFolder
                            tempNode_files.SelectedImageKey = cIcoFolder
                        End If

                    End If
                End If

                'End loop ?
                If treeStopProcess Then
                    ' Each recursion level checks the flag after its current entry, so once it is
                    ' True the whole walk stops level by level.
                    ErrorListMgnt.AddError(InfoLabel & "- process stopped by user" & "|" & theName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit For
                End If

            Next

            ' Reached after the loop even when it was stopped early.
            bResult = True
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- exploring directory operation failed: " & theDirName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

End_Explore:
        Return bResult

    End Function

    ''' <summary>
    ''' For one directory, adds count and size nodes under theMainNode, records per-directory file
    ''' and subdirectory counts, adds every file's extension totals, size and dates to the
    ''' module-level top lists, adds nodes for files (when addFileNode) and folders, and recurses
    ''' into each folder. After the loop, each top list is passed to the ListMgnt top-ten routines
    ''' with a limit of 10. volSize, when positive, adds the share of that size used by this
    ''' directory.
    ''' </summary>
    Public Function ExploreTheDirGetInfo(ByVal theDirName As String, ByVal theMainNode As TreeNode, Optional ByVal addFileNode As Boolean = True, Optional ByVal addFileIcon As Boolean = False, Optional ByVal addNumDirFile As Boolean = False, Optional ByVal volSize As Long = 0) As Boolean
        Dim bResult As Boolean = False
        Dim intCounter As Integer = 0
        Dim tempNode_files As TreeNode = Nothing

        Try

            Dim tempArray As String()
            Dim extensionTitle As String = Nothing
            Dim infoTitle As String = Nothing
            Dim sizeFile As Long = 0
            Dim numFiles As Long = 0
            Dim numDirs As Long = 0
            Dim numSize As Long = 0
            Dim percentUsed As String = Nothing

            'Check root tree
            If theMainNode Is Nothing Or Len(theDirName) <= 0 Then
                ' A Nothing node or an empty directory name is logged and returns False without
                ' touching any top list.
                ErrorListMgnt.AddError("Unable to explore the data, root is null", True, False, True, True, LogEventManagement.TypeOfLog.LogError)
                GoTo End_Explore
            End If

            'Get vol stat
            numDirs = FileSystemLib.NumOfDirectories(theDirName, "*")
            numFiles = FileSystemLib.NumOfFiles(theDirName, "*.*")
            numSize = FileSystemLib.SizeOfDirectory(theDirName)

            ' The directory and file count nodes are added only for non-zero counts, with the
            ' "StatFile" icon.
            If numDirs > 0 Then AddTreeNode("Dir: " & numDirs, theMainNode, IconType.iconFolder, "StatFile", "StatFile")
            If numFiles > 0 Then AddTreeNode("File: " & numFiles, theMainNode, IconType.iconFile, "StatFile", "StatFile")
            'Used size percentage
            If volSize > 0 Then percentUsed = " " & Math.Round((numSize / volSize) * 100, 1) & "%"

            ' The size node is always added. E.g. numSize 1234 with volSize 10000 gives 12.34,
            ' rounded to " 12.3%"; a volSize of 0 adds no percentage and avoids dividing by zero.
            AddTreeNode(StringMgnt.FormatFileSize(numSize, False, False) & percentUsed, theMainNode, IconType.iconVol, "StatVol", "StatVol")


            'Get the directory statistics
            If numDirs + numFiles > 0 Then
                ' Directory.GetFiles lists only files directly inside theDirName, so the count
                ' recorded is not recursive.
                Dim fileEntries As String() = System.IO.Directory.GetFiles(theDirName)
                ' The record "directory]|[count" is passed to ListMgnt.TopTenCollByLng with field
                ' index 1 (the count), "]|[" as the separator and a limit of 10.
                ListMgnt.TopTenCollByLng(topDirNumFile, theDirName & "]|[" & fileEntries.Length, 1, "]|[", True, 10)
                fileEntries = System.IO.Directory.GetDirectories(theDirName)
                ListMgnt.TopTenCollByLng(topDirNumDir, theDirName & "]|[" & fileEntries.Length, 1, "]|[", True, 10)

                ' Files and subdirectories together; each entry is classified inside the loop.
                fileEntries = System.IO.Directory.GetFileSystemEntries(theDirName)

                'Browse files...
                For Each theName As String In fileEntries

                    'Mouse busy
                    BusyMgnt.Busy(theName & "...", True, True)

                    'Truncate name
                    infoTitle = Mid$(theName, Len(theDirName) + 1)
                    ' Replace starting at 1 removes every backslash from the remainder, so
                    ' "C:\Data\a.txt" under "C:\Data" becomes "a.txt".
                    infoTitle = Replace(infoTitle, "\", "", 1)

                    ' intCounter is reset to 1 for each file, the count used when its extension
                    ' has not been seen before.
                    If System.IO.File.Exists(theName) Then
                        'It is a file ....
                        intCounter = 1

                        'Get extension
                        extensionTitle = System.IO.Path.GetExtension(theName)

                        'Add size to total size
                        sizeFile = (New System.IO.FileInfo(theName).Length)

                        ' Files without an extension are grouped under the key " (Null)";
                        ' Dictionary keys are case-sensitive, so ".TXT" and ".txt" are counted
                        ' apart.
                        If extensionTitle = UCase(theName) Or Len(extensionTitle) <= 0 Then extensionTitle = " (Null)"

                        Dim typeSize As Long = sizeFile
                        ' Adds the file to its extension's totals: e.g. ".txt]|[2]|[300" plus a
                        ' 100-byte file becomes ".txt]|[3]|[400". The entry is removed and added
                        ' again because the value is stored as a whole string.
                        If topTypeBySize.ContainsKey(extensionTitle) Then
                            'Key already exist
                            tempArray = Split(topTypeBySize.Item(extensionTitle).ToString, "]|[")
                            intCounter = CInt(tempArray(1)) + 1
                            typeSize = CLng(tempArray(2)) + sizeFile
                            topTypeBySize.Remove(extensionTitle)
                        End If

                        'Update the key
                        topTypeBySize.Add(extensionTitle, extensionTitle & "]|[" & intCounter & "]|[" & typeSize)

                        'TOP: file list by size
                        topFileBySize.Add(theName & "]|[" & System.IO.File.GetLastWriteTime(theName) & "]|[" & sizeFile)

                        'TOP: file list by dates
                        topFileOld_Create.Add(theName & "]|[" & System.IO.File.GetCreationTime(theName) & "]|[" & sizeFile)
                        ' Each date list gets "path]|[timestamp]|[size" for every file; the lists
                        ' grow until the top-ten calls after the loop.
                        topFileOld_Change.Add(theName & "]|[" & System.IO.File.GetLastWriteTime(theName) & "]|[" & sizeFile)
                        topFileOld_Access.Add(theName & "]|[" & System.IO.File.GetLastAccessTime(theName) & "]|[" & sizeFile)

                        'Add the file
                        If addFileNode Then
                            AddTreeNode(infoTitle, theMainNode, IconType.iconFile)
                        End If

                    ElseIf System.IO.Directory.Exists(theName) Then
                        ' Unlike ExploreTheDir, subfolders get the Folder image at once, and their
                        ' stat nodes appear inside them through the recursion.
                        tempNode_files = AddTreeNode(infoTitle, theMainNode, IconType.iconFolder)
                        'Call recursive after to keep Node folder 1 level before found files
                        bResult = ExploreTheDirGetInfo(theName, tempNode_files, addFileNode, addFileIcon, addNumDirFile, volSize)

                    End If


                    'End loop ?
                    If treeStopProcess Then
                        ' The stop is logged as an error entry, then the loop ends; the top-ten
                        ' calls below still run for this level.
                        ErrorListMgnt.AddError(InfoLabel & "- process stopped by user" & "|" & theName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        Exit For
                    End If

                Next

                'TOP 10 - now we have the list, search from biggest to smallest file (not a lot of process)
                ListMgnt.TopTenCollByLng(topFileBySize, "]|[]|[" & 0, 2, "]|[", True, 10)
                ' The date lists go to ListMgnt.TopTenCollByDate with field index 1 (the date) and
                ' a limit of 10, together with a record whose name and date fields are empty; the
                ' size list above uses field index 2.
                ListMgnt.TopTenCollByDate(topFileOld_Create, "]|[]|[", 1, "]|[", False, 10)
                ListMgnt.TopTenCollByDate(topFileOld_Change, "]|[]|[", 1, "]|[", False, 10)
                ListMgnt.TopTenCollByDate(topFileOld_Access, "]|[]|[", 1, "]|[", False, 10)

            End If

            ' The recursive bResult values are overwritten here, so only this level's own failure
            ' makes the result False.
            bResult = True

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- explore and get info: " & theDirName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

End_Explore:
        Return bResult

    End Function

#End Region

#Region "Serialized file & tree"

    ''' <summary>
    ''' Writes the TreeView's top-level nodes into an ArrayList and serializes it with
    ''' BinaryFormatter; each TreeNode brings its children along. unserialTreeViewFromFile reads
    ''' this format back, and its binder accepts only the types listed in TreeFileBinder. Returns
    ''' True once Serialize completes.
    ''' </summary>
    Public Function serialTreeViewToFile(ByVal theTree As TreeView, ByVal theFile As String) As Boolean
        'Works for large directory as this is done "per node" !!! (not like reading initial file)
        Dim bResult As Boolean = False
        Dim sArray As ArrayList = Nothing
        Dim bSerialize As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = Nothing
        Dim fs As System.IO.FileStream = Nothing

        Try
            If theTree Is Nothing Then GoTo End_Function

            'Initialize the ArrayList object.
            sArray = New ArrayList
            If sArray Is Nothing Then GoTo End_Function

            'Initialize the Binary Formatter
            bSerialize = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            If bSerialize Is Nothing Then GoTo End_Function

            'Get stream
            fs = System.IO.File.OpenWrite(theFile)
            ' File.OpenWrite creates the file if it is missing; an exception here, such as a bad
            ' path, is logged and the Finally block runs.
            If fs Is Nothing Then GoTo End_Function

            'Fill the arraylist with the root nodes
            For Each sNode As TreeNode In theTree.Nodes
                sArray.Add(sNode)
            Next

            'Do the serialization
            bSerialize.Serialize(fs, sArray)
            ' The stream is closed in Finally, after the result is set, on success and failure
            ' alike.
            bResult = True

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- writing serialized file failed: " & ex.Message & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            'Release stream
            If Not fs Is Nothing Then fs.Close()
            sArray = Nothing
            bSerialize = Nothing
            fs = Nothing
        End Try
End_Function:
        Return bResult
    End Function

    ''' <summary>
    ''' Clears the TreeView, then refills it with the nodes read from a file written by
    ''' serialTreeViewToFile. The tree is cleared before the file is opened, so any failure leaves
    ''' it empty. BeginUpdate is paired with EndUpdate in Finally, so redrawing resumes even after
    ''' an exception.
    ''' </summary>
    Public Function unserialTreeViewFromFile(ByVal theTree As TreeView, ByVal theFile As String) As Boolean
        Dim bResult As Boolean = False
        Dim sArray As ArrayList = Nothing
        Dim bSerialize As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = Nothing
        Dim fs As System.IO.FileStream = Nothing

        Try
            If theTree Is Nothing Then GoTo End_Function

            'Clear Tree
            theTree.Nodes.Clear()
            ' BeginUpdate suspends redrawing while nodes are added one by one.
            theTree.BeginUpdate()

            'Get stream object
            fs = System.IO.File.OpenRead(theFile)
            ' A missing file throws in OpenRead; the exception is logged, the tree stays empty and
            ' False is returned.
            If fs Is Nothing Then GoTo End_Function

            'Initialize the Binary Formatter
            bSerialize = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            If bSerialize Is Nothing Then GoTo End_Function
            ' Only the types a tree is made of are read back
            bSerialize.Binder = New TreeFileBinder

            'Deserialize file
            sArray = CType((bSerialize.Deserialize(fs)), ArrayList)

            'Loop to re-add Nodes to the treeview.
            For Each sNode As TreeNode In sArray
                ' Nodes are added in the order they were saved, so the saved order of top-level
                ' nodes is kept.
                theTree.Nodes.Add(sNode)
            Next

            ' True only after every node has been added back.
            bResult = True

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- loading serialized file failed: " & ex.Message & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            'Release stream
            If Not fs Is Nothing Then fs.Close()
            sArray = Nothing
            bSerialize = Nothing
            fs = Nothing
            ' Checked because the early GoTo for a Nothing tree also passes through this Finally
            ' block.
            If Not theTree Is Nothing Then theTree.EndUpdate()
        End Try

End_Function:
        Return bResult
    End Function

    ''' <summary>
    ''' Binds only the types that serialTreeViewToFile writes for a tree (the node list, the nodes,
    ''' their colours and fonts); any other type in the file stops the loading.
    ''' </summary>
    Private Class TreeFileBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Every type a saved tree is made of: the ArrayList of nodes, the nodes themselves, and
        ''' their colour, font and owner-draw data; any type not listed makes BindToType throw.
        ''' </summary>
        Private Shared ReadOnly treeTypes() As Type = {GetType(ArrayList), GetType(TreeNode), GetType(OwnerDrawPropertyBag),
            GetType(System.Drawing.Color), GetType(System.Drawing.Font), GetType(System.Drawing.FontStyle), GetType(System.Drawing.GraphicsUnit)}

        ''' <summary>
        ''' Matches on the full type name only and ignores assemblyName. An unlisted type throws
        ''' SerializationException out of Deserialize; unserialTreeViewFromFile logs it and returns
        ''' False with the tree left empty.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            For Each treeType As Type In treeTypes
                If treeType.FullName = typeName Then Return treeType
            Next
            ' The message names the refused type, so the logged error shows which one stopped the
            ' load.
            Throw New System.Runtime.Serialization.SerializationException("type not allowed in a tree file: " & typeName)
        End Function
    End Class

#End Region

End Module
