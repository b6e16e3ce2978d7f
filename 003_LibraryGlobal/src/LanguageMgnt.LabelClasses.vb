Imports System.IO
Imports System.Windows.Forms
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Partial Public Module LanguageMgnt

    ' global Language object definitions

    Public Function CheckLanguageFormKeyPress(ByVal theForm As Form, ByVal theEvent As KeyEventArgs, Optional ByVal traceActivity As Boolean = False) As Boolean

        ' Starts as False so the caller can tell the key press was not handled. It becomes True as
        ' soon as Ctrl+Alt+L is recognised, even if the user then gives no file name or the export
        ' fails.
        CheckLanguageFormKeyPress = False

        Try

            ' A missing Form ends the function quietly with False, and no dialog is shown.
            If theForm Is Nothing Then
                ' next operation not allowed, normal exit, no Form
                Exit Function
            End If

            ' All three conditions must hold: Ctrl and Alt both held down with L as the key code.
            ' Any other key leaves the result False and does nothing else. A Nothing event
            ' argument raises an exception here, which the Catch below reports.
            If theEvent.Control And theEvent.Alt And theEvent.KeyCode = Keys.L Then

                ' This is set before any dialog opens, so the caller can treat the key as consumed
                ' however the export ends.
                CheckLanguageFormKeyPress = True

                ' extract language data for active Form
                Dim theFileName As String = DialogFileSave(GetMessage(24, Nothing), "xml", GetMessage(4, Nothing) & ".xml", GetMessage(5, Nothing), Nothing, True)


                ' get language file name (destination language file name)
                If Len(theFileName) > 0 Then

                    ' seems that we have a language file name, so start our work to get an object Language
                    ' and build our new xml file
                    Dim theLanguageMgnt As New LanguageMgnt.Language(theFileName, Nothing, traceActivity, False, Nothing, True, True)

                    If theLanguageMgnt IsNot Nothing Then
                        ' then we can extract missing labels

                        Dim theCountry As String = DialogText(GetMessage(6, Nothing), GetMessage(7, Nothing), theLanguageMgnt.currentCountry, False, Nothing, True, False, False)

                        ' Blank or whitespace-only input keeps the Language object's current
                        ' country. Otherwise the first character is upper-cased and the rest
                        ' lower-cased, so "gERMANY" becomes "Germany". A single letter "x" becomes
                        ' "X" because Right$ with a length of 0 yields an empty string.
                        If Len(Trim(theCountry)) > 0 Then
                            ' adjust to country first letters of Country needs to be Upper and other in lower case
                            theCountry = UCase(Microsoft.VisualBasic.Left$(theCountry, 1)) & LCase(Microsoft.VisualBasic.Right$(theCountry, Len(theCountry) - 1))

                            ' A False result from SetCountryUsing is only logged, and the export
                            ' continues with whatever country the object already holds.
                            If Not theLanguageMgnt.SetCountryUsing(theCountry, False) Then
                                logIt("Unable to set empty country. Default is used.")
                            End If
                        End If


                        ' The Form's labels are collected into the Language object before the two
                        ' steps that follow, which must run in order: InitToXML first builds the
                        ' XML object and WriteToFile then saves it. A failed load is only logged,
                        ' and the file is still initialised and written.
                        If Not theLanguageMgnt.GetObjectForm(theForm, Nothing, False, False, False) Then
                            logIt("Unable to load current Form: " & theForm.Name)
                        End If

                        ' first we initialize xml object
                        theLanguageMgnt.InitToXML(Nothing, False)

                        ' then we can save data to disk
                        theLanguageMgnt.WriteToFile(Nothing, True, False)
                    End If


                Else
                    ' Reached when the save dialog returned an empty file name; nothing is created
                    ' or written in that case.
                    logIt("Unable to create dedicated Language object.")
                End If
            End If



        Catch ex As Exception
            ' Any exception, including one raised by a dialog or the Language object, is recorded
            ' as an error entry. The function then returns its current value, which is True if the
            ' key combination had already matched.
            ErrorListMgnt.AddError("Language- unable to check keys of dedicated Language form|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        ' line to trap for exit code
        Exit Function


    End Function

    ''' <summary>
    ''' Chooses which Language object to open: the argument if one is given, otherwise the module's
    ''' currentLanguage, otherwise a new one. It returns True at once when that object's dataFile
    ''' already exists on disk. Otherwise it asks the user for an XML file and returns the result of
    ''' OpenFromFile. backupFileBefore, backupFolder and dontRunBack are passed straight to
    ''' OpenFromFile, and openFolder is the dialog's start folder.
    ''' </summary>
    Public Function OpenLanguageObject(Optional ByVal theLanguageDB As Language = Nothing, Optional ByVal backupFileBefore As Boolean = False, Optional backupFolder As String = Nothing, Optional ByVal traceActivity As Boolean = False, Optional ByVal dontRunBack As Boolean = True, Optional ByVal openFolder As String = Nothing) As Boolean
        Dim theLanguageDBCopy As Language

        ' This is the result for every early exit and for the exception path.
        OpenLanguageObject = False

        Try
            theLanguageDBCopy = currentLanguage
            If theLanguageDB IsNot Nothing Then
                theLanguageDBCopy = theLanguageDB
            End If

            ' A Language created here lives only in the local variable; neither currentLanguage
            ' nor the caller, whose argument is ByVal, receives it.
            If theLanguageDBCopy Is Nothing Then
                theLanguageDBCopy = New Language(Nothing, Nothing, traceActivity, False, Nothing, True, True)
            End If

            If theLanguageDBCopy Is Nothing Then
                ' this operation is not possible
                Exit Function
            End If

            ' File.Exists returns False for a Nothing or empty path, so such an object goes
            ' through the open dialog.
            If Not File.Exists(theLanguageDBCopy.dataFile) Then

                ' Message entries 24 and 4 are the same ones the export dialog in
                ' CheckLanguageFormKeyPress uses, so both dialogs show the same title and default
                ' file name.
                OpenLanguageObject = theLanguageDBCopy.OpenFromFile(DialogFileOpen(GetMessage(24, Nothing), "xml", GetMessage(4, Nothing) & ".xml", GetMessage(8, Nothing), openFolder, False, False, True, True), Nothing, backupFileBefore, backupFolder, dontRunBack)
            Else
                ' An existing file counts as already open: no content is reloaded and no backup is
                ' made.
                OpenLanguageObject = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- unable to open language file.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Exit Function
    End Function

    ''' <summary>
    ''' Reads MGE v1 data from a file into a MessageStructV1 through BinaryFormatter, with
    ''' MessageStructV1Binder limiting which types the stream may name. A missing file returns
    ''' without any message. Any read or deserialization failure, including a rejected type, is
    ''' reported through ErrorListMgnt and not re-thrown.
    ''' </summary>
    Public Sub ReadMGEv1(ByVal theFile As String)

        Try

            If Not File.Exists(theFile) Then
                ' operation not possible, file does not exist
                Exit Sub
            End If

            ' The Binder must be set before Deserialize for the restriction to apply; each type
            ' name met in the stream is passed to BindToType.
            Dim BF As New BinaryFormatter
            BF.Binder = New MessageStructV1Binder

            ' The whole file is loaded into memory and wrapped in a MemoryStream, so the file
            ' itself is not held open during deserialization.
            Dim tabBytes As Byte() = My.Computer.FileSystem.ReadAllBytes(theFile)
            ' The Deserialize result is converted to MessageStructV1 on assignment. A stream whose
            ' root object is another allowed type, such as String(), fails that conversion and
            ' goes to the Catch.
            Dim theStruct As MessageStructV1 = BF.Deserialize(New MemoryStream(tabBytes))

            If File.Exists(theFile) Then
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- reading MGE v1 data operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Exit Sub
    End Sub

    ' limits types read from MGE v1 data
    Private Class MessageStructV1Binder
        Inherits SerializationBinder

        ''' <summary>
        ''' Builds an assembly-qualified name from the two parts and resolves it with Type.GetType.
        ''' Only MessageStructV1 and String() are returned. A name that does not resolve gives
        ''' Nothing, which matches neither, so it throws as well. The SerializationException stops
        ''' Deserialize and ends up in ReadMGEv1's Catch.
        ''' </summary>
        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            Dim theBoundType As Type = Type.GetType(typeName & ", " & assemblyName)
            If theBoundType Is GetType(MessageStructV1) OrElse theBoundType Is GetType(String()) Then
                Return theBoundType
            End If
            Throw New SerializationException("Type not allowed in MGE v1 data: " & typeName)
        End Function
    End Class

    ''' <summary>
    ''' Looks up a label in the module's OptimizedLabelsList and, by default, returns it
    ''' upper-cased, so a stored "save" comes back as "SAVE". With upperIt False the value comes
    ''' back unchanged. Returns Nothing when the list has not been created yet, when the key is
    ''' Nothing or empty, or on an error.
    ''' </summary>
    Public Function GetOptimizedLabel(ByVal theKey As String, Optional ByVal upperIt As Boolean = True) As String

        GetOptimizedLabel = Nothing

        Try

            ' Len of Nothing is 0 in Visual Basic, so a Nothing key also exits here. Or evaluates
            ' both sides, which does no harm because Len never touches the list.
            If OptimizedLabelsList Is Nothing Or Len(theKey) <= 0 Then
                Exit Function
            End If

            GetOptimizedLabel = OptimizedLabelsList.GetValue(theKey)

            ' The Len check keeps ToUpper from being called on a Nothing result; an empty result
            ' is returned as it is.
            If upperIt And Len(GetOptimizedLabel) > 0 Then
                GetOptimizedLabel = GetOptimizedLabel.ToUpper()
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- getting optimized value from labels list operation failed: " & theKey & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Exit Function
    End Function

    ''' <summary>
    ''' Stores a label in OptimizedLabelsList, creating the list on first use so callers need no
    ''' separate set-up. GetOptimizedLabel reads from the same list. Returns False for an empty key
    ''' or value, so no label can be set to an empty string through here. Otherwise it passes on the
    ''' result of SetValue.
    ''' </summary>
    Public Function SetOptimizedLabel(ByVal theKey As String, ByVal theValue As String) As Boolean

        SetOptimizedLabel = False

        Try

            If OptimizedLabelsList Is Nothing Then
                OptimizedLabelsList = New ClassOptimizedLabels
            End If

            If OptimizedLabelsList Is Nothing Then
                Exit Function
            End If

            ' This check comes after the list is created, so even a rejected call leaves an empty
            ' list allocated.
            If Len(theKey) <= 0 Or Len(theValue) <= 0 Then
                Exit Function
            End If

            SetOptimizedLabel = OptimizedLabelsList.SetValue(theKey, theValue)

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- setting optimized value from labels list operation failed: " & theKey & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Exit Function
    End Function

    ''' <summary>
    ''' Shared members belong to the structure type, not to each value. The six Shared arrays
    ''' therefore exist once for the whole program, and every MessageStruct value reads and writes
    ''' the same ones, while Id, theType, theID and theTime are stored per value. Array bounds in
    ''' Visual Basic are upper indexes, so theCategory(50) holds 51 entries, indexed 0 to 50.
    ''' </summary>
    Public Structure MessageStruct

        Public Shared theCategory(50) As String
        Public Shared theLabel(50) As String
        Public Id As Long
        Public theType As Integer
        Public theID As Long
        Public Shared theMessage(300) As String
        Public Shared theOriginal(300) As String
        Public Shared theOther(30) As String
        Public Shared theDate(12) As String
        Public theTime As DateTime
    End Structure

    ''' <summary>
    ''' This is the layout ReadMGEv1 reads back, and apart from String() it is the only type
    ''' MessageStructV1Binder accepts. All fields are private, and nothing in this type exposes
    ''' them.
    ''' </summary>
    Public Class MessageStructV1

        ' 2 flavor tp to support previous version of this object
        Private Id As Long
        Private theType As Integer
        Private theCategory(50) As String
        Private theLabel(50) As String
        Private theID As Long
        Private theMessage(300) As String
        Private theOriginal(300) As String
        ''' <summary>
        ''' Sized from msgCHANGE, so it holds msgCHANGE entries indexed 0 to msgCHANGE - 1, unlike
        ''' theOther in MessageStruct, which has 31 entries.
        ''' </summary>
        Private theOther(msgCHANGE - 1) As String
        Private theDate(12) As String
        Private theTime As DateTime
    End Class

    ''' <summary>
    ''' Holds the texts of one form: a title plus three sorted lists. Control texts and tips are
    ''' keyed by string and messages by number. Each list has its own change date, alongside the
    ''' object-wide Created and Changed dates. AddControl merges another instance into this one, and
    ''' Clone copies this one into another.
    ''' </summary>
    Public Class LabelControl
        Inherits ClassLogIt

        Private _formTitle As String = Nothing
        ''' <summary>
        ''' The setter acts only when the value differs, so reassigning the same title leaves
        ''' Changed alone. With updateDate False, the title changes but Changed keeps its old value.
        ''' The Visual Basic string &lt;&gt; treats Nothing as equal to "", so replacing Nothing
        ''' with "" counts as no change.
        ''' </summary>
        Public Property formTitle(Optional ByVal updateDate As Boolean = True) As String
            Get
                Return _formTitle
            End Get


            Set(value As String)
                If _formTitle <> value Then
                    If updateDate Then
                        Changed = Now
                    End If
                    _formTitle = value
                End If

            End Set
        End Property

        ''' <summary>
        ''' Default property with a Boolean index, so labels(True) = "Title" is shorthand for
        ''' formTitle(True) = "Title". The index is the updateDate flag, not a position.
        ''' </summary>
        Default Public Property Item(ByVal updateDate As Boolean) As String
            Get
                Return formTitle(updateDate)
            End Get
            Set(value As String)
                formTitle(updateDate) = value
            End Set
        End Property

        ' various labels
        Public Property theControlList As SortedDictionary(Of String, String) = Nothing
        ''' <summary>
        ''' Starts at construction time, and the constructor may replace it with defaultDate.
        ''' AddControl compares it with a source's value to decide whether existing entries may be
        ''' overwritten.
        ''' </summary>
        Private Property _ControlListChanged As DateTime = Now
        Public Property theControlListChanged As DateTime
            Get
                Return _ControlListChanged
            End Get
            Set(value As DateTime)
                _ControlListChanged = value
            End Set
        End Property

        ''' <summary>
        ''' Returns 0 instead of failing while the list is Nothing, which happens briefly inside
        ''' AddControl when deleteBefore is used.
        ''' </summary>
        Public ReadOnly Property CountControlList As Integer
            Get
                If theControlList IsNot Nothing Then
                    CountControlList = theControlList.Count
                Else
                    CountControlList = 0
                End If
            End Get
        End Property

        Public Property theTipList As SortedDictionary(Of String, String) = Nothing
        Private Property _TipListChanged As DateTime = Now
        Public Property theTipListChanged As DateTime
            Get
                Return _TipListChanged
            End Get
            Set(value As DateTime)
                _TipListChanged = value
            End Set
        End Property

        Public ReadOnly Property CountTipList As Integer
            Get
                If theTipList IsNot Nothing Then
                    CountTipList = theTipList.Count
                Else
                    CountTipList = 0
                End If
            End Get
        End Property

        Public Property theMessageList As SortedDictionary(Of Integer, String) = Nothing
        Private Property _MessageListChanged As DateTime = Now
        Public Property theMessageListChanged As DateTime
            Get
                Return _MessageListChanged
            End Get
            Set(value As DateTime)
                _MessageListChanged = value
            End Set
        End Property

        Public ReadOnly Property CountMessageList As Integer
            Get
                If theMessageList IsNot Nothing Then
                    CountMessageList = theMessageList.Count
                Else
                    CountMessageList = 0
                End If
            End Get
        End Property

        ''' <summary>
        ''' The total of all three lists: 4 controls, 2 tips and 0 messages give 6. The title is not
        ''' counted.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Count = CountControlList + CountTipList + CountMessageList
            End Get
        End Property

        ''' <summary>
        ''' An omitted traceActivity is False, because Nothing converts to False for a Boolean.
        ''' defaultDate is used only if IsDate accepts it. It then becomes the change date of all
        ''' three lists and of both Created and Changed; otherwise those keep the time the object
        ''' was built.
        ''' </summary>
        Public Sub New(Optional traceActivity As Boolean = Nothing, Optional defaultDate As String = Nothing)

            Try
                logActivity = traceActivity

                ' InfoLabel is the prefix of every error message this object reports.
                InfoLabel = XmlLabelControl

                ' Label Control list
                If theControlList Is Nothing Then
                    ' The auto-property starts as Nothing, so the list is allocated here before
                    ' any method uses it.
                    theControlList = New SortedDictionary(Of String, String)
                End If

                If theControlList Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to allocate memory|Control", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If

                If IsDate(defaultDate) Then
                    ' The string is converted to DateTime with the current culture's date format,
                    ' the same format IsDate just accepted.
                    _ControlListChanged = defaultDate
                End If

                ' Tip list
                If theTipList Is Nothing Then
                    theTipList = New SortedDictionary(Of String, String)
                End If

                If theTipList Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to allocate memory|Tip", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If

                If IsDate(defaultDate) Then
                    _TipListChanged = defaultDate
                End If

                ' Message list
                If theMessageList Is Nothing Then
                    theMessageList = New SortedDictionary(Of Integer, String)
                End If

                If theMessageList Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to allocate memory|Message", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If

                If IsDate(defaultDate) Then
                    _MessageListChanged = defaultDate
                End If

                If IsDate(defaultDate) Then
                    Created = defaultDate
                    Changed = defaultDate
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- allocating new object control list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

        End Sub

        ''' <summary>
        ''' Merges sourceLabels into this object and returns how many entries were added or
        ''' overwritten; entries left as they were do not count. With keepLastDate, the default,
        ''' each list is overwritten only when the source's copy of that list has a later change
        ''' date. Missing keys are always added, and deleteBefore and replaceIt are ignored. Without
        ''' keepLastDate, deleteBefore empties all three lists first and forces overwriting;
        ''' otherwise replaceIt decides. Returns 0 for a Nothing source or on an error.
        ''' </summary>
        Public Function AddControl(ByVal sourceLabels As LabelControl, Optional ByVal keepLastDate As Boolean = True, Optional ByVal deleteBefore As Boolean = False, Optional ByVal replaceIt As Boolean = True) As Integer

            AddControl = 0

            Try

                Dim labelCount As Integer = 0

                If sourceLabels Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to add labels to Form, new Labels are empty.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If

                ' to optimize mechanism, if keepLastDate is active, we do not after delete
                Dim copyReplaceIt As Boolean = replaceIt
                ' keepLastDate takes priority: no list is cleared, and overwriting stays off until
                ' a date comparison allows it for a given list.
                If keepLastDate Then
                    deleteBefore = False
                    copyReplaceIt = False
                End If

                ' empty Labels list ?
                If deleteBefore Then
                    ' Each list is set to Nothing here and reallocated just below, so the merge
                    ' starts from empty lists. Every key is then an add, and the forced
                    ' copyReplaceIt only decides that the title is taken.
                    If theControlList IsNot Nothing Then
                        theControlList.Clear()
                        theControlList = Nothing
                    End If

                    If theTipList IsNot Nothing Then
                        theTipList.Clear()
                        theTipList = Nothing
                    End If

                    If theMessageList IsNot Nothing Then
                        theMessageList.Clear()
                        theMessageList = Nothing
                    End If

                    ' adjust mechanism
                    copyReplaceIt = True
                End If

                ' The lists can be Nothing after deleteBefore, or if a caller assigned Nothing to
                ' the public properties. All three are allocated here before the loops call
                ' ContainsKey.
                If theControlList Is Nothing Then
                    theControlList = New SortedDictionary(Of String, String)
                End If

                If theTipList Is Nothing Then
                    theTipList = New SortedDictionary(Of String, String)
                End If

                If theMessageList Is Nothing Then
                    theMessageList = New SortedDictionary(Of Integer, String)
                End If

                If keepLastDate Then
                    ' The title follows the object-wide dates: it is taken only when the source's
                    ' Changed is later than this object's. Setting it with updateDate True moves
                    ' Changed to Now if the text differs.
                    If sourceLabels.Changed.CompareTo(Changed) > 0 Then
                        ' more recent Label, we adjust date
                        formTitle(True) = sourceLabels.formTitle(True)
                    End If

                Else
                    ' increment date
                    If copyReplaceIt Then
                        ' Without keepLastDate, the title is taken whenever overwriting is
                        ' allowed, which includes every deleteBefore call.
                        formTitle(True) = sourceLabels.formTitle(True)
                    End If
                End If

                ' control list
                If sourceLabels.theControlList IsNot Nothing Then

                    ' replace all values
                    If keepLastDate Then
                        ' The decision is made per list, so a newer tip list can overwrite tips
                        ' while an older control list only contributes new keys.
                        copyReplaceIt = False

                        If sourceLabels.theControlListChanged.CompareTo(theControlListChanged) > 0 Then
                            copyReplaceIt = True
                        End If
                    End If

                    ' Example with overwriting allowed: target {A:"x", B:"y"} and source {A:"z",
                    ' C:"w"} give {A:"z", B:"y", C:"w"} and add 2 to the count. With overwriting
                    ' off, only C is added and the count grows by 1.
                    For Each theKey As String In sourceLabels.theControlList.Keys
                        If theControlList.ContainsKey(theKey) Then
                            ' for this key value, we already have a value defined
                            If copyReplaceIt Then
                                ' replace this key value
                                theControlList(theKey) = sourceLabels.theControlList(theKey)
                                labelCount += 1
                            End If
                        Else
                            ' key value does not exist: add it
                            theControlList.Add(theKey, sourceLabels.theControlList(theKey))
                            labelCount += 1
                        End If
                    Next

                    ' change date on target labels
                    theControlListChanged = Now()   ' we update date for control list
                    ' Both dates move to Now whenever the source has this list, even if no key was
                    ' added or replaced. A later keepLastDate merge from the same source then
                    ' finds this list newer and overwrites nothing in it.
                    Changed = Now()   ' we update date of object
                End If

                ' tip list
                If sourceLabels.theTipList IsNot Nothing Then

                    ' replace all values
                    If keepLastDate Then
                        ' copyReplaceIt is reset again for the tip list, so the control list's
                        ' decision does not carry over.
                        copyReplaceIt = False

                        If sourceLabels.theTipListChanged.CompareTo(theTipListChanged) > 0 Then
                            copyReplaceIt = True
                        End If
                    End If

                    For Each theKey As String In sourceLabels.theTipList.Keys
                        If theTipList.ContainsKey(theKey) Then
                            ' for this key value, we already have a value defined
                            If copyReplaceIt Then
                                ' replace this key value
                                theTipList(theKey) = sourceLabels.theTipList(theKey)
                                labelCount += 1
                            End If
                        Else
                            ' key value does not exist: add it
                            theTipList.Add(theKey, sourceLabels.theTipList(theKey))
                            labelCount += 1
                        End If
                    Next

                    ' change date on target labels
                    theTipListChanged = Now()   ' we update date for tip list
                    Changed = Now()   ' we update date of object
                End If

                ' message list
                If sourceLabels.theMessageList IsNot Nothing Then

                    ' replace all values
                    If keepLastDate Then
                        copyReplaceIt = False

                        ' Message keys are integers, but the rules are the same as for controls
                        ' and tips.
                        If sourceLabels.theMessageListChanged.CompareTo(theMessageListChanged) > 0 Then
                            copyReplaceIt = True
                        End If
                    End If

                    For Each theKey As Integer In sourceLabels.theMessageList.Keys
                        If theMessageList.ContainsKey(theKey) Then
                            ' for this key value, we already have a value defined
                            If copyReplaceIt Then
                                ' replace this key value
                                theMessageList(theKey) = sourceLabels.theMessageList(theKey)
                                labelCount += 1
                            End If
                        Else
                            ' key value does not exist: add it
                            theMessageList.Add(theKey, sourceLabels.theMessageList(theKey))
                            labelCount += 1
                        End If
                    Next

                    ' change date on target labels
                    theMessageListChanged = Now()   ' we update date for message list
                    Changed = Now()   ' we update date of object
                End If

                ' The sum over all three lists of added and overwritten entries.
                AddControl = labelCount

            Catch ex As Exception
                ' An exception part-way through leaves the entries already merged in place, while
                ' the return value stays 0.
                ErrorListMgnt.AddError(InfoLabel & "- adding Control labels operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Exit Function
        End Function

        ' to duplicate object
        Public Function Clone(ByRef theLabels As LabelControl) As Boolean

            ' Copies this object's title and lists into theLabels, creating it when it is Nothing.
            ' Because the argument is ByRef, the caller's variable then holds the new object. Each
            ' target list is cleared and refilled, so keys that exist only in the target are lost.
            ' A source list that is Nothing leaves the target's list untouched. Created, Changed
            ' and the source's list dates are not copied.
            Clone = False

            Try

                ' create object if needed
                If theLabels Is Nothing Then
                    ' The new object takes this object's logActivity setting. Its dates come from
                    ' construction time, since no defaultDate is passed.
                    theLabels = New LabelControl(logActivity)
                End If

                If theLabels IsNot Nothing Then

                    ' main variables
                    theLabels.formTitle(True) = formTitle(True)

                    If theControlList IsNot Nothing Then

                        If theLabels.theControlList Is Nothing Then
                            theLabels.theControlList = New SortedDictionary(Of String, String)
                        End If

                        If theLabels.theControlList IsNot Nothing Then

                            ' empty Labels list
                            theLabels.theControlList.Clear()
                            ' The date is set to Now, not copied from theControlListChanged, so a
                            ' later AddControl with keepLastDate treats the copy as newer than
                            ' this object.
                            theLabels.theControlListChanged = Now

                            ' add new values to control list
                            For Each theItem As KeyValuePair(Of String, String) In theControlList
                                ' add label to list
                                theLabels.theControlList.Add(theItem.Key, theItem.Value)
                            Next
                        End If
                    End If

                    If theTipList IsNot Nothing Then

                        If theLabels.theTipList Is Nothing Then
                            theLabels.theTipList = New SortedDictionary(Of String, String)
                        End If

                        If theLabels.theTipList IsNot Nothing Then

                            ' empty Labels list
                            theLabels.theTipList.Clear()
                            ' As for the control list, the tip date becomes Now rather than this
                            ' object's theTipListChanged.
                            theLabels.theTipListChanged = Now

                            ' add new values to tip list
                            For Each theItem As KeyValuePair(Of String, String) In theTipList
                                ' add label to list
                                theLabels.theTipList.Add(theItem.Key, theItem.Value)
                            Next
                        End If
                    End If

                    If theMessageList IsNot Nothing Then

                        If theLabels.theMessageList Is Nothing Then
                            theLabels.theMessageList = New SortedDictionary(Of Integer, String)
                        End If

                        If theLabels.theMessageList IsNot Nothing Then

                            ' empty Labels list
                            theLabels.theMessageList.Clear()
                            theLabels.theMessageListChanged = Now

                            ' add new values to message list
                            For Each theItem As KeyValuePair(Of Integer, String) In theMessageList
                                ' add label to list
                                theLabels.theMessageList.Add(theItem.Key, theItem.Value)
                            Next
                        End If
                    End If

                    Clone = True
                End If

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- duplicating object Control list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Exit Function
        End Function
    End Class

    ''' <summary>
    ''' Follows the same title-and-dates pattern as LabelControl, but with a single message list
    ''' keyed by number; AddClass and Clone use the same merge and copy rules. Unlike LabelControl,
    ''' _classTitle and _MessageListChanged are public, so callers can set them directly without
    ''' going through the Changed update in classTitle.
    ''' </summary>
    Public Class LabelClass
        Inherits ClassLogIt

        Public Property _classTitle As String = Nothing
        Public Property classTitle(Optional ByVal updateDate As Boolean = True) As String
            Get
                Return _classTitle
            End Get


            Set(value As String)
                ' As in formTitle, Changed moves only when the value really differs and updateDate
                ' is True.
                If _classTitle <> value Then
                    If updateDate Then
                        Changed = Now
                    End If
                    _classTitle = value
                End If

            End Set
        End Property

        Default Public Property Item(ByVal updateDate As Boolean) As String
            Get
                Return classTitle(updateDate)
            End Get
            Set(value As String)
                classTitle(updateDate) = value
            End Set
        End Property

        ' various labels
        Public Property theMessageList As SortedDictionary(Of Integer, String) = Nothing
        Public Property _MessageListChanged As DateTime = Now
        Public Property theMessageListChanged As DateTime
            Get
                Return _MessageListChanged
            End Get
            Set(value As DateTime)
                _MessageListChanged = value
            End Set
        End Property

        Public ReadOnly Property Count As Integer
            Get
                If theMessageList IsNot Nothing Then
                    Count = theMessageList.Count
                Else
                    Count = 0
                End If
            End Get
        End Property

        ''' <summary>
        ''' Uses the same defaulting as LabelControl's constructor, applied to the message list date
        ''' and to Created and Changed.
        ''' </summary>
        Public Sub New(Optional traceActivity As Boolean = Nothing, Optional defaultDate As String = Nothing)

            Try
                logActivity = traceActivity

                InfoLabel = XmlLabelClass

                If theMessageList Is Nothing Then
                    theMessageList = New SortedDictionary(Of Integer, String)
                End If

                If theMessageList Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to allocate memory|Message", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If

                If IsDate(defaultDate) Then
                    _MessageListChanged = defaultDate
                End If

                If IsDate(defaultDate) Then
                    Created = defaultDate
                    Changed = defaultDate
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- new object class list failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

        End Sub

        ''' <summary>
        ''' Merges sourceLabels' title and messages into this object with the rules of
        ''' LabelControl.AddControl and returns the number of messages added or overwritten.
        ''' </summary>
        Public Function AddClass(ByVal sourceLabels As LabelClass, Optional ByVal keepLastDate As Boolean = True, Optional ByVal deleteBefore As Boolean = False, Optional ByVal replaceIt As Boolean = True) As Integer

            AddClass = 0

            Try

                Dim labelCount As Integer = 0

                If sourceLabels Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to add labels to Class, new Labels are empty.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If

                ' to optimize mechanism, if keepLastDate is active, we do not after delete
                Dim copyReplaceIt As Boolean = replaceIt
                ' With keepLastDate, copyReplaceIt is already False from here on, so the date
                ' check at the message list only has to switch it on.
                If keepLastDate Then
                    deleteBefore = False
                    copyReplaceIt = False
                End If

                ' empty Labels list ?
                If deleteBefore Then
                    If theMessageList IsNot Nothing Then
                        theMessageList.Clear()
                        theMessageList = Nothing
                    End If

                    ' adjust mechanism
                    copyReplaceIt = True
                End If

                If theMessageList Is Nothing Then
                    theMessageList = New SortedDictionary(Of Integer, String)
                End If

                If keepLastDate Then
                    If sourceLabels.Changed.CompareTo(Changed) > 0 Then
                        ' more recent Label, we adjust date
                        classTitle(True) = sourceLabels.classTitle(True)
                    End If

                Else
                    ' increment date
                    If copyReplaceIt Then
                        classTitle(True) = sourceLabels.classTitle(True)
                    End If
                End If

                ' message list
                If sourceLabels.theMessageList IsNot Nothing Then

                    ' replace all values
                    If keepLastDate Then
                        If sourceLabels.theMessageListChanged.CompareTo(theMessageListChanged) > 0 Then
                            copyReplaceIt = True
                        End If
                    End If

                    ' Example with overwriting allowed: target {1:"Open"} and source {1:"Load",
                    ' 2:"Close"} give {1:"Load", 2:"Close"} and a count of 2. With overwriting
                    ' off, only key 2 is added and the count is 1.
                    For Each theKey As Integer In sourceLabels.theMessageList.Keys
                        If theMessageList.ContainsKey(theKey) Then
                            ' for this key value, we already have a value defined
                            If copyReplaceIt Then
                                ' replace this key value
                                theMessageList(theKey) = sourceLabels.theMessageList(theKey)
                                labelCount += 1
                            End If
                        Else
                            ' key value does not exist: add it
                            theMessageList.Add(theKey, sourceLabels.theMessageList(theKey))
                            labelCount += 1
                        End If
                    Next

                    ' change date on target labels
                    theMessageListChanged = Now()   ' we update date for message list
                    ' As in AddControl, both dates move to Now whenever the source has a message
                    ' list, even if nothing changed.
                    Changed = Now()   ' we update date of object
                End If

                AddClass = labelCount

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- adding Class labels operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Exit Function
        End Function

        ' to duplicate object
        Public Function Clone(ByRef theLabels As LabelClass) As Boolean

            ' Same as LabelControl.Clone, limited to the title and the message list; the target's
            ' messages are replaced, not merged.
            Clone = False

            Try

                ' create object if needed
                If theLabels Is Nothing Then
                    theLabels = New LabelClass(logActivity)
                End If

                If theLabels IsNot Nothing Then

                    ' main variables
                    theLabels.classTitle(True) = classTitle(True)

                    If theMessageList IsNot Nothing Then

                        If theLabels.theMessageList Is Nothing Then
                            theLabels.theMessageList = New SortedDictionary(Of Integer, String)
                        End If

                        If theLabels.theMessageList IsNot Nothing Then

                            ' empty Labels list
                            theLabels.theMessageList.Clear()
                            ' Set to Now, not copied from this object, so the copy's message list
                            ' counts as newer in a later keepLastDate merge.
                            theLabels.theMessageListChanged = Now

                            ' add new values to message list
                            For Each theItem As KeyValuePair(Of Integer, String) In theMessageList
                                ' add label to list
                                theLabels.theMessageList.Add(theItem.Key, theItem.Value)
                            Next
                        End If
                    End If

                    Clone = True
                End If

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- duplicating object Class list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Exit Function
        End Function
    End Class

    Partial Public Class LabelLanguage
        Inherits ClassLogIt

        ''' <summary>
        ''' Maps a string key to a LabelControl. _classList does the same for LabelClass objects,
        ''' and _labelList maps numbers to texts.
        ''' </summary>
        Private _formList As SortedDictionary(Of String, LabelControl)

        ' support of label list
        Private _labelList As SortedDictionary(Of Integer, String)

        Private _classList As SortedDictionary(Of String, LabelClass)

        Private Property _Title As String
        ''' <summary>
        ''' Follows the same rule as formTitle: Changed moves only when the value differs and
        ''' updateDate is True.
        ''' </summary>
        Public Property Title(Optional ByVal updateDate As Boolean = True) As String
            Get
                Return _Title
            End Get


            Set(value As String)
                If _Title <> value Then
                    If updateDate Then
                        Changed = Now
                    End If
                    _Title = value
                End If

            End Set
        End Property

        ''' <summary>
        ''' Default property with the updateDate flag as its index, so item(False) = "x" sets Title
        ''' without touching Changed.
        ''' </summary>
        Default Public Property Item(ByVal updateDate As Boolean) As String
            Get
                Return Title(updateDate)
            End Get
            Set(value As String)
                Title(updateDate) = value
            End Set
        End Property

        Private Property _Information As String

    End Class
End Module
