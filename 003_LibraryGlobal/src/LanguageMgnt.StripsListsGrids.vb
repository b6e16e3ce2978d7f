' Copies display text between Windows Forms strips, list views and data grids and the dictionaries
' of a LabelControl. The Read methods write stored strings from theLabelControl.theControlList
' onto controls. The Load methods harvest control text into theControlList and theTipList, adding
' a key when it is absent and overwriting it only when forceLoading is True. Every write stamps
' theControlListChanged or theTipListChanged with Now. The strip overloads only null-check and
' pass an item collection to ReadItemsColl or LoadItemsColl, and LoadItemsColl calls back into
' LoadStripItems or LoadDropDownItems for nested menus, so submenus are walked to any depth. No
' method throws to its caller: each catches, reports through AddError and carries on.
Imports System.Diagnostics.Contracts
Imports System.Resources
Imports GoogleTranslator
Imports LibraryTool.BarCodeMgnt
Imports System.Web

Partial Public Module LanguageMgnt
    Partial Public Class Language
        Inherits ClassLogIt
        Implements IDisposable
        ''' <summary>
        ''' Hands the status strip's Items to ReadItemsColl, passing dontLoadEmptyLabel through
        ''' unchanged; a Nothing strip is silently skipped. StatusStrip derives from ToolStrip, so
        ''' VB overload resolution picks this overload over the ToolStrip one when the static type
        ''' is StatusStrip.
        ''' </summary>
        Private Sub ReadStripItems(ByRef statusItemsList As System.Windows.Forms.StatusStrip, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True)
            Try
                If Not statusItemsList Is Nothing Then ReadItemsColl(statusItemsList.Items, theLabelControl, dontLoadEmptyLabel)
            Catch ex As Exception
                AddError(InfoLabel & "- status strip reading: " & statusItemsList.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)

            End Try
        End Sub

        ''' <summary>
        ''' Generic ToolStrip reader, used when the static type is ToolStrip rather than one of the
        ''' more specific strip types handled by the other overloads.
        ''' </summary>
        Private Sub ReadStripItems(ByRef toolStripObject As System.Windows.Forms.ToolStrip, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True)
            Try
                If Not toolStripObject Is Nothing Then
                    ' A drop-down strip is read through a ToolStripDropDown conversion; if
                    ' CTypeDynamic cannot convert, the exception ends up in the Catch below and no
                    ' items are read.
                    If toolStripObject.IsDropDown Then
                        ReadItemsColl(CTypeDynamic(Of System.Windows.Forms.ToolStripDropDown)(toolStripObject).Items, theLabelControl, dontLoadEmptyLabel)
                    Else
                        ReadItemsColl(toolStripObject.Items, theLabelControl, dontLoadEmptyLabel)
                    End If

                End If
            Catch ex As Exception
                AddError(InfoLabel & "- tool strip object items reading: " & toolStripObject.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Sub

        ''' <summary>
        ''' Menu bar reader: only the top-level Items go to ReadItemsColl here, which is where any
        ''' descent into submenus has to happen.
        ''' </summary>
        Private Sub ReadStripItems(ByRef menuItemsList As System.Windows.Forms.MenuStrip, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True)
            Try
                If Not menuItemsList Is Nothing Then
                    ReadItemsColl(menuItemsList.Items, theLabelControl, dontLoadEmptyLabel)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- menu strip reading: " & menuItemsList.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' A split button keeps its children in DropDownItems, not in a strip Items collection, so
        ''' that collection is the one read.
        ''' </summary>
        Private Sub ReadStripItems(ByRef dropDownItemsList As System.Windows.Forms.ToolStripSplitButton, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True)
            Try
                If Not dropDownItemsList Is Nothing Then
                    ReadItemsColl(dropDownItemsList.DropDownItems, theLabelControl, dontLoadEmptyLabel)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- ToolStripSplitButton items reading: " & dropDownItemsList.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Menu entries with submenus are read through DropDownItems, the same way as split
        ''' buttons.
        ''' </summary>
        Private Sub ReadStripItems(ByRef dropDownItemsList As System.Windows.Forms.ToolStripMenuItem, ByVal theLabelControl As LabelControl, Optional ByVal dontLoadEmptyLabel As Boolean = True)
            Try
                If Not dropDownItemsList Is Nothing Then
                    ReadItemsColl(dropDownItemsList.DropDownItems, theLabelControl, dontLoadEmptyLabel)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- submenu items reading: " & dropDownItemsList.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Sub
        ''' <summary>
        ''' Load overloads take the control ByVal and the LabelControl ByRef. LoadItemsColl calls
        ''' this one when it meets a ToolStripSplitButton, so the button's drop-down entries get
        ''' their own keys next to the button's.
        ''' </summary>
        Private Sub LoadStripItems(ByVal dropDownItemsList As System.Windows.Forms.ToolStripSplitButton, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)
            Try
                If Not dropDownItemsList Is Nothing Then
                    LoadItemsColl(dropDownItemsList.DropDownItems, theLabelControl, forceLoading)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- subSplitMenu items loading: " & dropDownItemsList.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Sub
        ''' <summary>
        ''' Called by LoadItemsColl for each ToolStripMenuItem; because that leads back into
        ''' LoadItemsColl, this pair is what recurses through nested submenus.
        ''' </summary>
        Private Sub LoadStripItems(ByVal dropDownItemsList As System.Windows.Forms.ToolStripMenuItem, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)
            Try
                If Not dropDownItemsList Is Nothing Then
                    LoadItemsColl(dropDownItemsList.DropDownItems, theLabelControl, forceLoading)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- dropDown menu items loading: " & dropDownItemsList.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Sub

        ''' <summary>
        ''' Harvests the top-level menu bar items; deeper levels come through the recursion in
        ''' LoadItemsColl.
        ''' </summary>
        Private Sub LoadStripItems(ByVal menuItemsList As System.Windows.Forms.MenuStrip, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)
            Try
                If Not menuItemsList Is Nothing Then
                    LoadItemsColl(menuItemsList.Items, theLabelControl, forceLoading)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- menu strip loading: " & menuItemsList.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Unlike the ToolStrip reader, this loader has no IsDropDown branch and always uses
        ''' toolItemsList.Items.
        ''' </summary>
        Private Sub LoadStripItems(ByVal toolItemsList As System.Windows.Forms.ToolStrip, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)
            Try
                If Not toolItemsList Is Nothing Then
                    LoadItemsColl(toolItemsList.Items, theLabelControl, forceLoading)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- tool strip loading: " & toolItemsList.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try


        End Sub

        ''' <summary>
        ''' Status strip loader; a Nothing strip is skipped without logging.
        ''' </summary>
        Private Sub LoadStripItems(ByVal statusItemsList As System.Windows.Forms.StatusStrip, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)
            Try
                If Not statusItemsList Is Nothing Then LoadItemsColl(statusItemsList.Items, theLabelControl, forceLoading)
            Catch ex As Exception
                AddError(InfoLabel & "- status strip loading: " & statusItemsList.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Sets ListView column header text from theControlList, keyed by column Name. It gives
        ''' unnamed columns a generated name (list name &amp; "_Header" &amp; index), which changes
        ''' the column itself. This is the same name LoadHeaderList generates, so both sides agree
        ''' on the key: an unnamed third column of list "lvFiles" becomes "lvFiles_Header2".
        ''' </summary>
        Private Sub ReadHeaderList(ByRef theList As System.Windows.Forms.ListView, ByVal theLabelControl As LabelControl)
            Try
                If Not theList Is Nothing And Not theLabelControl Is Nothing Then
                    For I = 0 To theList.Columns.Count - 1
                        If theList.Columns(I).Name.Length <= 0 Then theList.Columns(I).Name = theList.Columns(I).ListView.Name & "_Header" & I
                        ' After the naming step above, the name is never empty, because the suffix
                        ' alone is non-empty.
                        If theList.Columns(I).Name.Length > 0 Then
                            ' A column with no stored entry keeps its current header text.
                            If theLabelControl.theControlList.ContainsKey(theList.Columns(I).Name) Then theList.Columns(I).Text = theLabelControl.theControlList.Item(theList.Columns(I).Name)
                        End If
                    Next
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- header list reading operation failed: " & theList.Columns.Count & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Mirror of ReadHeaderList: it gives unnamed columns the same generated name, stores the
        ''' header text under the column name if absent, and overwrites it only with forceLoading.
        ''' </summary>
        Private Sub LoadHeaderList(ByVal theList As System.Windows.Forms.ListView, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)
            Try
                If Not theList Is Nothing And Not theLabelControl Is Nothing Then
                    For I = 0 To theList.Columns.Count - 1
                        If theList.Columns(I).Name.Length <= 0 Then theList.Columns(I).Name = theList.Columns(I).ListView.Name & "_Header" & I
                        If theList.Columns(I).Name.Length > 0 Then
                            If Not theLabelControl.theControlList.ContainsKey(theList.Columns(I).Name) Then
                                theLabelControl.theControlList.Add(theList.Columns(I).Name, theList.Columns(I).Text)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList.Item(theList.Columns(I).Name) = theList.Columns(I).Text
                                theLabelControl.theControlListChanged = Now
                            End If
                        End If

                    Next

                End If
            Catch ex As Exception
                AddError(InfoLabel & "- header list loading operation failed: " & theList.Columns.Count & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Rebuilds the ListView rows from theControlList, using the key layout LoadListView
        ''' writes: list name &amp; row &amp; "_subItem" &amp; column, plus "_Image", "_Group" and
        ''' "_Tag" suffixes. The parts are joined with no separator, so for list "lv" the first
        ''' column of row 1 is "lv1_subItem0". Returns True when the loop finishes, False on missing
        ''' arguments or an exception.
        ''' </summary>
        Private Function ReadListView(ByRef theList As System.Windows.Forms.ListView, ByRef theLabelControl As LabelControl, Optional ByVal emptyItBefore As Boolean = True, Optional ByVal dontLoadEmptyLabel As Boolean = True) As Boolean
            Dim retVal As Boolean = False
            Try
                ' Leaving here returns the function's default value, False, so the caller can tell
                ' that nothing was attempted.
                If theList Is Nothing Or theLabelControl Is Nothing Then Exit Function
                Dim subItemKey As String = Nothing
                Dim rowNumber As Integer = 0
                Dim colNumber As Integer = 0
                Dim colText As String = Nothing
                ' A row counts as present if its column 0 or column 1 key exists. Reading stops at
                ' the first row where neither exists. With keys lv0_subItem0, lv0_subItem1 and
                ' lv1_subItem0 present, two rows are built and row 2 ends the loop.
                While True
                    subItemKey = rowNumber & "_subItem" & colNumber
                    If theLabelControl.theControlList.ContainsKey(theList.Name & rowNumber & "_subItem" & 0) _
                    OrElse theLabelControl.theControlList.ContainsKey(theList.Name & rowNumber & "_subItem" & 1) Then
                        ' The list is cleared only once the first stored row is confirmed. If
                        ' nothing is stored for row 0, the existing items stay untouched.
                        If emptyItBefore And rowNumber = 0 Then theList.Items.Clear()
                        ' Column 0 text defaults to "" when its key is missing (the row was
                        ' detected through column 1) or its value is Nothing.
                        colText = ""
                        If theLabelControl.theControlList.ContainsKey(theList.Name & subItemKey) = True Then
                            If Not theLabelControl.theControlList.Item(theList.Name & subItemKey) Is Nothing Then
                                colText = theLabelControl.theControlList.Item(theList.Name & subItemKey).ToString
                            End If

                        End If
                        ' Column 0 becomes the item's own text, matching LoadListView, which
                        ' stores the item text as sub-item 0.
                        Dim tmpItem As System.Windows.Forms.ListViewItem = theList.Items.Add(colText)
                        If Not tmpItem Is Nothing Then
                            ' An image key is applied only if the list has a large or small image
                            ' list; otherwise the stored "_Image" entry is ignored.
                            If theLabelControl.theControlList.ContainsKey(theList.Name & rowNumber & "_Image") AndAlso (Not theList.LargeImageList Is Nothing Or Not theList.SmallImageList Is Nothing) Then
                                If Not theLabelControl.theControlList.Item(theList.Name & rowNumber & "_Image") Is Nothing Then
                                    tmpItem.ImageKey = theLabelControl.theControlList.Item(theList.Name & rowNumber & "_Image").ToString

                                End If
                            End If
                            If theLabelControl.theControlList.ContainsKey(theList.Name & rowNumber & "_Group") Then
                                If Not theLabelControl.theControlList.Item(theList.Name & rowNumber & "_Group") Is Nothing Then
                                    ' The stored group name is turned into a ListViewGroup by
                                    ' GetGroup rather than being matched here.
                                    tmpItem.Group = GetGroup(theList, theLabelControl.theControlList.Item(theList.Name & rowNumber & "_Group").ToString, True)
                                End If
                            End If


                            ' Sub-items are added from column 1 upward until the first missing
                            ' key, so a gap in the stored columns drops every column after it. A
                            ' key whose value is Nothing adds no sub-item, but the loop still
                            ' moves on to the next column.
                            Do
                                colNumber = colNumber + 1
                                subItemKey = rowNumber & "_subItem" & colNumber
                                If theLabelControl.theControlList.ContainsKey(theList.Name & subItemKey) Then
                                    If Not theLabelControl.theControlList.Item(theList.Name & subItemKey) Is Nothing Then
                                        Dim tmpSubItem As System.Windows.Forms.ListViewItem.ListViewSubItem = tmpItem.SubItems.Add(theLabelControl.theControlList.Item(theList.Name & subItemKey).ToString)
                                        ' A sub-item's "_Tag" entry is restored as a string,
                                        ' whatever type the tag had when it was stored.
                                        If theLabelControl.theControlList.ContainsKey(theList.Name & subItemKey & "_Tag") And Not tmpSubItem Is Nothing Then
                                            If Not theLabelControl.theControlList.Item(theList.Name & subItemKey & "_Tag") Is Nothing Then
                                                tmpSubItem.Tag = theLabelControl.theControlList.Item(theList.Name & subItemKey & "_Tag").ToString
                                            End If
                                        End If
                                    End If
                                Else
                                    Exit Do
                                End If
                            Loop
                        End If
                    Else
                        Exit While
                    End If
                    ' Moves to the next row and resets the column counter, which the inner Do loop
                    ' left past the last stored column.
                    rowNumber = rowNumber + 1
                    colNumber = 0
                End While
                retVal = True
            Catch ex As Exception
                AddError(InfoLabel & "- reading listview operation failed: " & theList.Name & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
            Return retVal
        End Function

        ''' <summary>
        ''' Stores every ListView row into theControlList under the key layout ReadListView expects.
        ''' Existing keys are overwritten only with forceLoading, and each write stamps
        ''' theControlListChanged. Returns True even when theList or theLabelControl is Nothing,
        ''' because that case is skipped rather than treated as a failure.
        ''' </summary>
        Private Function LoadListView(ByVal theList As System.Windows.Forms.ListView, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False) As Boolean
            Dim retVal As Boolean = False
            Try
                If Not theList Is Nothing And Not theLabelControl Is Nothing Then
                    Dim tmpStr As String = Nothing
                    For I = 0 To theList.Items.Count - 1
                        ' Only the group's Name is stored; ReadListView resolves that name back to
                        ' a group through GetGroup.
                        If Not theList.Items(I).Group Is Nothing Then
                            tmpStr = I & "_Group"
                            If Not theLabelControl.theControlList.ContainsKey(theList.Name & tmpStr) Then
                                theLabelControl.theControlList.Add(theList.Name & tmpStr, theList.Items(I).Group.Name)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList.Item(theList.Name & tmpStr) = theList.Items(I).Group.Name
                                theLabelControl.theControlListChanged = Now
                            End If
                        End If
                        ' Items whose ImageKey is not Nothing get an "_Image" entry, keyed by the
                        ' row index.
                        If Not theList.Items(I).ImageKey Is Nothing Then
                            tmpStr = I & "_Image"
                            If Not theLabelControl.theControlList.ContainsKey(theList.Name & tmpStr) Then
                                theLabelControl.theControlList.Add(theList.Name & tmpStr, theList.Items(I).ImageKey)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList.Item(theList.Name & tmpStr) = theList.Items(I).ImageKey
                                theLabelControl.theControlListChanged = Now
                            End If
                        End If

                        If theList.Items(I).SubItems.Count > 0 Then
                            ' J starts at 0, and sub-item 0 is the item's own text, so row 3 of
                            ' list "lv" stores its text under "lv3_subItem0".
                            For J = 0 To theList.Items(I).SubItems.Count - 1
                                tmpStr = I & "_subItem" & J
                                If Not theLabelControl.theControlList.ContainsKey(theList.Name & tmpStr) Then
                                    theLabelControl.theControlList.Add(theList.Name & tmpStr, theList.Items(I).SubItems(J).Text)
                                    theLabelControl.theControlListChanged = Now
                                ElseIf forceLoading Then
                                    theLabelControl.theControlList.Item(theList.Name & tmpStr) = theList.Items(I).SubItems(J).Text
                                    theLabelControl.theControlListChanged = Now
                                End If
                                ' A tag is stored through ToString, so only its string form
                                ' survives a later ReadListView.
                                If Not theList.Items(I).SubItems(J).Tag Is Nothing Then
                                    If Not theLabelControl.theControlList.ContainsKey(theList.Name & tmpStr & "_Tag") Then
                                        theLabelControl.theControlList.Add(theList.Name & tmpStr & "_Tag", theList.Items(I).SubItems(J).Tag.ToString)
                                        theLabelControl.theControlListChanged = Now
                                    ElseIf forceLoading Then
                                        theLabelControl.theControlList.Item(theList.Name & tmpStr & "_Tag") = theList.Items(I).SubItems(J).Tag.ToString
                                        theLabelControl.theControlListChanged = Now
                                    End If
                                End If
                            Next
                        End If
                    Next

                End If
                retVal = True
            Catch ex As Exception
                AddError(InfoLabel & "- loading listview operation failed: " & theList.Name & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
            Return retVal
        End Function
        ''' <summary>
        ''' Sets DataGridView header text from theControlList by column Name. Unlike the ListView
        ''' version, an unnamed column is skipped and gets no generated name.
        ''' </summary>
        Private Sub ReadHeaderGrid(ByRef theGrid As System.Windows.Forms.DataGridView, ByVal theLabelControl As LabelControl)
            Try
                If Not theGrid Is Nothing And Not theLabelControl Is Nothing Then
                    For I = 0 To theGrid.Columns.Count - 1
                        If theGrid.Columns(I).Name.Length > 0 Then
                            If theLabelControl.theControlList.ContainsKey(theGrid.Columns(I).Name) Then theGrid.Columns(I).HeaderText = theLabelControl.theControlList.Item(theGrid.Columns(I).Name)
                            ' The type is matched by its exact full name, so only
                            ' DataGridViewComboBoxColumn itself is passed to ReadComboBoxColumn,
                            ' not a class derived from it.
                            If theGrid.Columns(I).GetType.ToString = "System.Windows.Forms.DataGridViewComboBoxColumn" Then ReadComboBoxColumn(CTypeDynamic(Of System.Windows.Forms.DataGridViewComboBoxColumn)(theGrid.Columns(I)), theLabelControl, True)
                        End If
                    Next
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- header grid reading operation failed: " & theGrid.Columns.Count & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Mirror of ReadHeaderGrid: stores each named column's HeaderText under its Name, then
        ''' lets LoadComboBoxColumn harvest the combo box column, passing forceLoading on.
        ''' </summary>
        Private Sub LoadHeaderGrid(ByVal theGrid As System.Windows.Forms.DataGridView, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)
            Try
                If Not theGrid Is Nothing And Not theLabelControl Is Nothing Then
                    For I = 0 To theGrid.Columns.Count - 1
                        If theGrid.Columns(I).Name.Length > 0 Then
                            If Not theLabelControl.theControlList.ContainsKey(theGrid.Columns(I).Name) Then
                                theLabelControl.theControlList.Add(theGrid.Columns(I).Name, theGrid.Columns(I).HeaderText)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList.Item(theGrid.Columns(I).Name) = theGrid.Columns(I).HeaderText
                                theLabelControl.theControlListChanged = Now
                            End If
                            If theGrid.Columns(I).GetType.ToString = "System.Windows.Forms.DataGridViewComboBoxColumn" Then LoadComboBoxColumn(CTypeDynamic(Of System.Windows.Forms.DataGridViewComboBoxColumn)(theGrid.Columns(I)), theLabelControl, forceLoading)
                        End If
                    Next

                End If
            Catch ex As Exception
                AddError(InfoLabel & "- header grid loading operation failed: " & theGrid.Columns.Count & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Harvests each named item of a strip collection. A non-empty tooltip goes into theTipList
        ''' and the text into theControlList, then the item's exact runtime type name decides what
        ''' else happens. Split buttons, menu items and drop-down buttons are descended into through
        ''' LoadStripItems or LoadDropDownItems, so one call covers a whole menu tree.
        ''' </summary>
        Private Sub LoadItemsColl(ByVal theItemsList As System.Windows.Forms.ToolStripItemCollection, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False)
            Try
                ' A Nothing collection or LabelControl is logged and the method returns; an empty
                ' collection returns without logging.
                If theItemsList Is Nothing Or theLabelControl Is Nothing Then
                    logIt("Unable to load Item from Collection, item list or label list is empty", False, False)
                    Exit Sub
                End If
                If theItemsList.Count <= 0 Then Exit Sub
                For Each columnItem As System.Windows.Forms.ToolStripItem In theItemsList
                    ' An unnamed item is skipped entirely, including any children it holds, since
                    ' there would be no key to store its text under.
                    If columnItem.Name.Length > 0 Then
                        ' An empty tooltip is not stored, and an existing tip for this item is
                        ' neither changed nor removed.
                        If Len(columnItem.ToolTipText) > 0 Then
                            If theLabelControl.theTipList.ContainsKey(columnItem.Name) = False Then
                                theLabelControl.theTipList.Add(columnItem.Name, columnItem.ToolTipText)
                                theLabelControl.theTipListChanged = Now
                            Else
                                If forceLoading Then
                                    theLabelControl.theTipList.Item(columnItem.Name) = columnItem.ToolTipText
                                    theLabelControl.theTipListChanged = Now
                                End If
                            End If
                        End If
                        ' The text is stored for every named item before the type dispatch,
                        ' including types logged below as not managed.
                        If theLabelControl.theControlList.ContainsKey(columnItem.Name) Then
                            If forceLoading Then
                                theLabelControl.theControlList.Item(columnItem.Name) = columnItem.Text
                                theLabelControl.theControlListChanged = Now
                            End If
                        Else
                            theLabelControl.theControlList.Add(columnItem.Name, columnItem.Text)
                            theLabelControl.theControlListChanged = Now
                        End If

                        ' Dispatch uses the exact type name string, so a class derived from one of
                        ' these types falls to Case Else and is logged but not descended into.
                        Select Case columnItem.GetType.ToString
                            ' Plain buttons, combo boxes and progress bars need nothing beyond the
                            ' text already stored.
                            Case "System.Windows.Forms.ToolStripButton", "System.Windows.Forms.ToolStripComboBox", "System.Windows.Forms.ToolStripProgressBar"

                            ' These types are logged as not managed, but their text and tooltip
                            ' have already been stored above.
                            Case "System.Windows.Forms.ToolStripStatusLabel", "System.Windows.Forms.ToolStripTextBox"
                                logIt("ToolStrip Object not managed: " & columnItem.GetType.ToString & " [" & columnItem.Name & "] " & theLabelControl.InfoLabel, False, False)
                            ' The key already exists at this point, so this branch only rewrites
                            ' the same text when forceLoading is set.
                            Case "System.Windows.Forms.ToolStripLabel"

                                If theLabelControl.theControlList.ContainsKey(columnItem.Name) = False Then
                                    theLabelControl.theControlList.Add(columnItem.Name, columnItem.Text)
                                    theLabelControl.theControlListChanged = Now
                                ElseIf forceLoading Then
                                    theLabelControl.theControlList.Item(columnItem.Name) = columnItem.Text
                                    theLabelControl.theControlListChanged = Now

                                End If
                            Case "System.Windows.Forms.ToolStripSplitButton"
                                LoadStripItems(CTypeDynamic(Of System.Windows.Forms.ToolStripSplitButton)(columnItem), theLabelControl, forceLoading)


                            ' A separator's entry, just added above, is removed again, so
                            ' separators leave no key in theControlList even though
                            ' theControlListChanged was stamped.
                            Case "System.Windows.Forms.ToolStripSeparator"
                                If theLabelControl.theControlList.ContainsKey(columnItem.Name) Then

                                    theLabelControl.theControlList.Remove(columnItem.Name)

                                End If

                            ' Drop-down buttons go through LoadDropDownItems instead of a
                            ' LoadStripItems overload.
                            Case "System.Windows.Forms.ToolStripDropDownButton"
                                LoadDropDownItems(CTypeDynamic(Of System.Windows.Forms.ToolStripDropDownButton)(columnItem), theLabelControl, forceLoading)
                            Case "System.Windows.Forms.ToolStripMenuItem"
                                LoadStripItems(CTypeDynamic(Of System.Windows.Forms.ToolStripMenuItem)(columnItem), theLabelControl, forceLoading)
                            Case Else
                                logIt("Unknow sub ToolStrip to load it: " & columnItem.GetType.ToString & " - " & columnItem.Name, False, False)
                        End Select
                    End If
                Next

            Catch ex As Exception
                ' The message includes the collection's Count; items handled before the failure
                ' stay stored in the dictionaries.
                AddError(InfoLabel & "- items collection loading failed: " & theItemsList.Count & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

    End Class
End Module
