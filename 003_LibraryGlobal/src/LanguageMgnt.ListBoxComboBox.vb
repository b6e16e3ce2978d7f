' Copies list box, combo box and grid combo-column contents between Windows Forms controls and a
' LabelControl's theControlList, and adds a small sorted key/value store for label texts. For list
' and combo boxes, the control's Name key holds its current text, and Name_item0, Name_item1 and
' so on hold its items in order. The Load methods write a control into the map, adding only
' missing keys unless forceLoading is set, and set theControlListChanged to the current time when
' item entries are written. The Read methods rebuild a control from those keys. Every method logs
' exceptions through ErrorListMgnt.AddError rather than letting them escape.
Imports System.Resources
Imports System.Reflection

Partial Public Module LanguageMgnt

    Partial Public Class Language : Inherits LogEventManagement.ClassLogIt : Implements IDisposable

        ''' <summary>
        ''' Rebuilds a list box from the map. Item keys are read from index 0 upward, reading stops
        ''' at the first missing index, duplicates are skipped, and the item equal to the stored
        ''' Name value becomes the selection. For example, entries lstA=Two, lstA_item0=One,
        ''' lstA_item1=Two and lstA_item3=Four give the items One and Two with index 1 selected;
        ''' item3 is never reached. It returns True even when nothing is done because an argument is
        ''' Nothing or the Name key is missing.
        ''' </summary>
        Private Function Readlistbox(ByRef theList As ListBox, ByRef theLabelControl As LabelControl,
                                     Optional emptyItBefore As Boolean = True) As Boolean
            Dim bReturn As Boolean = False

            Try
                ' And binds tighter than AndAlso, so ContainsKey is only evaluated when both
                ' arguments are set.
                If theList IsNot Nothing And theLabelControl IsNot Nothing AndAlso
                    theLabelControl.theControlList.ContainsKey(theList.Name) Then
                    Dim intCounter As Integer = 0
                    Dim theTempItem As String = ""
                    ' With emptyItBefore False, the stored items are merged into the existing
                    ' ones, and the Contains check keeps an item already present from appearing
                    ' twice.
                    If emptyItBefore Then theList.Items.Clear()
                    While theLabelControl.theControlList.ContainsKey(theList.Name & "_item" & intCounter)
                        theTempItem = theLabelControl.theControlList(theList.Name & "_item" & intCounter).ToString
                        If theList.Items.Contains(theTempItem) = False Then
                            theList.Items.Add(theTempItem)
                        End If
                        If theTempItem = theLabelControl.theControlList(theList.Name) Then
                            theList.SelectedIndex = theList.Items.IndexOf(theTempItem)
                        End If
                        intCounter += 1
                    End While
                End If
                bReturn = True
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- list reading operation failed: " & theList.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return bReturn
        End Function

        ''' <summary>
        ''' Stores the list box's selected text under its Name and each item under Name_itemN, then
        ''' returns True. Existing keys are kept unless forceLoading is set, in which case they are
        ''' overwritten. Keys for indexes at or past the current item count are left untouched, so a
        ''' list that went from five items to three still has _item3 and _item4 stored.
        ''' </summary>
        Private Function LoadListBox(theList As ListBox, ByRef theLabelControl As LabelControl, Optional forceLoading As Boolean = False) As Boolean
            Dim bReturn As Boolean = False

            Try
                If theList IsNot Nothing And theLabelControl IsNot Nothing Then
                    If theLabelControl.theControlList.ContainsKey(theList.Name) = False Then
                        theLabelControl.theControlList.Add(theList.Name, theList.Text)
                        theLabelControl.theControlListChanged = Now
                    ElseIf forceLoading Then
                        theLabelControl.theControlList(theList.Name) = theList.Text
                        theLabelControl.theControlListChanged = Now
                    End If
                    For intRow = 0 To theList.Items.Count - 1
                        If theLabelControl.theControlList.ContainsKey(theList.Name & "_item" & intRow) = False Then
                            theLabelControl.theControlList.Add(theList.Name & "_item" & intRow, theList.Items(intRow).ToString)
                            theLabelControl.theControlListChanged = Now
                        ElseIf forceLoading Then
                            theLabelControl.theControlList(theList.Name & "_item" & intRow) = theList.Items(intRow).ToString
                            theLabelControl.theControlListChanged = Now
                        End If
                    Next
                End If
                bReturn = True
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- loading list Box operation failed: " & theList.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return bReturn
        End Function

        ''' <summary>
        ''' Follows the same walk as Readlistbox. Instead of choosing a SelectedIndex, it puts the
        ''' stored Name value into the combo's Text, after any clearing and before the items are
        ''' added.
        ''' </summary>
        Private Function ReadComboBox(ByRef theList As ComboBox, ByRef theLabelControl As LabelControl,
                                      Optional emptyItBefore As Boolean = True) As Boolean
            Dim bReturn As Boolean = False

            Try
                If theList IsNot Nothing And theLabelControl IsNot Nothing AndAlso
                    theLabelControl.theControlList.ContainsKey(theList.Name) Then
                    Dim intCounter As Integer = 0
                    Dim theTempItem As String = ""
                    If emptyItBefore Then theList.Items.Clear()
                    theList.Text = theLabelControl.theControlList(theList.Name)
                    While theLabelControl.theControlList.ContainsKey(theList.Name & "_item" & intCounter)
                        theTempItem = theLabelControl.theControlList(theList.Name & "_item" & intCounter).ToString
                        If theList.Items.Contains(theTempItem) = False Then
                            theList.Items.Add(theTempItem)
                        End If
                        intCounter += 1
                    End While
                End If
                bReturn = True
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- combo reading operation failed: " & theList.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return bReturn
        End Function

        ''' <summary>
        ''' Unlike LoadListBox, item keys are written in only two cases: when the combo's Name key
        ''' is new, or when forceLoading is set, which overwrites the Name value and every item. If
        ''' the Name key already exists and forceLoading is False, nothing is written, not even
        ''' items added to the combo since. theControlListChanged is set only when item keys are
        ''' written.
        ''' </summary>
        Private Sub LoadComboBox(theList As ComboBox, ByRef theLabelControl As LabelControl, Optional forceLoading As Boolean = False)
            Try
                If theList IsNot Nothing And theLabelControl IsNot Nothing Then
                    If theLabelControl.theControlList.ContainsKey(theList.Name) = False Then
                        theLabelControl.theControlList.Add(theList.Name, theList.Text)
                        For intRow = 0 To theList.Items.Count - 1
                            If theLabelControl.theControlList.ContainsKey(theList.Name & "_item" & intRow) = False Then
                                theLabelControl.theControlList.Add(theList.Name & "_item" & intRow, theList.Items(intRow).ToString)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList(theList.Name & "_item" & intRow) = theList.Items(intRow).ToString
                                theLabelControl.theControlListChanged = Now
                            End If
                        Next
                    ElseIf forceLoading Then
                        theLabelControl.theControlList(theList.Name) = theList.Text
                        For intRow = 0 To theList.Items.Count - 1
                            If theLabelControl.theControlList.ContainsKey(theList.Name & "_item" & intRow) = False Then
                                theLabelControl.theControlList.Add(theList.Name & "_item" & intRow, theList.Items(intRow).ToString)
                                theLabelControl.theControlListChanged = Now
                            Else
                                theLabelControl.theControlList(theList.Name & "_item" & intRow) = theList.Items(intRow).ToString
                                theLabelControl.theControlListChanged = Now
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- loading combo operation failed: " & theList.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Fills a grid combo column's Items from Name_item0 upward, stopping at the first missing
        ''' index and skipping duplicates. It runs only when a key equal to the column's Name
        ''' exists, and there is no text or selection to restore.
        ''' </summary>
        Private Sub ReadComboBoxColumn(ByRef theList As DataGridViewComboBoxColumn, ByRef theLabelControl As LabelControl,
                                       Optional emptyItBefore As Boolean = True)
            Try
                If theList IsNot Nothing And theLabelControl IsNot Nothing AndAlso
                    theLabelControl.theControlList.ContainsKey(theList.Name) Then
                    Dim intCounter As Integer = 0
                    Dim theTempItem As String = ""
                    If emptyItBefore Then theList.Items.Clear()
                    While theLabelControl.theControlList.ContainsKey(theList.Name & "_item" & intCounter)
                        theTempItem = theLabelControl.theControlList(theList.Name & "_item" & intCounter).ToString
                        If theList.Items.Contains(theTempItem) = False Then
                            theList.Items.Add(theTempItem)
                        End If
                        intCounter += 1
                    End While
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- combo column reading operation failed: " & theList.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Writes only the column's item keys, never a value under its Name. Whether that Name key
        ''' is already present decides between the two branches; the second branch runs only with
        ''' forceLoading and overwrites every item.
        ''' </summary>
        Private Sub LoadComboBoxColumn(theList As DataGridViewComboBoxColumn, ByRef theLabelControl As LabelControl, Optional forceLoading As Boolean = False)
            Try
                If theList IsNot Nothing And theLabelControl IsNot Nothing Then
                    If theLabelControl.theControlList.ContainsKey(theList.Name) = False Then
                        For intRow = 0 To theList.Items.Count - 1
                            If theLabelControl.theControlList.ContainsKey(theList.Name & "_item" & intRow) = False Then
                                theLabelControl.theControlList.Add(theList.Name & "_item" & intRow, theList.Items(intRow).ToString)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList(theList.Name & "_item" & intRow) = theList.Items(intRow).ToString
                                theLabelControl.theControlListChanged = Now
                            End If
                        Next
                    ElseIf forceLoading Then
                        For intRow = 0 To theList.Items.Count - 1
                            If theLabelControl.theControlList.ContainsKey(theList.Name & "_item" & intRow) = False Then
                                theLabelControl.theControlList.Add(theList.Name & "_item" & intRow, theList.Items(intRow).ToString)
                                theLabelControl.theControlListChanged = Now
                            Else
                                theLabelControl.theControlList(theList.Name & "_item" & intRow) = theList.Items(intRow).ToString
                                theLabelControl.theControlListChanged = Now
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- combo column loading operation failed: " & theList.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub


    End Class

    ''' <summary>
    ''' Sorted string-to-string store kept behind a private property. SetValue adds or replaces an
    ''' entry and GetValue looks one up; both ignore empty keys and return a failure value rather
    ''' than throwing.
    ''' </summary>
    Private Class ClassOptimizedLabels

        Private _LabelsList As SortedList(Of String, String)

        Private Property LabelsList As SortedList(Of String, String)
            Get
                Return _LabelsList
            End Get
            Set(value As SortedList(Of String, String))
                _LabelsList = value
            End Set
        End Property

        Public Sub New()
            LabelsList = New SortedList(Of String, String)
        End Sub

        ''' <summary>
        ''' Returns False and stores nothing when the key or the value is empty or Nothing, since
        ''' Len returns 0 for both; otherwise it replaces an existing entry or adds a new one and
        ''' returns True. An empty value therefore cannot be stored to clear a label.
        ''' </summary>
        Public Function SetValue(theKey As String, theValue As String) As Boolean
            Dim bReturn As Boolean = False
            Try
                If LabelsList Is Nothing Then
                    Exit Function
                End If

                If Len(theValue) <= 0 Or Len(theKey) <= 0 Then
                    Exit Function
                End If

                If LabelsList.ContainsKey(theKey) Then
                    LabelsList(theKey) = theValue
                Else
                    LabelsList.Add(theKey, theValue)
                End If

                bReturn = True
            Catch ex As Exception
                ErrorListMgnt.AddError("Language- setting value to labels list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            Return bReturn
        End Function

        ''' <summary>
        ''' Returns the stored text, or Nothing when the key is empty, Nothing or absent, so callers
        ''' must treat Nothing as not found.
        ''' </summary>
        Public Function GetValue(theKey As String) As String
            Dim strReturn As String = Nothing
            Try
                If LabelsList Is Nothing Or Len(theKey) <= 0 Then
                    Exit Function
                End If

                If LabelsList.ContainsKey(theKey) Then
                    strReturn = LabelsList(theKey)
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError("Language- getting value from labels list operation failed: " & theKey & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            Return strReturn
        End Function

    End Class

End Module
