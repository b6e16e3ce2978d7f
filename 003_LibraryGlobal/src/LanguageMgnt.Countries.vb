' Keeps per-country label sets in a dictionary of LabelLanguage objects keyed by country name, and
' lets callers create, merge, delete, inspect and count them. CheckCountry is the gate for nearly
' every member: it rejects empty names, and when asked it creates the dictionary or a missing
' country on the fly. CheckCountryAndForm and CheckCountryAndClass build on it to reach or create
' a form or class entry. CountryCopy merges another LabelLanguage into a country, and the count
' properties walk the same dictionary. Busy messages go to whichever status or strip label was
' last registered through SetBusy, or to the global busy message when neither is set.
Imports System.Windows.Forms
Imports System.Xml
Imports LogEventManagement
Imports XmlDataMgnt

Partial Public Module LanguageMgnt

    Partial Class Language
        Inherits ClassLogIt
        Implements IDisposable

#Region "Private"
        '
        'Private attributes
        '

#End Region

#Region "Properties"
        '
        'Public or private properties
        '

        ''' <summary>
        ''' Push the busy message to the status or strip label, or to the global busy message
        ''' </summary>
        Private Sub MyBusy(ByVal theMessage As String)
            ' Both labels can be registered at the same time, and then both get the message. The
            ' global Busy call is only a fallback for when no label has been registered.
            Try

                ' Each label is tested on its own, so a strip label and a status label registered
                ' together both receive the same text.
                If (theStripLabelObject IsNot Nothing) Then Busy(theStripLabelObject, theMessage, False, Nothing)
                ' Same push as for the strip label, using the status label overload of Busy.
                If (theStatusLabelObject IsNot Nothing) Then Busy(theStatusLabelObject, theMessage, False, Nothing)
                ' If either label received the message, the method stops here. For example, with
                ' only a status label set, the message appears there and the global busy message
                ' is left untouched.
                If (theStripLabelObject IsNot Nothing Or theStatusLabelObject IsNot Nothing) Then Exit Sub

                'Unable to put message in external control, so in busy message
                Busy(theMessage, False, False)

            Catch ex As Exception
                ' Failures while pushing the message are logged as errors and never raised to the
                ' caller, so showing a busy message cannot interrupt the work it describes.
                AddError(InfoLabel & "- unable to push local busy message.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Set the busy status label to use in this object
        ''' </summary>
        ''' <param name="theObject">The Status Label to set</param>
        Public Sub SetBusy(ByRef theObject As ToolStripStatusLabel, ByVal theMessage As String)

            ' Registering a status label does not clear a strip label registered earlier, so later
            ' calls to MyBusy may write to both.
            Try
                ' The label must be stored before MyBusy runs, because MyBusy decides where to
                ' write by reading the stored fields.
                theStatusLabelObject = theObject
                ' The message is shown at once, through the newly registered label as well as any
                ' label already stored.
                MyBusy(theMessage)

            Catch ex As Exception
                ' A failure is logged, and whatever label was assigned before it stays in place.
                AddError(InfoLabel & "- unable to set local status busy message.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Sub


        ''' <summary>
        ''' Set the busy strip label to use in this object
        ''' </summary>
        ''' <param name="theObject">The Strip to set</param>
        Public Sub SetBusy(ByRef theObject As ToolStripLabel, ByVal theMessage As String)

            ' Mirror of the status label overload. It stores a ToolStripLabel in its own field,
            ' and any status label already stored stays registered.
            Try
                ' The field is set first, so the MyBusy call below sees this label.
                theStripLabelObject = theObject
                ' The first message goes out through the new label right away.
                MyBusy(theMessage)

            Catch ex As Exception
                ' Errors are logged and swallowed, like in the other overload.
                AddError(InfoLabel & "- unable to set local strip busy message.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Sub

        ''' <summary>
        ''' Merges sourceLabels into countryName and returns how many labels were added or replaced,
        ''' or 0 on failure. With the defaults (keepLastDate True), deleteBefore and plain
        ''' replacement are switched off, so existing entries change only where the source dates are
        ''' newer. The form and class merges pass the flags on to AddControl and AddClass, whose
        ''' returned counts are added to the total.
        ''' </summary>
        Public Function CountryCopy(ByVal countryName As String, ByVal sourceLabels As LabelLanguage, _
                                   Optional ByVal keepLastDate As Boolean = True, Optional ByVal deleteBefore As Boolean = False, _
                                   Optional ByVal replaceIt As Boolean = True, Optional ByVal replaceTitleDescription As Boolean = True) As Integer
            ' The result stays 0 for every early exit and for any exception caught below.
            CountryCopy = 0
            ' Running total built from new entries, replaced labels and the counts returned by the
            ' nested merges.
            Dim labelCount As Integer = 0

            ' Validation runs before anything is changed, so a rejected call leaves the
            ' destination as it was.
            Try
                ' Nothing source is refused outright, because every later branch reads its
                ' members.
                If sourceLabels Is Nothing Then
                    AddError(InfoLabel & "- unable to add labels to Country, new Labels are empty.|" & countryName, False, False, True, True, TypeOfLog.LogError)
                    Exit Function
                End If
                ' addIt is True here, so a missing destination country is created empty rather
                ' than rejected. This check fails only for an empty name or when creation fails.
                If Not CheckCountry(countryName, True) Then
                    AddError(InfoLabel & "- unable to add labels to Country, it does not exist.|" & countryName, False, False, True, True, TypeOfLog.LogError)
                    Exit Function
                End If

                'Default
                Dim theReplaceIt As Boolean = replaceIt
                ' keepLastDate takes priority over the other flags. deleteBefore and theReplaceIt
                ' are forced to False, and replacement is decided later by comparing dates.
                If keepLastDate Then
                    deleteBefore = False
                    theReplaceIt = False
                End If

                'If you want to delete the existing Form before adding the new ones
                If deleteBefore Then
                    ' The check at the top has already created the country, so it normally exists
                    ' here and DeleteCountry removes it from the Xml data and from the dictionary.
                    If CheckCountry(countryName) Then
                        ' If deletion fails, the key is still in the dictionary, so the Add below
                        ' throws. The Catch then logs it and the method returns 0.
                        If Not DeleteCountry(countryName) Then
                            AddError(InfoLabel & "- unable to delete destination country.|" & countryName, False, False, True, True, TypeOfLog.LogError)
                        End If
                    End If
                    ' The source object itself becomes the country's entry, replacing everything
                    ' that was there.
                    _LabelsByCountry.Add(countryName, sourceLabels)
                    ' In this branch the whole source Count is reported, whatever the destination
                    ' held before.
                    labelCount = labelCount + sourceLabels.Count
                Else
                    'Source the labels
                    Dim theObject As LabelLanguage = _LabelsByCountry.Item(countryName)

                    ' Title and note follow the date rule. They are replaced only when the source
                    ' LabelLanguage was changed later than the destination.
                    If keepLastDate Then
                        ' CompareTo is positive only when the source date is strictly later. For
                        ' example, source Changed 10:05 and destination 10:00 gives a positive
                        ' result and the title is replaced; equal dates keep the destination.
                        If sourceLabels.Changed.CompareTo(theObject.Changed) > 0 Then
                            ' replaceTitleDescription can still veto the replacement even when the
                            ' source is newer.
                            If replaceTitleDescription Then
                                theObject(True) = sourceLabels(True)
                                theObject.Information(True) = sourceLabels.Information(True)
                            End If
                        End If
                    Else
                        ' Without keepLastDate, the caller's replaceIt alone decides whether title
                        ' and note are overwritten.
                        If theReplaceIt Then
                            If replaceTitleDescription Then
                                theObject(True) = sourceLabels(True)
                                theObject.Information(True) = sourceLabels.Information(True)
                            End If
                        End If
                    End If

                    ' The form merge runs only when the source has forms. A Nothing source
                    ' formList leaves the destination forms unchanged.
                    If sourceLabels.formList IsNot Nothing Then
                        ' The destination list is created lazily, so a country created empty by
                        ' CheckCountry can take forms.
                        If theObject.formList Is Nothing Then theObject.formList = New SortedDictionary(Of String, LabelControl)
                        ' Forms missing from the destination are added whole. Forms present on
                        ' both sides are merged entry by entry.
                        For Each Item As String In sourceLabels.formList.Keys
                            ' A new form's LabelControl object is added as it is, and its full
                            ' Count goes into the total.
                            If Not theObject.formList.ContainsKey(Item) Then
                                theObject.formList.Add(Item, sourceLabels.formList(Item))
                                labelCount = labelCount + sourceLabels.formList(Item).Count
                            Else
                                ' For an existing form, AddControl receives the adjusted flags.
                                ' With keepLastDate, theReplaceIt is False here and the date logic
                                ' is left to AddControl. Its return value is taken as the number
                                ' of labels it changed.
                                labelCount = labelCount + theObject.formList(Item).AddControl(sourceLabels.formList(Item), keepLastDate, deleteBefore, theReplaceIt)
                            End If
                        Next
                    End If

                    ' The flat integer-keyed label list follows its own date, labelListChanged,
                    ' separate from the country's Changed date.
                    If sourceLabels.labelList IsNot Nothing Then
                        ' Resets the flag to the caller's value, because the title logic above may
                        ' have forced it to False.
                        theReplaceIt = replaceIt
                        ' With keepLastDate, existing labels are replaced only when the source
                        ' list is newer as a whole. All of them or none of them are replaced.
                        If keepLastDate Then
                            theReplaceIt = False
                            ' Example: source labelListChanged 09:30 and destination 09:00 gives a
                            ' positive comparison, so every shared key is overwritten. If the
                            ' source is older, only missing keys are added.
                            If sourceLabels.labelListChanged.CompareTo(theObject.labelListChanged) > 0 Then
                                theReplaceIt = True
                            End If
                        End If

                        ' Created lazily so the Add calls below always have a target.
                        If theObject.labelList Is Nothing Then theObject.labelList = New SortedDictionary(Of Integer, String)
                        ' Example: source keys 1 and 2, destination holds only 2. Key 1 is added
                        ' (+1), and key 2 adds +1 only when theReplaceIt is True, so the total is
                        ' 2 or 1.
                        For Each Item As Integer In sourceLabels.labelList.Keys
                            If Not theObject.labelList.ContainsKey(Item) Then
                                theObject.labelList.Add(Item, sourceLabels.labelList(Item))
                                labelCount = labelCount + 1
                            Else
                                ' A shared key that is not replaced adds nothing to the total.
                                If theReplaceIt Then
                                    theObject.labelList(Item) = sourceLabels.labelList(Item)
                                    labelCount = labelCount + 1
                                End If
                            End If
                        Next

                    End If

                    ' The class merge follows the same pattern as forms, adding missing classes
                    ' whole and merging shared ones through AddClass.
                    If sourceLabels.classList IsNot Nothing Then
                        ' Unlike the form merge, the caller's replaceIt is passed on unchanged
                        ' here. keepLastDate is passed alongside it, so AddClass receives both
                        ' flags.
                        theReplaceIt = replaceIt
                        ' Lazily created so a freshly added country can take classes.
                        If theObject.classList Is Nothing Then theObject.classList = New SortedDictionary(Of String, LabelClass)
                        For Each Item As String In sourceLabels.classList.Keys
                            If Not theObject.classList.ContainsKey(Item) Then
                                theObject.classList.Add(Item, sourceLabels.classList(Item))
                                labelCount = labelCount + sourceLabels.classList(Item).Count
                            Else
                                ' AddClass returns the number of labels it changed inside an
                                ' existing class, and that number is added to the total.
                                labelCount = labelCount + theObject.classList(Item).AddClass(sourceLabels.classList(Item), keepLastDate, deleteBefore, theReplaceIt)
                            End If
                        Next
                    End If

                End If

                'Change the date
                CountryChanged(countryName) = Now()


                ' Reached only after the country's Changed date has been stamped with Now. A later
                ' CountryCopy using keepLastDate will therefore compare source dates against the
                ' time of this merge.
                CountryCopy = labelCount

            Catch ex As Exception
                ' Any exception, including the duplicate-key Add after a failed delete, is logged
                ' and the function returns 0.
                AddError(InfoLabel & "- adding country labels operation failed: " & countryName & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Selects the active country. Returns True only when the name is already known; unknown
        ''' names are never created here.
        ''' </summary>
        Public Function SetCountryUsing(ByVal theCountry As String, Optional ByVal addDefault As Boolean = False) As Boolean
            SetCountryUsing = False
            Try

                ' addIt is not passed, so CheckCountry only looks the name up and never creates
                ' it.
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to set the current country: " & theCountry, False, False)
                    ' Only the default country name, and only when addDefault is True, gets
                    ' special handling. The name is made current and default messages are loaded.
                    If theCountry = cDefaultCountryName And addDefault Then
                        currentCountry = cDefaultCountryName
                        logIt("Add default language list: " & currentCountry, False, False)
                        AddDefaultMessage(False)
                    End If
                    ' Even on the default branch the function returns False, because the country
                    ' did not exist when checked.
                    Exit Function
                End If

                ' The current country is changed only after the check succeeds, so an unknown name
                ' leaves the previous selection in place.
                currentCountry = theCountry
                SetCountryUsing = True

            Catch ex As Exception
                AddError(InfoLabel & "- setting current country operation failed: " & theCountry & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        '
        'Country managment
        '

        ''' <summary>
        ''' Delete a country
        ''' </summary>
        ''' <param name="theCountry">Country to delete from the language list</param>
        ''' <returns>true if the country is successfully deleted</returns>
        ''' <remarks>Check the Updated property to know if you need to save to the Xml file.</remarks>
        Public Function DeleteCountry(ByVal theCountry As String) As Boolean
            ' False is returned for an unknown country, a failed Xml deletion or an exception.
            DeleteCountry = False

            Try
                ' Lookup only (no addIt), so deleting an unknown name does not first create it.
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to delete country: " & theCountry, False, False)
                    Exit Function
                End If

                'Delete all Xml node of the country and sub node
                If _XmlData.DeleteElement("/Root/", theCountry) Then
                    'The date of update
                    Changed = Now()
                    ' The in-memory entry is removed only after the Xml element was deleted. If
                    ' the Xml deletion fails, both stay in place and remain consistent.
                    _LabelsByCountry.Remove(theCountry)
                    DeleteCountry = True
                Else
                    ' On this path the dictionary and the Changed date are left untouched.
                    logIt("Unable to delete country from Xml file: " & theCountry, False, False)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- deleting country operation failed: " & theCountry & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Function

        ''' <summary>
        ''' Check if the Country exists in the list
        ''' </summary>
        ''' <param name="countryName">Name of the Country to search</param>
        ''' <param name="addIt">If true, create a new Country list with this name</param>
        ''' <returns>true if the name is find in the list, add it if not</returns>
        Public Function CheckCountry(ByVal countryName As String, Optional ByVal addIt As Boolean = False) As Boolean
            ' Returns True when the country exists, or when it was created because addIt is True.
            CheckCountry = False

            Try
                ' Len treats Nothing as length 0, so both Nothing and an empty string are rejected
                ' here.
                If Len(countryName) <= 0 Then
                    logIt("Unable to validate empty country", False, False)
                    Exit Function
                End If

                ' The whole dictionary is created lazily, and only when the caller allows
                ' additions. A lookup on a never-filled object logs an error instead.
                If _LabelsByCountry Is Nothing Then
                    ' Creating the dictionary counts as a change, so Changed is stamped.
                    If addIt Then
                        _LabelsByCountry = New Dictionary(Of String, LabelLanguage)
                        If _LabelsByCountry Is Nothing Then
                            logIt("Unable to create Label object", False, False)
                            Exit Function
                        End If
                        'The date of update
                        Changed = Now()
                    Else
                        AddError(InfoLabel & "- unable to validate labels, list is empty|" & countryName, False, False, True, True, TypeOfLog.LogError)
                        Exit Function
                    End If
                End If

                ' The name lookup uses the dictionary's default comparer, so names that differ
                ' only in case count as different countries.
                If Not _LabelsByCountry.ContainsKey(countryName) Then
                    If addIt Then
                        ' A new country starts as an empty LabelLanguage. Its form, class and
                        ' label lists are filled later, on demand.
                        Dim theObject = New LabelLanguage(logActivity, Nothing)
                        If theObject Is Nothing Then
                            logIt("Unable to allocate new country's Label: " & countryName, False, False)
                            Exit Function
                        End If
                        'Add a new object
                        _LabelsByCountry.Add(countryName, theObject)
                        ' After a successful Add the key is present, so execution moves on to
                        ' stamp Changed.
                        If Not _LabelsByCountry.ContainsKey(countryName) Then
                            AddError(InfoLabel & "- unable to add new country|" & countryName, False, False, True, True, TypeOfLog.LogError)
                            Exit Function
                        End If
                        'The date of update
                        Changed = Now()
                    Else
                        logIt("Unknow to validate Country: " & countryName, False, False)
                        Exit Function
                    End If

                End If

                ' Reached both when the country already existed and when it was just created.
                CheckCountry = True

            Catch ex As Exception
                AddError(InfoLabel & "- check country: " & countryName & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Check if the Form exists in the list
        ''' </summary>
        ''' <param name="formName">Name of the Form to search</param>
        ''' <param name="addIt">If true, create a new Form list with this name</param>
        ''' <returns>true if the name is find in the list, add it if not</returns>
        ''' <remarks>Using the last country
        ''' After this call the country name is filled and also formList (if not empty)</remarks>
        Public Function CheckForm(ByVal formName As String, Optional ByVal addIt As Boolean = False) As Boolean
            ' Form check against the current country, with error display off.
            CheckForm = False
            Try
                ' The addIt flag is passed on, so with addIt True the current country itself is
                ' created if it is missing.
                CheckForm = CheckCountryAndForm(_currentCountry, formName, addIt, False)
            Catch ex As Exception
                AddError(InfoLabel & "- checking Form operation failed: " & formName & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Class counterpart of CheckForm. It uses the current country and passes addIt through to
        ''' country creation too.
        ''' </summary>
        Public Function CheckClass(ByVal className As String, Optional ByVal addIt As Boolean = False) As Boolean
            CheckClass = False
            Try
                ' displayErr is False, so failures are only logged and not displayed.
                CheckClass = CheckCountryAndClass(_currentCountry, className, addIt, False)
            Catch ex As Exception
                AddError(InfoLabel & "- check Class: " & className & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Check if the Form exists in the list
        ''' </summary>
        ''' <param name="countryName">Name of the Country to use</param>
        ''' <param name="formName">Name of the Form to search</param>
        ''' <param name="addIt">If true, create a new Form list with this name</param>
        ''' <returns>true if the name is find in the list, add it if not</returns>
        ''' <remarks>After this call the formList is filled</remarks>
        Public Function CheckCountryAndForm(ByVal countryName As String, ByVal formName As String, _
                                            Optional ByVal addIt As Boolean = False, _
                                            Optional ByVal displayErr As Boolean = False) As Boolean
            ' With addIt True, the call creates the whole missing chain: the country, its formList
            ' and the form entry, stamping Changed at each step. On success formList is non-null
            ' and holds formName.
            CheckCountryAndForm = False
            Try
                'Control
                If Not CheckCountry(countryName, addIt) Then
                    logIt("Unknow to validate Country and Form: " & formName, displayErr, False)
                    Exit Function
                End If

                ' The form name is checked after the country, so an empty form name can still
                ' leave a newly created country behind when addIt is True.
                If Len(formName) <= 0 Then
                    logIt("Unable to validate empty Form: " & countryName, displayErr, False)
                    Exit Function
                End If

                ' A country can exist with no formList. Without addIt that counts as not found and
                ' is not treated as an error.
                If _LabelsByCountry.Item(countryName).formList Is Nothing Then
                    If addIt Then
                        _LabelsByCountry.Item(countryName).formList = New SortedDictionary(Of String, LabelControl)
                        'The date of update
                        Changed = Now()
                    Else
                        logIt("Unable to check country, list is empty: " & countryName, displayErr, False)
                        Exit Function
                    End If
                End If

                ' Example: addIt True on an empty country "A" with form "F". formList is created,
                ' then an empty LabelControl is stored under "F", and True is returned.
                If Not _LabelsByCountry.Item(countryName).formList.ContainsKey(formName) Then
                    If addIt Then
                        'Add a new object
                        Dim theObject = New LabelControl(logActivity, Nothing)
                        If theObject Is Nothing Then
                            logIt("Unable to allocate new Label list: " & countryName & "\" & formName _
                                  , displayErr, False)
                            Exit Function
                        End If
                        ' The new form starts empty. CountryCopy and other callers fill its
                        ' controls afterwards.
                        _LabelsByCountry.Item(countryName).formList.Add(formName, theObject)
                        If Not _LabelsByCountry.Item(countryName).formList.ContainsKey(formName) Then
                            AddError(InfoLabel & "- unable to add new object Form|" & formName, displayErr, False, True, True, TypeOfLog.LogError)
                            Exit Function
                        End If

                        'The date of update
                        Changed = Now()
                    Else
                        logIt("Unable to validate Form checking: " & countryName & "\" & formName, displayErr, False)
                        Exit Function
                    End If
                End If

                ' Callers such as FormsChanged and the per-form counts rely on this True to index
                ' formList(formName) without further checks.
                CheckCountryAndForm = True

            Catch ex As Exception
                AddError(InfoLabel & "- checking Country and Form operation failed: " & countryName & "\" & formName & "|" & ex.Message, displayErr, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Same steps as CheckCountryAndForm, but applied to classList with LabelClass entries.
        ''' </summary>
        Public Function CheckCountryAndClass(ByVal countryName As String, ByVal className As String, _
                                    Optional ByVal addIt As Boolean = False, _
                                    Optional ByVal displayErr As Boolean = False) As Boolean
            CheckCountryAndClass = False
            Try
                'Control
                If Not CheckCountry(countryName, addIt) Then
                    logIt("Unknow to validate Country and Class: " & className, displayErr, False)
                    Exit Function
                End If

                ' As with forms, the country check comes first, so an empty class name can still
                ' leave a created country behind when addIt is True.
                If Len(className) <= 0 Then
                    logIt("Unable to validate empty Class: " & countryName, displayErr, False)
                    Exit Function
                End If

                ' A missing classList is created only when addIt is True. Otherwise the class
                ' counts as not found.
                If _LabelsByCountry.Item(countryName).classList Is Nothing Then
                    If addIt Then
                        _LabelsByCountry.Item(countryName).classList = New SortedDictionary(Of String, LabelClass)
                        'The date of update
                        Changed = Now()
                    Else
                        logIt("Unable to check country, list is empty: " & countryName, displayErr, False)
                        Exit Function
                    End If
                End If

                ' Adds an empty LabelClass under className when it is missing and additions are
                ' allowed.
                If Not _LabelsByCountry.Item(countryName).classList.ContainsKey(className) Then
                    If addIt Then
                        'Add a new object
                        Dim theObject = New LabelClass(logActivity, Nothing)
                        If theObject Is Nothing Then
                            logIt("Unable to allocate new Label list: " & countryName & "\" & className _
                                  , displayErr, False)
                            Exit Function
                        End If
                        ' The new class is stored, and Changed is stamped after the presence check
                        ' below.
                        _LabelsByCountry.Item(countryName).classList.Add(className, theObject)
                        If Not _LabelsByCountry.Item(countryName).classList.ContainsKey(className) Then
                            AddError(InfoLabel & "- unable to add new object Class|" & className, displayErr, False, True, True, TypeOfLog.LogError)
                            Exit Function
                        End If

                        'The date of update
                        Changed = Now()
                    Else
                        logIt("Unable to validate Class checking: " & countryName & "\" & className, displayErr, False)
                        Exit Function
                    End If
                End If

                ' On success classList is non-null and contains className.
                CheckCountryAndClass = True

            Catch ex As Exception
                AddError(InfoLabel & "- check Country and Class: " & countryName & "\" & className & "|" & ex.Message, displayErr, False, True, True, TypeOfLog.LogError)
            End Try
        End Function


        ''' <summary>
        ''' As the default property, it lets callers read or write a country's title with indexer
        ''' syntax on the Language object.
        ''' </summary>
        Default Public Property CountryTitle(ByVal theCountry As String) As String
            Get
                ' Lookup only, so reading a title never creates a country.
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get title, country is unknow: " & theCountry, False, False)
                    Return Nothing
                End If

                ' The title is read through LabelLanguage's default property with True, the same
                ' slot CountryCopy replaces when titles are merged.
                Return _LabelsByCountry.Item(theCountry)(True)

            End Get

            Set(value As String)

                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to set title, country is unknow: " & theCountry, False, False)
                    Exit Property
                End If

                _LabelsByCountry.Item(theCountry)(True) = value
            End Set

        End Property


        ''' <summary>
        ''' The note is kept in LabelLanguage.Information(True), the same value CountryCopy copies
        ''' along with the title.
        ''' </summary>
        Public Property CountryNote(ByVal theCountry As String) As String
            Get
                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get note, country is unknow: " & theCountry, False, False)
                    Return Nothing
                End If

                ' For an unknown country the getter returns Nothing, and the setter only logs.
                Return _LabelsByCountry.Item(theCountry).Information(True)
            End Get

            Set(value As String)

                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to set note, country is unknow: " & theCountry, False, False)
                    Exit Property
                End If

                _LabelsByCountry.Item(theCountry).Information(True) = value
            End Set

        End Property

        ''' <summary>
        ''' For an unknown country the getter returns the current time rather than failing. Callers
        ''' cannot tell this from a real date without calling CheckCountry first.
        ''' </summary>
        Public Property CountryCreated(ByVal theCountry As String) As Date
            Get
                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get created date, country is unknow: " & theCountry, False, False)
                    ' Returns Now as a fallback. No country is created and nothing is stored.
                    Return Now()
                End If

                Return _LabelsByCountry.Item(theCountry).Created
            End Get

            Set(value As Date)

                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to set created date, country is unknow: " & theCountry, False, False)
                    Exit Property
                End If

                _LabelsByCountry.Item(theCountry).Created = value
            End Set
        End Property

        ''' <summary>
        ''' CountryCopy sets this date to Now after each merge, and reads it when keepLastDate
        ''' compares source and destination.
        ''' </summary>
        Public Property CountryChanged(ByVal theCountry As String) As Date
            Get
                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get changed date, country is unknow: " & theCountry, False, False)
                    ' As for the created date, an unknown country yields Now rather than an error.
                    Return Now()
                End If

                Return _LabelsByCountry.Item(theCountry).Changed
            End Get

            Set(value As Date)

                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to set changed date, country is unknow: " & theCountry, False, False)
                    Exit Property
                End If

                _LabelsByCountry.Item(theCountry).Changed = value
            End Set
        End Property

        ''' <summary>
        ''' Exposes labelListChanged, the date CountryCopy compares to decide whether shared
        ''' integer-keyed labels may be overwritten.
        ''' </summary>
        Public Property LabelsChanged(ByVal theCountry As String) As Date
            Get
                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get labels changed date, country is unknow: " & theCountry, False, False)
                    Return Now()
                End If

                ' Setting this to a later value makes the country's label list win over an older
                ' source in a keepLastDate merge.
                Return _LabelsByCountry.Item(theCountry).labelListChanged
            End Get

            Set(value As Date)

                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to set labels changed date, country is unknow: " & theCountry, False, False)
                    Exit Property
                End If

                _LabelsByCountry.Item(theCountry).labelListChanged = value
            End Set
        End Property

        ''' <summary>
        ''' Both the country and the form must already exist. addIt is False, so neither is created.
        ''' </summary>
        Public Property FormsChanged(ByVal theCountry As String, ByVal theForm As String) As Date
            Get
                'Check
                If Not CheckCountryAndForm(theCountry, theForm, False, False) Then
                    logIt("Unable to get forms changed date, country is unknow: " & theCountry & "/" & theForm, False, False)
                    Return Now()
                End If

                ' Safe to index here because CheckCountryAndForm returned True, which means
                ' formList exists and contains theForm.
                Return _LabelsByCountry.Item(theCountry).formList.Item(theForm).Changed
            End Get

            Set(value As Date)

                'Check
                If Not CheckCountryAndForm(theCountry, theForm, False, False) Then
                    logIt("Unable to set forms changed date, country is unknow: " & theCountry & "/" & theForm, False, False)
                    Exit Property
                End If

                _LabelsByCountry.Item(theCountry).formList.Item(theForm).Changed = value
            End Set
        End Property

        ''' <summary>
        ''' Backing value that CountryCount reports when it exceeds the dictionary size.
        ''' </summary>
        Private Property _CountryCount As Integer

        ''' <summary>
        ''' Number of country (Different contries)
        ''' </summary>
        Public ReadOnly Property CountryCount() As Integer
            Get
                ' When the dictionary has never been created, a positive _CountryCount is returned
                ' without logging. Only a zero value logs an error.
                If _LabelsByCountry Is Nothing Then
                    If _CountryCount > 0 Then
                        Return _CountryCount
                    End If
                    AddError(InfoLabel & "- unable to count country, list is empty.|Language", False, False, True, True, TypeOfLog.LogError)
                    Return 0
                End If
                ' Returns the larger of the two counts. Example: _CountryCount 3 with 2 countries
                ' in the dictionary gives 3; _CountryCount 1 with 2 countries gives 2.
                If _CountryCount > _LabelsByCountry.Count Then
                    Return _CountryCount
                End If
                Return _LabelsByCountry.Count
            End Get
        End Property


        ''' <summary>
        ''' Number of all label (Different contries)
        ''' </summary>
        Public ReadOnly Property CountryAllLabelCount() As Integer
            Get
                ' Sums five separate totals over all countries. Each total walks the whole
                ' dictionary again, so the cost grows with five passes.
                CountryAllLabelCount = 0
                Dim theLabelCount As Integer = 0

                'Check
                If _LabelsByCountry Is Nothing Then
                    AddError(InfoLabel & "- unable to count all label, country list is empty.|Language", False, False, True, True, TypeOfLog.LogError)
                    Return theLabelCount
                End If

                ' The message total is the sum of each country's CountLabel.
                theLabelCount += CountryMessageCount
                theLabelCount += CountryMsgFormCount
                theLabelCount += CountryControlCount
                theLabelCount += CountryTipCount
                theLabelCount += CountryMsgClassCount

                Return theLabelCount
            End Get
        End Property

        ''' <summary>
        ''' Number of all label (Different contries) by a country
        ''' </summary>
        Public ReadOnly Property CountryNbAllLabel(ByVal theCountry As String) As Integer
            Get
                ' Same five totals as CountryAllLabelCount, limited to one country. Each call
                ' below repeats the country check.
                CountryNbAllLabel = 0
                Dim theLabelCount As Integer = 0

                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get all Message and Label count, operation failed: " & theCountry, False, False)
                    Return theLabelCount
                End If

                ' The per-country overloads are used here, not the global ones above.
                theLabelCount += CountryMessageCount(theCountry)
                theLabelCount += CountryMsgFormCount(theCountry)
                theLabelCount += CountryControlCount(theCountry)
                theLabelCount += CountryTipCount(theCountry)
                theLabelCount += CountryMsgClassCount(theCountry)

                Return theLabelCount
            End Get
        End Property

        ''' <summary>
        ''' Adds up CountLabel over every country in the dictionary.
        ''' </summary>
        Public ReadOnly Property CountryMessageCount() As Integer
            Get
                CountryMessageCount = 0
                Dim theLabelCount As Integer = 0

                'Check
                If _LabelsByCountry Is Nothing Then
                    AddError(InfoLabel & "- unable to count msg, country list is empty.|Language", False, False, True, True, TypeOfLog.LogError)
                    Exit Property
                End If

                ' Every entry is counted. Only a Nothing dictionary gives 0, and it also logs an
                ' error.
                For Each Item As String In _LabelsByCountry.Keys
                    theLabelCount += _LabelsByCountry(Item).CountLabel
                Next

                Return theLabelCount
            End Get
        End Property

        ''' <summary>
        ''' Single-country version. An unknown name logs and returns 0.
        ''' </summary>
        Public ReadOnly Property CountryMessageCount(ByVal theCountry As String) As Integer
            Get
                CountryMessageCount = 0

                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get Message count, country is unknow: " & theCountry, False, False)
                    Exit Property
                End If

                CountryMessageCount = _LabelsByCountry.Item(theCountry).CountLabel

            End Get
        End Property

        ''' <summary>
        ''' Returns the country's CountFormList. An unknown country logs and returns 0.
        ''' </summary>
        Public ReadOnly Property CountryFormCount(ByVal theCountry As String) As Integer
            Get
                CountryFormCount = 0

                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get Form count, country is unknow: " & theCountry, False, False)
                    Exit Property
                End If

                ' The country exists at this point because of the check above.
                CountryFormCount = _LabelsByCountry.Item(theCountry).CountFormList
            End Get
        End Property


        ''' <summary>
        ''' The function name doubles as the accumulator, so the Exit Property path returns 0.
        ''' </summary>
        Public ReadOnly Property CountryMsgFormCount() As Integer
            Get
                CountryMsgFormCount = 0

                'Check
                If _LabelsByCountry Is Nothing Then
                    AddError(InfoLabel & "- unable to count form msg, country list is empty.|Language", False, False, True, True, TypeOfLog.LogError)
                    Exit Property
                End If

                ' Countries without a formList add nothing, so a country holding only classes or
                ' plain labels is skipped safely.
                For Each Item As String In _LabelsByCountry.Keys
                    If _LabelsByCountry(Item).formList IsNot Nothing Then
                        For Each lItem As String In _LabelsByCountry(Item).formList.Keys
                            CountryMsgFormCount += _LabelsByCountry(Item).formList(lItem).CountMessageList
                        Next
                    End If
                Next

            End Get
        End Property

        ''' <summary>
        ''' Sums CountMessageList over the forms of one country. A missing formList gives 0 without
        ''' logging.
        ''' </summary>
        Public ReadOnly Property CountryMsgFormCount(ByVal theCountry As String) As Integer
            Get
                CountryMsgFormCount = 0

                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get all Form Message count, operation failed: " & theCountry, False, False)
                    Exit Property
                End If

                ' Guards against a country that exists but has no forms.
                If _LabelsByCountry.Item(theCountry).formList IsNot Nothing Then
                    For Each Item As String In _LabelsByCountry.Item(theCountry).formList.Keys
                        CountryMsgFormCount += _LabelsByCountry.Item(theCountry).formList(Item).CountMessageList
                    Next
                End If
            End Get
        End Property

        ''' <summary>
        ''' Count for a single form. The form must already exist, because addIt is False.
        ''' </summary>
        Public ReadOnly Property CountryMsgFormCount(ByVal theCountry As String, ByVal theForm As String) As Integer
            Get
                CountryMsgFormCount = 0

                'Check
                If Not CheckCountryAndForm(theCountry, theForm, False, False) Then
                    logIt("Unable to get Message count, operation failed: " & theCountry & "\" & theForm, False, False)
                    Exit Property
                End If

                ' After a successful CheckCountryAndForm formList is never Nothing, so this check
                ' always passes.
                If _LabelsByCountry.Item(theCountry).formList IsNot Nothing Then
                    CountryMsgFormCount = _LabelsByCountry.Item(theCountry).formList(theForm).CountMessageList
                End If

            End Get
        End Property

        ''' <summary>
        ''' Walks every form of every country and adds up CountControlList.
        ''' </summary>
        Public ReadOnly Property CountryControlCount() As Integer
            Get
                CountryControlCount = 0

                'Check
                If _LabelsByCountry Is Nothing Then
                    AddError(InfoLabel & "- unable to count control, country list is empty.|Language", False, False, True, True, TypeOfLog.LogError)
                    Exit Property
                End If

                ' Countries with no formList are skipped, as in CountryMsgFormCount.
                For Each Item As String In _LabelsByCountry.Keys
                    If _LabelsByCountry(Item).formList IsNot Nothing Then
                        For Each lItem As String In _LabelsByCountry(Item).formList.Keys
                            CountryControlCount += _LabelsByCountry(Item).formList(lItem).CountControlList
                        Next
                    End If
                Next

            End Get
        End Property

        ''' <summary>
        ''' Per-country control total. An unknown country logs and returns 0.
        ''' </summary>
        Public ReadOnly Property CountryControlCount(ByVal theCountry As String) As Integer
            Get
                CountryControlCount = 0

                'Check
                If Not CheckCountry(theCountry) Then
                    logIt("Unable to get all Control count, operation failed: " & theCountry, False, False)
                    Exit Property
                End If

                If _LabelsByCountry.Item(theCountry).formList IsNot Nothing Then
                    For Each Item As String In _LabelsByCountry.Item(theCountry).formList.Keys
                        CountryControlCount += _LabelsByCountry.Item(theCountry).formList(Item).CountControlList
                    Next
                End If

            End Get
        End Property

        ''' <summary>
        ''' Control count for one form. An unknown country or form returns 0 without creating
        ''' anything.
        ''' </summary>
        Public ReadOnly Property CountryControlCount(ByVal theCountry As String, ByVal theForm As String) As Integer
            Get
                CountryControlCount = 0

                'Check
                If Not CheckCountryAndForm(theCountry, theForm, False, False) Then
                    logIt("Unable to get Control count, operation failed: " & theCountry & "\" & theForm, False, False)
                    Exit Property
                End If

                ' formList(theForm) is present here because the check above returned True.
                If _LabelsByCountry.Item(theCountry).formList IsNot Nothing Then
                    CountryControlCount = _LabelsByCountry.Item(theCountry).formList(theForm).CountControlList
                End If
            End Get
        End Property
#End Region

    End Class  'End of the Language part
End Module
