' Keeps one main category and two string lists, selected and unselected, for an object, and moves
' them between memory, WinForms dialogs, combo boxes and an XML store. The two lists start as
' Nothing and each method creates a list when it first writes to it. The dialog methods fill a
' list view or check list from the current state and rebuild the lists only when the user
' confirms. The XML methods go through an XmlDataMgnt.XmlMgnt instance, with its automatic file
' loading and saving turned off for the duration of the call. Every public method catches its own
' exceptions, reports them through ErrorListMgnt and returns False.
Imports System.Windows.Forms
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.FileMgnt

''' <summary>
''' Use for formating categorie(s) usage of objects.
''' </summary>
Public Module ClassCategoryMgnt

    ''' <summary>
    ''' Element name for the main category value in XML. It is also the InfoLabel prefix used in
    ''' every error message of the class.
    ''' </summary>
    Public Const XmlCategory As String = "Category"
    ''' <summary>
    ''' Name of the wrapper element that holds one object's category data. It is also the default
    ''' root segment in the XML paths built by DeleteXmlNode and PushToXml.
    ''' </summary>
    Public Const XmlCategories As String = "Categories"

    ''' <summary>
    ''' Category state for one object. Category is the single main value; CategorySelected and
    ''' CategoryUnSelected hold assigned and unassigned names. No method keeps the three in sync, so
    ''' the main value need not appear in either list.
    ''' </summary>
    Public Class ClassCategory
        Inherits ClassLogIt


        ''' <summary>
        ''' Main category. It can be changed by the constructor, CopyFrom, Display, DisplayAll, the
        ''' SetSelected/SetUnSelected methods and SetFromXmlNode.
        ''' </summary>
        Public Property Category As String


        ''' <summary>
        '''  Contains a list of all categories assigned to an object.
        ''' </summary>
        Public Property CategorySelected As List(Of String)

        ''' <summary>
        ''' Contains a list of all categories NOT ASSIGNED to an object.
        ''' </summary>
        Public Property CategoryUnSelected As List(Of String)


        ''' <summary>
        ''' Init object.
        ''' </summary>
        ''' <param name="mainCategory">Contains the main category of the object.</param>
        Public Sub New(Optional traceActivity As Boolean = False, Optional mainCategory As String = "Service")
            ' Start from a known empty state before the Try, so a failure below still leaves both
            ' lists Nothing rather than half-built.
            Category = Nothing
            CategorySelected = Nothing
            CategoryUnSelected = Nothing
            Try
                ' InfoLabel and logActivity are not declared in this class; the dialog methods
                ' pass logActivity on to each DialogCategoryList they create.
                InfoLabel = XmlCategory
                Me.logActivity = traceActivity
                Me.Category = mainCategory
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- building new object failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Copy public content to another instance of this object.
        ''' </summary>
        ''' <param name="emptyBefore">If TRUE, clear current list before adding previous selected category(ies).</param>
        Public Function CopyFrom(ByVal objCategory As ClassCategory, Optional emptyBefore As Boolean = True, Optional acceptEmptyValue As Boolean = False) As Boolean
            ' Returns True only when a non-null source was given; a null source leaves this object
            ' unchanged.
            CopyFrom = False
            Try
                ' Category is copied even when the source's value is Nothing or empty, so the main
                ' value is always replaced.
                If objCategory IsNot Nothing Then
                    Me.Category = objCategory.Category
                    ' The target list is created even if the source list is Nothing. In that case
                    ' the existing target content is kept as is, whatever emptyBefore says.
                    If Me.CategorySelected Is Nothing Then Me.CategorySelected = New List(Of String)
                    If objCategory.CategorySelected IsNot Nothing Then
                        ' With emptyBefore False the source entries are merged in. Target {"C"}
                        ' merged with source {"A","","A","B"} gives {"C","A","B"}; with
                        ' emptyBefore True the result is {"A","B"}.
                        If emptyBefore Then Me.CategorySelected.Clear()
                        For Each _lng As String In objCategory.CategorySelected
                            ' Len of an empty or Nothing string is 0, so both are skipped unless
                            ' acceptEmptyValue is True. The Contains test on the next line drops
                            ' duplicates, including ones already in the target.
                            If Len(_lng) <= 0 And acceptEmptyValue = False Then Continue For
                            If Me.CategorySelected.Contains(_lng) = False Then Me.CategorySelected.Add(_lng)
                        Next
                    End If

                    ' Same rules as for the selected list, applied to the unselected list.
                    If Me.CategoryUnSelected Is Nothing Then Me.CategoryUnSelected = New List(Of String)
                    If objCategory.CategoryUnSelected IsNot Nothing Then
                        If emptyBefore Then Me.CategoryUnSelected.Clear()
                        For Each _lng As String In objCategory.CategoryUnSelected
                            If Len(_lng) <= 0 And acceptEmptyValue = False Then Continue For
                            If Me.CategoryUnSelected.Contains(_lng) = False Then Me.CategoryUnSelected.Add(_lng)
                        Next
                    End If
                    ' The return value says only that a source was present. It does not say
                    ' whether any entry was actually added.
                    CopyFrom = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- copying object content operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Function


        ''' <summary>
        ''' Display category selected and ask user to accept or refuse change(ies).
        ''' </summary>
        Public Function DisplaySelected(Optional addingList As List(Of String) = Nothing,
                                         Optional addTitle As String = Nothing,
                                         Optional helpPage As String = Nothing) As Boolean
            ' Edits CategorySelected as a plain list. The list view has no checkboxes here, so
            ' every item left in the dialog on OK becomes a selected category.
            DisplaySelected = False
            Dim theDialog As DialogCategoryList = Nothing
            Try
                ' The second constructor argument is False here and in the other display methods;
                ' LoadCategoryFormLabels passes True.
                theDialog = New DialogCategoryList(logActivity, False)
                If theDialog IsNot Nothing Then
                    ' Len of Nothing is 0, so an omitted title or help page leaves the dialog text
                    ' and help button as they are. The help page name travels to the button
                    ' through its Tag.
                    If Len(addTitle) > 0 Then theDialog.Text &= " - " & addTitle
                    If Len(helpPage) > 0 Then
                        theDialog.ButtonHelp.Tag = helpPage
                        theDialog.ButtonHelp.Visible = True
                    End If
                    ' Display content item in this category.
                    If Me.CategorySelected IsNot Nothing Then
                        ' Current selections are shown first and addingList entries after them.
                        ' Duplicates between the two are not filtered, so the same name can appear
                        ' twice.
                        For Each _lng As String In CategorySelected
                            theDialog.ListViewCategory.Items.Add(_lng)
                        Next
                    End If

                    If addingList IsNot Nothing Then
                        For Each _lng As String In addingList
                            theDialog.ListViewCategory.Items.Add(_lng)
                        Next
                    End If

                    ' On Cancel or any other result the method returns False and CategorySelected
                    ' keeps its previous content.
                    If theDialog.ShowDialog = DialogResult.OK Then
                        ' Get back the selection
                        If Me.CategorySelected Is Nothing Then Me.CategorySelected = New List(Of String)
                        ' The list is rebuilt from the list view text, trimmed, in the dialog's
                        ' item order. Items the user removed are simply gone, and no check against
                        ' CategoryUnSelected is made.
                        Me.CategorySelected.Clear()
                        For Each _lvi As ListViewItem In theDialog.ListViewCategory.Items
                            Me.CategorySelected.Add(Trim(_lvi.Text))
                        Next
                        DisplaySelected = True
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting selected category operation failed.|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
            Finally
                ' The dialog is disposed in Finally, so it is released even when filling it or
                ' showing it throws.
                If theDialog IsNot Nothing Then theDialog.Dispose()
                theDialog = Nothing
            End Try
        End Function


        ''' <summary>
        ''' Display category selected and ask user to accept or refuse change(ies).
        ''' </summary>
        Public Function DisplayUnSelected(Optional addingList As List(Of String) = Nothing,
                                         Optional addTitle As String = Nothing,
                                         Optional helpPage As String = Nothing) As Boolean
            ' Mirror of DisplaySelected that works on CategoryUnSelected. It has the same OK-only
            ' update and the same unfiltered merge with addingList.
            DisplayUnSelected = False
            Dim theDialog As DialogCategoryList = Nothing
            Try
                theDialog = New DialogCategoryList(logActivity, False)
                If theDialog IsNot Nothing Then
                    If Len(addTitle) > 0 Then theDialog.Text &= " - " & addTitle
                    If Len(helpPage) > 0 Then
                        theDialog.ButtonHelp.Tag = helpPage
                        theDialog.ButtonHelp.Visible = True
                    End If
                    ' Display content item in this category.
                    If Me.CategoryUnSelected IsNot Nothing Then
                        For Each _lng As String In Me.CategoryUnSelected
                            theDialog.ListViewCategory.Items.Add(_lng)
                        Next
                    End If

                    If addingList IsNot Nothing Then
                        For Each _lng As String In addingList
                            theDialog.ListViewCategory.Items.Add(_lng)
                        Next
                    End If

                    ' Only OK replaces CategoryUnSelected; the selected list and main category are
                    ' never touched here.
                    If theDialog.ShowDialog = DialogResult.OK Then
                        ' Get back the selection
                        If Me.CategoryUnSelected Is Nothing Then Me.CategoryUnSelected = New List(Of String)
                        Me.CategoryUnSelected.Clear()
                        For Each _lvi As ListViewItem In theDialog.ListViewCategory.Items
                            Me.CategoryUnSelected.Add(Trim(_lvi.Text))
                        Next
                        DisplayUnSelected = True
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting unselected category operation failed.|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
            Finally
                If theDialog IsNot Nothing Then theDialog.Dispose()
                theDialog = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Apply Labels & Tips to Category dialog controls.
        ''' </summary>
        Public Function LoadCategoryFormLabels() As Boolean
            ' Creates a category dialog with its second argument True and disposes it at once
            ' without showing it. Any lasting effect comes from that constructor; this method
            ' returns True once construction succeeds.
            LoadCategoryFormLabels = False
            Try
                Dim theDialog As DialogCategoryList = New DialogCategoryList(logActivity, True)
                If theDialog IsNot Nothing Then
                    theDialog.Dispose()
                    theDialog = Nothing
                    LoadCategoryFormLabels = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- force loading Labels & Tips operation failed.|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
            End Try
        End Function


        ''' <summary>
        ''' Display category selected and ask user to accept or refuse change(ies).
        ''' </summary>
        Public Function Display(Optional addingList As List(Of String) = Nothing,
                                Optional helpPage As String = Nothing) As Boolean
            ' Edits both lists in one dialog by using checkboxes: checked items end up selected
            ' and unchecked ones unselected. The highlighted item, if any, becomes the main
            ' category.
            Display = False
            Dim theDialog As DialogCategoryList = Nothing
            Try
                theDialog = New DialogCategoryList(logActivity, False)
                ' Checkboxes must be on before items are added, so that the Checked values set
                ' below take effect and are shown.
                theDialog.ListViewCategory.CheckBoxes = True
                If Len(helpPage) > 0 Then
                    theDialog.ButtonHelp.Tag = helpPage
                    theDialog.ButtonHelp.Visible = True
                End If
                ' Display content item in this category.
                If Me.CategorySelected IsNot Nothing Then
                    For Each _lng As String In CategorySelected
                        ' Items.Add returns the new ListViewItem, so its Checked state is set in
                        ' the same statement.
                        theDialog.ListViewCategory.Items.Add(_lng).Checked = True
                    Next
                End If

                If Me.CategoryUnSelected IsNot Nothing Then
                    For Each _lng As String In Me.CategoryUnSelected
                        ' Unselected names and addingList names both start unchecked. A name
                        ' present in both lists, or in addingList as well, is shown more than
                        ' once.
                        theDialog.ListViewCategory.Items.Add(_lng).Checked = False
                    Next
                End If

                If addingList IsNot Nothing Then
                    For Each _lng As String In addingList
                        theDialog.ListViewCategory.Items.Add(_lng).Checked = False
                    Next
                End If

                ' Both lists are rebuilt from scratch on OK. Example: Selected {"A"}, Unselected
                ' {"B"}, addingList {"C"}; the user unchecks A and checks C, giving Selected {"C"}
                ' and Unselected {"A","B"}.
                If theDialog.ShowDialog = DialogResult.OK Then
                    ' Get back the selection
                    If Me.CategorySelected Is Nothing Then Me.CategorySelected = New List(Of String)
                    If Me.CategoryUnSelected Is Nothing Then Me.CategoryUnSelected = New List(Of String)
                    Me.CategorySelected.Clear()
                    Me.CategoryUnSelected.Clear()
                    ' Every list view item lands in exactly one of the two lists, so addingList
                    ' entries the user left unchecked become part of CategoryUnSelected.
                    For Each _lvi As ListViewItem In theDialog.ListViewCategory.Items
                        If _lvi.Checked = True Then
                            Me.CategorySelected.Add(Trim(_lvi.Text))
                        Else
                            Me.CategoryUnSelected.Add(Trim(_lvi.Text))
                        End If
                    Next
                    ' The main category changes only if an item is highlighted, and its text is
                    ' taken untrimmed. With no highlight the previous Category is kept even if it
                    ' is now unchecked.
                    If theDialog.ListViewCategory.SelectedItems.Count > 0 Then     ' Get main category.
                        Me.Category = theDialog.ListViewCategory.SelectedItems(0).Text
                    End If
                    Display = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting category operation failed.|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
            Finally
                If theDialog IsNot Nothing Then theDialog.Dispose()
                theDialog = Nothing
            End Try
        End Function


        ''' <summary>
        ''' Display ALL category lists and ask user to accept or refuse change(ies).
        ''' </summary>
        Public Function DisplayAll(Optional allowEdit As Boolean = False, Optional helpPage As String = Nothing, Optional theMsg As String = Nothing, Optional theTitle As String = Nothing, Optional checkSelected As Boolean = True) As Boolean
            DisplayAll = False
            Try
                ' theCol is a 1-based VB Collection keyed by category name. Each value is the
                ' name, the "]#[" separator and "True" or "False" for the initial check state. The
                ' keys make each name appear once.
                Dim theCol As New Microsoft.VisualBasic.Collection
                Dim theColOut As New Microsoft.VisualBasic.Collection
                Dim selectedIndex As Integer = 0
                If Me.CategorySelected IsNot Nothing Then
                    For Each _lng As String In Me.CategorySelected
                        ' Selected names start checked only when checkSelected is True. A selected
                        ' name is added first, so it keeps that state even if it is also in the
                        ' unselected list.
                        If theCol.Contains(_lng) = False Then theCol.Add(_lng & "]#[" & CStr(checkSelected), _lng)
                    Next
                End If
                ' The main category is added checked if no selected entry already holds it, so it
                ' shows in the dialog even when it is in neither list.
                If Len(Category) > 0 AndAlso theCol.Contains(Category) = False Then
                    theCol.Add(Category & "]#[" & CStr(True), Category)
                End If
                If Me.CategoryUnSelected IsNot Nothing Then
                    For Each _lng As String In Me.CategoryUnSelected
                        ' Unselected names start unchecked, except names already added above,
                        ' which keep their earlier state.
                        If theCol.Contains(_lng) = False Then theCol.Add(_lng & "]#[" & CStr(False), _lng)
                    Next
                End If
                ' A return of -1 is treated as cancel and leaves all state unchanged. Any other
                ' value is used both as the signal to read back and as a possible key for the main
                ' category.
                selectedIndex = DialogMgnt.DialogCheckList(theCol, theMsg, theTitle, False, False, True, allowEdit, theColOut, Nothing, helpPage)
                If selectedIndex <> -1 Then
                    ' Get back categories.
                    If Me.CategorySelected Is Nothing Then Me.CategorySelected = New List(Of String)
                    If Me.CategoryUnSelected Is Nothing Then Me.CategoryUnSelected = New List(Of String)
                    ' Both lists are rebuilt from the two collections. The old content is no
                    ' longer needed once the dialog has been built from it.
                    Me.CategorySelected.Clear()
                    Me.CategoryUnSelected.Clear()
                    ' Each entry left in theCol is trimmed and added as a selected category and
                    ' also assigned to Category as it goes. Names found in theCol are removed from
                    ' theColOut, and what remains in theColOut is copied into CategoryUnSelected.
                    ' When theCol holds selectedIndex as a key, Category is reset to that entry.
                    Dim _nbr As Integer = theCol.Count

                    ' Get back selection
                    For _idx As Integer = 1 To _nbr
                        Category = Trim(theCol.Item(_idx).ToString)
                        Me.CategorySelected.Add(Category)
                        If theColOut.Contains(Category) Then theColOut.Remove(Category)
                    Next

                    ' Then get back missing category name from ORIGINAL selected list.
                    If ListMgnt.CollectionToList(theColOut, Me.CategoryUnSelected, True, False) = False Then logIt("Unable to create unselected category.", False, False, EventLogEntryType.Information)
                    ' Get back select value.
                    If theCol.Contains(selectedIndex.ToString) Then Me.Category = Trim(theCol.Item(selectedIndex).ToString)
                    DisplayAll = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- getting category choice operation failed.|" & ex.Message, True, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Copy category list to current category selection.
        ''' </summary>
        ''' <param name="aCategory">Optional, set the main category value.</param>
        Public Function SetSelectedFromTable(theList() As String, Optional aCategory As String = Nothing) As Boolean
            ' Replaces CategorySelected with the array content in order. A Nothing array leaves it
            ' empty, and duplicate or empty entries are kept.
            SetSelectedFromTable = False
            Try
                If Me.CategorySelected Is Nothing Then Me.CategorySelected = New List(Of String)
                Me.CategorySelected.Clear()
                If theList IsNot Nothing Then
                    For _idx As Integer = 0 To theList.Length - 1
                        Me.CategorySelected.Add(theList(_idx))
                    Next
                End If
                ' Category is overwritten only by a non-empty aCategory, so omitting it keeps the
                ' current main value.
                If Len(aCategory) > 0 Then Me.Category = aCategory
                SetSelectedFromTable = True
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting selected Category list from Table() failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Set unselected Category list from a String List() containing ALL Categories.
        ''' </summary>
        ''' <param name="aCategory">Optional, set main Category value</param>
        Public Function SetUnSelectedFromListString(theList As List(Of String), Optional aCategory As String = Nothing) As Boolean
            ' Replaces CategoryUnSelected with the given list, entry by entry. The result is a
            ' separate list, not the caller's instance, so later changes to theList do not affect
            ' this object.
            SetUnSelectedFromListString = False
            Try
                If Me.CategoryUnSelected Is Nothing Then Me.CategoryUnSelected = New List(Of String)
                Me.CategoryUnSelected.Clear()
                If theList IsNot Nothing Then
                    For Each _lng As String In theList
                        Me.CategoryUnSelected.Add(_lng)
                    Next
                End If
                If Len(aCategory) > 0 Then Me.Category = aCategory
                SetUnSelectedFromListString = True
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting unselected Category list from String List() failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Set selected Category list from a String List() containing ALL Categories.
        ''' </summary>
        ''' <param name="aCategory">Optional, set main Category value</param>
        Public Function SetSelectedFromListString(theList As List(Of String), Optional aCategory As String = Nothing) As Boolean
            ' Same as SetUnSelectedFromListString but for CategorySelected. The list is cleared
            ' even when theList is Nothing.
            SetSelectedFromListString = False
            Try
                If Me.CategorySelected Is Nothing Then Me.CategorySelected = New List(Of String)
                Me.CategorySelected.Clear()
                If theList IsNot Nothing Then
                    For Each _lng As String In theList
                        Me.CategorySelected.Add(_lng)
                    Next
                End If
                If Len(aCategory) > 0 Then Me.Category = aCategory
                SetSelectedFromListString = True
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting selected Category list from String List() failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function


        ''' <summary>
        ''' Set selected Category list from a Strip-Combo.
        ''' </summary>
        Public Function SetSelectedFromStripCombo(theCombo As ToolStripComboBox) As Boolean
            ' Takes every combo item, selected or not, as a selected category, using each item's
            ' ToString. A Nothing combo returns False and leaves the lists untouched.
            SetSelectedFromStripCombo = False
            Try
                If theCombo IsNot Nothing Then
                    If Me.CategorySelected Is Nothing Then Me.CategorySelected = New List(Of String)
                    Me.CategorySelected.Clear()
                    For lp1 As Integer = 0 To theCombo.Items.Count - 1
                        Me.CategorySelected.Add(theCombo.Items(lp1).ToString)
                    Next
                    ' Category takes the combo's current text even when it is empty, unlike the
                    ' list setters that keep the old value when the input is empty.
                    Me.Category = theCombo.Text
                    SetSelectedFromStripCombo = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting selected Category list from Strip-Combo failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Set selected Category list from a Combo.
        ''' </summary>
        Public Function SetSelectedFromStripCombo(theCombo As ComboBox) As Boolean
            ' Same as the ToolStripComboBox overload, applied to a standard ComboBox.
            SetSelectedFromStripCombo = False
            Try
                If theCombo IsNot Nothing Then
                    If Me.CategorySelected Is Nothing Then Me.CategorySelected = New List(Of String)
                    Me.CategorySelected.Clear()
                    For lp1 As Integer = 0 To theCombo.Items.Count - 1
                        Me.CategorySelected.Add(theCombo.Items(lp1).ToString)
                    Next
                    Me.Category = theCombo.Text
                    SetSelectedFromStripCombo = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting selected Category list from Combo failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function


        ''' <summary>
        ''' Push CategorySelected() content to a strip combo.
        ''' </summary>
        Public Function PushSelectedToStripCombo(theCombo As ToolStripComboBox) As Boolean
            PushSelectedToStripCombo = False
            Try
                If theCombo IsNot Nothing Then
                    ' The combo is refilled from CategorySelected without duplicates. With a
                    ' Nothing list it ends up empty.
                    theCombo.Items.Clear()
                    If Me.CategorySelected IsNot Nothing Then
                        For Each _lng As String In Me.CategorySelected
                            If theCombo.Items.Contains(_lng) = False Then theCombo.Items.Add(_lng)
                        Next
                    End If
                    ' Failing to show the main category is only logged as information; the method
                    ' still returns True.
                    If VbGUImgnt.ComboBoxCheckValue(theCombo, Me.Category, True, False) = False Then logIt("Unable to set category: " & Me.Category, False, False, EventLogEntryType.Information)
                    PushSelectedToStripCombo = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting Strip-Combo from selected Category list failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Function

        ''' <summary>
        ''' Push CategorySelected() content to a combo.
        ''' </summary>
        Public Function PushSelectedToStripCombo(theCombo As ComboBox) As Boolean
            PushSelectedToStripCombo = False
            Try
                If theCombo IsNot Nothing Then
                    theCombo.Items.Clear()
                    If Me.CategorySelected IsNot Nothing Then
                        For Each _lng As String In Me.CategorySelected
                            If theCombo.Items.Contains(_lng) = False Then theCombo.Items.Add(_lng)
                        Next
                    End If
                    ' Unlike the ToolStripComboBox overload, an empty combo gets the main category
                    ' as its only item, so the value check that follows has an item to match.
                    If theCombo.Items.Count <= 0 And Len(Me.Category) > 0 Then theCombo.Items.Add(Category)
                    If VbGUImgnt.ComboBoxCheckValue(theCombo, Me.Category, True, False) = False Then logIt("Unable to set category: " & Me.Category, False, False, EventLogEntryType.Information)
                    PushSelectedToStripCombo = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting Combo from selected Category list failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Function

        ''' <summary>
        ''' Fill object from a xml Node. select the node first...
        ''' </summary>
        Public Function SetFromXmlNode(ByRef theXml As XmlDataMgnt.XmlMgnt,
                                        mainNode As Xml.XmlNode) As Boolean
            ' Expected XML Format:
            '	<?xml version="1.0" encoding="utf-8"?> 
            '	<xxx>
            '       (<Root><Categories id="a contact id" ??)
            '		  <Category>value</Category> 
            '       <Selected>
            '			  <List id="0">category value</List> 
            '       </Selected>
            '       <UnSelected>
            '			  <List id="0">category value</List> 
            '       </UnSelected>
            '       (</Categories></Root>)
            '	</xxx>
            SetFromXmlNode = False
            Try
                ' Or evaluates both operands, which is harmless here because both are only
                ' compared with Nothing.
                If theXml Is Nothing Or mainNode Is Nothing Then Exit Function

                ' Reset actual data
                Category = Nothing
                ' Current data is wiped before the node is examined, so a node without a
                ' Categories child leaves the object empty and returns False. Lists that are
                ' Nothing stay Nothing and are passed to XmlSetList as they are.
                If Me.CategorySelected IsNot Nothing Then Me.CategorySelected.Clear()
                If Me.CategoryUnSelected IsNot Nothing Then Me.CategoryUnSelected.Clear()

                ' Get the sub node "Categories"
                Dim CategoriesNode As Xml.XmlNode = mainNode.SelectSingleNode(XmlCategories)

                ' Only the first Categories child of mainNode is read. The method expects the
                ' caller to have already positioned mainNode on the object's element.
                If CategoriesNode IsNot Nothing Then
                    ' The main category is read from the first Category child. If that child is
                    ' absent, Category stays Nothing.
                    If CategoriesNode.SelectSingleNode(XmlCategory) IsNot Nothing Then Category = CategoriesNode.SelectSingleNode(XmlCategory).InnerText
                    ' The Selected and UnSelected child lists are read into the two existing list
                    ' instances, in the layout written by PushToXml through XmlPushList.
                    theXml.XmlSetList(CategoriesNode, Me.CategorySelected, "Selected")
                    theXml.XmlSetList(CategoriesNode, Me.CategoryUnSelected, "UnSelected")
                    ' HashValue is set from GetHashCode right after loading, so it reflects the
                    ' state just read from XML.
                    HashValue = GetHashCode.ToString
                    SetFromXmlNode = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting Category object from Xml Node failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' This function is more or less a generic function to delete this type of object.
        ''' </summary>
        ''' <param name="addIt">If TRUE will add if it's missing</param>
        Public Function DeleteXmlNode(ByRef theXml As XmlDataMgnt.XmlMgnt,
                                      Optional theRoot As String = XmlCategories,
                                      Optional addIt As Boolean = False,
                                      Optional uncryptKey As String = Nothing) As Boolean
            ' Exprected data Xml Format:
            '	<?xml version="1.0" encoding="utf-8"?> 
            '	  (<Root>)
            '     <Categories id="0">
            '         <Category>value</Category> 
            '         <Selected>
            '             <List id="0">category value</List> 
            '         </Selected>
            '         <UnSelected>
            '             <List id="1">category value</List> 
            '         </UnSelected>
            '		  </Category>
            '     </Categories>
            '   (</Root>)
            DeleteXmlNode = False
            ' Returns False when theXml is Nothing, without touching any flags.
            If theXml IsNot Nothing Then
                ' The automatic file flags are saved here and restored in Finally, so the store's
                ' settings survive both a normal exit and an exception.
                Dim savedAutoLoading As Boolean = theXml.AutoFileLoading
                Dim savedAutoSaving As Boolean = theXml.AutoFileSaving
                Try
                    theXml.AutoFileLoading = False
                    theXml.AutoFileSaving = False

                    ' With the default root the path is "/Root/Categories"; the existence check
                    ' below looks for "/Root/Categories/Category".
                    Dim _thePathSelected As String = "/Root/" & theRoot
                    ' With addIt True, isPathExist may create the missing path, so a later
                    ' deletion is attempted. Only a count above 0 counts as found.
                    If theXml.isPathExist(_thePathSelected & "/Category", addIt, Nothing, -1) > 0 Then
                        ' Execute deletion
                        If theXml.DeleteElement(_thePathSelected, XmlCategory, "id", Id.ToString) Then
                            logIt("Xml category node is deleted: " & Id.ToString, False, False, EventLogEntryType.Information)
                        Else
                            logIt("Xml category node is not deleted: " & Id.ToString, False, False, EventLogEntryType.Information)
                        End If
                        ' True means the path existed and deletion was attempted; a failed
                        ' DeleteElement is only logged. The element deleted is the Category child
                        ' whose id attribute matches this object's Id.
                        DeleteXmlNode = True
                    Else
                        logIt("Unable to delete Xml data (" & addIt & "), path does not exist: " & _thePathSelected, False, False, EventLogEntryType.Information)
                    End If

                Catch ex As Exception
                    ErrorListMgnt.AddError(Me.InfoLabel & "- deleting Xml Category data operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
                Finally
                    ' Restoring in Finally keeps this call from changing the store's loading and
                    ' saving behaviour; PushToXml relies on the same pattern when it calls this
                    ' method.
                    theXml.AutoFileLoading = savedAutoLoading
                    theXml.AutoFileSaving = savedAutoSaving
                End Try
            End If
        End Function

        ''' <summary>
        ''' Push object content to a Xml file.
        ''' </summary>
        ''' <param name="theRoot">Optional root name</param>
        ''' <param name="mainNode">Optional Node to add to.</param>
        ''' <param name="dontDeletePrevious">Optional: By default will not delete object previous entry.</param>
        Public Function PushToXml(ByRef theXml As XmlDataMgnt.XmlMgnt,
                                  Optional theRoot As String = XmlCategories,
                                  Optional mainNode As Xml.XmlNode = Nothing,
                                  Optional uncryptKey As String = Nothing,
                                  Optional dontDeletePrevious As Boolean = True) As Boolean
            ' Expected data Xml Format:
            '	<?xml version="1.0" encoding="utf-8"?> 
            '	  (<Root><Contact id="0">)
            '     <Categories id="??a contact id??">
            '         <Category>value</Category> 
            '         <Selected>
            '             <List id="0">category value</List> 
            '         </Selected>
            '         <UnSelected>
            '             <List id="1">category value</List> 
            '         </UnSelected>
            '		  </Category>
            '     </Categories>
            '   (</Contact></Root>)
            PushToXml = False
            ' Builds a new Categories element holding the id, the main category and both lists. It
            ' then adds that element to the store at /Root/theRoot, or to mainNode when one is
            ' given.
            If theXml IsNot Nothing Then
                Dim savedAutoLoading As Boolean = theXml.AutoFileLoading
                Dim savedAutoSaving As Boolean = theXml.AutoFileSaving
                Try
                    theXml.AutoFileLoading = False
                    theXml.AutoFileSaving = False

                    ' For the default root this is "/Root/Categories", and the new Categories node
                    ' is placed beneath it.
                    Dim thePathSelected As String = "/Root/" & theRoot
                    Dim aCategoryNode As Xml.XmlNode = Nothing
                    ' First is to delete any preivous category entries.
                    If mainNode Is Nothing And dontDeletePrevious = False Then
                        ' A failed DeleteXmlNode stops the push. Exit Try still runs Finally, so
                        ' the automatic file flags are restored.
                        If DeleteXmlNode(theXml, theRoot) = False Then
                            ErrorListMgnt.AddError(Me.InfoLabel & "- unable to push values to Xml database.|Existing path or deleting operation failed.", False, False, True, True, TypeOfLog.LogError)
                            Exit Try
                        End If
                    Else
                        ' When no deletion is done, the root path is created if missing so that
                        ' CreateNode and AddNode have a parent. Its return value is not checked.
                        theXml.isPathExist(thePathSelected & "/Category", True, thePathSelected, -1)
                    End If

                    ' Add root node.
                    aCategoryNode = theXml.CreateNode(thePathSelected, XmlCategories, Nothing, Nothing)
                    ' Without the new node nothing else can be written, so the method stops and
                    ' returns False.
                    If aCategoryNode Is Nothing Then
                        ErrorListMgnt.AddError(Me.InfoLabel & "- unable to add node.|" & thePathSelected & "/" & XmlCategories, False, False, True, True, TypeOfLog.LogError)
                        Exit Try
                    End If
                    ' Add path and node value.
                    thePathSelected &= "/" & XmlCategories
                    ' The path is extended first so that XmlPushList addresses the lists inside
                    ' the new node. The id attribute carries this object's Id, which DeleteXmlNode
                    ' later uses to find it.
                    theXml.SetAttribute(aCategoryNode, theXml.CreateAttribute("id", Id.ToString))
                    ' Add category details
                    If Len(Category) > 0 Then theXml.AddElement(aCategoryNode, XmlCategory, Category, Nothing, "id")
                    ' An empty main category writes no Category element, and a later
                    ' SetFromXmlNode then leaves Category as Nothing. A failure to write either
                    ' list is only logged and does not change the result.
                    If theXml.XmlPushList(aCategoryNode, thePathSelected, Me.CategorySelected, "Selected") = False Then logIt("Unable to add selected category list: Selected", False, False, EventLogEntryType.Information)
                    If theXml.XmlPushList(aCategoryNode, thePathSelected, Me.CategoryUnSelected, "UnSelected") = False Then logIt("Unable to add unselected category list: UnSelected", False, False, EventLogEntryType.Information)

                    ' With no mainNode the result is whatever AddNode reports for the root path;
                    ' otherwise the node becomes the last child of mainNode.
                    If mainNode Is Nothing Then
                        PushToXml = theXml.AddNode("/Root" & "/" & theRoot, aCategoryNode)
                        Exit Try
                    End If
                    ' AppendChild returns the appended node, so Nothing here is treated as failure
                    ' to attach.
                    If mainNode.AppendChild(aCategoryNode) Is Nothing Then
                        ErrorListMgnt.AddError(Me.InfoLabel & "- unable to add sub node.|" & thePathSelected, False, False, True, True, TypeOfLog.LogError)
                    Else
                        PushToXml = True
                    End If

                Catch ex As Exception
                    ErrorListMgnt.AddError(Me.InfoLabel & "- pushing Xml category data operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
                Finally
                    ' The saved automatic loading and saving flags are put back whatever path the
                    ' method took.
                    theXml.AutoFileLoading = savedAutoLoading
                    theXml.AutoFileSaving = savedAutoSaving
                End Try
            End If
        End Function

    End Class

End Module
