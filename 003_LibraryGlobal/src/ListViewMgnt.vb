' Helpers for Windows Forms ListView controls: reordering selected rows, searching and reading
' column text, prompting the user to add, edit, rename or delete rows, and moving rows to and from
' TreeNodes, DataGridViews, CSV files, string lists and XML. Editing is driven by type markers
' (the SubItemType constants) kept as the Tag of a chosen subitem. SetTagType places them,
' CheckEditingLabelType and CheckEditedLabelType vet inline label edits, and EditListViewItem
' opens the dialog that fits the marker. ListViewStore and ListViewItemStore form a snapshot of a
' whole list (columns, groups, rows with text and tag per subitem) that can be filled from a
' ListView, rebuilt into one, and written to or read from XML through XmlMgnt. Most routines catch
' their own exceptions, report them through AddError, and signal failure by returning False, -1 or
' Nothing instead of throwing.
Imports System.Text
Imports System.IO
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml
Imports System.Text.RegularExpressions
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.XmlDataMgnt
Imports LibraryGlobal.LimitedNumbers
Imports LibraryGlobal.StringMgnt
Imports LibraryGlobal.ListMgnt
Imports LibraryGlobal.LanguageMgnt

Public Module ListViewMgnt

    ''' <summary>
    ''' The SubItemType values are markers kept as the Tag of a subitem (see SetTagType).
    ''' CheckEditingLabelType, CheckEditedLabelType and EditListViewItem compare Tag.ToString
    ''' against them to pick validation and the editing dialog, so changing a value breaks every Tag
    ''' already holding the old text, including tags saved through ListViewStore.
    ''' </summary>
    Public Const SubItemTypeNoEdit As String = "NoEdit"
    Public Const SubItemTypePassword As String = "Password"
    Public Const SubItemTypeStrg As String = "String"
    Public Const SubItemTypeStrgLst As String = "StringList"
    Public Const SubItemTypeFile As String = "File"
    Public Const SubItemTypeUrl As String = "Url"
    Public Const SubItemTypeLong As String = "Long"
    Public Const SubItemTypePhone As String = "Phone"
    Public Const SubItemTypeDate As String = "Date"
    Public Const SubItemTypeDeci As String = "Decimal"
    Public Const SubItemTypePerc As String = "Percent"

    Public Const cItemGroup As String = "_Group"
    Public Const cItemImage As String = "_Image"
    Public Const cItemTag As String = "_Tag"
    Public Const cItemSub As String = "_subItem"

    Public Const XmlList As String = "ListStore"
    Private Const InfoLabel As String = "LstV"

    ''' <summary>
    ''' Element names for the XML store: XmlListView and XmlListViewItem become the InfoLabel error
    ''' prefixes of the two store classes, XmlListViewList is the default element and lookup root
    ''' used by ListViewStore, and XmlListViewItemList is the default element name in
    ''' ListViewItemStore.PushToXml.
    ''' </summary>
    Public Const XmlListView As String = "ListViewStore"
    Public Const XmlListViewList As String = "ListViewStoreList"
    Public Const XmlListViewItem As String = "ListViewItemStore"
    Public Const XmlListViewItemList As String = "ListViewItemStoreList"

    ''' <summary>
    ''' Orders ListViewItems by the text of one subitem and is usable as
    ''' ListView.ListViewItemSorter, which takes a non-generic IComparer. String.Compare is
    ''' culture-aware and case-sensitive, so with col = 1, rows whose second cells are "b" and "c"
    ''' give a negative result and "b" sorts first.
    ''' </summary>
    Class ListViewItemComparer
        Implements IComparer
        ''' <summary>
        ''' Zero-based subitem index used by Compare, where 0 means the item's own text; the
        ''' parameterless constructor keeps that default.
        ''' </summary>
        Private col As Integer = 0

        Public Sub New()
            col = 0
        End Sub

        Public Sub New(ByVal column As Integer)
            Try
                col = column
            Catch ex As Exception
                AddError("LstV- allocating new LVcomparer object operation failed: " & column & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Any pair where either item lacks subitem col returns 0, so such rows count as equal to
        ''' every other row and get no defined place. An argument that is not a ListViewItem makes
        ''' CType throw, and the empty catch also yields 0.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim returnVal As Integer = 0

            Try
                ' Cast the objects to be compared to ListViewItem objects
                If CType(x, ListViewItem).SubItems.Count <= 0 Then Exit Try
                If CType(x, ListViewItem).SubItems.Count <= col Then Exit Try
                If CType(y, ListViewItem).SubItems.Count <= 0 Then Exit Try
                If CType(y, ListViewItem).SubItems.Count <= col Then Exit Try

                ' Compare the items in the selected column
                returnVal = [String].Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text) ' case sensitive

            Catch ex As Exception
            End Try

            Return returnVal
        End Function
    End Class

    ''' <summary>
    ''' Moves every selected row one place down by swapping subitem texts with the following row.
    ''' Indices are first copied in reverse into selectedArray so the bottom-most selected row is
    ''' processed first. Example with rows 0-4 and rows 1 and 3 selected: the array is {3, 1}, row 3
    ''' swaps with 4, then 1 with 2, and the selection ends on rows 2 and 4.
    ''' </summary>
    Private Sub MoveDownItem(ByRef List As ListView)

        If List Is Nothing = False Then
            Dim selectionIndex As Integer
            Dim subItemIndex As Integer
            Dim tempS As String
            Dim actualitem As Integer
            Dim multiSelected As Integer = List.SelectedItems.Count - 1
            Dim selectedArray(multiSelected, 0) As String

            ' Get the current selected item index to be swapped from the ListView
            selectionIndex = multiSelected
            For Each selitem As ListViewItem In List.SelectedItems
                selectedArray(selectionIndex, 0) = selitem.Index
                selectionIndex -= 1
            Next

            For selectionIndex = 0 To multiSelected
                actualitem = selectedArray(selectionIndex, 0)
                ' Because the bottom-most selection is handled first, reaching the last row here
                ' means no swap has happened yet, so nothing moves and the sub only refreshes and
                ' leaves.
                If actualitem = List.Items.Count - 1 Then
                    List.Refresh()
                    List.Focus()
                    Exit Sub
                End If
                ' Only Text is exchanged, subitem by subitem up to the moving row's count; Tag,
                ' Group, check state and images stay with the row position. The following row must
                ' have at least as many subitems, otherwise the indexer throws and, with no Try in
                ' this sub, the exception reaches the caller.
                For subItemIndex = 0 To List.Items(actualitem).SubItems.Count - 1
                    ' Store text of subitem into temporary string
                    tempS = List.Items(actualitem + 1).SubItems(subItemIndex).Text
                    ' Replace text of next subitem with current subitem
                    List.Items(actualitem + 1).SubItems(subItemIndex).Text = List.Items(actualitem).SubItems(subItemIndex).Text
                    ' Replace text of current subitem with next subitem, 
                    ' using text stored in temporary string
                    List.Items(actualitem).SubItems(subItemIndex).Text = tempS
                Next
                ' Deselect current item, and select next item
                List.Items(actualitem + 1).Selected = True
                List.Items(actualitem).Selected = False
            Next

            List.Refresh()
            List.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Moves each selected row one place up by swapping subitem texts with the row above, walking
    ''' SelectedItems in ascending index order so a higher row has already moved before the next one
    ''' follows it. If the first selected row is row 0 the sub ends before any swap, as that row is
    ''' met first.
    ''' </summary>
    Private Sub MoveUpItem(ByRef List As ListView)
        Dim subItemIndex As Integer
        Dim tempS As String
        Dim actualitem As Integer

        If List Is Nothing = False Then
            For Each selItem As ListViewItem In List.SelectedItems
                actualitem = selItem.Index
                If actualitem = 0 Then
                    List.Refresh()
                    List.Focus()
                    Exit Sub
                End If
                ' As in MoveDownItem, only subitem Text moves, and the row above must hold at
                ' least as many subitems as the moving row.
                For subItemIndex = 0 To List.Items(actualitem).SubItems.Count - 1
                    ' Store text of subitem into temporary string
                    tempS = List.Items(actualitem - 1).SubItems(subItemIndex).Text
                    ' Replace text of previous subitem with current subitem
                    List.Items(actualitem - 1).SubItems(subItemIndex).Text = List.Items(actualitem).SubItems(subItemIndex).Text
                    ' Replace text of current subitem with previous subitem, 
                    ' using text stored in temporary string
                    List.Items(actualitem).SubItems(subItemIndex).Text = tempS
                Next
                ' Deselect current item, and select previous item
                List.Items(actualitem - 1).Selected = True
                List.Items(actualitem).Selected = False
            Next
            ' Need to force a graphical update of the ListView
            List.Refresh()
            List.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Brings selected rows to the top by rotating texts: multiSelected is the index of the first
    ''' selected row, and each selected row is copied to actualitem - multiSelected while the rows
    ''' between shift down one. It needs at least one selection, because SelectedItems.Item(0) is
    ''' read before the loop and this sub has no Try.
    ''' </summary>
    Private Sub MoveTopItem(ByRef List As ListView)
        Dim subItemIndex As Integer
        Dim tempS As String
        Dim actualitem As Integer
        Dim multiSelected As Integer
        Dim subSelected As Integer

        If List Is Nothing = False Then

            multiSelected = List.SelectedItems.Item(0).Index
            subSelected = 1

            For Each selItem As ListViewItem In List.SelectedItems
                actualitem = selItem.Index
                If actualitem = 0 Then
                    List.Refresh()
                    List.Focus()
                    Exit Sub
                End If
                subSelected = subSelected + 1
                ' Rotation example with rows A B C D E and D (index 3) as the first selection: the
                ' target is 0, tempS = A, row 0 becomes D, the inner loop sets row 3 = C and row 2
                ' = B, and row 1 gets A, giving D A B C E.
                For subItemIndex = 0 To List.Items(actualitem).SubItems.Count - 1
                    ' Store text of subitem into temporary string
                    tempS = List.Items(actualitem - multiSelected).SubItems(subItemIndex).Text
                    ' Replace text of target subitem with current subitem
                    List.Items(actualitem - multiSelected).SubItems(subItemIndex).Text = List.Items(actualitem).SubItems(subItemIndex).Text
                    ' Shift the subitems in between, 
                    ' then use text stored in temporary string
                    For q As Integer = actualitem To actualitem - multiSelected + 2 Step -1
                        List.Items(q).SubItems(subItemIndex).Text = List.Items(q - 1).SubItems(subItemIndex).Text
                    Next
                    List.Items(actualitem - multiSelected + 1).SubItems(subItemIndex).Text = tempS
                Next
                ' Deselect current item, and select target item
                List.Items(actualitem - multiSelected).Selected = True
                List.Items(actualitem).Selected = False
            Next
            ' Need to force a graphical update of the ListView
            List.Refresh()
            List.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Sends selected rows to the bottom, highest index first: the k-th processed row (subSelected
    ''' = k) goes to index maxItem - k and the rows after it shift up one. It uses the same
    ''' reverse-ordered selectedArray as MoveDownItem, and if the bottom-most selected row is
    ''' already the last row nothing moves.
    ''' </summary>
    Private Sub MoveBottomItem(ByRef List As ListView)
        Dim selectionIndex As Integer
        Dim subItemIndex As Integer
        Dim tempS As String
        Dim actualitem As Integer
        Dim maxItem As Integer
        Dim multiSelected As Integer
        Dim subSelected As Integer

        If List Is Nothing = False Then

            maxItem = List.Items.Count
            multiSelected = List.SelectedItems.Count - 1
            Dim selectedArray(multiSelected, 0) As String
            actualitem = List.SelectedItems.Item(List.SelectedItems.Count - 1).Index
            subSelected = 0

            ' Get the current selected item index to be swapped from the ListView
            selectionIndex = multiSelected
            For Each selitem As ListViewItem In List.SelectedItems
                selectedArray(selectionIndex, 0) = selitem.Index
                selectionIndex -= 1
            Next

            For selectionIndex = 0 To multiSelected
                actualitem = selectedArray(selectionIndex, 0)
                If actualitem = List.Items.Count - 1 Then
                    List.Refresh()
                    List.Focus()
                    Exit Sub
                End If
                subSelected = subSelected + 1
                ' Example with rows A B C D E and B (index 1) selected, so maxItem = 5 and k = 1:
                ' tempS = E, row 4 = B, the loop copies rows 2, 3, 4 into rows 1, 2, 3 (row 3
                ' takes the freshly written B), and row 3 is then overwritten with tempS, giving A
                ' C D E B.
                For subItemIndex = 0 To List.Items(actualitem).SubItems.Count - 1
                    ' Store text of subitem into temporary string
                    tempS = List.Items(maxItem - subSelected).SubItems(subItemIndex).Text
                    ' Replace text of target subitem with current subitem
                    List.Items(maxItem - subSelected).SubItems(subItemIndex).Text = List.Items(actualitem).SubItems(subItemIndex).Text
                    ' Shift the subitems in between, 
                    ' then use text stored in temporary string
                    For q As Integer = actualitem To maxItem - (subSelected + 1)
                        List.Items(q).SubItems(subItemIndex).Text = List.Items(q + 1).SubItems(subItemIndex).Text
                    Next
                    List.Items(maxItem - (subSelected + 1)).SubItems(subItemIndex).Text = tempS
                Next
                ' Deselect current item, and select target item
                List.Items(List.Items.Count - subSelected).Selected = True
                List.Items(actualitem).Selected = False
            Next
            ' Need to force a graphical update of the ListView
            List.Refresh()
            List.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Returns the index of the first row whose cell in theColumn matches theValue, or -1.
    ''' theColumn is one-based, so the default 2 means the first subitem, and exceptThisItem skips
    ''' one row index. With searchStrict the text must be equal; otherwise a row matches when
    ''' InStrRegex returns a non-negative position. searchUcase upper-cases both sides before
    ''' comparing.
    ''' </summary>
    Public Function SearchListVPositionValue(ByVal theListV As ListView, ByVal theValue As String, Optional ByVal theColumn As Integer = 2, Optional ByVal searchStrict As Boolean = True, Optional ByVal searchUcase As Boolean = True, Optional ByVal exceptThisItem As Integer = -1, Optional ByVal multiValue As String = Nothing, Optional ByVal groupName As String = Nothing) As Integer
        Dim currentValue As String = Nothing

        Dim theResult As Integer = -1

        Try
            If theListV Is Nothing Then Exit Try
            If theListV.Columns Is Nothing Then Exit Try
            If theColumn <= 0 Then Exit Try
            If theListV.Columns.Count < theColumn Then Exit Try
            If theListV.Items Is Nothing Then Exit Try

            ' theValue is upper-cased once, outside the loop; an empty or Nothing value is left as
            ' is, and since VB string comparison treats Nothing as an empty string, it matches
            ' empty cells in strict mode.
            Dim theString As String = If(searchUcase And Len(theValue) > 0, theValue.ToUpper, theValue)

            For Each theItem As ListViewItem In theListV.Items
                If theItem.Index = exceptThisItem Then
                    Continue For
                End If
                If theItem.SubItems.Count > (theColumn - 1) Then
                    currentValue = If(searchUcase, UCase(theItem.SubItems(theColumn - 1).Text), theItem.SubItems(theColumn - 1).Text)
                    ' With a multiValue separator, a cell holding more than one part is tested
                    ' part by part and then passed over by Continue For, so groupName does not
                    ' restrict these rows; a cell with a single part falls through to the normal
                    ' test. Example: separator ";", cell "red;blue", value "Blue", searchUcase on:
                    ' the parts are RED and BLUE, BLUE equals the value and the row index is
                    ' returned.
                    If Len(multiValue) > 0 Then
                        If Split(currentValue, multiValue).Length > 1 Then
                            ' Note: The following code examines each item in the list view by iterating through the ListView.ListViewItemCollection.  
                            ' Use this technique with extreme caution because it can have an adverse impact on performance when working with large collections. 
                            ' If you must work with large collections, it is better to create an object to store the items to examine then iterate through that collection object.
                            For p As Integer = 0 To Split(currentValue, multiValue).Length - 1
                                If searchStrict Then
                                    If Split(currentValue, multiValue)(p) <> theString Then Continue For
                                    theResult = theItem.Index
                                    Exit Try
                                End If
                                If InStrRegex(Split(currentValue, multiValue)(p), theString, RegexOptions.None) >= 0 Then
                                    theResult = theItem.Index
                                    Exit Try
                                End If
                            Next
                            Continue For
                        End If
                    End If
                Else
                    ' A row too short for the column is compared as an empty cell instead of being
                    ' skipped.
                    currentValue = ""
                End If
                ' The group filter compares ListViewGroup.Name, not the header, and rows without a
                ' group are excluded whenever groupName is set.
                If Len(groupName) > 0 Then
                    If theItem.Group Is Nothing OrElse theItem.Group.Name <> groupName Then Continue For
                End If
                If searchStrict Then
                    If currentValue <> theString Then Continue For
                    theResult = theItem.Index
                    Exit Try
                End If
                If InStrRegex(currentValue, theString, RegexOptions.None) >= 0 Then
                    theResult = theItem.Index
                    Exit Try
                End If
            Next

        Catch ex As Exception
            AddError("LstV- getting position list view value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Replaces the contents of theCollection (created when Nothing) with the text of one-based
    ''' column theColumn for every row, in row order. addNullValue appends a trailing empty string,
    ''' but only when at least one row was added. Returns True even for a list with no rows.
    ''' </summary>
    Public Function GetListVColumns(ByRef theCollection As Collection, ByVal theListV As ListView, Optional ByVal theColumn As Integer = 1, Optional ByVal addNullValue As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            If theListV Is Nothing Then Exit Try
            If theListV.Columns Is Nothing Then Exit Try
            If theColumn <= 0 Then Exit Try
            If theListV.Columns.Count < theColumn Then Exit Try
            If theListV.Items Is Nothing Then Exit Try
            If theCollection Is Nothing Then
                theCollection = New Collection
            End If
            If theCollection Is Nothing = False Then
                theCollection.Clear()

                For Each itm As ListViewItem In theListV.Items
                    ' A row with fewer subitems than theColumn makes the indexer throw; the catch
                    ' logs it and the function returns False, with the rows read so far left in
                    ' the collection.
                    theCollection.Add(itm.SubItems(theColumn - 1).Text)
                Next

                If addNullValue And theCollection.Count > 0 Then
                    theCollection.Add("")
                End If

                theResult = True
            End If

        Catch ex As Exception
            AddError("LstV- initializing list view content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Fills theList (cleared first, created when Nothing) with the text of one-based column
    ''' theColumn. With addSelectedValue, the default, only checked rows are read, and a list
    ''' without CheckBoxes ends the call with False and an emptied list; otherwise every row is
    ''' read.
    ''' </summary>
    Public Function GetListVColumns(ByRef theList As List(Of String), ByVal theListV As ListView, Optional ByVal theColumn As Integer = 1, Optional ByVal addSelectedValue As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Try
            If theListV Is Nothing Then Exit Try
            If theListV.Columns Is Nothing Then Exit Try
            If theColumn <= 0 Then Exit Try
            If theListV.Items Is Nothing Then Exit Try
            If theListV.Columns.Count < theColumn Then Exit Try
            If theList Is Nothing Then
                theList = New List(Of String)
            End If
            If theList Is Nothing = False Then
                theList.Clear()
                If addSelectedValue Then
                    If addSelectedValue And Not theListV.CheckBoxes Then Exit Try
                    For Each itm As ListViewItem In theListV.CheckedItems
                        theList.Add(itm.SubItems(theColumn - 1).Text)
                    Next
                Else
                    For Each itm As ListViewItem In theListV.Items
                        theList.Add(itm.SubItems(theColumn - 1).Text)
                    Next
                End If
                theResult = True
            End If

        Catch ex As Exception
            AddError("LstV- initializing list view content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Empties a ListView of rows, groups and, unless clearColumns is False, columns, and resets
    ''' its Tag to an empty string. CopyToLV and ListViewStore.SetTo call it before rebuilding a
    ''' list, so any earlier content of the target is lost.
    ''' </summary>
    Public Sub InititializeLV(ByRef theListV As ListView, Optional ByVal clearColumns As Boolean = True)
        Try
            If theListV Is Nothing Then Exit Try

            If theListV.Items Is Nothing = False Then
                theListV.Items.Clear()
            End If
            If theListV.Groups Is Nothing = False Then
                theListV.Groups.Clear()
            End If
            If theListV.Columns Is Nothing = False And clearColumns Then
                theListV.Columns.Clear()
            End If

            theListV.Tag = ""

        Catch ex As Exception
            AddError("LstV- initializing list view content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds destinationListV as a copy of sourceListV after clearing it: Tag, columns (text,
    ''' name, width), groups (name, header), then rows with text, item Tag, group, and subitem text
    ''' and tags. Tags are assigned by reference, so both lists hold the same Tag objects. Check
    ''' state, images and column alignment are not carried over.
    ''' </summary>
    Public Function CopyToLV(ByVal sourceListV As ListView, ByRef destinationListV As ListView) As Boolean
        Dim theResult As Boolean = False

        Try
            If sourceListV Is Nothing Or destinationListV Is Nothing Then Exit Try
            Call InititializeLV(destinationListV)

            destinationListV.Tag = sourceListV.Tag
            ' create columns
            If sourceListV.Columns Is Nothing = False Then
                If sourceListV.Columns.Count > 0 Then
                    Dim theColumnItm As ColumnHeader = Nothing
                    For q As Integer = 0 To sourceListV.Columns.Count - 1
                        theColumnItm = destinationListV.Columns.Add(sourceListV.Columns(q).Text)
                        If theColumnItm Is Nothing = False Then
                            theColumnItm.Name = sourceListV.Columns(q).Name
                            theColumnItm.Width = sourceListV.Columns(q).Width
                        End If
                    Next
                End If
            End If

            ' create groups
            If sourceListV.Groups Is Nothing = False Then
                If sourceListV.Groups.Count > 0 Then
                    Dim theGroup As ListViewGroup = Nothing
                    For q As Integer = 0 To sourceListV.Groups.Count - 1
                        theGroup = New ListViewGroup
                        If theGroup Is Nothing = False Then
                            theGroup.Name = sourceListV.Groups(q).Name
                            theGroup.Header = sourceListV.Groups(q).Header
                            destinationListV.Groups.Add(theGroup)
                        End If
                    Next
                End If
            End If

            ' create items
            If sourceListV.Items Is Nothing = False Then
                If sourceListV.Items.Count > 0 Then
                    Dim theItem As ListViewItem = Nothing
                    For p As Integer = 0 To sourceListV.Items.Count - 1
                        theItem = destinationListV.Items.Add(sourceListV.Items(p).Text)
                        If theItem Is Nothing = False Then
                            If sourceListV.Items(p).Tag Is Nothing = False Then
                                theItem.Tag = sourceListV.Items(p).Tag
                            End If
                            If sourceListV.Items(p).Group Is Nothing = False Then
                                ' If two source groups share a Name, GetGroup returns the first
                                ' one, so rows of the later group are placed in the earlier group.
                                theItem.Group = GetGroup(destinationListV, sourceListV.Items(p).Group.Name)
                            End If
                            If sourceListV.Items(p).SubItems.Count > 1 Then
                                ' Subitems are appended in order, so index q on the new row lines
                                ' up with index q on the source row, which is why the tag can be
                                ' set through theItem.SubItems(q) right after the Add.
                                For q As Integer = 1 To sourceListV.Items(p).SubItems.Count - 1
                                    theItem.SubItems.Add(sourceListV.Items(p).SubItems(q).Text)
                                    If sourceListV.Items(p).SubItems(q).Tag Is Nothing = False Then
                                        theItem.SubItems(q).Tag = sourceListV.Items(p).SubItems(q).Tag
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If
            End If

            theResult = True

        Catch ex As Exception
            AddError("LstV- copying list view content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Reports whether any group of the list has the given Name; headers are not checked, and an
    ''' empty or Nothing name gives False.
    ''' </summary>
    Public Function GroupExist(ByVal theList As ListView, ByVal nameGroup As String) As Boolean
        Dim theResult As Boolean = False

        Try
            If theList Is Nothing Then Exit Try
            If theList.Groups Is Nothing Then Exit Try
            If Len(nameGroup) <= 0 Then Exit Try

            For Each Grp As ListViewGroup In theList.Groups
                If Grp.Name = nameGroup Then
                    theResult = True
                    Exit Try
                End If
            Next

        Catch ex As Exception
            AddError("LstV- searching list view group name operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Returns the first group whose Name equals nameGroup. When none is found and addIt is set
    ''' with a non-empty name, a group using the name as both Name and Header is added and fetched
    ''' again; the inner call passes no addIt, so it cannot add a second time. Otherwise the result
    ''' is Nothing.
    ''' </summary>
    Public Function GetGroup(ByVal theLstV As ListView, ByVal nameGroup As String, Optional ByVal addIt As Boolean = False) As ListViewGroup
        Dim theResult As ListViewGroup = Nothing

        Try
            If theLstV Is Nothing Then Exit Try
            If theLstV.Groups Is Nothing Then Exit Try

            If theLstV.Groups.Count > 0 Then
                For q As Integer = 0 To theLstV.Groups.Count - 1
                    If theLstV.Groups(q).Name = nameGroup Then
                        theResult = theLstV.Groups(q)
                        Exit Try
                    End If
                Next
            End If

            If addIt And Len(nameGroup) > 0 Then
                Dim grp As New ListViewGroup
                If grp Is Nothing = False Then
                    grp.Name = nameGroup
                    grp.Header = nameGroup
                    theLstV.Groups.Add(grp)
                    theResult = GetGroup(theLstV, nameGroup)
                End If
            End If

        Catch ex As Exception
            AddError("LstV- getting list view group name operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Same lookup as GetGroup but matching the Header text. A new group takes nameGroup as its
    ''' Name or, when that is empty, the header passed through ReplaceExtraChar with "_". The result
    ''' is then looked up by that Name through GetGroup, which returns the first group carrying it.
    ''' </summary>
    Public Function GetGroupHeader(ByVal theLstV As ListView, ByVal headerGroup As String, Optional ByVal addIt As Boolean = False, Optional ByVal nameGroup As String = Nothing) As ListViewGroup
        Dim theResult As ListViewGroup = Nothing

        Try
            If theLstV Is Nothing Then Exit Try
            If theLstV.Groups Is Nothing Then Exit Try

            If theLstV.Groups.Count > 0 Then
                For q As Integer = 0 To theLstV.Groups.Count - 1
                    If theLstV.Groups(q).Header = headerGroup Then
                        theResult = theLstV.Groups(q)
                        Exit Try
                    End If
                Next
            End If

            If addIt And Len(headerGroup) > 0 Then
                Dim grp As New ListViewGroup
                If grp Is Nothing = False Then
                    grp.Name = If(Len(nameGroup) <= 0, ReplaceExtraChar(headerGroup, "_"), nameGroup)
                    grp.Header = headerGroup
                    theLstV.Groups.Add(grp)
                    theResult = GetGroup(theLstV, grp.Name)
                End If
            End If

        Catch ex As Exception
            AddError("LstV- getting list view group header operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Copies each row's Tag onto the Tag of subitem subNumber, where the editing routines look for
    ''' a SubItemType marker; rows without a Tag, or with subNumber or fewer subitems, are left
    ''' alone. Example: a row tagged "Date" with three subitems and subNumber 1 gets SubItems(1).Tag
    ''' = "Date".
    ''' </summary>
    Public Function SetTagType(ByRef theList As ListView, Optional ByVal subNumber As Integer = 1) As Boolean
        Dim theResult As Boolean = False

        Try
            If theList Is Nothing Then Exit Try
            If theList.Items Is Nothing Then Exit Try

            For Each theItem As ListViewItem In theList.Items
                If theItem.Tag Is Nothing = False And _
                    theItem.SubItems Is Nothing = False Then
                    If theItem.SubItems.Count > subNumber Then
                        theItem.SubItems(subNumber).Tag = theItem.Tag
                    End If
                End If
            Next

            theResult = True

        Catch ex As Exception
            AddError("LstV- setting Tag type operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Checks the text of an inline label edit against the marker in SubItems(subNumber).Tag; True
    ''' marks the text as unfit. It is True for StringList, NoEdit and Password in any case, for
    ''' Date when IsDate rejects theLabel unless acceptNullDate, and for Long, Decimal and Percent
    ''' when IsNumeric rejects it. File, Url, String, Phone, unknown markers and a missing Tag give
    ''' False. Example: marker "Long" and label "12a" returns True.
    ''' </summary>
    Public Function CheckEditedLabelType(ByVal theSubitem As ListViewItem, ByVal theLabel As String, Optional ByVal subNumber As Integer = 1, Optional ByVal acceptNullDate As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            If theSubitem Is Nothing Then Exit Try

            If theSubitem.SubItems(subNumber).Tag Is Nothing = False Then
                Select Case theSubitem.SubItems(subNumber).Tag.ToString
                    Case SubItemTypeStrgLst, SubItemTypeNoEdit, SubItemTypePassword
                        theResult = True
                        Exit Try
                    Case SubItemTypeFile, SubItemTypeUrl
                    Case SubItemTypeDate
                        ' acceptNullDate lets through any text that IsDate rejects, not only an
                        ' empty one.
                        If IsDate(theLabel) = False Then
                            If acceptNullDate = False Then
                                theResult = True
                                Exit Try
                            End If
                        End If
                    Case SubItemTypeLong, SubItemTypeDeci, SubItemTypePerc
                        If IsNumeric(theLabel) = False Then
                            theResult = True
                            Exit Try
                        End If
                End Select
            End If

        Catch ex As Exception
            AddError("LstV- checking edited label type operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Tells, before an inline edit starts, whether the subitem's marker is one that is not edited
    ''' as plain text: True for StringList, NoEdit and Password, False for every other marker or a
    ''' missing Tag. An out-of-range subNumber throws inside the Try and also ends as False.
    ''' </summary>
    Public Function CheckEditingLabelType(ByVal theSubitem As ListViewItem, Optional ByVal subNumber As Integer = 1) As Boolean
        Dim theResult As Boolean = False

        Try
            If theSubitem Is Nothing Then Exit Try

            If theSubitem.SubItems(subNumber).Tag Is Nothing = False Then
                Select Case theSubitem.SubItems(subNumber).Tag.ToString
                    Case SubItemTypeStrgLst
                        theResult = True
                    Case SubItemTypeNoEdit
                        theResult = True
                    Case SubItemTypePassword
                        theResult = True
                    Case SubItemTypeFile, SubItemTypeUrl
                    Case Else
                End Select
            End If

        Catch ex As Exception
            AddError("LstV- checking label type operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Edits the first selected row through the item overload. editEmptyTag is fixed to False here,
    ''' so rows whose marker subitem has no Tag are not edited. Returns False when nothing is
    ''' selected.
    ''' </summary>
    Public Function EditListViewItem(ByRef theListView As ListView, Optional ByVal mainNumber As Integer = 0, Optional ByVal subNumber As Integer = 1, Optional ByVal defaultValue As String = Nothing, Optional ByVal acceptNullValue As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            If theListView Is Nothing = False Then

                If theListView.SelectedItems.Count <= 0 Then Exit Try

                theResult = EditListViewItem(theListView.SelectedItems(0), mainNumber, subNumber, defaultValue, False, acceptNullValue)

            End If

        Catch ex As Exception
            AddError("LstV- ListView editing operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Opens the dialog that fits the marker in SubItems(subNumber).Tag and writes the result into
    ''' SubItems(mainNumber).Text; True means the text was changed. The dialog starts from
    ''' defaultValue when given, otherwise from the current text. A missing marker is edited as
    ''' plain text only when editEmptyTag is set, and then the marker becomes "String" for later
    ''' edits.
    ''' </summary>
    Public Function EditListViewItem(ByRef theItem As ListViewItem, Optional ByVal mainNumber As Integer = 0, Optional ByVal subNumber As Integer = 1, Optional ByVal defaultValue As String = Nothing, Optional ByVal editEmptyTag As Boolean = False, Optional ByVal acceptNullValue As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try 'required

            If theItem Is Nothing = False Then

                Dim defaultLabel As String = If(Len(defaultValue) > 0, defaultValue, theItem.SubItems(mainNumber).Text)

                If theItem.SubItems(subNumber).Tag Is Nothing Then
                    If editEmptyTag = False Then Exit Try
                    Dim theLabel As String = DialogText(Nothing, Nothing, defaultLabel, False, Nothing, True, False, acceptNullValue)
                    If Len(theLabel) > 0 Or acceptNullValue Then
                        theItem.SubItems(mainNumber).Text = theLabel
                        theItem.SubItems(subNumber).Tag = SubItemTypeStrg
                        theResult = True
                    End If
                    Exit Try
                End If

                Select Case theItem.SubItems(subNumber).Tag.ToString

                    Case SubItemTypeDate
                        ' The dialog starts from the current text when IsDate accepts it, else
                        ' from Now, and the chosen date is stored as a short date string in the
                        ' current culture; a False return from DialogDateSelection leaves the cell
                        ' untouched.
                        Dim theDate As Date = Now
                        If IsDate(defaultLabel) Then
                            theDate = CDate(defaultLabel)
                        End If
                        If DialogDateSelection(theDate, 1, Nothing, False, Nothing) = False Then Exit Try
                        theItem.SubItems(mainNumber).Text = theDate.ToShortDateString
                        theResult = True

                    Case SubItemTypeLong
                        ' Non-numeric text starts the dialog at 0; the value from DialogValue is
                        ' stored with Long.ToString.
                        Dim i As Long = 0
                        If IsNumeric(defaultLabel) Then
                            i = CLng(defaultLabel)
                        End If
                        If DialogValue(i, Nothing, Nothing, i, 0L, -1L) = False Then Exit Try
                        theItem.SubItems(mainNumber).Text = i.ToString
                        theResult = True

                    ' Non-numeric text starts at 0. The value is shown through FormatCurrency,
                    ' which follows the current culture's currency format; the "€" argument is
                    ' only passed to the dialog.
                    Case SubItemTypeDeci
                        Dim i As Decimal = 0D
                        If IsNumeric(defaultLabel) Then
                            i = CDec(defaultLabel)
                        End If
                        If DialogValue(i, Nothing, Nothing, i, "€", Decimal.Zero, Decimal.MinusOne) = False Then Exit Try
                        theItem.SubItems(mainNumber).Text = FormatCurrency(i)
                        theResult = True

                    ' FormatNumber with 2 stores two decimals, so 12.5 is written as 12.50, with
                    ' separators following the current culture.
                    Case SubItemTypePerc
                        Dim i As Decimal = 0D
                        If IsNumeric(defaultLabel) Then
                            i = CDec(defaultLabel)
                        End If
                        If DialogValue(i, Nothing, Nothing, i, "%", Decimal.Zero, 100D) = False Then Exit Try
                        theItem.SubItems(mainNumber).Text = FormatNumber(i.ToString, 2)
                        theResult = True

                    Case SubItemTypeStrg, SubItemTypePhone
                        Dim theLabel As String = DialogText(Nothing, Nothing, defaultLabel, False, Nothing, True, False, acceptNullValue)
                        If Len(theLabel) > 0 Or acceptNullValue Then
                            theItem.SubItems(mainNumber).Text = theLabel
                            theResult = True
                        End If

                    ' The clear text and its hash code are kept together in the Tag of the main
                    ' subitem as "label]|[hash", and the cell shows one '*' per character of the
                    ' hash string, so the number of stars does not follow the label length. A
                    ' missing Tag is seeded with the bare "]|[" so Split yields at least one
                    ' element, and the dialog prefills with the stored label unless defaultValue
                    ' is given.
                    Case SubItemTypePassword
                        If theItem.SubItems(mainNumber).Tag Is Nothing Then
                            theItem.SubItems(mainNumber).Tag = "]|["
                        End If
                        Dim theTags() As String = Split(theItem.SubItems(mainNumber).Tag.ToString, "]|[")
                        If Len(defaultValue) <= 0 Then
                            defaultLabel = theTags(0).ToString
                        End If
                        ' The fourth DialogText argument is True when the cell is empty or holds
                        ' nothing but '*' characters.
                        Dim theLabel As String = DialogText(Nothing, Nothing, defaultLabel, If(Len(theItem.SubItems(mainNumber).Text.Replace("*", "")) > 0, 0, 1) <> 0, Nothing, True, True, acceptNullValue)
                        ' Entering nothing with acceptNullValue resets the Tag to the bare "]|["
                        ' and clears the cell text.
                        If Len(theLabel) > 0 Or acceptNullValue Then
                            If Len(theLabel) > 0 Then
                                theItem.SubItems(mainNumber).Tag = theLabel & "]|[" & theLabel.GetHashCode.ToString
                                theItem.SubItems(mainNumber).Text = StrDup(Len(theLabel.GetHashCode.ToString), "*")
                            Else
                                theItem.SubItems(mainNumber).Tag = "]|["
                                theItem.SubItems(mainNumber).Text = Nothing
                            End If
                            theResult = True
                        End If

                    ' Cancelling or choosing nothing in the file dialog returns an empty path and
                    ' leaves the cell unchanged.
                    Case SubItemTypeFile
                        Dim theFileLabel As String = DialogFileOpen("", "", defaultLabel, Nothing, Nothing, False, False, True, True)
                        If Len(theFileLabel) <= 0 Then Exit Try

                        theItem.SubItems(mainNumber).Text = theFileLabel
                        theResult = True

                    Case SubItemTypeUrl
                        If Len(defaultLabel) <= 0 Then defaultLabel = "http://"
                        Dim theUrlLabel As String = DialogText(Nothing, Nothing, defaultLabel, False, Nothing, True, False, acceptNullValue)
                        If Len(theUrlLabel) > 0 Or acceptNullValue Then
                            theItem.SubItems(mainNumber).Text = theUrlLabel
                            theResult = True
                        End If

                    ' Builds the list for DialogCheckList: each ';'-separated value of the current
                    ' text becomes "value]#[True" keyed by the value, and each value in the main
                    ' subitem's Tag not already present is added as "value]#[False". Example: text
                    ' "red;blue" and Tag "red;green;blue" give red and blue marked True and green
                    ' False. A value repeated in the text raises on the second Collection.Add
                    ' because keys must be unique, and the catch then ends the edit with False.
                    Case SubItemTypeStrgLst
                        Dim theCol As New Collection
                        Dim vals() As String = Split(defaultLabel, ";")
                        For q As Integer = 0 To vals.Length - 1
                            If Len(vals(q)) <= 0 Then Continue For
                            theCol.Add(vals(q) & "]#[" & True, vals(q))
                        Next
                        If theItem.SubItems(mainNumber).Tag Is Nothing = False Then
                            vals = Split(theItem.SubItems(mainNumber).Tag.ToString, ";")
                            For q As Integer = 0 To vals.Length - 1
                                If Len(vals(q)) > 0 And Not theCol.Contains(vals(q)) Then
                                    theCol.Add(vals(q) & "]#[" & False, vals(q))
                                End If
                            Next
                        End If
                        ' A return of -1 from DialogCheckList ends the edit; otherwise the cell is
                        ' rebuilt from every entry the collection then holds, joined with ';' in
                        ' collection order.
                        If DialogCheckList(theCol, Nothing, Nothing, False, False, True, False, Nothing, Nothing, Nothing) = -1 Then Exit Try
                        theItem.SubItems(mainNumber).Text = Nothing
                        For q As Integer = 1 To theCol.Count
                            If Len(theItem.SubItems(mainNumber).Text) > 0 Then
                                theItem.SubItems(mainNumber).Text &= ";"
                            End If
                            theItem.SubItems(mainNumber).Text &= theCol.Item(q).ToString
                        Next
                        theResult = True

                    Case SubItemTypeNoEdit
                        Exit Try

                    ' Unknown markers are only edited when editEmptyTag is set, and then the
                    ' dialog starts from defaultValue alone, not from the current text.
                    Case Else
                        If editEmptyTag Then
                            Dim theLabel As String = DialogText(Nothing, Nothing, defaultValue, False, Nothing, True, False, acceptNullValue)
                            If Len(theLabel) > 0 Or acceptNullValue Then
                                theItem.SubItems(mainNumber).Text = theLabel
                                theResult = True
                            End If
                        End If

                End Select

            End If

        Catch ex As Exception
            AddError("LstV- item editing operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Looks for a row whose main text equals theValue ignoring case (both sides upper-cased);
    ''' empty texts and the row at exceptThisItem are skipped. A hit returns True and, with
    ''' selectIt, selects that row. With addIt a missing value is appended as a new row, selected
    ''' when selectIt, and True is returned; otherwise a miss or an empty theValue returns False.
    ''' </summary>
    Public Function IsExistItemString(ByVal theList As ListView, ByVal theValue As String, Optional ByVal exceptThisItem As Integer = -1, Optional ByVal selectIt As Boolean = False, Optional ByVal addIt As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try 'required

            If theList Is Nothing Or Len(theValue) <= 0 Then Exit Try

            ' Note: The following code examines each item in the list view by iterating through the ListView.ListViewItemCollection.  
            ' Use this technique with extreme caution because it can have an adverse impact on performance when working with large collections. 
            ' If you must work with large collections, it is better to create an object to store the items to examine then iterate through that collection object.

            For Each Itm As ListViewItem In theList.Items
                If Len(Itm.Text) > 0 And Itm.Index <> exceptThisItem Then
                    If Itm.Text.ToUpper = theValue.ToUpper Then
                        If selectIt Then Itm.Selected = True
                        Return True
                    End If
                End If
            Next

            If addIt Then
                Dim theItem As ListViewItem = theList.Items.Add(theValue)
                If theItem Is Nothing = False Then
                    If selectIt Then theItem.Selected = True
                    theResult = True
                End If
            End If

        Catch ex As Exception
            AddError("LstV- searching Item value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Returns the first row whose main text equals theValue ignoring case, or Nothing; same match
    ''' rule as IsExistItemString but with no exclusion, selection or adding.
    ''' </summary>
    Public Function GetExistItemString(ByVal theList As ListView, ByVal theValue As String) As ListViewItem
        Dim theResult As ListViewItem = Nothing

        Try 'required

            If theList Is Nothing Or Len(theValue) <= 0 Then Exit Try

            For Each Itm As ListViewItem In theList.Items
                If Len(Itm.Text) > 0 Then
                    If Itm.Text.ToUpper = theValue.ToUpper Then
                        theResult = Itm
                        Exit Try
                    End If
                End If
            Next

        Catch ex As Exception
            AddError("LstV- getting Item value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Asks for one value and appends it as a trimmed, selected, scrolled-into-view row, unless it
    ''' is blank or already present as a row text (case-insensitive). The selection is cleared
    ''' first, even when nothing is added.
    ''' </summary>
    Public Function AddItemListView(ByRef theList As ListView, Optional ByVal theTitle As String = "", Optional ByVal defaultValue As String = "") As Boolean
        Dim theResult As Boolean = False

        Try 'required

            If theList Is Nothing Then Exit Try

            theList.SelectedItems.Clear()

            Dim theValue As String = DialogText(Nothing, theTitle, defaultValue, False, Nothing, True, False, False)

            If Len(Trim(theValue)) > 0 AndAlso IsExistItemString(theList, theValue) = False Then
                Dim Itm As ListViewItem = theList.Items.Add(Trim(theValue))
                Itm.Selected = True
                Itm.EnsureVisible()
                theResult = True
            End If

        Catch ex As Exception
            AddError("LstV- adding Item value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Asks for two values with DialogTextTextResult, which hands the entries back through
    ''' theValue1 and theValue2, and adds a row with the trimmed first value as its text and the
    ''' second, untrimmed, as its first subitem. A cancelled dialog or a first value already present
    ''' as a row text adds nothing.
    ''' </summary>
    Public Function Add2ItemsListView(ByRef theList As ListView, Optional ByVal theTitle As String = "", Optional ByVal defaultValue1 As String = "", Optional ByVal defaultValue2 As String = "", Optional ByVal labelInfo1 As String = Nothing, Optional ByVal labelInfo2 As String = Nothing, Optional ByVal acceptOnlyFirstValue As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Try 'required

            If theList Is Nothing Then Exit Try

            theList.SelectedItems.Clear()

            Dim theValue1 As String = defaultValue1
            Dim theValue2 As String = defaultValue2
            If DialogTextTextResult(theValue1, theValue2, Nothing, Nothing, theTitle, Nothing, Nothing, labelInfo1, labelInfo2, acceptOnlyFirstValue, False) = False Then Exit Try
            If IsExistItemString(theList, theValue1) Then Exit Try

            Dim Itm As ListViewItem = theList.Items.Add(Trim(theValue1))
            Itm.Selected = True
            Itm.SubItems.Add(theValue2)
            Itm.EnsureVisible()
            theResult = True

        Catch ex As Exception
            AddError("LstV- adding Item and SubItem value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Renames the first selected row to the trimmed value from the prompt. The duplicate test does
    ''' not exclude the row itself, so re-entering its current text, even in a different letter
    ''' case, is refused and the function returns False.
    ''' </summary>
    Public Function ChangeItemListView(ByRef theList As ListView, Optional ByVal theTitle As String = "") As Boolean
        Dim theResult As Boolean = False

        Try 'required

            If theList Is Nothing Then Exit Try

            ' change item
            If theList.SelectedItems.Count > 0 Then
                Dim theValue As String = DialogText(GetMessage(3, Nothing), theTitle, theList.SelectedItems(0).Text, False, Nothing, True, False, False)

                If Len(Trim(theValue)) > 0 AndAlso IsExistItemString(theList, theValue) = False Then
                    theList.SelectedItems(0).Text = Trim(theValue)
                    theResult = True
                End If

            End If

        Catch ex As Exception
            AddError("LstV- changing default Item value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Edits the text and first subitem of the first selected row together. A missing first subitem
    ''' is added empty so SubItems(1) can be read and written. With checkExistValue, a first value
    ''' matching another row's text (the edited row is excluded by its index) is logged and nothing
    ''' changes; otherwise both values are stored trimmed.
    ''' </summary>
    Public Function Change2ItemsListView(ByRef theList As ListView, Optional ByVal theTitle As String = "", Optional ByVal labelInfo1 As String = Nothing, Optional ByVal labelInfo2 As String = Nothing, Optional ByVal acceptOnlyFirstValue As Boolean = True, Optional ByVal checkExistValue As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Try 'required

            If theList Is Nothing Then Exit Try

            ' change item
            If theList.SelectedItems.Count > 0 Then
                Dim theValue1 As String = theList.SelectedItems(0).Text
                If theList.SelectedItems(0).SubItems.Count <= 1 Then
                    theList.SelectedItems(0).SubItems.Add("")
                End If
                Dim theValue2 As String = theList.SelectedItems(0).SubItems(1).Text
                If DialogTextTextResult(theValue1, theValue2, Nothing, Nothing, theTitle, Nothing, Nothing, labelInfo1, labelInfo2, acceptOnlyFirstValue, False) = False Then Exit Try

                If checkExistValue Then
                    If IsExistItemString(theList, theValue1, theList.SelectedItems(0).Index) = True Then
                        Call WriteTheLog("Item already exists with identical Text: " & theValue1, LogEventManagement.TypeOfLog.LogDefault, False, False)
                        Exit Try
                    End If
                End If

                theList.SelectedItems(0).Text = Trim(theValue1)
                theList.SelectedItems(0).SubItems(1).Text = Trim(theValue2)

                theResult = True

            End If

        Catch ex As Exception
            AddError("LstV- changing selected Item and SubItem value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' After a confirmation naming the first selected row, removes either that row or, with
    ''' deleteAllSelected, each selected row, then clears the selection. A declined confirmation or
    ''' an empty selection returns False.
    ''' </summary>
    Public Function DeleteItemListView(ByRef theList As ListView, Optional ByVal theTitle As String = "", Optional ByVal deleteAllSelected As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try 'required

            If theList Is Nothing Then Exit Try

            ' remove item
            If theList.SelectedItems.Count > 0 Then
                If DialogTrueFalse(GetMessage(17, Nothing) & vbNewLine & vbNewLine & vbTab & theList.SelectedItems(0).Text, theTitle) = True Then
                    If deleteAllSelected = False Then
                        theList.Items.Remove(theList.SelectedItems(0))
                    Else
                        For Each selitem As ListViewItem In theList.SelectedItems
                            theList.Items.Remove(selitem)
                        Next
                    End If
                    theList.SelectedItems.Clear()
                    theResult = True
                End If
            End If

        Catch ex As Exception
            AddError("LstV- deleting selected Item value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' After a confirmation that quotes the first row followed by "...", removes every row while
    ''' columns and groups stay. An empty list returns False without asking.
    ''' </summary>
    Public Function ClearItemsListView(ByRef theList As ListView, Optional ByVal theTitle As String = "") As Boolean
        Dim theResult As Boolean = False

        Try 'required

            If theList Is Nothing Then Exit Try

            ' remove items
            If theList.Items.Count <= 0 Then Exit Try
            If DialogTrueFalse(GetMessage(12, Nothing) & vbNewLine & vbNewLine & vbTab & theList.Items(0).Text & "...", theTitle) = True Then
                theList.Items.Clear()
                theResult = True
            End If

        Catch ex As Exception
            AddError("LstV- deleting all Items value operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Builds rows from the children of theNode: each child whose ImageKey is icoMain becomes a row
    ''' whose text starts as the child's Tag, padded with empty subitems up to the column count. Its
    ''' own children with ImageKey icoItem and a Tag fill single cells, chosen by the number after
    ''' the first '_' in their Text; children with other image keys at either level are ignored.
    ''' </summary>
    Public Function SetLVitemsFromTVnode(ByVal theList As ListView, ByRef theNode As TreeNode, ByVal icoMain As String, ByVal icoItem As String, Optional ByVal deleteBeforeAdding As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Try
            If theList Is Nothing Or theNode Is Nothing Then Exit Try

            If deleteBeforeAdding Then
                theList.Items.Clear()
            End If

            For Each childBranchItem As TreeNode In theNode.Nodes
                If childBranchItem.ImageKey = icoMain Then

                    Dim theItem As ListViewItem = theList.Items.Add("")

                    If theItem Is Nothing = False Then
                        If childBranchItem.Tag Is Nothing = False Then theItem.Text = childBranchItem.Tag.ToString
                        For p As Integer = 1 To theItem.ListView.Columns.Count - 1
                            theItem.SubItems.Add("")
                        Next
                        For Each subBranchItem As TreeNode In childBranchItem.Nodes
                            If subBranchItem.ImageKey = icoItem Then
                                If subBranchItem.Tag Is Nothing = False Then
                                    ' Example: a child with Text "SubItem_2" and Tag "x" sets
                                    ' SubItems(2).Text to "x"; number 0 sets the row text, and
                                    ' numbers at or beyond the subitem count are dropped. A Text
                                    ' with no '_' or a non-numeric part throws, and the function
                                    ' returns False with the rows built so far left in the list.
                                    Dim tempNo As Integer = CInt(Split(subBranchItem.Text, "_")(1))
                                    Select Case tempNo
                                        Case 0
                                            theItem.Text = subBranchItem.Tag.ToString
                                        Case Is < theItem.SubItems.Count
                                            theItem.SubItems(tempNo).Text = subBranchItem.Tag.ToString
                                    End Select
                                End If
                            End If
                        Next
                    End If

                End If
            Next

            theResult = True

        Catch ex As Exception
            AddError("LstV- setting List from Node operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Writes rows under theNode, optionally removing its children first. Each row becomes a child
    ''' made by AddTreeNode from "Item_" plus the row index, icoMain and the row text, and each
    ''' subitem from index 1 a grandchild from "SubItem_" plus its index, icoItem and its text; that
    ''' "_" plus number pattern is what SetLVitemsFromTVnode parses. An empty list returns True once
    ''' the old children are gone.
    ''' </summary>
    Public Function PushLVitemsToTVnode(ByVal theList As ListView, ByRef theNode As TreeNode, ByVal icoMain As String, ByVal icoItem As String, Optional ByVal deleteBeforeAdding As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Try
            If theList Is Nothing Or theNode Is Nothing Then Exit Try

            If deleteBeforeAdding Then
                DeleteChildrenTreeNode(theNode)
            End If

            ' get values
            If theList.Items.Count <= 0 Then
                theResult = True
                Exit Try
            End If

            Dim theMainBranch As TreeNode = Nothing

            For Each itm As ListViewItem In theList.Items
                theMainBranch = AddTreeNode("Item_" & itm.Index.ToString, theNode, icoMain, icoMain, itm.Text)
                If theMainBranch Is Nothing Then
                    ' A row that cannot be added stops the loop with False; nodes for earlier rows
                    ' remain.
                    AddError("LstV- adding Item to Node operation failed." & "|" & itm.Text, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Try
                Else
                    For p As Integer = 1 To itm.SubItems.Count - 1
                        AddTreeNode("SubItem_" & p.ToString, theMainBranch, icoItem, icoItem, itm.SubItems(p).Text)
                    Next
                End If
            Next

            theResult = True

        Catch ex As Exception
            AddError("LstV- pushing List to Node operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Asks for a CSV file and loads it into theList through LVimport, always clearing the list
    ''' first. A cancelled dialog gives an empty path, which LVimport logs and answers with False.
    ''' existHeader defaults to False here, while LVimport's own default is True.
    ''' </summary>
    Public Function LVimportFromCSV(ByVal theList As ListView, Optional ByVal theFileLabel As String = "Import", Optional ByVal separatorValue As String = ";", Optional ByVal existHeader As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            theResult = LVimport(theList, DialogFileOpen(LanguageMgnt.currentLanguage.GetMessage(23, Nothing, False), "csv", theFileLabel & ".csv", LanguageMgnt.currentLanguage.GetMessage(10, Nothing, False), Nothing, False, False, True, True), separatorValue, existHeader, True)

        Catch ex As Exception
            AddError("LstV- importing from file operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Reads a separated text file line by line into theList. There is no quoting: every occurrence
    ''' of theSeparator splits a field. The reader is closed in Finally, which also closes the
    ''' underlying file stream, on success and on failure.
    ''' </summary>
    Private Function LVimport(ByRef theList As ListView, ByVal theFile As String, Optional ByVal theSeparator As String = ";", Optional ByVal existHeader As Boolean = True, Optional ByVal clearBefore As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Dim reader As StreamReader = Nothing

        Try
            If theList Is Nothing Or Len(theFile) <= 0 Then
                Call WriteTheLog("Unknow to import data to list: " & theFile, "ListImport", False, False, EventLogEntryType.Information, False)
                Exit Try
            End If
            If Len(theSeparator) <= 0 Then
                Call WriteTheLog("Unknow to import data list without separator: " & theFile, "ListImport", False, False, EventLogEntryType.Information, False)
                Exit Try
            End If
            If File.Exists(theFile) = False Then
                Call WriteTheLog("Unable to import data list without existing file: " & theFile, "ListImport", False, False, EventLogEntryType.Information, False)
                Exit Try
            End If

            Dim line As String = Nothing
            Dim lineFields() As String
            Dim thisStream As Stream = File.OpenRead(theFile)
            reader = New StreamReader(thisStream, System.Text.Encoding.Default)
            reader.BaseStream.Seek(0, SeekOrigin.Begin)

            If clearBefore And theList.Items.Count > 0 Then theList.Items.Clear()

            ' With existHeader the first line names the columns: when the list has none, one
            ' column per field is created as "item #1", "item #2" and so on, and the field texts
            ' replace the headers only when the field count equals the column count. Either way
            ' the first line is never loaded as a row.
            If existHeader = False Then GoTo nextRL

            line = reader.ReadLine
            lineFields = Split(line, theSeparator)
            ' create columns
            If theList.Columns.Count = 0 And lineFields.Length > 0 Then
                For q As Integer = 1 To lineFields.Length
                    theList.Columns.Add("item #" & q)
                Next
            End If
            ' set columns
            If lineFields.Length <> theList.Columns.Count Then GoTo nextRL
            Dim p As Integer = 0
            For Each headr As ColumnHeader In theList.Columns
                headr.Text = lineFields(p)
                p += 1
            Next

nextRL:
            'read line by line
            While reader.Peek > -1
                line = reader.ReadLine

                ' A data line that does not contain the separator is skipped, so one-field lines
                ' never become rows.
                If line.Contains(theSeparator) = False Then GoTo nextR0

                lineFields = Split(line, theSeparator)
                ' create columns
                If theList.Columns.Count = 0 And lineFields.Length > 0 Then
                    For q As Integer = 1 To lineFields.Length
                        theList.Columns.Add("item #" & q)
                    Next
                End If
                ' set columns
                If lineFields.Length > theList.Columns.Count Then
                    Array.Resize(lineFields, theList.Columns.Count)
                End If
                If lineFields.Length <> theList.Columns.Count Then GoTo nextR0
                Dim theItem As ListViewItem = theList.Items.Add(lineFields(0))
                If lineFields.Length > 1 Then
                    For q As Integer = 1 To lineFields.Length - 1
                        theItem.SubItems.Add(lineFields(q))
                    Next
                End If

nextR0:
            End While

            theResult = True

            Exit Try

        Catch ex As Exception
            AddError("LstV- import file operation failed: " & ex.Message & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If reader Is Nothing = False Then
                reader.Close()
                reader = Nothing
            End If
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Asks for a target file and writes theList to it through LVexport; a cancelled dialog gives
    ''' an empty path, which LVexport logs and answers with False.
    ''' </summary>
    Public Function LVexportToCSV(ByVal theList As ListView, Optional ByVal theFileLabel As String = "Export", Optional ByVal separatorValue As String = ";", Optional ByVal existHeader As Boolean = False, Optional exportGroupName As Boolean = False, Optional addDoubleQuote As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            theResult = LVexport(theList, DialogFileSave(LanguageMgnt.currentLanguage.GetMessage(23, Nothing, False), "csv", theFileLabel & ".csv", LanguageMgnt.currentLanguage.GetMessage(5, Nothing, False), Nothing, True), separatorValue, existHeader, exportGroupName, addDoubleQuote)

        Catch ex As Exception
            AddError("LstV- exporting LV data to file operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Builds the whole file in a StringBuilder and writes it in one call with Encoding.Default,
    ''' replacing any existing file. BusyMgnt.Busy is set at the start and NotBusy runs in Finally,
    ''' so the busy state is released on every path. With addDoubleQuote values are wrapped in
    ''' quotes, but quotes or separators inside a value are written as they are.
    ''' </summary>
    Private Function LVexport(ByVal theList As ListView, ByVal theFile As String, Optional ByVal separatorValue As String = ";", Optional ByVal exportHeader As Boolean = False, Optional exportGroupName As Boolean = False, Optional addDoubleQuote As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Dim sb As New StringBuilder

        Try

            BusyMgnt.Busy(Nothing, False, False)

            If theList Is Nothing Or Len(theFile) <= 0 Then
                Call WriteTheLog("Unknow to export data List: " & theFile, "LVExport", False, False, EventLogEntryType.Information, False)
                Exit Try
            End If
            If theList.Items Is Nothing Then
                Call WriteTheLog("Unknow to export empty List: " & theFile, "LVExport", False, False, EventLogEntryType.Information, False)
                Exit Try
            End If
            If Len(separatorValue) <= 0 Then
                Call WriteTheLog("Unknow to export List without separator: " & theFile, "LVExport", False, False, EventLogEntryType.Information, False)
                Exit Try
            End If

            ' header line
            Dim newLineStr As String = String.Empty
            Dim theDouble As String = If(addDoubleQuote, """", "")

            ' Each column text is followed by the separator, and the last one is removed with
            ' LastIndexOf. With no columns the line is empty, LastIndexOf returns -1 and Remove
            ' throws, so the export ends in the catch with False.
            If exportHeader Then
                For Each col As ColumnHeader In theList.Columns
                    newLineStr &= theDouble & col.Text & theDouble & separatorValue
                Next
                ' remove last separatorValue
                newLineStr = newLineStr.Remove(newLineStr.LastIndexOf(separatorValue), separatorValue.Length)
                ' write header
                sb.AppendLine(newLineStr)
            End If

            Dim LastGroupName As String = Nothing

            For Each Itm As ListViewItem In theList.Items
                If Itm.Group Is Nothing = False Then
                    newLineStr = String.Empty
                    ' With exportGroupName, a line holding the group header plus one empty field
                    ' per further subitem is written whenever the header differs from that of the
                    ' previous grouped row. Rows are taken in collection order, so a group whose
                    ' rows are not contiguous gets its header line again each time it resumes.
                    ' Example: three subitems, header G, quotes on: "G";"";"".
                    If exportGroupName And LastGroupName <> Itm.Group.Header Then
                        newLineStr = theDouble & Itm.Group.Header & theDouble
                        LastGroupName = Itm.Group.Header
                        For q As Integer = 0 To Itm.SubItems.Count - 2
                            newLineStr &= separatorValue & theDouble & theDouble
                        Next
                        sb.AppendLine(newLineStr)
                    End If
                End If
                newLineStr = String.Empty
                ' Every subitem of the row is written, so rows with different subitem counts
                ' produce lines with different field counts.
                For q As Integer = 0 To Itm.SubItems.Count - 1
                    newLineStr &= theDouble & Itm.SubItems(q).Text & theDouble & separatorValue
                Next
                ' remove last separatorValue
                newLineStr = newLineStr.Remove(newLineStr.LastIndexOf(separatorValue), separatorValue.Length)
                ' write line
                sb.AppendLine(newLineStr)
            Next

            File.WriteAllText(theFile, sb.ToString, System.Text.Encoding.Default)

            theResult = True
            Exit Try

        Catch ex As Exception
            AddError("LstV- exporting LV data operation failed: " & ex.Message & "|" & theFile, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            sb = Nothing
            BusyMgnt.NotBusy(False, False)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Replaces the list's rows and columns with one column per grid column, hidden ones included
    ''' only when copyUnvisibleColumn is set. Each column keeps the grid header text and width, and
    ''' the horizontal part of the column's default cell alignment picks Left, Center or Right;
    ''' NotSet and any other value fall back to Left.
    ''' </summary>
    Public Function DGVcolumnsToLV(ByRef theList As ListView, ByVal theGrid As DataGridView, Optional ByVal copyUnvisibleColumn As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            If theList Is Nothing Or theGrid Is Nothing Then Exit Try
            If theGrid.ColumnCount <= 0 Then Exit Try

            theList.Items.Clear()
            theList.Columns.Clear()

            For Each col As DataGridViewColumn In theGrid.Columns
                If col.Visible = False And copyUnvisibleColumn = False Then Continue For

                Dim theColumnItm As ColumnHeader = theList.Columns.Add(col.HeaderText)
                theColumnItm.Width = col.Width

                Select Case col.DefaultCellStyle.Alignment
                    Case DataGridViewContentAlignment.NotSet, DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.BottomLeft
                        theColumnItm.TextAlign = HorizontalAlignment.Left
                    Case DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.BottomCenter
                        theColumnItm.TextAlign = HorizontalAlignment.Center
                    Case DataGridViewContentAlignment.TopRight, DataGridViewContentAlignment.MiddleRight, DataGridViewContentAlignment.BottomRight
                        theColumnItm.TextAlign = HorizontalAlignment.Right
                    Case Else
                        theColumnItm.TextAlign = HorizontalAlignment.Left
                End Select
            Next

            theResult = True

        Catch ex As Exception
            AddError("LstV- building LV columns from Grid operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Appends a row built from a grid row and returns its index, or -1. Cell 0 supplies the row
    ''' text whether visible or not; later cells become subitems, hidden ones skipped unless
    ''' copyUnvisibleColumn, and a Nothing value becomes an empty string.
    ''' </summary>
    Public Function CopyDGVrowToLV(ByRef theList As ListView, ByVal theRow As DataGridViewRow, Optional ByVal copyUnvisibleColumn As Boolean = False) As Integer
        Dim theResult As Integer = -1

        Try
            If theList Is Nothing Or theRow Is Nothing Then Exit Try
            If theRow.Cells.Count <= 0 Then Exit Try

            ' The row is added before any cell is read, so a failure later in the method leaves a
            ' partly filled row in the list while the result stays -1.
            Dim theItem As ListViewItem = theList.Items.Add("")
            If theItem Is Nothing Then Exit Try

            If theRow.Cells(0).Value Is Nothing = False Then
                theItem.Text = theRow.Cells(0).Value.ToString
            End If

            For q As Integer = 1 To theRow.Cells.Count - 1
                If theRow.Cells(q).Visible = False And copyUnvisibleColumn = False Then Continue For

                ' The stop test uses the cell index q rather than the number of subitems added, so
                ' hidden cells that were skipped still count towards the column limit.
                If q > theList.Columns.Count Then Exit For
                If theRow.Cells(q).Value Is Nothing = False Then
                    theItem.SubItems.Add(theRow.Cells(q).Value.ToString)
                Else
                    theItem.SubItems.Add("")
                End If

            Next

            theResult = theItem.Index

        Catch ex As Exception
            AddError("LstV- copying DGV row to LV operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Clears the list and adds one row per non-empty string. With uniqValue each row's Name is set
    ''' to the string and Items.ContainsKey checks that Name before adding, so repeats are dropped;
    ''' without it every string is added and Name stays unset. Returns False for a Nothing list or
    ''' ListView, or after an exception.
    ''' </summary>
    Public Function SetListVfromList(ByVal LView As ListView, ByVal theList As List(Of String), Optional ByVal uniqValue As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Try
            If (LView Is Nothing) = False And (theList Is Nothing) = False Then
                LView.Items.Clear()
                For Each item As String In theList
                    If Len(item) > 0 Then
                        If uniqValue Then
                            If Not LView.Items.ContainsKey(item) Then
                                LView.Items.Add(item).Name = item
                            End If
                        Else
                            LView.Items.Add(item)
                        End If
                    End If
                Next

                theResult = True
            End If

        Catch ex As Exception
            AddError("LstV- setting listV from list operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Splits theValues with StringToList on theSep and loads the parts through SetListVfromList;
    ''' an empty or Nothing string returns False without touching the list.
    ''' </summary>
    Public Function SetListVfromString(ByVal LView As ListView, ByVal theValues As String, Optional ByVal theSep As String = ";", Optional ByVal uniqValue As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Try
            If Len(theValues) > 0 Then

                theResult = SetListVfromList(LView, StringToList(theValues, theSep, False), uniqValue)

            End If

        Catch ex As Exception
            AddError("LstV- setting listV from string operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Joins the text of zero-based subitem idItem for every row with theSep. A separator is added
    ''' only once something has been collected, so leading empty cells vanish while later ones leave
    ''' empty fields: cells "", "a", "", "b" give "a;;b". An empty list gives Nothing.
    ''' </summary>
    Public Function ListVtoString(ByVal LView As ListView, Optional ByVal theSep As String = ";", Optional ByVal idItem As Integer = 0) As String
        Dim theResult As String = Nothing

        Try
            If (LView Is Nothing) = False Then
                If LView.Items.Count > 0 Then
                    ' The bound check lets idItem equal Columns.Count; a row without that subitem
                    ' then throws, and the partly built string is returned after logging.
                    If LView.Columns.Count < idItem Or idItem < 0 Then Exit Try
                    For Each item As ListViewItem In LView.Items
                        If Len(theResult) > 0 Then
                            theResult &= theSep
                        End If
                        If Len(item.SubItems(idItem).Text) > 0 Then
                            theResult &= item.SubItems(idItem).Text
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            AddError("LstV- building String from ListView operation failed: " & idItem & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Collects the text of zero-based subitem idItem for every row, dropping empty cells unless
    ''' acceptEmptyValue. Returns Nothing, not an empty list, when the ListView is Nothing or has no
    ''' rows, so callers must test for Nothing.
    ''' </summary>
    Public Function ListVtoList(ByVal LView As ListView, Optional ByVal idItem As Integer = 0, Optional ByVal acceptEmptyValue As Boolean = False) As List(Of String)
        Dim theResult As List(Of String) = Nothing

        Try
            If (LView Is Nothing) = False Then
                If LView.Items.Count > 0 Then
                    If LView.Columns.Count < idItem Or idItem < 0 Then Exit Try
                    theResult = New List(Of String)
                    If theResult Is Nothing Then Exit Try
                    For Each item As ListViewItem In LView.Items
                        If Len(item.SubItems(idItem).Text) > 0 Or acceptEmptyValue Then theResult.Add(item.SubItems(idItem).Text)
                    Next
                End If
            End If

        Catch ex As Exception
            AddError("LstV- building List of string from ListView operation failed: " & idItem & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' True as soon as any row is checked; it walks Items rather than CheckedItems and gives False
    ''' for a Nothing or empty list.
    ''' </summary>
    Public Function IsCheckedAtLeast(ByVal LView As ListView) As Boolean
        Dim theResult As Boolean = False

        Try
            If (LView Is Nothing) = False Then
                If LView.Items.Count > 0 Then
                    For Each Itm As ListViewItem In LView.Items
                        If Itm.Checked Then Return True
                    Next
                End If
            End If

        Catch ex As Exception
            AddError("LstV- checking list items checked operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Returns {row, column, 0} for a point inside the first selected row: the row is that item's
    ''' index and the column is found from Position.X. The selected row is first padded with empty
    ''' subitems up to the column count so the caller can address any column. Without a selection
    ''' SelectedItems(0) throws and the result is Nothing.
    ''' </summary>
    Public Function GetLVrowColumn(ByVal LView As ListView, ByVal Position As Point) As Integer()
        Dim theResult As Integer() = Nothing

        Try
            If LView Is Nothing Then Exit Try

            ' check sub items
            While LView.SelectedItems(0).SubItems.Count < LView.Columns.Count
                Call LView.SelectedItems(0).SubItems.Add("")
            End While
            ' get index
            Dim idx(2) As Integer
            idx(0) = LView.SelectedItems(0).Index
            idx(1) = 0

            ' Column edges are summed from x = 0 in collection order. The test is strict on both
            ' sides, so a point exactly on an edge, or past the last column, leaves column 0.
            ' Example with widths 100 and 80: X = 150 falls in column 1 (100 < 150 < 180), while X
            ' = 100 gives 0.
            Dim x As Integer
            For Each aColumn As ColumnHeader In LView.Columns
                x = 0
                For q As Integer = 0 To aColumn.Index - 1
                    ' Add up the sizes of the columns up to the one that was clicked.
                    x += LView.Columns(q).Width
                Next
                If Position.X > x And Position.X < x + aColumn.Width Then
                    idx(1) = aColumn.Index
                    Exit For
                End If
            Next
            theResult = idx

        Catch ex As Exception
            AddError("LstV- getting list row column operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult

    End Function

    ''' <summary>
    ''' Enables every ToolStripButton in theCollButtons when the list has a selection and disables
    ''' them otherwise, returning that state. An entry that is not a ToolStripButton throws in
    ''' CTypeDynamic, and the buttons after it keep their previous state.
    ''' </summary>
    Public Function EnableToolButtonFromSelectedList(ByVal theList As ListView, ByVal theCollButtons As Collection) As Boolean
        Dim theResult As Boolean = False

        Try
            If theList Is Nothing Or theCollButtons Is Nothing Then Exit Try

            If theList.SelectedItems.Count > 0 Then theResult = True

            For q As Integer = 1 To theCollButtons.Count
                CTypeDynamic(Of ToolStripButton)(theCollButtons(q)).Enabled = theResult
            Next

        Catch ex As Exception
            AddError("LstV- enabling Buttons list operation failed: " & theResult & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

#Region "Xml store"

    ''' <summary>
    ''' Snapshot of one ListViewItem: SubItems maps each subitem index to a two-element array {Text,
    ''' Tag as string}, index 0 being the item itself, and Group holds the group Name. SetFrom and
    ''' SetTo copy to and from a live item, and PushToXml and SetFromXmlNode copy to and from XML
    ''' through XmlMgnt.
    ''' </summary>
    Public Class ListViewItemStore
        Inherits ClassLogIt

        Public Property Group As String = Nothing
        Public Property SubItems As SortedList(Of Integer, String()) = Nothing

        Public Sub New(Optional ByVal traceActivity As Boolean = False)

            Try 'required

                logActivity = traceActivity
                ' InfoLabel becomes the item store's XML name and prefixes this object's error
                ' messages.
                InfoLabel = XmlListViewItem

            Catch ex As Exception
                AddError(InfoLabel & "- new object." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

        End Sub

        ''' <summary>
        ''' Joins each subitem's {Text, Tag} pair with theSeparator, one pair per line in key order.
        ''' Example: {0: "A","x"; 1: "B",""} gives "A]|[x", a newline, then "B]|[". Returns "" when
        ''' SubItems is Nothing.
        ''' </summary>
        Public Function GetItems(Optional ByVal theSeparator As String = "]|[") As String
            Dim theResult As String = ""
            Try
                If SubItems Is Nothing Then Exit Try

                For Each theKey As Integer In SubItems.Keys
                    If theResult.Length <= 0 Then
                        theResult = Join(SubItems(theKey), theSeparator)
                    Else
                        theResult &= vbNewLine & Join(SubItems(theKey), theSeparator)
                    End If
                Next

            Catch ex As Exception
                AddError(InfoLabel & "- getting items operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theResult
        End Function

        ''' <summary>
        ''' Joins only the texts, prepending each new one, so the output runs from the highest key
        ''' down: texts A, B, C at keys 0, 1, 2 give "C]|[B]|[A". With dontGetEmpty a single empty
        ''' text makes the whole result Nothing.
        ''' </summary>
        Public Function GetFormatedItems(Optional ByVal dontGetEmpty As Boolean = True, Optional ByVal theSeparator As String = "]|[") As String
            Dim theResult As String = ""
            Try 'required

                If SubItems Is Nothing Then Exit Try

                For Each theKey As Integer In SubItems.Keys
                    If dontGetEmpty Then
                        If Len(SubItems(theKey)(0)) <= 0 Then
                            theResult = Nothing
                            Exit Try
                        End If
                    End If
                    If theResult.Length <= 0 Then
                        theResult = SubItems(theKey)(0)
                    Else
                        theResult = SubItems(theKey)(0) & theSeparator & theResult
                    End If
                Next

            Catch ex As Exception
                AddError(InfoLabel & "- getting formated items operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theResult
        End Function

        ''' <summary>
        ''' Replaces SubItems with {Text, Tag} pairs for every subitem of theItem and records its
        ''' group Name, or Nothing when ungrouped. Subitems with no Tag get "" written into their
        ''' Tag on the source item itself so ToString can be called, so reading a row also changes
        ''' it.
        ''' </summary>
        Public Function SetFrom(theItem As ListViewItem) As Boolean
            Dim theResult As Boolean = False

            Try
                If theItem Is Nothing Then Exit Try

                If SubItems Is Nothing Then
                    SubItems = New SortedList(Of Integer, String())
                End If
                If SubItems Is Nothing = False Then
                    SubItems.Clear()
                    If theItem.SubItems Is Nothing = False Then
                        If theItem.SubItems.Count > 0 Then
                            For i As Integer = 0 To theItem.SubItems.Count - 1
                                If theItem.SubItems(i).Tag Is Nothing Then
                                    theItem.SubItems(i).Tag = ""
                                End If
                                ' Keys run from 0 to Count - 1 without gaps; SetTo looks SubItems
                                ' up by exactly those keys.
                                SubItems.Add(i, {theItem.SubItems(i).Text, theItem.SubItems(i).Tag.ToString})
                            Next
                        End If
                    End If
                    Group = Nothing
                    If theItem.Group Is Nothing = False Then
                        Group = theItem.Group.Name
                    End If
                    theResult = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- setting from item operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theResult
        End Function

        ''' <summary>
        ''' Writes the snapshot into theItem, which must already belong to a ListView because groups
        ''' are found through theItem.ListView. A missing group is created with only its Name, so
        ''' its header is empty; ListViewStore.SetTo adds the stored groups first so the named one
        ''' is normally found.
        ''' </summary>
        Public Function SetTo(ByRef theItem As ListViewItem) As Boolean
            Dim theResult As Boolean = False

            Try
                If SubItems Is Nothing Then Exit Try
                If theItem Is Nothing Then Exit Try

                If Len(Group) > 0 Then
                    ' get or add group
                    Dim theGroup As ListViewGroup = Nothing
                    For Each theGrp As ListViewGroup In theItem.ListView.Groups
                        If theGrp.Name = Group Then
                            theGroup = theGrp
                            Exit For
                        End If
                    Next
                    If theGroup Is Nothing Then
                        theGroup = New ListViewGroup
                        theGroup.Name = Group
                        theItem.ListView.Groups.Add(theGroup)
                    End If
                    theItem.Group = theGroup
                End If

                ' clear subitems
                If theItem.SubItems Is Nothing = False Then
                    theItem.SubItems.Clear()
                End If
                ' set main item and subitems
                If SubItems.Count > 0 Then
                    For q As Integer = 0 To SubItems.Count - 1
                        If q = 0 Then
                            theItem.SubItems(q).Text = SubItems(q)(0)
                            theItem.SubItems(q).Tag = SubItems(q)(1)
                        Else
                            Dim theSubItem As ListViewItem.ListViewSubItem = theItem.SubItems.Add(SubItems.Item(q)(0))
                            If theSubItem Is Nothing = False Then theSubItem.Tag = SubItems.Item(q)(1)
                        End If
                    Next
                End If

                theResult = True

            Catch ex As Exception
                AddError(InfoLabel & "- setting to item operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theResult
        End Function

        ''' <summary>
        ''' Adds an element named theSubPath under theMain and stores in it the id attribute, the
        ''' group Name as Label when there is one, and the subitem pairs through XmlPushSortedList
        ''' with the "Custom" label. theFullPath is extended with theSubPath before the pairs are
        ''' pushed, so they are addressed under the new element. ListViewStore.PushToXml calls this
        ''' with "Item" for each row.
        ''' </summary>
        Public Function PushToXml(ByRef theXml As XmlMgnt, ByRef theMain As XmlNode, ByVal mainPath As String, Optional ByVal theSubPath As String = XmlListViewItemList) As Boolean
            Dim theResult As Boolean = False

            Try 'required

                If theXml Is Nothing Or theMain Is Nothing Then Exit Try

                Dim theFullPath As String = mainPath
                Dim xmlNode0 As XmlNode = theXml.CreateNode(theFullPath, theSubPath, Nothing, Nothing)
                If xmlNode0 Is Nothing Then
                    AddError(InfoLabel & "- unable to add LSV item node." & "|" & theFullPath & "/" & theSubPath, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Try
                End If
                theFullPath &= "/" & theSubPath
                If theMain.AppendChild(xmlNode0) Is Nothing Then
                    logIt("Unable to add Item sub node: " & theFullPath, False, False, EventLogEntryType.Information)
                    Exit Try
                End If
                theXml.SetAttribute(xmlNode0, theXml.CreateAttribute("id", Id.ToString))
                If Len(Group) > 0 Then
                    theXml.SetAttribute(xmlNode0, theXml.CreateAttribute("Label", Group))
                End If
                theResult = theXml.XmlPushSortedList(xmlNode0, theFullPath, SubItems, "Custom")

            Catch ex As Exception
                AddError(InfoLabel & "- data pushing to Xml failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theResult
        End Function

        ''' <summary>
        ''' Reverse of PushToXml: reads back the id and Label attributes, Label becoming Group, and
        ''' lets XmlSetSortedList fill SubItems from the element.
        ''' </summary>
        Public Function SetFromXmlNode(ByRef theXml As XmlMgnt, theNode As XmlNode) As Boolean
            Dim theResult As Boolean = False

            Try 'required

                If theXml Is Nothing = False And theNode Is Nothing Then Exit Try

                Dim theAttr As XmlAttribute

                theAttr = CType(theNode.Attributes.GetNamedItem("id"), XmlAttribute)
                ' A non-numeric id makes CLng throw, ending the load with False before the
                ' subitems are read.
                If theAttr Is Nothing = False Then Id = CLng(theAttr.InnerText)

                ' set group
                theAttr = CType(theNode.Attributes.GetNamedItem("Label"), XmlAttribute)
                If theAttr Is Nothing = False Then Group = theAttr.InnerText

                theResult = theXml.XmlSetSortedList(theNode, SubItems)

            Catch ex As Exception
                AddError(InfoLabel & "- setting item from Xml Node failed" & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theResult
        End Function

    End Class

    ''' <summary>
    ''' Snapshot of a whole ListView: Columns maps each column Name to "Text]|[Width", Groups maps
    ''' group Name to Header, Items maps row positions to ListViewItemStore objects, and Tag keeps
    ''' the list's Tag as text. SetFrom and SetTo move data between the snapshot and a control,
    ''' while PushToXml, SetFromXml and SetFromXmlNode move it to and from an XML document.
    ''' equalContentThan travels through XML as the "key" attribute.
    ''' </summary>
    Public Class ListViewStore
        Inherits ClassLogIt

        Public Property Label As String = Nothing
        Public Property Tag As String = Nothing
        Public Property Columns As Dictionary(Of String, String) = Nothing
        Public Property Groups As Dictionary(Of String, String) = Nothing
        Public Property Items As SortedList(Of Integer, ListViewItemStore) = Nothing
        Public Property equalContentThan As String = Nothing

        Public Sub New(Optional ByVal traceActivity As Boolean = False)

            Try 'required
                logActivity = traceActivity
                InfoLabel = XmlListView
            Catch ex As Exception
                AddError(InfoLabel & "- new object." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

        End Sub

        ''' <summary>
        ''' Builds the snapshot straight from theListV through SetFrom; a failure there is logged by
        ''' SetFrom and leaves a partly filled object.
        ''' </summary>
        Public Sub New(ByVal theListV As ListView, Optional ByVal theLabel As String = Nothing, Optional ByVal traceActivity As Boolean = False)

            Try 'required
                Me.Label = theLabel
                logActivity = traceActivity
                InfoLabel = XmlListView
                Call SetFrom(theListV)
            Catch ex As Exception
                AddError(InfoLabel & "- new object from ListView." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

        End Sub

        Public Function SetFrom(ByVal theListV As ListView) As Boolean
            Dim theResult As Boolean = False

            Try

                If theListV Is Nothing Then Exit Try

                If theListV.Tag Is Nothing = False Then
                    Tag = theListV.Tag.ToString
                End If

                If Columns Is Nothing Then
                    Columns = New Dictionary(Of String, String)
                End If
                ' Columns and Groups are only cleared and refilled when the source has some, so a
                ' snapshot reused on a list without columns or groups keeps its earlier entries.
                ' Dictionary.Add throws on a repeated key, so two columns or two groups with the
                ' same Name end SetFrom with False.
                If theListV.Columns Is Nothing = False AndAlso theListV.Columns.Count > 0 AndAlso Columns Is Nothing = False Then
                    Columns.Clear()
                    For q As Integer = 0 To theListV.Columns.Count - 1
                        Columns.Add(theListV.Columns(q).Name, theListV.Columns(q).Text & "]|[" & theListV.Columns(q).Width)
                    Next
                End If

                If Groups Is Nothing Then
                    Groups = New Dictionary(Of String, String)
                End If
                If theListV.Groups Is Nothing = False AndAlso theListV.Groups.Count > 0 AndAlso Groups Is Nothing = False Then
                    Groups.Clear()
                    For q As Integer = 0 To theListV.Groups.Count - 1
                        Groups.Add(theListV.Groups(q).Name, theListV.Groups(q).Header)
                    Next
                End If

                ' Items, by contrast, are always cleared; each row is keyed by its position, and a
                ' row whose ListViewItemStore.SetFrom fails is left out, leaving a gap in the
                ' keys.
                If Items Is Nothing Then
                    Items = New SortedList(Of Integer, ListViewItemStore)
                End If
                Items.Clear()
                If Items Is Nothing = False AndAlso theListV.Items Is Nothing = False AndAlso theListV.Items.Count > 0 Then
                    For q As Integer = 0 To theListV.Items.Count - 1
                        Dim LIst0 As New ListViewItemStore(False)
                        If LIst0 Is Nothing = False Then
                            If LIst0.SetFrom(theListV.Items(q)) Then
                                Items.Add(q, LIst0)
                            End If
                        End If
                    Next
                End If

                theResult = True

            Catch ex As Exception
                AddError(InfoLabel & "- setting from ListView failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theResult
        End Function

        ''' <summary>
        ''' Clears theListV entirely with InititializeLV, then restores Tag, columns, groups and
        ''' finally rows, each row being a new empty item filled by ListViewItemStore.SetTo. Groups
        ''' go in before rows so that each row finds its group by Name instead of creating a
        ''' header-less one.
        ''' </summary>
        Public Function SetTo(ByRef theListV As ListView) As Boolean
            Dim theResult As Boolean = False

            Try

                If theListV Is Nothing Then Exit Try

                ' delete items
                InititializeLV(theListV)
                theListV.Tag = Tag

                ' column
                If Columns Is Nothing = False AndAlso Columns.Count > 0 Then
                    For Each keyVal As String In Columns.Keys
                        If Columns(keyVal) Is Nothing = False Then
                            ' Example: "Name]|[120" makes a column with text Name and width 120. A
                            ' value without the separator keeps the default width, and a
                            ' non-numeric width makes CInt throw, ending the restore with False.
                            Dim theH0() As String = Split(Columns(keyVal), "]|[")
                            Dim ColH0 As ColumnHeader = theListV.Columns.Add(theH0(0))
                            If ColH0 Is Nothing = False Then
                                ColH0.Name = keyVal
                                If theH0.Length > 1 Then ColH0.Width = CInt(theH0(1))
                            End If
                        End If
                    Next
                End If

                If Groups Is Nothing = False AndAlso Groups.Count > 0 Then
                    For Each keyVal As String In Groups.Keys
                        If Groups(keyVal) Is Nothing = False Then
                            Dim newGroup As New ListViewGroup
                            If newGroup Is Nothing = False Then
                                newGroup.Name = keyVal
                                newGroup.Header = Groups(keyVal)
                                theListV.Groups.Add(newGroup)
                            End If
                        End If
                    Next
                End If

                ' items
                If Items Is Nothing = False AndAlso Items.Count > 0 Then
                    For Each theKey As Integer In Items.Keys
                        If Items(theKey) Is Nothing = False Then
                            Dim theItem As ListViewItemStore = Items(theKey)
                            If theItem.SetTo(theListV.Items.Add("")) = False Then
                                logIt("Unable to add SubItem to ListView: " & theKey, False, False, EventLogEntryType.Information)
                            End If
                        End If
                    Next
                End If

                theResult = True

            Catch ex As Exception
                AddError(InfoLabel & "- setting to ListView operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theResult
        End Function

        ''' <summary>
        ''' Writes the snapshot as a theLSVroot element under theMain with id, Label, tag and key
        ''' attributes (the last three only when non-empty), the Columns and Groups dictionaries,
        ''' and an Items element whose value attribute is the row count, holding one "Item" element
        ''' per row. A snapshot with no rows writes nothing and returns False.
        ''' </summary>
        Public Function PushToXml(theXml As XmlMgnt, ByRef theMain As XmlNode, mainPath As String, Optional ByVal theLSVroot As String = XmlListViewList) As Boolean
            Dim theResult As Boolean = False

            Try 'required

                If theXml Is Nothing Or theMain Is Nothing Then Exit Try
                If Items Is Nothing = False AndAlso Items.Count > 0 Then
                    Dim theFullPath As String = mainPath
                    Dim xmlNode0 As XmlNode = theXml.CreateNode(theFullPath, theLSVroot, Nothing, Nothing)
                    If xmlNode0 Is Nothing Then
                        AddError(InfoLabel & "- unable to add LSV node." & "|" & theFullPath & "/" & theLSVroot, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        Exit Try
                    End If
                    theFullPath &= "/" & theLSVroot
                    If theMain.AppendChild(xmlNode0) Is Nothing Then
                        logIt("Unable to add LSV sub node: " & theFullPath, False, False, EventLogEntryType.Information)
                        Exit Try
                    End If
                    theXml.SetAttribute(xmlNode0, theXml.CreateAttribute("id", Id.ToString))
                    If Len(Label) > 0 Then
                        theXml.SetAttribute(xmlNode0, theXml.CreateAttribute("Label", Label))
                    End If
                    If Len(Tag) > 0 Then
                        theXml.SetAttribute(xmlNode0, theXml.CreateAttribute("tag", Tag))
                    End If
                    If Len(equalContentThan) > 0 Then
                        theXml.SetAttribute(xmlNode0, theXml.CreateAttribute("key", equalContentThan))
                    End If

                    ' A failed dictionary push is only logged; the rows are still written and the
                    ' result can still be True.
                    If theXml.XmlPushDictionaryList(xmlNode0, theFullPath, Columns, "Columns") = False Then
                        logIt("Unable to push Xml data. Columns list is empty? " & theFullPath, False, False, EventLogEntryType.Information)
                    End If
                    If theXml.XmlPushDictionaryList(xmlNode0, theFullPath, Groups, "Groups") = False Then
                        logIt("Unable to push Xml data. Groups list is empty? " & theFullPath, False, False, EventLogEntryType.Information)
                    End If

                    Dim xmlNode1 As XmlNode = theXml.CreateNode(theFullPath, "Items", Nothing, Nothing)
                    If xmlNode1 Is Nothing Then
                        AddError(InfoLabel & "- unable to add LSV items." & "|" & theFullPath & "/Items", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        Exit Try
                    End If
                    If xmlNode0.AppendChild(xmlNode1) Is Nothing Then
                        logIt("Unable to add sub node: " & theFullPath & "/Items", False, False, EventLogEntryType.Information)
                    Else
                        theXml.SetAttribute(xmlNode1, theXml.CreateAttribute("value", Items.Keys.Count.ToString))
                        For Each theItemKey As Integer In Items.Keys
                            Items(theItemKey).PushToXml(theXml, xmlNode1, theFullPath & "/Items", "Item")
                        Next
                    End If
                    theResult = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- pushing data to Xml content failed: " & theLSVroot & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theResult
        End Function

        ''' <summary>
        ''' Loads the store whose id attribute equals idLSV, found with FindElement among
        ''' XmlListViewList elements under theRoot, once isPathExist has reported both theRoot and
        ''' theRoot/XmlListViewList. idLSV must be above zero. A setId above zero replaces the
        ''' loaded Id afterwards, so the loaded content carries setId rather than the stored id.
        ''' </summary>
        Public Function SetFromXml(ByRef theXml As XmlMgnt, idLSV As ULong, Optional ByVal theRoot As String = XmlListViewList, Optional ByVal setId As Long = 0) As Boolean
            Dim theResult As Boolean = False

            Try 'required

                If theXml Is Nothing Then Exit Try
                If idLSV <= 0 Then Exit Try

                If theXml.isPathExist(theRoot, True, Nothing, -1) >= 0 Then
                    logIt("Xml node exist: " & theRoot, False, False, EventLogEntryType.Information)
                    If theXml.isPathExist(theRoot & "/" & XmlListViewList, False, Nothing, -1) > 0 Then
                        logIt("Xml node exist: " & theRoot & "/" & XmlListViewList, False, False, EventLogEntryType.Information)
                        If SetFromXmlNode(theXml, theXml.FindElement(theRoot, XmlListViewList, "id", idLSV.ToString)) Then
                            logIt("Xml Bill node is found and setted: " & idLSV.ToString, False, False, EventLogEntryType.Information)
                            If setId > 0 Then
                                logIt("Set Id to another: [" & Id & "][" & setId & "]", False, False, EventLogEntryType.Information)
                                Id = setId
                            End If
                            theResult = True
                        End If
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- LSV data setting from Id failed: " & idLSV & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theResult
        End Function

        ''' <summary>
        ''' Reads the id, Label, tag and key attributes, refills Columns and Groups from their child
        ''' elements through XmlSetDictionaryList, and rebuilds Items from every child of the Items
        ''' element.
        ''' </summary>
        Public Function SetFromXmlNode(ByVal theXml As XmlMgnt, theNode As XmlNode) As Boolean
            Dim theResult As Boolean = False

            Try 'required

                If theNode Is Nothing Then Exit Try

                Dim theAttr As XmlAttribute

                theAttr = CType(theNode.Attributes.GetNamedItem("id"), XmlAttribute)
                If theAttr Is Nothing = False Then Id = CLng(theAttr.InnerText)

                theAttr = CType(theNode.Attributes.GetNamedItem("Label"), XmlAttribute)
                If theAttr Is Nothing = False Then Label = theAttr.InnerText

                ' set tag
                theAttr = CType(theNode.Attributes.GetNamedItem("tag"), XmlAttribute)
                If theAttr Is Nothing = False Then Tag = theAttr.InnerText

                ' set key
                theAttr = CType(theNode.Attributes.GetNamedItem("key"), XmlAttribute)
                If theAttr Is Nothing = False Then equalContentThan = theAttr.InnerText

                If theNode.SelectSingleNode("Columns") Is Nothing = False Then
                    theXml.XmlSetDictionaryList(theNode.SelectSingleNode("Columns"), Columns)
                End If
                If theNode.SelectSingleNode("Groups") Is Nothing = False Then
                    theXml.XmlSetDictionaryList(theNode.SelectSingleNode("Groups"), Groups)
                End If
                ' Rows are keyed 0, 1, 2 in document order whatever keys they had when saved, and
                ' each new ListViewItemStore takes this object's logActivity. The value attribute
                ' written by PushToXml is not read here; the row count comes from the child
                ' elements.
                If theNode.SelectSingleNode("Items") Is Nothing = False AndAlso theNode.SelectSingleNode("Items").ChildNodes Is Nothing = False Then
                    Dim np As Integer = 0
                    If Items Is Nothing Then
                        Items = New SortedList(Of Integer, ListViewItemStore)
                    End If
                    Items.Clear()
                    For Each theNd As XmlNode In theNode.SelectSingleNode("Items").ChildNodes
                        Items.Add(np, New ListViewItemStore(logActivity))
                        Items(np).SetFromXmlNode(theXml, theNd)
                        np += 1
                    Next
                End If

                theResult = True

            Catch ex As Exception
                AddError(InfoLabel & "- setting object from Xml Node failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theResult
        End Function

    End Class

#End Region

End Module
