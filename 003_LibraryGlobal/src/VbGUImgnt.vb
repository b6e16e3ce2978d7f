' Helpers for Windows Forms controls: they search ImageList keys, copy ListBox, ComboBox and
' ToolStripComboBox items to and from VB Collections, find, select, add or remove items ignoring
' case, and filter KeyPress input for numeric text boxes. Every function catches its own
' exceptions and logs them through ErrorListMgnt.AddError, so callers only ever see a result
' value. Most results start at a failure default (Nothing, False or 0), but the KeyPress filters
' start at True. The Get…From… functions return a 1-based Collection of item texts, which the
' Set…FromColl functions accept to clear and refill a control.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports LibraryGlobal.StringMgnt

Public Module VbGUImgnt
    Private Const InfoLabel As String = "VbGUImgnt"

#Region "Windows.Forms"

#Region "ImageList"

    ''' <summary>
    ''' Return first compatible item of the collection according a string
    ''' </summary>
    Public Function GetFirstSimilarImage(theList As ImageList, _
                                         theImageKey As String, _
                                         Optional startKey As String = "") As String
        ' Stays Nothing when the list is Nothing, the key is empty, no key matches, or an
        ' exception occurs. A hit is decided by StrIn on the upper-cased item key and search text,
        ' so the test ignores case.
        GetFirstSimilarImage = Nothing
        Try
            If theList Is Nothing Then Exit Function
            If Len(theImageKey) <= 0 Then Exit Function
            ' With no startKey, matching starts at the first key. With a startKey, keys are
            ' skipped until one equals it exactly, and that key is itself tested. For keys
            ' "A","B","C" and startKey "B", "A" is skipped and "B" then "C" are tested. If
            ' startKey is never found, nothing is tested and the result is Nothing.
            Dim actionGo As Boolean = True
            If Len(startKey) > 0 Then actionGo = False
            Dim myStr As System.Collections.Specialized.StringEnumerator = theList.Images.Keys.GetEnumerator
            While myStr.MoveNext
                Dim myItem As String = myStr.Current
                ' Once actionGo turns True it is never reset, so every later key is tested too.
                If Len(startKey) > 0 And myItem = startKey Then actionGo = True
                If actionGo Then
                    If StrIn(myItem.ToUpper, theImageKey.ToUpper) Then
                        Return myItem
                    End If
                End If
            End While
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- searching image operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
#End Region

#Region "ListBox"

    ''' <summary>
    ''' Unload listbox values as a collection.
    ''' </summary>
    Public Function GetCollFromListBox(theList As ListBox) As Collection
        ' The result is Nothing only for a missing list. If an exception occurs after the
        ' Collection is created, whatever was collected so far is returned.
        GetCollFromListBox = Nothing
        Try
            If theList Is Nothing Then Exit Function
            GetCollFromListBox = New Collection
            ' Each item is stored as its ToString text, so non-string items are kept as well.
            For Each myItem As Object In theList.Items
                GetCollFromListBox.Add(myItem.ToString)
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- unable to get collection content from List.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Select the selected value according a Listbox.
    ''' If not included, insert it to the Listbox.
    ''' </summary>
    Public Function ListBoxCheckValue(ByRef theList As ListBox, theValue As String, Optional selectIt As Boolean = True, _
                                      Optional addIt As Boolean = False) As Boolean
        ' The Finally block below reads this return variable, so it must hold the final outcome
        ' before Finally runs. An Exit Function inside the Try still passes through Finally.
        ListBoxCheckValue = False
        Try
            If theList Is Nothing Then Exit Function
            If theList.Items Is Nothing Then Exit Function
            ' An empty list leaves early with False, but Finally still runs, so with addIt the
            ' value is added to the empty list.
            If theList.Items.Count <= 0 Then Exit Function
            ' When the box's Text already equals the value, ignoring case, the result is True and
            ' the selection is left untouched.
            If UCase(theList.Text) = UCase(theValue) And UCase(theList.Text) = UCase(theValue) Then
                Return True
            End If
            For countList As Integer = 0 To theList.Items.Count - 1
                If UCase(theList.Items(countList).ToString) = UCase(theValue) Then
                    If selectIt Then theList.SelectedItem = theList.Items(countList)
                    Return True
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- checking ListBox value operation failed: " & theValue & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If Not theList Is Nothing Then
                ' Adds the value only when addIt is set and no match was found, including after a
                ' logged exception. Items.Add returns the new item's index, which is used to
                ' select it.
                If addIt And Not ListBoxCheckValue Then
                    Dim lpos As Integer = theList.Items.Add(theValue)
                    If selectIt Then theList.SelectedItem = theList.Items(lpos)
                End If
            End If
        End Try
    End Function

    ''' <summary>
    ''' Set listbox values from a collection.
    ''' Ability to remove unwanted values.
    ''' </summary>
    Public Function SetListBoxFromColl(ByRef theList As ListBox, theColl As Collection, _
                                Optional defaultValue As String = Nothing, _
                                Optional removeExistingValue As String = Nothing) As Boolean
        ' Returns True only after the list has been cleared, refilled and given a selection. A
        ' Nothing theColl throws inside the Try, is logged, and leaves False.
        SetListBoxFromColl = False
        Try
            Dim lps As Integer = 0
            If theList Is Nothing Then Exit Function
            If Not theList.Items Is Nothing Then theList.Items.Clear()
            For i As Integer = 1 To theColl.Count
                ' Skips the item equal to removeExistingValue, which is compared with plain =
                ' rather than through UCase like the default value. Empty item texts are also
                ' skipped.
                If Not removeExistingValue = theColl(i).ToString Then
                    If Len(theColl(i).ToString) > 0 Then
                        Dim npos As Integer = theList.Items.Add(theColl(i).ToString)
                        ' Remembers the index Items.Add returned for the default value. On a
                        ' Sorted list, later inserts can shift that index, which is why the Sorted
                        ' case rescans.
                        If UCase(defaultValue) = UCase(theColl(i).ToString) Then lps = npos
                    End If
                End If
            Next
            If theList.Items.Count > 0 Then
                ' Example for a Sorted list with items "b","a" and default "b": "b" is added at 0,
                ' then "a" is inserted at 0 and pushes "b" to 1. lps still holds 0, so the rescan
                ' is what finds index 1.
                If theList.Sorted And Len(defaultValue) > 0 Then
                    For i As Integer = 0 To theList.Items.Count - 1
                        If UCase(defaultValue) = UCase(theList.Items(i).ToString) Then
                            theList.SelectedIndex = i
                            Exit For
                        End If
                    Next
                Else
                    ' Unsorted lists, and Sorted lists with no default, use lps. When the default
                    ' was not found, lps is 0 and the first item is selected.
                    theList.SelectedIndex = lps
                End If
            End If
            SetListBoxFromColl = True
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- unable to set ComboBox from collection.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

#End Region

#Region "Combobox"

    ''' <summary>
    ''' To get the position of an item inside a ToolStripComboBox.
    ''' </summary>
    Public Function GetPositionValue(theList As ToolStripComboBox, theValue As String) As Integer
        ' Returns 0 both for a match at index 0 and for no match, null list or error, so callers
        ' cannot tell those cases apart.
        GetPositionValue = 0
        Try
            If theList Is Nothing Then Exit Function
            If theList.Items Is Nothing Then Exit Function
            If theList.Items.Count <= 0 Then Exit Function
            For countList As Integer = 0 To theList.Items.Count - 1
                If UCase(theList.Items(countList).ToString) = UCase(theValue) Then
                    Return countList
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- getting ToolCombo value index operation failed: " & theValue & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Select the selected value of a ToolStripComboBox.
    ''' If not included insert it to the ToolStripComboBox.
    ''' </summary>
    Public Function ComboBoxCheckValue(ByRef theList As ToolStripComboBox, theValue As String, Optional selectIt As Boolean = True, _
                                       Optional addIt As Boolean = False) As Boolean
        ComboBoxCheckValue = False
        Try
            If theList Is Nothing Then Exit Function
            If theList.Items Is Nothing Then Exit Function
            If theList.Items.Count <= 0 Then Exit Function
            ' Unlike the ListBox version, both Text and SelectedText must equal the value,
            ' ignoring case, before the scan is skipped.
            If UCase(theList.Text) = UCase(theValue) And UCase(theList.SelectedText) = UCase(theValue) Then
                Return True
            End If
            For countList As Integer = 0 To theList.Items.Count - 1
                If UCase(theList.Items(countList).ToString) = UCase(theValue) Then
                    If selectIt Then theList.SelectedItem = theList.Items(countList)
                    Return True
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- checking ToolCombo value operation failed: " & theValue & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If Not theList Is Nothing Then
                If addIt And Not ComboBoxCheckValue Then
                    Dim lpos As Integer = theList.Items.Add(theValue)
                    If selectIt Then theList.SelectedItem = theList.Items(lpos)
                End If
            End If
        End Try
    End Function

    ''' <summary>
    ''' Select the selected value of a ComboBox.
    ''' If not included insert it to the ComboBox.
    ''' </summary>
    Public Function ComboBoxCheckValue(ByRef theList As ComboBox, theValue As String, Optional selectIt As Boolean = True, _
                                       Optional addIt As Boolean = False) As Boolean
        ' This overload has no shortcut through Text; it always scans the items, then applies the
        ' same Finally rule for adding.
        ComboBoxCheckValue = False
        Try
            If theList Is Nothing Then Exit Function
            If theList.Items Is Nothing Then Exit Function
            If theList.Items.Count <= 0 Then Exit Function
            For countList As Integer = 0 To theList.Items.Count - 1
                If UCase(theList.Items(countList).ToString) = UCase(theValue) Then
                    If selectIt Then theList.SelectedItem = theList.Items(countList)
                    Return True
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- checking Combo value operation failed: " & theValue & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If Not theList Is Nothing Then
                If addIt And Not ComboBoxCheckValue Then
                    Dim lpos As Integer = theList.Items.Add(theValue)
                    If selectIt Then theList.SelectedItem = theList.Items(lpos)
                End If
            End If
        End Try
    End Function

    ''' <summary>
    ''' Remove a value of a ComboBox
    ''' </summary>
    Public Function ComboBoxRemoveValue(ByRef theList As ComboBox, theValue As String) As Boolean
        ' Only the first item matching without regard to case is removed. Returning right after
        ' RemoveAt keeps the loop from running on shifted indexes.
        ComboBoxRemoveValue = False
        Try
            If theList Is Nothing Then Exit Function
            If theList.Items Is Nothing Then Exit Function
            If theList.Items.Count <= 0 Then Exit Function
            For countList As Integer = 0 To theList.Items.Count - 1
                If UCase(theList.Items(countList).ToString) = UCase(theValue) Then
                    theList.Items.RemoveAt(countList)
                    Return True
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- removing Combo value operation failed: " & theValue & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Unload combobox values as a collection (ComboBox).
    ''' </summary>
    Public Function GetCollFromCombo(theList As ComboBox) As Collection
        GetCollFromCombo = Nothing
        Try
            If theList Is Nothing Then Exit Function
            ' Same as the ListBox version: a Nothing list gives Nothing, and an exception returns
            ' the partial collection.
            GetCollFromCombo = New Collection
            ' Same as the ListBox version: each item is stored as its ToString text.
            For Each myItem As Object In theList.Items
                GetCollFromCombo.Add(myItem.ToString)
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- unable to get collection content from Combo.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Unload ToolCombo values as a collection.
    ''' </summary>
    Public Function GetCollFromCombo(theList As ToolStripComboBox) As Collection
        GetCollFromCombo = Nothing
        Try
            If theList Is Nothing Then Exit Function
            GetCollFromCombo = New Collection
            For Each myItem As Object In theList.Items
                GetCollFromCombo.Add(myItem.ToString)
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- unable to get collection content from ToolCombo.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Set ComboBox values from a collection.
    ''' Ability to remove unwanted values.
    ''' </summary>
    Public Function SetComboFromColl(ByRef theList As ComboBox, theColl As Collection, _
                                Optional defaultValue As String = Nothing, _
                                Optional removeExistingValue As String = Nothing) As Boolean
        ' Fills the box the same way as SetListBoxFromColl, but always finds the default by
        ' scanning after filling. That way the index is correct whether or not the box is sorted.
        SetComboFromColl = False
        Try
            Dim lpos As Integer = 0
            If theList Is Nothing Then Exit Function
            If Not theList.Items Is Nothing Then theList.Items.Clear()
            For i As Integer = 1 To theColl.Count
                If Not removeExistingValue = theColl(i).ToString Then
                    If Len(theColl(i).ToString) > 0 Then
                        theList.Items.Add(theColl(i).ToString)
                    End If
                End If
            Next
            ' The loop does not stop at a hit, so if the default appears more than once, the last
            ' match is selected. When nothing matches, index 0 is selected.
            If Len(defaultValue) > 0 Then
                For i As Integer = 0 To theList.Items.Count - 1
                    If UCase(defaultValue) = UCase(theList.Items(i).ToString) Then
                        lpos = i
                    End If
                Next
            End If
            If theList.Items.Count > 0 Then theList.SelectedIndex = lpos
            SetComboFromColl = True
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- unable to set ComboBox from collection.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Set ToolStripComboBox values from a collection.
    ''' Ability to remove unwanted values.
    ''' </summary>
    Public Function SetComboFromColl(ByRef theList As ToolStripComboBox, theColl As Collection, _
                                     Optional defaultValue As String = Nothing, _
                                     Optional removeExistingValue As String = Nothing) As Boolean
        ' ToolStripComboBox twin of the ComboBox overload, with the same filtering, last-match
        ' default and fallback to index 0. Only its log message differs, adding the default value.
        SetComboFromColl = False
        Try
            Dim lpos As Integer = 0
            If theList Is Nothing Then Exit Function
            If Not theList.Items Is Nothing Then theList.Items.Clear()
            For i As Integer = 1 To theColl.Count
                If Not removeExistingValue = theColl(i).ToString Then
                    If Len(theColl(i).ToString) > 0 Then
                        theList.Items.Add(theColl(i).ToString)
                    End If
                End If
            Next
            If Len(defaultValue) > 0 Then
                For i As Integer = 0 To theList.Items.Count - 1
                    If UCase(defaultValue) = UCase(theList.Items(i).ToString) Then
                        lpos = i
                    End If
                Next
            End If
            If theList.Items.Count > 0 Then theList.SelectedIndex = lpos
            SetComboFromColl = True
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- unable to set ToolStripComboBox from collection: " & defaultValue & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
#End Region

#End Region

#Region "Application"

    ''' <summary>
    ''' Members carry explicit numbers that do not follow declaration order: Changing is 0, Adding
    ''' 1, Viewing 2, Duplicating 3 and Deleting -1.
    ''' </summary>
    Public Enum displayDialogType
        Viewing = 2
        Changing = 0
        Adding = 1
        Duplicating = 3
        Deleting = -1
    End Enum

#End Region

#Region "Controls Type Check"

#Region "Numeric TextBox checking"
    ''' <summary>
    ''' Function to apply to a TextBox KeyPress Event
    ''' </summary>
    Public Function IsDecimalTextBoxKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        ' True means the key is allowed and False means it should be refused. The function never
        ' sets e.Handled, so the caller must act on False.
        IsDecimalTextBoxKeyPress = True
        Try
            ' A typed point (46) is rewritten in the event args to a comma (44), so the comma is
            ' the only decimal separator that can reach the text.
            If Asc(e.KeyChar) = 46 Then e.KeyChar = ","c 'Point to Comma
            ' A comma is refused when the text already contains one or is still empty. Typing "12"
            ' then "." gives "12,", and a second "." is refused. The check looks at the whole
            ' Text, ignoring any selection that the key would replace.
            If Asc(e.KeyChar) = 44 And (CType(sender, TextBox).Text.IndexOf(",") >= 0 Or CType(sender, TextBox).Text = "") Then
                Return False
            End If
            ' Anything other than a digit, Backspace (8) or the comma is refused. A sender that is
            ' not a TextBox fails the cast above, is logged, and leaves the result True.
            If Not Char.IsDigit(e.KeyChar) And Not Asc(e.KeyChar) = 8 And Not Asc(e.KeyChar) = 44 Then Return False
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- unable to check currency rule.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Function to apply to a TextBox KeyPress Event
    ''' </summary>
    Public Function IsIntegerTextBoxKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) As Boolean
        ' Defaults to accepting the key. The sender is never read, so this filter works for any
        ' control, and signs and separators are always refused.
        IsIntegerTextBoxKeyPress = True
        Try
            ' Only digits and Backspace (8) pass, as in the decimal version.
            If Not Char.IsDigit(e.KeyChar) And Not Asc(e.KeyChar) = 8 Then Return False
        Catch ex As Exception
            ErrorListMgnt.AddError("VbGUImgnt- unable to check currency rule.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
#End Region

#End Region

End Module
