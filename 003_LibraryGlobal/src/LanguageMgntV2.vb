Imports LibraryTool
Imports System.Windows.Forms

Partial Public Module LanguageMgnt

    '*------------------------------------------------------------------------------------------*'
    '*                                                                                          *'
    '*                                  Language management                                     *'
    '*                                                                                          *'
    '*------------------------------------------------------------------------------------------*'

    '''<summary>
    ''' Language class - managed to hold known Language for a localized application
    ''' </summary>

    Partial Public Class Language
        Inherits LogEventManagement.ClassLogIt
        Implements IDisposable

        ''' <summary>
        ''' Get data about the collection of tip text for all countries: count number 
        ''' </summary>
        ''' <returns>Number of tip text found for all countries</returns>
        Public ReadOnly Property CountryTipCount() As Integer
            Get
                ' Each count starts at 0 and stays 0 when a check fails. A result of 0 can
                ' therefore mean either no tips or an unusable country list; the difference is
                ' only visible in the log.
                CountryTipCount = 0
                Dim inputKey As String
                If _LabelsByCountry Is Nothing Then

                    ErrorListMgnt.AddError(InfoLabel & "- unable to count tip, country list is empty.|Language", False, False, True, True, LogEventManagement.TypeOfLog.LogError)

                Else
                    ' Sums the tip count of every form in every country. A country without a form
                    ' list adds nothing.
                    For Each inputKey In _LabelsByCountry.Keys
                        If _LabelsByCountry.Item(inputKey).formList IsNot Nothing Then
                            For Each inputKey2 In _LabelsByCountry.Item(inputKey).formList.Keys
                                CountryTipCount += _LabelsByCountry.Item(inputKey).formList.Item(inputKey2).CountTipList
                            Next
                        End If
                    Next
                End If
            End Get
        End Property

        ''' <summary>
        ''' Get data about the collection of tip text for the selected country: count number 
        ''' </summary>
        ''' <returns>Number of tip text found for the selected country</returns>
        Public ReadOnly Property CountryTipCount(ByVal theCountry As String) As Integer
            Get
                CountryTipCount = 0
                If CheckCountry(theCountry, False) = False Then
                    logIt("Unable to get all Tip count, operation failed: " & theCountry, False, False)
                Else
                    If _LabelsByCountry.Item(theCountry).formList IsNot Nothing Then
                        For Each inputKey2 In _LabelsByCountry.Item(theCountry).formList.Keys
                            CountryTipCount += _LabelsByCountry.Item(theCountry).formList.Item(inputKey2).CountTipList
                        Next
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Get data about the collection of tip text for the selected form: count number 
        ''' </summary>
        ''' <param name="theCountry">Country name</param>
        ''' <param name="theForm">Form name</param>
        ''' <returns>Number of tip text found for the selected form from a selected country</returns>
        Public ReadOnly Property CountryTipCount(ByVal theCountry As String, ByVal theForm As String) As Integer
            Get
                CountryTipCount = 0
                If CheckCountryAndForm(theCountry, theForm, False, False) = False Then
                    logIt("Unable to get Tip count, operation failed: " & theCountry & "\" & theForm, False, False)
                Else
                    ' formList.Item(theForm) is reached only after CheckCountryAndForm has passed.
                    If _LabelsByCountry.Item(theCountry).formList IsNot Nothing Then CountryTipCount = _LabelsByCountry.Item(theCountry).formList.Item(theForm).CountTipList
                End If
            End Get
        End Property

        ''' <summary>
        ''' Get the number of forms within a specified country
        ''' </summary>
        ''' <param name="theCountry">Country name</param>
        ''' <returns>Forum label number of a country</returns>
        Public ReadOnly Property CountryClassCount(ByVal theCountry As String) As Integer
            Get
                CountryClassCount = 0
                If CheckCountry(theCountry, False) = False Then
                    logIt("Unable to get Form count, country is unknow: " & theCountry, False, False)
                Else
                    ' An unknown country gives 0, the same value as a country without classes.
                    CountryClassCount = _LabelsByCountry(theCountry).CountclassList
                End If
            End Get
        End Property

        ''' <summary>
        ''' Get data about the collection of class message text for all countries: count number 
        ''' </summary>
        ''' <returns>Number of Class messages text found for all countries</returns>
        Public ReadOnly Property CountryMsgClassCount() As Integer
            Get
                CountryMsgClassCount = 0
                ' There is no null check and no Try in this getter, so _LabelsByCountry must exist
                ' before it is read.
                For Each inputKey In _LabelsByCountry.Keys
                    If _LabelsByCountry.Item(inputKey).classList IsNot Nothing Then
                        For Each inputKey2 In _LabelsByCountry.Item(inputKey).classList.Keys
                            ' Adds the number of entries of each class, summed over all classes of
                            ' all countries.
                            CountryMsgClassCount += _LabelsByCountry.Item(inputKey).classList.Item(inputKey2).Count
                        Next
                    End If
                Next
            End Get
        End Property

        ''' <summary>
        ''' Get data about the collection of class message text for the selected country: count number 
        ''' </summary>
        ''' <param name="theCountry">Country name</param>
        ''' <returns>Number of class message text found for the selected country</returns>
        Public ReadOnly Property CountryMsgClassCount(ByVal theCountry As String) As Integer
            Get
                CountryMsgClassCount = 0
                If CheckCountry(theCountry, False) = False Then
                    logIt("Unable to get all Class Message count, operation failed: " & theCountry, False, False)
                Else
                    If _LabelsByCountry.Item(theCountry).classList IsNot Nothing Then
                        For Each inputKey2 In _LabelsByCountry.Item(theCountry).classList.Keys
                            CountryMsgClassCount += _LabelsByCountry.Item(theCountry).classList.Item(inputKey2).Count
                        Next
                    End If
                End If
            End Get
        End Property

        ''' <summary>
        ''' Get data about the collection of class message text for the selected class: count number 
        ''' </summary>
        ''' <param name="theCountry">Country name</param>
        ''' <param name="theClass">Class of the Form name</param>
        ''' <returns>Number of class message text found for the selected class from a selected country</returns>
        Public ReadOnly Property CountryMsgClassCount(ByVal theCountry As String, ByVal theClass As String) As Integer
            Get
                CountryMsgClassCount = 0
                If CheckCountryAndClass(theCountry, theClass, False, False) = False Then
                    logIt("Unable to get Message count, operation failed: " & theCountry & "\" & theClass, False, False)
                Else
                    ' classList.Item(theClass) is reached only after CheckCountryAndClass has
                    ' passed.
                    If _LabelsByCountry.Item(theCountry).classList IsNot Nothing Then CountryMsgClassCount = _LabelsByCountry.Item(theCountry).classList.Item(theClass).Count
                End If
            End Get
        End Property

        ''' <summary>
        ''' Get a specified country inside a label database for cloning or copy
        ''' </summary>
        ''' <param name="countryName">Country name</param>
        ''' <returns>Country managed as LabelLanguage object, if failed Nothing is returned</returns>
        Public Function GetCountry(ByVal countryName As String) As LabelLanguage
            GetCountry = Nothing
            Try
                If _LabelsByCountry Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to get country, list is empty.|Language", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                ElseIf _LabelsByCountry.Count < 0 Then
                    logIt("Unable to get country, there is no Country", False, False)
                    Exit Function
                End If
                If CheckCountry(countryName, False) = False Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to get Country, it does not exist.|" & countryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If
                ' Returns the stored LabelLanguage, not a copy, so changes to it apply to this
                ' database.
                GetCountry = _LabelsByCountry(countryName)
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting country operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Get the list of countries language inside the database
        ''' </summary>
        ''' <returns>A collection of coutries, if collection is empty Nothing will be returned</returns>
        Public Function GetCountries() As Collection
            GetCountries = Nothing
            Try
                If _LabelsByCountry Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to get countries, list is empty.|Language", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                ElseIf _LabelsByCountry.Count < 0 Then
                    logIt("Unable to get list, there is no Country", False, False)
                    Exit Function
                End If

                ' An empty database gives an empty Collection, not Nothing. Only a missing
                ' dictionary or an exception gives Nothing.
                GetCountries = New Collection
                If Not GetCountries Is Nothing Then
                    For Each inputKey As String In _LabelsByCountry.Keys
                        GetCountries.Add(inputKey)
                    Next
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting country list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary> 
        ''' Get the list of countries in the language database containing the title of the selected language
        ''' </summary>
        ''' <returns>Collection of countries name[separator]country name's title</returns>
        Public Function GetCountriesTitles(Optional theSeparator As String = "]|[") As Collection
            GetCountriesTitles = Nothing
            Try
                If _LabelsByCountry IsNot Nothing Then
                    GetCountriesTitles = New Collection
                    If Not GetCountriesTitles Is Nothing Then
                        For Each inputKey As String In _LabelsByCountry.Keys
                            ' Each item is the key and its description joined by theSeparator. For
                            ' "French" with description "Francais" and the default separator, the
                            ' item is "French]|[Francais". Callers that split the item must use
                            ' the same separator, and it must not appear in a country name.
                            GetCountriesTitles.Add(inputKey & theSeparator & _LabelsByCountry(inputKey).Title)
                        Next
                    End If
                Else
                    ErrorListMgnt.AddError(InfoLabel & "- unable to get countries with title, list is empty.|Language", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting country language list with title operation failed: " & theSeparator & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Get the list of forms within a specified country
        ''' </summary>
        ''' <param name="theCountry">Country name</param>
        ''' <returns>Collection of forms for a selected country, if collection is empty Nothing will be returned</returns>
        Public Function GetForms(ByVal theCountry As String) As Collection
            GetForms = Nothing
            Try
                ' A known country with no form list gives Nothing. One with an empty form list
                ' gives an empty Collection.
                If CheckCountry(theCountry, False) = False Then
                    logIt("Unable to get Forms list, country is unknow: " & theCountry, False, False)
                    Exit Function
                ElseIf _LabelsByCountry.Item(theCountry).formList Is Nothing Then
                    logIt("Unable to get list, Form list is null", False, False)
                    Exit Function
                ElseIf _LabelsByCountry.Item(theCountry).formList.Count < 0 Then
                    logIt("Unable to get list, there is no Form", False, False)
                    Exit Function
                End If
                GetForms = New Collection
                If Not GetForms Is Nothing Then
                    For Each inputKey As String In _LabelsByCountry.Item(theCountry).formList.Keys
                        GetForms.Add(inputKey)
                    Next
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting Form list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Get the dictionary of labels for a selected country and form
        ''' </summary>
        ''' <param name="theCountry">Country name</param>
        ''' <param name="theFormName">Form name</param>
        ''' <returns>Dictionary of labels for a selected form name <paramref name="theFormName"/> of a selected 
        '''<paramref name="theCountry"/>, Nothing is returned if the form does not exist</returns>
        Public Function GetFormMessages(ByVal theCountry As String, ByVal theFormName As String) As SortedDictionary(Of Integer, String)
            GetFormMessages = Nothing
            Try
                If CheckCountry(theCountry, False) = False Then
                    logIt("Unable to get Forms list, country is unknow: " & theCountry, False, False)
                    Exit Function
                ElseIf _LabelsByCountry.Item(theCountry).formList Is Nothing Then
                    logIt("Unable to get list, Form list is null.", False, False)
                    Exit Function
                ElseIf _LabelsByCountry.Item(theCountry).formList.Count < 0 Then
                    logIt("Unable to get list, there is no Form.", False, False)
                    Exit Function
                End If
                ' A missing form gives Nothing and a log entry, so the caller can tell it apart
                ' from a form with no messages only through the log.
                If _LabelsByCountry.Item(theCountry).formList.ContainsKey(theFormName) = False Then
                    logIt("Unable to get list, Form does not exist: " & theFormName, False, False)
                    Exit Function
                ElseIf _LabelsByCountry.Item(theCountry).formList.Item(theFormName).theMessageList Is Nothing Then
                    logIt("Unable to get list, Message list of Form does not exist: " & theFormName, False, False)
                    Exit Function
                ElseIf _LabelsByCountry.Item(theCountry).formList.Item(theFormName).theMessageList.Count < 0 Then
                    logIt("Unable to get list, Message list of Form is empty: " & theFormName, False, False)
                    Exit Function
                End If
                ' Unlike the control, tip and class getters, this builds a new dictionary. The
                ' caller can change the result without touching the stored messages.
                GetFormMessages = New SortedDictionary(Of Integer, String)
                If GetFormMessages IsNot Nothing Then
                    For Each inputKey As Integer In _LabelsByCountry.Item(theCountry).formList.Item(theFormName).theMessageList.Keys
                        GetFormMessages.Add(inputKey, _LabelsByCountry.Item(theCountry).formList.Item(theFormName).theMessageList.Item(inputKey))
                    Next
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting messages list of form operation failed: " & theFormName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Get the dictionary of labels control name for a selected country and form
        ''' </summary>
        ''' <param name="theCountry">Country name</param>
        ''' <param name="theForm">Form name</param>
        ''' <param name="displayErr">Display error if not found</param>
        ''' <returns>Collection of labels for a selected form name <paramref name="theForm"/> of a selected 
        '''<paramref name="theCountry"/>, Nothing is returned if the form does not exist <para>SortedDictionary[control name, control label]</para></returns>
        Public Function GetControlLabels(ByVal theCountry As String, ByVal theForm As String, Optional displayErr As Boolean = False) As SortedDictionary(Of String, String)
            GetControlLabels = Nothing
            Try
                ' displayErr is passed to both the check and the log call, so one flag decides
                ' whether the failure is shown to the user.
                If CheckCountryAndForm(theCountry, theForm, False, displayErr) = False Then
                    logIt("Unable to get Form control values: " & theCountry & "\" & theForm, displayErr, False)
                    Exit Function
                End If
                ' This returns the stored dictionary itself, not a copy, so changes made by the
                ' caller go straight into the language data. GetControlTips, GetClassLabels and
                ' GetGenericLabels return their stored dictionaries the same way.
                GetControlLabels = _LabelsByCountry.Item(theCountry).formList.Item(theForm).theControlList
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting Control Labels operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Get the dictionary of tip text for a selected country and form
        ''' </summary>
        ''' <param name="theCountry">Country name</param>
        ''' <param name="theForm">Form name</param>
        ''' <param name="displayErr">Display error if not found</param>
        ''' <returns>Collection of tip text for a selected form name <paramref name="theForm"/> of a selected
        ''' <paramref name="theCountry"/>, Nothing is returned if the form does not exist <para>SortedDictionary[Control name, tip text]</para></returns>
        Public Function GetControlTips(ByVal theCountry As String, ByVal theForm As String, Optional displayErr As Boolean = False) As SortedDictionary(Of String, String)
            GetControlTips = Nothing
            Try
                If CheckCountryAndForm(theCountry, theForm, False, displayErr) = False Then
                    logIt("Unable to get Form control values: " & theCountry & "\" & theForm, displayErr, False)
                    Exit Function
                End If
                GetControlTips = _LabelsByCountry.Item(theCountry).formList.Item(theForm).theTipList
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting Control Tips operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Get the list of class for a selected country
        ''' </summary>
        ''' <param name="theCountry">Country name</param>
        ''' <returns>Collection of classes for a selected country, if collection is empty Nothing will be returned</returns>
        Public Function GetClasses(ByVal theCountry As String) As Collection
            GetClasses = Nothing
            Try
                ' A known country with no class list gives Nothing. One with an empty class list
                ' gives an empty Collection.
                If CheckCountry(theCountry, False) = False Then
                    logIt("Unable to get Classes list, country is unknow: " & theCountry, False, False)
                    Exit Function
                ElseIf _LabelsByCountry.Item(theCountry).classList Is Nothing Then
                    logIt("Unable to get list, Class list is null", False, False)
                    Exit Function
                ElseIf _LabelsByCountry.Item(theCountry).classList.Count < 0 Then
                    logIt("Unable to get list, there is no Class", False, False)
                    Exit Function
                End If
                GetClasses = New Collection
                If Not GetClasses Is Nothing Then
                    For Each inputKey As String In _LabelsByCountry.Item(theCountry).classList.Keys
                        GetClasses.Add(inputKey)
                    Next
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting Class list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Get the dictionary of labels for a selected Class
        ''' </summary>
        ''' <param name="theCountry">Country name</param>
        ''' <param name="theClass">Class name</param>
        ''' <returns>Collection of labels for a selected Class name <paramref name="theClass"/> of a selected 
        '''<paramref name="theCountry"/>, Nothing is returned if the Class does not exist</returns>
        Public Function GetClassLabels(ByVal theCountry As String, ByVal theClass As String) As SortedDictionary(Of Integer, String)
            GetClassLabels = Nothing
            Try
                If CheckCountry(theCountry, False) = False Then
                    logIt("Unable to get Classes list, country is unknow: " & theCountry, False, False)
                    Exit Function
                ElseIf _LabelsByCountry.Item(theCountry).classList Is Nothing Then
                    logIt("Unable to get list, Class list is null", False, False)
                    Exit Function
                ElseIf _LabelsByCountry.Item(theCountry).classList.Count < 0 Then
                    logIt("Unable to get list, there is no Class", False, False)
                    Exit Function
                End If
                ' A class that is not in the list gives Nothing without any log entry.
                If _LabelsByCountry.Item(theCountry).classList.ContainsKey(theClass) Then
                    GetClassLabels = _LabelsByCountry.Item(theCountry).classList.Item(theClass).theMessageList
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting Class Labels operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Get the dictionary of generic labels for a selected country
        ''' </summary>
        ''' <param name="theCountry">Country name</param>
        ''' <returns>Collection of generic labels for a selected <paramref name="theCountry"/>, Nothing is returned if the country does not exist</returns>
        Public Function GetGenericLabels(ByVal theCountry As String) As SortedDictionary(Of Integer, String)
            GetGenericLabels = Nothing
            Try
                ' There is no country check here. An unknown country or a missing database throws
                ' from the lookup; the Catch logs it and Nothing is returned.
                GetGenericLabels = _LabelsByCountry.Item(theCountry).labelList
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting generic labels operation failed: " & theCountry & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Clone a country and all its labels toward a new empty language
        ''' </summary>
        ''' <param name="countryName">Country name</param>
        ''' <param name="newCountryName">New country name</param>
        ''' <param name="updateCreatedDate">Updating date of the country information</param>
        ''' <returns>Status of cloning operation: false if failed true if succeeded</returns>
        Public Function Clone(ByVal countryName As String, ByVal newCountryName As String, Optional ByVal updateCreatedDate As Boolean = True) As Boolean
            ' Every early exit leaves False. True is possible only after the new country has been
            ' added.
            Clone = False
            Try

                If _LabelsByCountry Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to duplicate labels, labels' list is empty|Language", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                ElseIf _LabelsByCountry.Count < 0 Then
                    logIt("Unable to duplicate labels, Country list is empty", False, False)
                    Exit Function
                End If
                ' Len returns 0 for Nothing as well as for an empty string, so both are rejected
                ' as missing names.
                If Len(countryName) <= 0 Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to duplicate labels, Country name is empty|" & newCountryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                ElseIf Len(newCountryName) <= 0 Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to duplicate labels, new Country name is empty|" & countryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If

                If _LabelsByCountry.ContainsKey(countryName) = False Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to duplicate labels from Country, it does not exist.|" & countryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If
                ' The new name must be free. Clone never overwrites an existing country, and this
                ' check keeps the later Add from failing on a duplicate key.
                If _LabelsByCountry.ContainsKey(newCountryName) = True Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to duplicate labels, new Country already exist.|" & newCountryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If

                Dim theDestBoard As New LabelLanguage(logActivity, Nothing)
                If theDestBoard Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to allocate new labels list: " & newCountryName & "|" & countryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If

                ' The form labels are copied into a board that is not yet in _LabelsByCountry. The
                ' board is added only when that copy succeeds, so a failed form copy leaves the
                ' database unchanged.
                If _LabelsByCountry.Item(countryName).CloneFormLabels(theDestBoard) = True Then
                    _LabelsByCountry.Add(newCountryName, theDestBoard)
                    Clone = _LabelsByCountry.ContainsKey(newCountryName)
                    If Clone = True Then
                        ' These setters address the new country by name and run after the Add. The
                        ' creation date is copied first and replaced with now only when
                        ' updateCreatedDate is True. The change date is always set to now.
                        Me(newCountryName) = Me(countryName)
                        CountryNote(newCountryName) = CountryNote(countryName)
                        CountryCreated(newCountryName) = CountryCreated(countryName)
                        If updateCreatedDate = True Then
                            CountryCreated(newCountryName) = Now()
                        End If
                        CountryChanged(newCountryName) = Now()
                        ' A failure while copying class messages or generic messages is logged but
                        ' does not change the result. Clone stays True, and the new country keeps
                        ' whatever was copied.
                        If _LabelsByCountry.Item(countryName).CloneClassLabels(_LabelsByCountry.Item(newCountryName)) = False Then
                            ErrorListMgnt.AddError(InfoLabel & "- unable to clone Class messages: " & newCountryName & "|" & countryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        End If

                        If _LabelsByCountry.Item(countryName).CloneMessages(_LabelsByCountry.Item(newCountryName).labelList) = False Then
                            ErrorListMgnt.AddError(InfoLabel & "- unable to clone internal messages: " & newCountryName & "|" & countryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        End If
                    End If
                Else
                    ErrorListMgnt.AddError(InfoLabel & "- unable to clone internal labels: " & newCountryName & "|" & countryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- duplicate country operation failed: " & countryName & ":" & newCountryName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' This function copy dynamically a country into a free country
        ''' </summary>
        ''' <param name="sourceDB">Source Language DB holding a country with several Form labels</param>
        ''' <param name="countryName">Country name</param>
        ''' <param name="keepLastDate">Keep the date of the last modification of a labels entry if it exists</param>
        ''' <param name="deleteBefore">Erase labels within a destination country if it exist</param>
        ''' <param name="replaceIt">If deleterBefore is false and destination label key exists then it replaces it</param>
        ''' <param name="replaceTitleDescription">In addition replace the title and description of the existing country in destination country</param>
        ''' <returns>The number of label entry copy from source country DB into the current database</returns>
        Public Function Merge(ByRef sourceDB As Language, ByVal countryName As String,
                               Optional ByVal keepLastDate As Boolean = True,
                               Optional ByVal deleteBefore As Boolean = False,
                               Optional ByVal replaceIt As Boolean = False,
                               Optional ByVal replaceTitleDescription As Boolean = True) As Integer
            ' The country keeps its name: the same countryName is looked up in sourceDB and passed
            ' to CountryCopy for this database.
            Merge = 0
            Try
                If _LabelsByCountry Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to copie labels, language DB is empty.|Merge", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                ElseIf Len(countryName) <= 0 Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to copie labels, Country name is empty.|" & countryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                ElseIf sourceDB.CheckCountry(countryName, False) = False Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to merge labels from Country, it does not exist.|" & countryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If
                ' keepLastDate takes priority over the other switches. When it is True,
                ' deleteBefore and replaceIt are both forced off, so with the defaults replaceIt
                ' has no effect. Pass keepLastDate:=False to delete or replace entries in the
                ' destination country. deleteBefore is ByVal, so resetting it here does not reach
                ' the caller.
                Dim replaceEntry As Boolean = replaceIt
                If keepLastDate = True Then
                    deleteBefore = False
                    replaceEntry = False
                End If
                Dim numberCpy As Integer = CountryCopy(countryName, sourceDB.GetCountry(countryName), keepLastDate, deleteBefore, replaceEntry, replaceTitleDescription)
                ' The count is returned even when it is zero, or when the country cannot be found
                ' here afterwards. Changed is set only when entries were copied and the country
                ' exists in this database. A merge that copies nothing is logged as an error.
                If numberCpy > 0 Then
                    If CheckCountry(countryName, False) = False Then
                        logIt("Error on country merging, country is not available: " & countryName, False, False)
                    Else
                        Changed = Now()
                    End If
                Else
                    ErrorListMgnt.AddError(InfoLabel & "- unable to merge country.|" & countryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If
                Merge = numberCpy
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- merging country operation failed: " & countryName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Rename a specified country within the label database
        ''' </summary>
        ''' <param name="countryName">Country name</param>
        ''' <param name="newCountryName">New country name</param>
        ''' <returns>Status of renaming operation: false if failed true if succeeded</returns>
        Public Function Rename(ByVal countryName As String, ByVal newCountryName As String) As Boolean
            Rename = False
            Try
                ' Rename is a clone under the new name followed by removal of the old key. The
                ' clone keeps the original creation date because updateCreatedDate is False, but
                ' its change date is set to now. If the removal fails, both names stay in the
                ' database and False is returned.
                If Clone(countryName, newCountryName, updateCreatedDate:=False) = True Then
                    ' The old name leaves the file's data too, as in DeleteCountry; otherwise the next write keeps it.
                    If _XmlData.isPathExist("/Root/" & countryName) > 0 Then _XmlData.DeleteElement("/Root/", countryName)
                    If _LabelsByCountry.Remove(countryName) = False Then
                        ErrorListMgnt.AddError(InfoLabel & "- unable to remove previous language|" & countryName & ":" & newCountryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Else
                        Rename = True
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- rename country operation failes: " & countryName & ":" & newCountryName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Prepares the language editing window for one country. It fills the dates and version,
        ''' shows or hides the counters, removes the tab pages that are switched off and sets which
        ''' grids accept new or deleted rows. Returns True only when every step ran.
        ''' </summary>
        Private Overloads Function SetBeforeDisplay(ByRef theLanguageWindow As LanguageDialog, ByVal theCountry As String,
                                                    Optional allowAddMsg As Boolean = False,
                                                    Optional allowRemoveMsg As Boolean = False,
                                                    Optional displayMsgApplication As Boolean = True,
                                                    Optional displayMsgForm As Boolean = False,
                                                    Optional displayMsgFormMsg As Boolean = True,
                                                    Optional displayMsgFormLabelTip As Boolean = True,
                                                    Optional displayMsgClass As Boolean = False, Optional defaultForm As String = ""
                                                    ) As Boolean
            SetBeforeDisplay = False
            Try
                If theLanguageWindow Is Nothing Or Len(theCountry) <= 0 Then Exit Function
                ' Nothing is set on the window unless the country has a generic label list. An
                ' unknown country makes this lookup throw; the Catch logs it and False is
                ' returned.
                If _LabelsByCountry(theCountry).labelList IsNot Nothing Then
                    theLanguageWindow.LinkLanguageFile.Text = dataFile
                    ' The file link, these dates and the version numbers belong to the whole
                    ' database, not to theCountry. ToLongDateString formats with the current
                    ' culture.
                    theLanguageWindow.LabelDateCreate.Text = Created.ToLongDateString
                    theLanguageWindow.LabelDateChange.Text = Changed.ToLongDateString

                    theLanguageWindow.TextVersionMajor.Text = Major.ToString
                    theLanguageWindow.TextVersionMinor.Text = Minor.ToString

                    ' The total counter is shown only when the application, form and class
                    ' sections are all shown.
                    theLanguageWindow.StatNbTotalLabel.Visible = displayMsgApplication And displayMsgForm And displayMsgClass
                    theLanguageWindow.LabelNbTotal.Visible = displayMsgApplication And displayMsgForm And displayMsgClass
                    theLanguageWindow.StatNbApplicationLabel.Visible = displayMsgApplication
                    theLanguageWindow.LabelNbApplication.Visible = displayMsgApplication
                    theLanguageWindow.StatNbMessageLabel.Visible = displayMsgForm
                    theLanguageWindow.LabelNbMessage.Visible = displayMsgForm

                    theLanguageWindow.StatNbControlLabel.Visible = displayMsgForm
                    theLanguageWindow.LabelNbControl.Visible = displayMsgForm
                    theLanguageWindow.StatNbTipLabel.Visible = displayMsgForm
                    theLanguageWindow.LabelNbTip.Visible = displayMsgForm

                    theLanguageWindow.StatNbClassLabel.Visible = displayMsgClass
                    theLanguageWindow.LabelNbClass.Visible = displayMsgClass

                    theLanguageWindow.DataGridApplication.AllowUserToAddRows = allowAddMsg
                    theLanguageWindow.DataGridApplication.AllowUserToDeleteRows = allowRemoveMsg
                    ' RemoveByKey takes the page out of this window instance for good. A later
                    ' call with the flag True does not bring it back, and a key that is already
                    ' gone is ignored.
                    If displayMsgApplication = False Then theLanguageWindow.TabDatabase.TabPages.RemoveByKey("TabPageApplication")
                    If displayMsgForm = False Then
                        theLanguageWindow.TabDatabase.TabPages.RemoveByKey("TabPageWindow")
                    Else
                        If displayMsgFormMsg = False Then
                            theLanguageWindow.TabPageScreen.TabPages.RemoveByKey("TabPageMessage")
                        Else
                            theLanguageWindow.DataGridMessage.AllowUserToAddRows = allowAddMsg
                            theLanguageWindow.DataGridMessage.AllowUserToDeleteRows = allowRemoveMsg
                        End If
                        If displayMsgFormLabelTip = False Then
                            theLanguageWindow.TabPageScreen.TabPages.RemoveByKey("TabPageControl")
                        Else
                            theLanguageWindow.DataGridControl.AllowUserToAddRows = allowAddMsg
                            theLanguageWindow.DataGridControl.AllowUserToDeleteRows = allowRemoveMsg
                        End If
                    End If
                    theLanguageWindow.DisableMainButton(False)

                    With theLanguageWindow
                        SetComboFromColl(.CountryList, GetCountries, theCountry, Nothing)
                        If theLanguageWindow.WindowList.Items.Count > 0 Then
                            ' A defaultForm that is not in the list leaves the selection as it is.
                            ' With no defaultForm, the first window is selected.
                            If Len(defaultForm) > 0 Then
                                If theLanguageWindow.WindowList.Items.Contains(defaultForm) Then
                                    theLanguageWindow.WindowList.SelectedIndex = theLanguageWindow.WindowList.Items.IndexOf(defaultForm)
                                End If
                            Else
                                theLanguageWindow.WindowList.SelectedIndex = 0
                            End If
                        End If

                        theLanguageWindow.WindowNameLabelCount.Text = theLanguageWindow.WindowList.Items.Count.ToString

                        If displayMsgClass = False Then
                            theLanguageWindow.TabDatabase.TabPages.RemoveByKey("TabPageClass")
                        Else
                            theLanguageWindow.DataGridClass.AllowUserToAddRows = allowAddMsg
                            theLanguageWindow.DataGridClass.AllowUserToDeleteRows = allowRemoveMsg
                        End If
                        theLanguageWindow.ClassNameLabelCount.Text = theLanguageWindow.ClassList.Items.Count.ToString

                        ' This is set last, so any exception raised while filling the window
                        ' leaves the result False.
                        SetBeforeDisplay = True

                    End With
                End If

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting Form before display Labels & Messages operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

    End Class
End Module
'!<FileInfo>LanguageMgntV2.vb</FileInfo>
