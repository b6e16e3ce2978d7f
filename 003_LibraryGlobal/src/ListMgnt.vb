' Helper functions that move string data between delimited text, arrays, generic lists, VB
' Collections, CheckedListBox selections and dictionaries, plus routines that sort delimited lines
' by a numeric or date field and keep a top-N list. Compound values pack several fields into one
' string joined by a separator. The sort, top-N, export and ListToCollection routines split such a
' value apart to read a single field. Each function catches its own exceptions and logs them
' through AddError, or through WriteTheLog for bad export input. It then reports failure by
' returning a default such as Nothing, False or -1, or a partly built result, instead of raising.
' The nested SerialDictionaryXml class writes a dictionary of collections to XML as one flat array
' of key-value elements and reads such a file back.
Imports System.IO
Imports System.Text

Public Module ListMgnt

    ''' <summary>
    ''' Prefix placed before the messages logged by the module-level functions; the XML class writes
    ''' its own literal prefix instead.
    ''' </summary>
    Private InfoLabel As String = "List"
    ''' <summary>
    ''' Separator between the fields of a compound value. ExportDictionaryLng splits on it,
    ''' ListToCollection uses it as its default, and SortDictionaryByLng falls back to it for its
    ''' internal key marker. The sort functions default to the same text written as a literal.
    ''' </summary>
    Public Const defaultSeparator As String = "]|["

    ' WARNIG: start is 1 (for string array, takes -1)
    Public Function CollExistString(ByVal theColl As Collection, ByVal theValue As String,
                                Optional ByVal upperCase As Boolean = False, Optional ByVal invertSearch As Boolean = False) As Integer
        ' Returns the 1-based position of the first matching item, or -1 when the collection is
        ' Nothing or empty, nothing matches, or an error is logged. Each item is tested with
        ' StrIn(item, value). When invertSearch is set and that test fails, the same item is
        ' tested again with the arguments swapped, StrIn(value, item), before moving on. The first
        ' item passing either test wins.
        Dim mypos As Integer = -1
        Try
            If theColl Is Nothing Then Return mypos

            For i As Integer = 1 To theColl.Count
                If StrIn(theColl(i), theValue, upperCase, -1) Then
                    mypos = i
                    Return mypos
                ElseIf invertSearch Then
                    If StrIn(theValue, theColl(i), upperCase, -1) Then
                        mypos = i
                        Return mypos
                    End If
                End If
            Next
        Catch ex As Exception
            AddError(infoLabel + "- existing string in Collection operation failed: " + theValue + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return mypos
    End Function

    ''' <summary>
    ''' Array counterpart of CollExistString that only reports whether some element passes
    ''' StrIn(element, value) or, with invertSearch, StrIn(value, element). A Nothing array returns
    ''' False through the function's default value.
    ''' </summary>
    Public Function ListExistString(ByVal theList() As String, ByVal theValue As String,
                                    Optional ByVal upperCase As Boolean = False, Optional ByVal invertSearch As Boolean = False) As Boolean
        Dim exists As Boolean = False
        Try
            If theList Is Nothing Then Exit Function

            For i As Integer = 0 To theList.Length - 1
                If StrIn(theList(i), theValue, upperCase, -1) Then
                    exists = True
                    Return exists
                ElseIf invertSearch Then
                    If StrIn(theValue, theList(i), upperCase, -1) Then
                        exists = True
                        Return exists
                    End If
                End If
            Next
        Catch ex As Exception
            AddError(infoLabel + "- existing string in list operation failed: " + theValue + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return exists
    End Function

    ''' <summary>
    ''' Tests whole-string equality rather than StrIn. With upperCase both sides are compared after
    ''' ToUpper, so "abc" matches "ABC"; a Nothing element or value then throws inside ToUpper,
    ''' which is logged and gives False. Without upperCase the Visual Basic = operator treats
    ''' Nothing and an empty string as equal.
    ''' </summary>
    Public Function ListContainsString(ByVal theList() As String, ByVal theValue As String,
                                            Optional ByVal upperCase As Boolean = False) As Boolean
        Dim belong As Boolean = False
        Try
            If theList Is Nothing Then Exit Function

            For i As Integer = 0 To theList.Length - 1
                If upperCase Then
                    If theValue.ToUpper() = theList(i).ToUpper() Then
                        belong = True
                        Return belong
                    End If
                Else
                    If theValue = theList(i) Then
                        belong = True
                        Return belong
                    End If
                End If
            Next
        Catch ex As Exception
            AddError(infoLabel + "- containing string in list operation failed: " + theValue + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return belong
    End Function

    ''' <summary>
    ''' Returns True as soon as any single item of theList is found in theListSrc, so it tests for a
    ''' shared item, not for theList being wholly contained: src {a,b} and list {c,b} give True at
    ''' b. An empty theList or a Nothing argument gives False.
    ''' </summary>
    Public Function ListContainsList(ByVal theListSrc As Generic.List(Of String), ByVal theList As Generic.List(Of String)) As Boolean
        Dim belong As Boolean = False
        Try
            If theListSrc Is Nothing Or theList Is Nothing Then Exit Function

            For Each theValue As String In theList
                If theListSrc.Contains(theValue) Then
                    belong = True
                    Return belong
                End If
            Next
        Catch ex As Exception
            AddError(infoLabel + "- containing string of list in list operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return belong
    End Function

    ''' <summary>
    ''' Returns the items of theList that theListSrc lacks, in theList order and with repeats kept:
    ''' src {a,b} and list {b,c,c} give {c,c}. Either argument being Nothing returns Nothing rather
    ''' than an empty list, so callers must check for Nothing.
    ''' </summary>
    Public Function ListDiffList(ByVal theListSrc As Generic.List(Of String), ByVal theList As Generic.List(Of String)) As Generic.List(Of String)
        Dim newList As Generic.List(Of String) = Nothing
        Try
            If theListSrc Is Nothing Or theList Is Nothing Then Exit Function
            newList = New Generic.List(Of String)
            If newList Is Nothing Then
                AddError(infoLabel + "- allocating diff string to list operation failed.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            For Each theValue As String In theList
                If Not theListSrc.Contains(theValue) Then
                    newList.Add(theValue)
                End If
            Next
        Catch ex As Exception
            AddError(infoLabel + "- getting diff lists string operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return newList
    End Function

    ''' <summary>
    ''' Merges theList1 and then theList2 into a new list, keeping first-seen order. When
    ''' acceptEmptyValue is False, empty and Nothing strings are dropped, since Len gives 0 for
    ''' both. Unless acceptDouble is set, an item already in the result is skipped. This also
    ''' removes repeats inside theList1 itself: {a,a,b} and {b,c} give {a,b,c}.
    ''' </summary>
    Public Function ListToList(ByVal theList1 As Generic.List(Of String), ByVal theList2 As Generic.List(Of String),
                               Optional ByVal acceptEmptyValue As Boolean = True, Optional ByVal acceptDouble As Boolean = False) As Generic.List(Of String)
        Dim newList As Generic.List(Of String) = Nothing
        Try
            ' The result exists before the loops start. A Nothing input list therefore throws in
            ' its For Each and is logged, and the caller still gets a list holding whatever was
            ' added up to that point rather than Nothing.
            newList = New Generic.List(Of String)
            If newList Is Nothing Then
                AddError(infoLabel + "- allocating string to list operation failed.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            For Each val As String In theList1
                If Len(val) <= 0 And Not acceptEmptyValue Then Continue For
                If acceptDouble Then
                    newList.Add(val)
                Else
                    If Not newList.Contains(val) Then newList.Add(val)
                End If
            Next
            For Each val As String In theList2
                If Len(val) <= 0 And Not acceptEmptyValue Then Continue For
                If acceptDouble Then
                    newList.Add(val)
                Else
                    If Not newList.Contains(val) Then newList.Add(val)
                End If
            Next
        Catch ex As Exception
            AddError(infoLabel + "- concatening list to list operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return newList
    End Function

    ''' <summary>
    ''' Splits with the Visual Basic Split function, which keeps the empty pieces between adjacent
    ''' separators: "a;;b" gives {a, "", b}, or {a, b} when acceptEmptyValue is False. An empty or
    ''' Nothing string returns Nothing, not an empty list.
    ''' </summary>
    Public Function StringToList(ByVal theString As String, Optional ByVal theSep As String = ";", Optional ByVal acceptEmptyValue As Boolean = True) As Generic.List(Of String)
        Dim newList As Generic.List(Of String) = Nothing
        Try
            If Len(theString) <= 0 Then Exit Function
            Dim listValue() As String
            listValue = Split(theString, theSep)
            If listValue.Length <= 0 Then Exit Function

            newList = New Generic.List(Of String)
            If newList Is Nothing Then
                AddError(infoLabel + "- allocating string to list operation failed: " + theSep + "|" + theString, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            For i As Integer = 0 To listValue.Length - 1
                If Len(listValue(i)) <= 0 And Not acceptEmptyValue Then Continue For
                newList.Add(listValue(i))
            Next
        Catch ex As Exception
            AddError(infoLabel + "- changing string to list operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return newList
    End Function

    ''' <summary>
    ''' Same split as StringToList but into a Collection whose items are added without keys, so they
    ''' are read back by 1-based position. Empty pieces are always kept, and an empty or Nothing
    ''' input returns Nothing.
    ''' </summary>
    Public Function StringToCollection(ByVal theString As String, Optional ByVal theSep As String = ";") As Collection
        Dim newList As Collection = Nothing
        Try
            If Len(theString) <= 0 Then Exit Function
            Dim listValue() As String
            listValue = Split(theString, theSep)
            If listValue.Length <= 0 Then Exit Function

            newList = New Collection
            For i As Integer = 0 To listValue.Length - 1
                newList.Add(listValue(i))
            Next
        Catch ex As Exception
            AddError(infoLabel + "- changing string to collection operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return newList
    End Function

    ''' <summary>
    ''' Joins the array with theSep. The separator is appended only once the accumulated text is
    ''' non-empty, so leading empty items vanish while later ones keep their place: {"", a, "", b}
    ''' gives "a;;b". An empty or Nothing array returns Nothing, not an empty string.
    ''' </summary>
    Public Function ListToString(ByVal theList() As String, Optional ByVal theSep As String = ";") As String
        Dim theString As String = Nothing
        Try
            If theList Is Nothing Then Exit Function
            For Each theItem As String In theList
                ' theString starts as Nothing, which Len counts as 0 and += treats as empty, so
                ' the first non-empty item is appended without a separator.
                If Len(theString) > 0 Then theString += theSep
                theString += theItem
            Next

        Catch ex As Exception
            AddError(infoLabel + "- getting list to string operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return theString
    End Function

    ''' <summary>
    ''' List overload with the same joining rule as the array overload, including dropping leading
    ''' empty items and returning Nothing for an empty list.
    ''' </summary>
    Public Function ListToString(ByVal theList As Generic.List(Of String), Optional ByVal theSep As String = ";") As String
        Dim theString As String = Nothing
        Try
            If theList Is Nothing Then Exit Function
            For Each theItem As String In theList
                If Len(theString) > 0 Then theString += theSep
                theString += theItem
            Next

        Catch ex As Exception
            AddError(infoLabel + "- changing list to string operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return theString
    End Function

    ''' <summary>
    ''' Collection overload; the For Each takes each item as String. An item that cannot be
    ''' converted raises, which is logged, and the text built so far is returned.
    ''' </summary>
    Public Function ListToString(ByVal theList As Collection, Optional ByVal theSep As String = ";") As String
        Dim theString As String = Nothing
        Try
            If theList Is Nothing Then Exit Function
            For Each theItem As String In theList
                If Len(theString) > 0 Then theString += theSep
                theString += theItem
            Next

        Catch ex As Exception
            AddError(infoLabel + "- changing collection to string operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return theString
    End Function

    ''' <summary>
    ''' SortedSet overload, so the items come out in the set's comparer order. The explicit Count
    ''' check returns Nothing for an empty set, the same result the loop alone would give.
    ''' </summary>
    Public Function ListToString(ByVal theList As SortedSet(Of String), Optional ByVal theSep As String = ";") As String
        Dim theString As String = Nothing
        Try
            If theList Is Nothing Then Exit Function
            If theList.Count <= 0 Then Exit Function

            For Each theItem As String In theList
                If Len(theString) > 0 Then theString += theSep
                theString += theItem
            Next

        Catch ex As Exception
            AddError(infoLabel + "- changing sorted list to string operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return theString
    End Function

    ''' <summary>
    ''' Copies trimmed collection items into the caller's existing list, which must not be Nothing
    ''' because it is filled in place rather than replaced. initDestination clears the list first.
    ''' uniqValue compares the trimmed text against what is already there, so " a" and "a" count as
    ''' one. Returns True only when the whole copy finished.
    ''' </summary>
    Public Function CollectionToList(ByVal theCollection As Collection, ByRef theList As Generic.List(Of String),
                               Optional ByVal initDestination As Boolean = True, Optional ByVal uniqValue As Boolean = False) As Boolean
        Dim change As Boolean = False
        Try
            If theCollection Is Nothing Or theList Is Nothing Then Exit Function

            If initDestination Then theList.Clear()

            For Each theVal As String In theCollection
                If Not uniqValue Then
                    theList.Add(Trim(theVal))
                Else
                    If Not theList.Contains(Trim(theVal)) Then theList.Add(Trim(theVal))
                End If
            Next

            change = True
        Catch ex As Exception
            AddError(infoLabel + "- copy collection to list operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return change
    End Function

    ''' <summary>
    ''' Builds a Collection from the values of a SortedList, walked in key order; the keys must be
    ''' strings for the For Each. Each trimmed value is stored as both item and key. Collection keys
    ''' must be unique and are compared without regard to case. So with uniqValue False, a repeated
    ''' value such as "A" after "a" raises on Add; the error is logged and the partly filled
    ''' collection is returned.
    ''' </summary>
    Public Function ListToCollection(ByVal theList As SortedList, Optional ByVal uniqValue As Boolean = True) As Collection
        Dim newList As Collection = Nothing
        Try
            If theList Is Nothing Then Exit Function
            newList = New Collection

            For Each theKey As String In theList.Keys
                Dim theVal As String = theList(theKey).ToString
                If Not uniqValue Then
                    newList.Add(Trim(theVal), Trim(theVal))
                Else
                    ' Contains looks up by key, and each key equals its trimmed value, so this
                    ' skips values already stored.
                    If Not newList.Contains(Trim(theVal)) Then
                        newList.Add(Trim(theVal), Trim(theVal))
                    End If
                End If
            Next
        Catch ex As Exception
            AddError(infoLabel + "- copy sorted list to collection operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return newList
    End Function

    ''' <summary>
    ''' Array counterpart of the SortedList overload. When separatedValue is 0 or more and a
    ''' separator is given, each element is split first and only that field is kept: "x]|[y" with
    ''' separatedValue 1 yields "y". An element with too few fields raises, which is logged, and the
    ''' collection built so far is returned.
    ''' </summary>
    Public Function ListToCollection(ByVal theList() As String, Optional ByVal uniqValue As Boolean = True,
                                     Optional ByVal separatedValue As Integer = -1, Optional ByVal theSeparator As String = defaultSeparator) As Collection
        Dim newList As Collection = Nothing
        Try
            If theList Is Nothing Then Exit Function
            newList = New Collection

            Dim theVal As String = Nothing
            For Each theList_val As String In theList
                theVal = theList_val
                If separatedValue >= 0 And Len(theSeparator) > 0 Then
                    theVal = Split(theList_val, theSeparator)(separatedValue)
                End If
                If Not uniqValue Then
                    newList.Add(Trim(theVal), Trim(theVal))
                Else
                    If Not newList.Contains(Trim(theVal)) Then
                        newList.Add(Trim(theVal), Trim(theVal))
                    End If
                End If
            Next

        Catch ex As Exception
            AddError(infoLabel + "- copy string list to collection operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return newList
    End Function

    ''' <summary>
    ''' Copies trimmed list items into an existing collection. Each item is the trimmed text and its
    ''' key is the trimmed text plus addKeyValue: " a " with addKeyValue "_1" is stored as item "a"
    ''' under key "a_1". A Nothing addKeyValue adds nothing to the key. The list is passed ByRef but
    ''' only read.
    ''' </summary>
    Public Function ListToCollection(ByRef theList As Generic.List(Of String), ByVal theCollection As Collection,
                               Optional ByVal initDestination As Boolean = True, Optional ByVal uniqValue As Boolean = False,
                               Optional ByVal addKeyValue As String = Nothing) As Boolean
        Dim change As Boolean = False
        Try
            If theCollection Is Nothing Or theList Is Nothing Then Exit Function

            If initDestination Then theCollection.Clear()

            For Each theVal As String In theList
                If Not uniqValue Then
                    ' Without uniqValue, a repeated trimmed value produces a duplicate key and Add
                    ' raises. The error is logged and False is returned with the collection partly
                    ' filled.
                    theCollection.Add(Trim(theVal) + addKeyValue, Trim(theVal))
                Else
                    ' The uniqueness test uses the same composed key, so a value counts as present
                    ' only when it was stored with the same suffix.
                    If Not theCollection.Contains(Trim(theVal) + addKeyValue) Then theCollection.Add(Trim(theVal) + addKeyValue, Trim(theVal))
                End If
            Next

            change = True
        Catch ex As Exception
            AddError(infoLabel + "- copy list to collection operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return change
    End Function

    ''' <summary>
    ''' Copies the list into a new array of equal length. An empty list gives a zero-length array,
    ''' while a Nothing list gives Nothing.
    ''' </summary>
    Public Function ListToRow(ByVal theList As Generic.List(Of String)) As String()
        Dim theRow() As String = Nothing
        Try
            If theList Is Nothing Then Exit Function
            ' Dim with upper bound Count - 1 allocates Count elements, so Count 0 gives bound -1
            ' and an empty array.
            Dim newRow(theList.Count - 1) As String

            For i As Integer = 0 To newRow.Length - 1
                newRow(i) = theList(i)
            Next
            theRow = newRow

        Catch ex As Exception
            AddError(infoLabel + "- changing String list to row operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return theRow
    End Function

    ''' <summary>
    ''' Object-list overload: the For Each converts each item to String, so an item that cannot be
    ''' converted raises. The error is logged and Nothing is returned, because theRow is assigned
    ''' only after the loop.
    ''' </summary>
    Public Function ListToRow(ByVal theList As Generic.List(Of Object)) As String()
        Dim theRow() As String = Nothing
        Try
            If theList Is Nothing Then Exit Function
            Dim newRow(theList.Count - 1) As String

            Dim i As Integer = 0
            For Each theItem As String In theList
                newRow(i) = theItem
                i += 1
            Next
            theRow = newRow

        Catch ex As Exception
            AddError(infoLabel + "- changing Object list to row operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return theRow
    End Function

    ''' <summary>
    ''' Returns the display text of each checked entry, in CheckedItems order, as a new list. A
    ''' control with nothing checked gives an empty list and a Nothing control gives Nothing.
    ''' </summary>
    Public Function GetSelectedColumns(ByVal theList As CheckedListBox) As Generic.List(Of String)
        Dim colList As Generic.List(Of String) = Nothing
        Try
            If theList Is Nothing Then Exit Function
            Dim newList As Generic.List(Of String) = New Generic.List(Of String)
            If newList IsNot Nothing Then
                For Each item In theList.CheckedItems
                    newList.Add(item.ToString())
                Next
            End If
            colList = newList
        Catch ex As Exception
            AddError(infoLabel + "- getting selected columns failed|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return colList
    End Function


    ''' <summary>
    ''' Writes the dictionary as separated text, one line per key, overwriting theFile. With
    ''' doubleValue, each value must hold two parts joined by defaultSeparator, which become two
    ''' columns: key "k" and value "10]|[20" with ";" give "k;10;20". The header then gains
    ''' doubleHeader as a third column. Returns True only once the file is written.
    ''' </summary>
    Public Function ExportDictionaryLng(ByVal theValues As Generic.Dictionary(Of String, String), ByVal theFile As String,
                                        Optional ByVal theSeparator As String = ";", Optional ByVal exportHeader As Boolean = True,
                                        Optional ByVal doubleValue As Boolean = False, Optional ByVal doubleHeader As String = "%") As Boolean
        ExportDictionaryLng = False
        Dim buf As Text.StringBuilder = Nothing
        Try
            ' Missing input is reported through WriteTheLog at Information level rather than
            ' through AddError. The function returns False without touching the file.
            If theValues Is Nothing Or Len(theFile) <= 0 Then
                WriteTheLog(infoLabel + "- Unable to export data dictionary list: " + theFile, "Export Dictionary", False, False, EventLogEntryType.Information, False)
                Return False
            End If
            If Len(theSeparator) <= 0 Then
                WriteTheLog(infoLabel + "- Unable to export dictionary list without separator: " + theFile, "Export Dictionary", False, False, EventLogEntryType.Information, False)
                Return False
            End If

            buf = New Text.StringBuilder
            If buf Is Nothing Then
                WriteTheLog(infoLabel + "- Unable to allocate string buffer.", "GridExport", False, False, EventLogEntryType.Information, False)
                Return False
            End If

            If exportHeader Then buf.AppendLine("Label" + theSeparator + "Info" + If(doubleValue, theSeparator + doubleHeader, ""))
            ' Under doubleValue, a value lacking defaultSeparator fails at index 1. The exception
            ' is logged and False is returned before WriteAllText runs, so the file is not
            ' written.
            For Each theKey As String In theValues.Keys
                buf.AppendLine(theKey + theSeparator + If(doubleValue, Split(theValues(theKey), defaultSeparator)(0) + theSeparator + Split(theValues(theKey), defaultSeparator)(1), theValues(theKey)))
            Next

            ' The whole text is built in memory first and written in one call using the system
            ' default encoding.
            File.WriteAllText(theFile, buf.ToString, Encoding.Default)
            Return True
        Catch ex As Exception
            AddError(infoLabel + "- exporting data dictionary to file operation failed: " + ex.Message + "|" + theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Return False
        Finally
            buf = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Reorders the dictionary by the whole number in field thePos of each value split by
    ''' theSeparator. Each line gets a Long slot in a SortedList, starting at its own number. On a
    ''' collision the smaller number keeps the slot and the other line moves to the next slot, so
    ''' equal numbers keep their dictionary order. The dictionary is then refilled in slot order:
    ''' ascending when smallToHigh is False, descending when True. A non-numeric field raises before
    ''' the clear, leaving the dictionary unchanged and returning False.
    ''' </summary>
    Public Function SortDictionaryByLng(ByRef theList As Generic.Dictionary(Of String, String), ByVal thePos As Integer, Optional ByVal theSeparator As String = "]|[", Optional ByVal smallToHigh As Boolean = False) As Boolean
        Dim change As Boolean = False
        Try
            Dim newList As Generic.SortedList(Of Long, String)
            newList = New Generic.SortedList(Of Long, String)
            ' Stored entries join the line and its dictionary key with this marker so the key can
            ' be recovered after sorting. It switches to defaultSeparator when the caller's
            ' separator is the same text, so the two splits never use one string.
            Dim theSep2 As String = "]#["
            If theList Is Nothing Then Exit Function
            If theSep2 = theSeparator Then theSep2 = defaultSeparator

            Dim iEnum As Generic.Dictionary(Of String, String).ValueCollection.Enumerator = theList.Values.GetEnumerator
            Dim theVal() As String
            ' An empty dictionary returns False. Only the first value is used to check that thePos
            ' is a valid field index; a later value with fewer fields raises in the loop and is
            ' logged.
            If Not iEnum.MoveNext Then Exit Function

            theVal = Split(iEnum.Current.ToString, theSeparator)
            If thePos > theVal.GetUpperBound(0) Or thePos < 0 Then Exit Function

            Dim lng As Long, minLng As Long
            Dim theLine As String, lineKey As String
            For Each theKey As String In theList.Keys
                theVal = Split(theList(theKey).ToString, theSeparator)
                theLine = theList(theKey).ToString
                lineKey = theKey
                lng = CLng(theVal(thePos))
                minLng = lng
                ' Collision walk, traced: A=5 goes to slot 5, and B=5 finds slot 5 holding a 5, so
                ' there is no swap and B lands at 6. C=6 finds slot 6 holding B=5, so there is no
                ' swap and C lands at 7. D=5 passes slots 5 and 6, then at 7 finds C=6 larger, so
                ' D takes slot 7 and C is carried on to slot 8. The slot order is thus A, B, D, C.
                Do While newList.ContainsKey(lng)
                    ' The stored entry is split first on the key marker and then on the field
                    ' separator to read its number.
                    theVal = Split(newList(lng).ToString, theSep2)
                    theVal = Split(theVal(0).ToString, theSeparator)
                    ' Only a strictly larger stored number is displaced, which keeps earlier lines
                    ' of equal value ahead of later ones.
                    If minLng < CLng(theVal(thePos)) Then
                        Dim oldLine As String = newList(lng).ToString
                        newList(lng) = theLine + theSep2 + lineKey
                        theVal = Split(oldLine, theSep2)
                        theLine = theVal(0).ToString
                        lineKey = theVal(1).ToString
                        theVal = Split(theLine, theSeparator)
                        minLng = CLng(theVal(thePos))
                    End If
                    lng += 1
                Loop
                newList.Add(lng, theLine + theSep2 + lineKey)
            Next
            ' Each stored entry is split on the marker into the line (index 0) and its key (index
            ' 1) to rebuild the dictionary.
            theList.Clear()
            Dim i As Integer
            If smallToHigh Then
                ' Walking the slots from last to first puts the largest numbers first.
                For i = newList.Count - 1 To 0 Step -1
                    theVal = Split(newList.Values(i).ToString, theSep2)
                    theList.Add(theVal(1).ToString, theVal(0).ToString)
                Next
            Else
                For i = 0 To newList.Count - 1
                    theVal = Split(newList.Values(i).ToString, theSep2)
                    theList.Add(theVal(1).ToString, theVal(0).ToString)
                Next
            End If
            newList.Clear()
            newList = Nothing
            change = True
        Catch ex As Exception
            AddError(infoLabel + "- SortLng: " + CStr(thePos) + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return change
    End Function

    ''' <summary>
    ''' Collection version of SortDictionaryByLng, with the same slot-and-swap placement. Lines have
    ''' no keys here, so the stored entry is the line itself. theList(1) is read before any count
    ''' check, so an empty collection raises and returns False. The collection is refilled ascending
    ''' when smallToHigh is False and descending when True.
    ''' </summary>
    Public Function SortCollByLng(ByRef theList As Collection, ByVal thePos As Integer, Optional ByVal theSeparator As String = "]|[", Optional ByVal smallToHigh As Boolean = False) As Boolean
        Dim change As Boolean = False
        Try
            Dim newList As Generic.SortedList(Of Long, String)
            newList = New Generic.SortedList(Of Long, String)
            If theList Is Nothing Then Exit Function

            Dim theVal() As String
            theVal = Split(theList(1).ToString, theSeparator)
            ' Only the first line's field count validates thePos.
            If thePos > theVal.GetUpperBound(0) Or thePos < 0 Then Exit Function

            Dim lng As Long, minLng As Long
            Dim theLine As String
            Dim i As Integer
            For i = 1 To theList.Count
                theVal = Split(theList(i).ToString, theSeparator)
                theLine = theList(i).ToString
                lng = CLng(theVal(thePos))
                minLng = lng
                Do While newList.ContainsKey(lng)
                    theVal = Split(newList(lng).ToString, theSeparator)
                    ' As in the dictionary version, a stored line is displaced only by a smaller
                    ' number and is then carried on to the next slot.
                    If minLng < CLng(theVal(thePos)) Then
                        Dim oldLine As String = newList(lng).ToString
                        newList(lng) = theLine
                        theLine = oldLine
                        theVal = Split(theLine, theSeparator)
                        minLng = CLng(theVal(thePos))
                    End If
                    lng += 1
                Loop
                newList.Add(lng, theLine)
            Next
            ' Items are re-added without keys, so any keys the caller had given the collection are
            ' lost.
            theList.Clear()
            If smallToHigh Then
                For i = newList.Count - 1 To 0 Step -1
                    theList.Add(newList.Values(i).ToString)
                Next
            Else
                For i = 0 To newList.Count - 1
                    theList.Add(newList.Values(i).ToString)
                Next
            End If
            newList.Clear()
            newList = Nothing
            change = True
        Catch ex As Exception
            AddError(infoLabel + "- SortLong. " + ex.Message + "|" + CStr(thePos), False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return change
    End Function

    ''' <summary>
    ''' Adds theNewValue, re-sorts the whole collection with SortCollByLng and trims it to topValue
    ''' lines. With the default smallToHigh False the order is ascending, so the topValue smallest
    ''' numbers survive; with True the largest survive. Example: 11 lines after the add with
    ''' topValue 10 removes position 11 only.
    ''' </summary>
    Public Function TopTenCollByLng(ByRef theList As Collection, ByVal theNewValue As String, ByVal thePos As Integer,
                                    Optional ByVal theSeparator As String = "]|[", Optional ByVal smallToHigh As Boolean = False, Optional ByVal topValue As Integer = 10) As Boolean
        Dim change As Boolean = False
        Try
            If Len(theNewValue) <= 0 Then Exit Function
            If theList Is Nothing Then Exit Function
            If thePos < 0 Then Exit Function

            theList.Add(theNewValue)
            ' If the sort fails, the added line stays at the end of the collection and False is
            ' returned.
            If SortCollByLng(theList, thePos, theSeparator, smallToHigh) Then
                If theList.Count > topValue Then
                    ' Removing from the end backwards keeps the remaining 1-based positions valid
                    ' during the loop.
                    For i As Integer = theList.Count To topValue + 1 Step -1
                        theList.Remove(i)
                    Next
                End If
                change = True
            End If
        Catch ex As Exception
            AddError(infoLabel + "- TopTenColl. " + ex.Message + "|" + theNewValue, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return change
    End Function
    ''' <summary>
    ''' Date version of SortCollByLng: the field is read with CDate, and colliding dates move to the
    ''' next free tick. Lines whose field fails IsDate get no slot, so they are dropped when the
    ''' collection is refilled. The first line must still have enough fields for thePos, and an
    ''' empty collection raises and returns False.
    ''' </summary>
    Public Function SortCollByDate(ByRef theList As Collection, ByVal thePos As Integer, Optional ByVal theSeparator As String = "]|[", Optional ByVal smallToHigh As Boolean = False) As Boolean
        Dim change As Boolean = False
        Try
            Dim newList As Generic.SortedList(Of Date, String)
            newList = New Generic.SortedList(Of Date, String)
            If theList Is Nothing Then Exit Function

            Dim theVal() As String
            theVal = Split(theList(1).ToString, theSeparator)
            If thePos > theVal.GetUpperBound(0) Or thePos < 0 Then Exit Function

            Dim lng As Date, minLng As Date
            Dim theLine As String
            Dim i As Integer
            For i = 1 To theList.Count
                theVal = Split(theList(i).ToString, theSeparator)
                theLine = theList(i).ToString
                ' IsDate and CDate parse according to the current culture's date formats.
                If IsDate(theVal(thePos)) Then
                    lng = CDate(theVal(thePos))
                    minLng = lng
                    Do While newList.ContainsKey(lng)
                        theVal = Split(newList(lng).ToString, theSeparator)
                        ' A CompareTo result below zero means the newcomer's date is earlier. The
                        ' newcomer then takes the slot and the stored line moves on, as in the
                        ' Long version.
                        If minLng.CompareTo(CDate(theVal(thePos))) < 0 Then
                            Dim oldLine As String = newList(lng).ToString
                            newList(lng) = theLine
                            theLine = oldLine
                            theVal = Split(theLine, theSeparator)
                            minLng = CDate(theVal(thePos))
                        End If
                        ' A colliding date moves forward one tick to find a free slot. The
                        ' line itself keeps its original date text.
                        lng = lng.AddTicks(1)
                    Loop
                    newList.Add(lng, theLine)
                End If
            Next
            theList.Clear()
            If smallToHigh Then
                For i = newList.Count - 1 To 0 Step -1
                    theList.Add(newList.Values(i).ToString)
                Next
            Else
                For i = 0 To newList.Count - 1
                    theList.Add(newList.Values(i).ToString)
                Next
            End If
            newList.Clear()
            newList = Nothing
            change = True
        Catch ex As Exception
            AddError(infoLabel + "- SortDate. " + ex.Message + "|" + CStr(thePos), False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return change
    End Function

    ''' <summary>
    ''' Date counterpart of TopTenCollByLng: adds the line, sorts with SortCollByDate and trims to
    ''' topValue. A new line whose field is not a date is therefore dropped by the sort and never
    ''' appears.
    ''' </summary>
    Public Function TopTenCollByDate(ByRef theList As Collection, ByVal theNewValue As String, ByVal thePos As Integer,
                                     Optional ByVal theSeparator As String = "]|[", Optional ByVal smallToHigh As Boolean = False, Optional ByVal topValue As Integer = 10) As Boolean
        Dim change As Boolean = False
        Try
            If Len(theNewValue) <= 0 Then Exit Function
            If theList Is Nothing Then Exit Function
            If thePos < 0 Then Exit Function

            theList.Add(theNewValue)
            If SortCollByDate(theList, thePos, theSeparator, smallToHigh) Then
                If theList.Count > topValue Then
                    For i As Integer = theList.Count To topValue + 1 Step -1
                        theList.Remove(i)
                    Next
                End If
                change = True
            End If
        Catch ex As Exception
            AddError(infoLabel + "- TopTenCollDate " + ex.Message + "|" + theNewValue, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return change
    End Function

    ''' <summary>
    ''' Saves a Dictionary of Collections to an XML file and reads such a file back, using
    ''' XmlSerializer over the nested DataList structure. When saving, each collection item becomes
    ''' one ListElement tagged with its dictionary key, and all elements go into a single flat
    ''' array.
    ''' </summary>
    Public Class SerialDictionaryXml

        ''' <summary>
        ''' Opens the file read-only and deserializes a DataList from it. Returns True once
        ''' deserialization completes. Returns False when the arguments are missing or any step
        ''' raises, with the error logged. The reader and the stream are closed in Finally on every
        ''' path.
        ''' </summary>
        Public Function UnserialDictionaryFromXmlFile_(ByRef theList As Generic.Dictionary(Of String, Collection), ByVal theFile As String) As Boolean
            Dim change As Boolean = False
            Dim s As FileStream = Nothing
            Dim r As Xml.XmlTextReader = Nothing
            Dim xmlLst As Xml.Serialization.XmlSerializer = Nothing
            Try
                If theList Is Nothing Or Len(theFile) <= 0 Then Exit Function

                xmlLst = New Xml.Serialization.XmlSerializer(GetType(DataList))
                If xmlLst Is Nothing Then Exit Function

                s = New FileStream(theFile, FileMode.Open, FileAccess.Read)
                If s Is Nothing Then Exit Function

                r = New Xml.XmlTextReader(s)
                If r Is Nothing Then Exit Function
                ' A Nothing XmlResolver keeps the reader from fetching external resources the
                ' document references, such as DTDs or external entities.
                r.XmlResolver = Nothing

                Dim AllData As DataList = New DataList
                AllData = xmlLst.Deserialize(r)

                change = True
            Catch ex As Exception
                AddError("XmlList- unable to load serialized list data collection: " + theFile + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                If r IsNot Nothing Then r.Close()
                If s IsNot Nothing Then s.Close()
                r = Nothing
                s = Nothing
                xmlLst = Nothing
            End Try
            Return change
        End Function

        ''' <summary>
        ''' Writes the dictionary to theFile, creating or truncating it, as one DataList whose flat
        ''' Elements array holds each item of each collection tagged with its key. Keys whose
        ''' collection is empty contribute no elements, so they leave no trace in the file.
        ''' </summary>
        Public Function SerialDictionaryToXmlFile_(ByVal theList As Generic.Dictionary(Of String, Collection), ByVal theFile As String) As Boolean
            Dim change As Boolean = False
            Dim s As FileStream = Nothing
            Dim w As Xml.XmlTextWriter = Nothing
            Dim xmlLst As Xml.Serialization.XmlSerializer = Nothing
            Try
                If theList Is Nothing Or Len(theFile) <= 0 Then Exit Function

                xmlLst = New Xml.Serialization.XmlSerializer(GetType(DataList))
                If xmlLst Is Nothing Then Exit Function

                s = New FileStream(theFile, FileMode.Create)
                If s Is Nothing Then Exit Function

                ' The writer uses the system default encoding.
                w = New Xml.XmlTextWriter(s, System.Text.Encoding.Default)
                If w Is Nothing Then Exit Function

                Dim allElements As New Generic.List(Of ListElement)
                For Each theKey As String In theList.Keys
                    ' All keys go into one DataList, and every element in it carries its own
                    ' key.
                    Dim keyData As DataList = New DataList(theKey, theList(theKey))
                    If keyData.Elements IsNot Nothing Then allElements.AddRange(keyData.Elements)
                Next
                Dim AllData As DataList = New DataList
                AllData.Elements = allElements.ToArray()
                xmlLst.Serialize(w, AllData)

                change = True
            Catch ex As Exception
                AddError("XmlList- unable to save serial Dictionary Collection in file: " + theFile + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                ' Closing the writer first flushes the buffered XML before the stream it writes to
                ' is closed.
                If w IsNot Nothing Then w.Close()
                If s IsNot Nothing Then s.Close()
                w = Nothing
                s = Nothing
                xmlLst = Nothing
            End Try
            Return change
        End Function

        ''' <summary>
        ''' Root object handed to XmlSerializer; PopulateList pulls one key's values back out of the
        ''' flat Elements array.
        ''' </summary>
        <Serializable()>
        Public Structure DataList
            ' Main structure containing all cofigurable objects
            Public Elements() As ListElement
            ' **********************************************
            ' * Methods allowing the Serialization process *
            ' **********************************************
            Public Sub New(ByVal theKey As String, ByVal theList As Collection)
                ' A collection with no items leaves Elements as Nothing. A Nothing collection
                ' raises on Count and is logged, which also leaves Elements Nothing.
                Try
                    If theList.Count = 0 Then Exit Sub

                    ReDim Elements(theList.Count - 1)
                    ' Fill properties lists...
                    For i As Integer = 0 To theList.Count - 1
                        ' Collection items are 1-based while the array is 0-based, hence i + 1.
                        Elements(i) = New ListElement(theKey, theList(i + 1))
                    Next
                Catch ex As Exception
                    AddError("XmlList- unable new serial List of Collection.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End Try
            End Sub
            ''' <summary>
            ''' Appends, in stored order, each element value whose key equals theKey. The target
            ''' collection is not cleared and must already exist, and the values go in without
            ''' collection keys.
            ''' </summary>
            Public Sub PopulateList(ByVal theKey As String, ByRef theList As Collection)
                Try
                    If Elements Is Nothing OrElse Elements.Length = 0 Then Exit Sub
                    For i As Integer = 0 To Elements.Length - 1
                        If Elements(i).Key = theKey Then theList.Add(Elements(i).Value)
                    Next
                Catch ex As Exception
                    AddError("XmlList- unable to populate Collection: " + theKey + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End Try
            End Sub
        End Structure

        ''' <summary>
        ''' One serialized pair of a dictionary key and a single item of its collection.
        ''' </summary>
        <Serializable()>
        Public Structure ListElement
            Public Key As String
            Public Value As Object

            Public Sub New(ByVal theKey As String, ByVal theElement As Object)
                Try
                    ' A Nothing element returns before Key is set, so the element keeps both Key
                    ' and Value as Nothing.
                    If theElement Is Nothing Then Exit Sub
                    Key = theKey
                    Value = Nothing
                    ' A value whose type is not marked serializable is replaced by Nothing, while
                    ' its key is still kept.
                    If theElement IsNot Nothing AndAlso theElement.GetType().IsSerializable Then
                        Value = theElement
                    End If
                Catch ex As Exception
                    AddError("XmlList- unable to new Data|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End Try
            End Sub

            ' *******************************************
            ' * Methods allowing the De-Serialization *
            ' *******************************************
            Public Function ToListElement() As ListElement
                ' Returns a copy of this element. Key and Value are assigned again after the
                ' constructor runs. This is because the constructor leaves Key unset when Value is
                ' Nothing and drops a non-serializable Value, and reassigning makes the copy match
                ' the original field for field.
                ToListElement = Nothing
                Try
                    ToListElement = New ListElement(Key, Value)
                    ToListElement.Key = Key
                    ToListElement.Value = Value
                Catch ex As Exception
                    AddError("XmlList- unable to set Data|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End Try
            End Function
        End Structure

    End Class

End Module
