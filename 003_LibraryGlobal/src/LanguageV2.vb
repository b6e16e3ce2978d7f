' Converts a language label database between an XML store and in-memory collections kept per
' country, and moves those labels to and from Windows Forms. InitFromXML reads the root metadata
' (created, changed, major, minor) and then calls InitCountryFromXml for each country node, which
' fills that country's messages, its forms (title, messages, controls, tips) and its classes.
' GetInfoFromXML reads only the metadata and counts the countries. InitToXML writes the metadata
' back and passes each country to InitCountryToXML. SetObjectForm pushes stored text onto a live
' form, while GetObjectForm pulls a form's current text into the store. The readers turn off the
' XML object's AutoFileLoading and AutoFileSaving flags while they work and restore the old values
' in Finally.
Imports System.Windows.Forms

Partial Public Module LanguageMgnt
Partial Public Class Language
    Inherits LogEventManagement.ClassLogIt
    Implements IDisposable

#Region "Constant and Variables"
    ''' <summary>
    ''' Optional progress dialog shared by the methods below. It is updated only when it is set and
    ''' the caller passes setBusyDialog True, always through Invoke on its textDelegate and
    ''' counterDelegate.
    ''' </summary>
    Private theBusyDialog As DialogBusy
#End Region

#Region "Initialization"

    ''' <summary>
    ''' Writes the root metadata and every country to _XmlData. It returns True once the country
    ''' loop ends without an exception, because the results of InitCountryToXML are not checked.
    ''' theFormName and setBusyDialog are passed unchanged to each country.
    ''' </summary>
    Public Function InitToXML(Optional ByVal theFormName As String = Nothing, Optional setBusyDialog As Boolean = False) As Boolean
        InitToXML = False
        Try
            ' With no label collection there is nothing to write, so an error is recorded and the
            ' function returns False.
            If _LabelsByCountry Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- unable to write labels, list is empty.|Init to Xml", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            If _LabelsByCountry.Count < 0 Then
                logIt("Unable to write labels, there is no country", False, False)
                Exit Function
            End If

            ' The metadata is stored as text through ToString, which is why InitFromXML and
            ' GetInfoFromXML parse it back with IsDate and IsNumeric.
            _XmlData.SetAttribute("/Root/", "created", Created.ToString)
            _XmlData.SetAttribute("/Root/", "changed", Changed.ToString)
            _XmlData.SetAttribute("/Root/", "major", Major.ToString)
            _XmlData.SetAttribute("/Root/", "minor", Minor.ToString)
            ' Each country key in _LabelsByCountry is written in turn, in the dictionary's
            ' enumeration order.
            For Each aCountry As String In _LabelsByCountry.Keys
                InitCountryToXML(aCountry, _XmlData, theFormName, setBusyDialog)
            Next
            Return True
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- to xml writing operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The Finally block clears the busy dialog text on success and on failure alike. The
            ' nested Try means a failing Invoke is only logged and cannot replace the function's
            ' result.
            Try
                If (theBusyDialog IsNot Nothing) And setBusyDialog Then
                    theBusyDialog.Invoke(theBusyDialog.textDelegate, "")
                End If
            Catch ex As Exception
                logIt("Invoking background language DB ending operation failed." & vbNewLine _
                      & ex.Message, False, False)
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Loads one country node, /Root/countryName, into the _LabelsByCountry entry named newCountry,
    ''' or named countryName when newCountry is empty. Existing entries are merged rather than
    ''' replaced: keys found in the XML are added or overwritten, and keys absent from the XML are
    ''' left untouched. defaultDate is applied first, then the node's own created and changed
    ''' attributes override it. Any exception aborts the rest of the country and returns False.
    ''' </summary>
    Public Function InitCountryFromXml(ByVal countryName As String, ByVal theXml As XmlDataMgnt.XmlMgnt _
                                       , Optional ByVal newCountry As String = Nothing _
                                       , Optional ByVal defaultDate As String = Nothing _
                                       , Optional setBusyDialog As Boolean = False) As Boolean
        Dim properties As Generic.Dictionary(Of String, String)
        Dim theAttributes As Generic.Dictionary(Of String, String)
        Dim formLanguage As String
        Dim autoLoadingSaved As Boolean
        Dim autoSavingSaved As Boolean

        InitCountryFromXml = False
        properties = Nothing
        theAttributes = Nothing
        ' The flags are captured before the Try so that the Finally block can restore them
        ' whatever path is taken.
        autoLoadingSaved = theXml.AutoFileLoading
        autoSavingSaved = theXml.AutoFileSaving

        Try
            Dim labelNum As Integer = 0
            Dim attName As String = Nothing
            Dim theName As String = Nothing

            ' Len returns 0 for Nothing, so both a null and an empty country name are rejected
            ' here.
            If Len(countryName) <= 0 Then
                ErrorListMgnt.AddError(InfoLabel & "- unable to read data from empty country." & "|Init Country from Xml.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            ElseIf theXml Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- unable to read country data from empty Xml object." & "|" & countryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            theXml.AutoFileLoading = False
            theXml.AutoFileSaving = False

            ' isPathExist returns a count, so a result of zero or less means the country node is
            ' absent.
            If theXml.isPathExist("/Root/" & countryName, False, Nothing, -1) <= 0 Then
                ErrorListMgnt.AddError(InfoLabel & "- unable to read empty country, Xml path does not exist." & "|/Root/" & countryName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            ' For example, with countryName "English" and newCountry "EnglishUK", the data is read
            ' from /Root/English but stored under "EnglishUK".
            theName = If(Len(newCountry) > 0, newCountry, countryName)
            If Not _LabelsByCountry.ContainsKey(theName) Then
                ' A new entry takes the module-level Changed date as its initial date string.
                _LabelsByCountry.Add(theName, New LabelLanguage(logActivity, Changed.ToString))
            End If

            logIt("Read Xml data from this country: " & theName & " [" & countryName & "]", False, False)
            ' The default indexer with a False argument receives the country node's value, and
            ' Information receives the value of the XmlInformation sub-node.
            _LabelsByCountry(theName)(False) = theXml.GetElementValuePath("/Root/" & countryName)
            _LabelsByCountry(theName).Information(False) = theXml.GetElementValuePath("/Root/" & countryName & XmlInformation)
            ' defaultDate is only a fallback: the attribute reads that follow override it whenever
            ' they hold a valid date.
            If IsDate(defaultDate) Then
                _LabelsByCountry(theName).Created = CDate(defaultDate)
                _LabelsByCountry(theName).Changed = CDate(defaultDate)
            End If
            attName = theXml.GetAttributePath("/Root/" & countryName, "created")
            If IsDate(attName) Then _LabelsByCountry(theName).Created = CDate(attName)
            attName = theXml.GetAttributePath("/Root/" & countryName, "changed")
            If IsDate(attName) Then _LabelsByCountry(theName).Changed = CDate(attName)
            properties = New Generic.Dictionary(Of String, String)
            If theXml.GetValueList("/Root/" & countryName & XmlMessage, properties, Nothing) Then
                For Each propname As String In properties.Keys
                    ' Message keys have the form LabelN and are stored under the integer N, so
                    ' "Label12" becomes 12. If a key is not numeric once "Label" is removed, CInt
                    ' throws and the outer Catch ends the whole country load.
                    labelNum = CInt(propname.Replace("Label", Nothing))
                    If Not _LabelsByCountry(theName).labelList.ContainsKey(labelNum) Then
                        _LabelsByCountry(theName).labelList.Add(labelNum, properties(propname).ToString)
                    Else
                        _LabelsByCountry(theName).labelList(labelNum) = properties(propname).ToString
                    End If
                Next
                attName = theXml.GetAttributePath("/Root/" & countryName & XmlMessage, "changed")
                If IsDate(attName) Then
                    ' LabelsChanged for the country takes the date of the message node itself, or
                    ' the country's Changed date when that attribute is missing or invalid.
                    LabelsChanged(theName) = CDate(attName)
                Else
                    LabelsChanged(theName) = _LabelsByCountry(theName).Changed
                End If
            End If

            ' The forms subtree is read next. GetAttributeList fills properties with each form
            ' name mapped to its Title attribute, reusing the dictionary that held the messages.
            formLanguage = "/Root/" & countryName & XmlGUI
            If theXml.GetAttributeList(formLanguage, properties, "Title") Then
                ' A single theAttributes dictionary is shared by the message, control and tip
                ' reads of every form.
                theAttributes = New Generic.Dictionary(Of String, String)
                Dim loop1 As Integer = 0
                Dim loopTotal As Integer = properties.Keys.Count
                For Each aForm As String In properties.Keys
                    Try
                        ' Progress is shown as position out of total; for the third of ten forms
                        ' the counter receives 3 and 10. A dialog failure is recorded but does not
                        ' stop the loading.
                        If (theBusyDialog IsNot Nothing) And setBusyDialog Then
                            theBusyDialog.Invoke(theBusyDialog.textDelegate, countryName & ">" & aForm)
                            loop1 += 1
                            theBusyDialog.Invoke(theBusyDialog.counterDelegate, loop1, loopTotal)
                        End If
                    Catch ex As Exception
                        ErrorListMgnt.AddError("Invoking background language DB Form loading operation failed: " & aForm & "|" _
                              & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    End Try
                    If Not _LabelsByCountry(theName).formList.ContainsKey(aForm) Then
                        _LabelsByCountry(theName).formList.Add(aForm, New LabelControl(logActivity, _LabelsByCountry(theName).Changed.ToString))
                    End If
                    ' An empty title in the XML leaves any title that is already stored unchanged.
                    If Len(properties(aForm).ToString) > 0 Then
                        _LabelsByCountry(theName).formList(aForm)(False) = properties(aForm).ToString
                    End If
                    ' Form dates fall back to the country's Changed date when the attribute is
                    ' missing or is not a date.
                    attName = theXml.GetAttributePath(formLanguage & aForm, "created")
                    If IsDate(attName) Then
                        _LabelsByCountry(theName).formList(aForm).Created = CDate(attName)
                    Else
                        _LabelsByCountry(theName).formList(aForm).Created = _LabelsByCountry(theName).Changed
                    End If
                    attName = theXml.GetAttributePath(formLanguage & aForm, "changed")
                    If IsDate(attName) Then
                        _LabelsByCountry(theName).formList(aForm).Changed = CDate(attName)
                    Else
                        _LabelsByCountry(theName).formList(aForm).Changed = _LabelsByCountry(theName).Changed
                    End If
                    ' Form messages use the same LabelN to integer mapping as country messages.
                    ' Their change date falls back to the form's own Changed date.
                    If theXml.GetValueList(formLanguage & aForm & XmlMessage, theAttributes, Nothing) Then
                        For Each attname In theAttributes.Keys
                            labelNum = CInt(attname.Replace("Label", Nothing))
                            If Not _LabelsByCountry(theName).formList(aForm).theMessageList.ContainsKey(labelNum) Then
                                _LabelsByCountry(theName).formList(aForm).theMessageList.Add(labelNum, theAttributes(attname).ToString)
                            Else
                                _LabelsByCountry(theName).formList(aForm).theMessageList(labelNum) = theAttributes(attname).ToString
                            End If
                        Next
                        attName = theXml.GetAttributePath(formLanguage & aForm & XmlMessage, "changed")
                        If IsDate(attName) Then
                            _LabelsByCountry(theName).formList(aForm).theMessageListChanged = CDate(attName)
                        Else
                            _LabelsByCountry(theName).formList(aForm).theMessageListChanged = _LabelsByCountry(theName).formList(aForm).Changed
                        End If
                    End If
                    ' Control texts are keyed by the control name string, not by a number, and are
                    ' merged in the same way.
                    If theXml.GetValueList(formLanguage & aForm & XmlControl, theAttributes, Nothing) Then
                        For Each attname In theAttributes.Keys
                            If Not _LabelsByCountry(theName).formList(aForm).theControlList.ContainsKey(attname) Then
                                _LabelsByCountry(theName).formList(aForm).theControlList.Add(attname, theAttributes(attname).ToString)
                            Else
                                _LabelsByCountry(theName).formList(aForm).theControlList(attname) = theAttributes(attname).ToString
                            End If
                        Next
                        attName = theXml.GetAttributePath(formLanguage & aForm & XmlControl, "changed")
                        If IsDate(attName) Then
                            _LabelsByCountry(theName).formList(aForm).theControlListChanged = CDate(attName)
                        Else
                            _LabelsByCountry(theName).formList(aForm).theControlListChanged = _LabelsByCountry(theName).formList(aForm).Changed
                        End If
                    End If
                    ' Tips are keyed by control name like controls, and their change date also
                    ' falls back to the form's Changed date.
                    If theXml.GetValueList(formLanguage & aForm & XmlTip, theAttributes, Nothing) Then
                        For Each attname In theAttributes.Keys
                            If Not _LabelsByCountry(theName).formList(aForm).theTipList.ContainsKey(attname) Then
                                _LabelsByCountry(theName).formList(aForm).theTipList.Add(attname, theAttributes(attname).ToString)
                            Else
                                _LabelsByCountry(theName).formList(aForm).theTipList(attname) = theAttributes(attname).ToString
                            End If
                        Next
                        attName = theXml.GetAttributePath(formLanguage & aForm & XmlTip, "changed")
                        If IsDate(attName) Then
                            _LabelsByCountry(theName).formList(aForm).theTipListChanged = CDate(attName)
                        Else
                            _LabelsByCountry(theName).formList(aForm).theTipListChanged = _LabelsByCountry(theName).formList(aForm).Changed
                        End If
                    End If
                Next aForm
            End If

            ' The classes subtree holds only a title, dates and messages for each class. It has no
            ' control or tip lists.
            formLanguage = "/Root/" & countryName & XmlCLASS
            If theXml.GetAttributeList(formLanguage, properties, "Title") Then
                ' The class list is created lazily for the first country that contains classes.
                If _LabelsByCountry(theName).classList Is Nothing Then _LabelsByCountry(theName).classList = New Generic.SortedDictionary(Of String, LabelClass)
                If _LabelsByCountry(theName).classList Is Nothing Then
                    logIt("Unable to allocate Class List for this country: " & countryName, False, False)
                Else
                    theAttributes = New Generic.Dictionary(Of String, String)
                    Dim loop1 As Integer = 0
                    Dim loopTotal As Integer = properties.Keys.Count
                    For Each aClass As String In properties.Keys
                        Try
                            If (theBusyDialog IsNot Nothing) And setBusyDialog Then
                                theBusyDialog.Invoke(theBusyDialog.textDelegate, countryName & ">" & aClass)
                                loop1 += 1
                                theBusyDialog.Invoke(theBusyDialog.counterDelegate, loop1, loopTotal)
                            End If
                        Catch ex As Exception
                            ErrorListMgnt.AddError("Invoking background language DB Class loading operation failed: " & aClass & "|" _
                                  & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        End Try
                        If Not _LabelsByCountry(theName).classList.ContainsKey(aClass) Then
                            _LabelsByCountry(theName).classList.Add(aClass, New LabelClass(logActivity, _LabelsByCountry(theName).Changed.ToString))
                            If Not _LabelsByCountry(theName).classList.ContainsKey(aClass) Then
                                logIt("Unable to allocate Class List value: " & aClass, False, False)
                                Continue For
                            End If
                        End If
                        ' Unlike form titles, a class title is assigned even when it is empty.
                        _LabelsByCountry(theName).classList(aClass)(False) = properties(aClass)
                        attName = theXml.GetAttributePath(formLanguage & aClass, "created")
                        If IsDate(attName) Then
                            _LabelsByCountry(theName).classList(aClass).Created = CDate(attName)
                        Else
                            _LabelsByCountry(theName).classList(aClass).Created = _LabelsByCountry(theName).Changed
                        End If
                        attName = theXml.GetAttributePath(formLanguage & aClass, "changed")
                        If IsDate(attName) Then
                            _LabelsByCountry(theName).classList(aClass).Changed = CDate(attName)
                        Else
                            _LabelsByCountry(theName).classList(aClass).Changed = _LabelsByCountry(theName).Changed
                        End If
                        If theXml.GetValueList(formLanguage & aClass & XmlMessage, theAttributes, Nothing) Then
                            For Each attname In theAttributes.Keys
                                labelNum = CInt(attname.Replace("Label", Nothing))
                                If Not _LabelsByCountry(theName).classList(aClass).theMessageList.ContainsKey(labelNum) Then
                                    _LabelsByCountry(theName).classList(aClass).theMessageList.Add(labelNum, theAttributes(attname).ToString)
                                Else
                                    _LabelsByCountry(theName).classList(aClass).theMessageList(labelNum) = theAttributes(attname).ToString
                                End If
                            Next
                            attName = theXml.GetAttributePath(formLanguage & aClass & XmlMessage, "changed")
                            If IsDate(attName) Then
                                _LabelsByCountry(theName).classList(aClass).theMessageListChanged = CDate(attName)
                            Else
                                ' The fallback for class messages is the country's Changed date,
                                ' whereas form messages fall back to the form's own date.
                                _LabelsByCountry(theName).classList(aClass).theMessageListChanged = _LabelsByCountry(theName).Changed
                            End If
                        End If
                    Next aClass
                End If
            End If
            logIt("End of labels and messages reading.", False, False)

            Return True
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- initializing country data from xml data operation failed: " & countryName & "|" _
                                   & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The Finally block restores the caller's AutoFileLoading and AutoFileSaving values on
            ' every exit path that reaches it with a non-null Xml object.
            If theXml IsNot Nothing Then
                theXml.AutoFileLoading = autoLoadingSaved
                theXml.AutoFileSaving = autoSavingSaved
            End If

            properties = Nothing
            theAttributes = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reloads everything from _XmlData. It reads the root metadata, then loads each country under
    ''' its own name, passing the new Changed value as the default date. It returns True even when
    ''' some countries fail, because the results of InitCountryFromXml are not checked.
    ''' </summary>
    Public Function InitFromXML(Optional setBusyDialog As Boolean = False) As Boolean
        Dim theCountries As Generic.Dictionary(Of String, String)
        Dim theAttribute As String
        Dim autoLoadingSaved As Boolean
        Dim autoSavingSaved As Boolean
        ' flagsSaved guards the restore in Finally, so an early exit before the flags are read
        ' never writes back values that were never captured.
        Dim flagsSaved As Boolean = False

        InitFromXML = False
        theCountries = Nothing

        Try
            If _LabelsByCountry Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- unable to read labels, list is empty|Init from Xml", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            If _LabelsByCountry.Count < 0 Then
                logIt("Unable to read labels, there is no country", False, False)
                Exit Function
            End If
            If _XmlData Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- unable to read labels, Xml is empty|Init from Xml", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            ' The flags are turned off here and set back in the Finally block.
            autoLoadingSaved = _XmlData.AutoFileLoading
            autoSavingSaved = _XmlData.AutoFileSaving
            flagsSaved = True
            _XmlData.AutoFileLoading = False
            _XmlData.AutoFileSaving = False
            ' Each metadata value overwrites the current property only when it parses; otherwise
            ' the previous value is kept.
            theAttribute = _XmlData.GetAttributePath("/Root/", "created")
            If IsDate(theAttribute) Then Created = CDate(theAttribute)
            theAttribute = _XmlData.GetAttributePath("/Root/", "changed")
            If IsDate(theAttribute) Then Changed = CDate(theAttribute)
            theAttribute = _XmlData.GetAttributePath("/Root/", "major")
            If IsNumeric(theAttribute) Then Major = CInt(theAttribute)
            theAttribute = _XmlData.GetAttributePath("/Root/", "minor")
            If IsNumeric(theAttribute) Then Minor = CInt(theAttribute)

            theCountries = New Generic.Dictionary(Of String, String)
            ' GetValueList on the root yields one key per country node. Those keys become the
            ' country names passed to InitCountryFromXml.
            If Not _XmlData.GetValueList("/Root/", theCountries, Nothing) Then
                logIt("There is no data language in Xml file: " & _XmlData.theXmlFile, False, False)
            Else
                For Each aCountry As String In theCountries.Keys
                    InitCountryFromXml(aCountry, _XmlData, Nothing, Changed.ToString, setBusyDialog)
                Next
            End If

            ' After a full load _CountryCount is set to 0, whereas GetInfoFromXML sets it to the
            ' number of country nodes.
            _CountryCount = 0
            Return True
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- reading from Xml file operation failed." & "|" _
                                       & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If flagsSaved Then
                _XmlData.AutoFileLoading = autoLoadingSaved
                _XmlData.AutoFileSaving = autoSavingSaved
            End If
            theCountries = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads only the root metadata and counts the country nodes, without loading any labels. It
    ''' uses the same flag save and restore pattern as InitFromXML.
    ''' </summary>
    Public Function GetInfoFromXML() As Boolean
        Dim theCountries As Generic.Dictionary(Of String, String)
        Dim theAttribute As String
        Dim autoLoadingSaved As Boolean
        Dim autoSavingSaved As Boolean
        Dim flagsSaved As Boolean = False

        GetInfoFromXML = False
        theCountries = Nothing

        Try
            If _LabelsByCountry Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- unable to read labels, list is empty|Init from Xml", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            If _LabelsByCountry.Count < 0 Then
                logIt("Unable to read labels, there is no country", False, False)
                Exit Function
            End If
            If _XmlData Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- unable to read labels, Xml is empty|Init from Xml", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            autoLoadingSaved = _XmlData.AutoFileLoading
            autoSavingSaved = _XmlData.AutoFileSaving
            flagsSaved = True
            _XmlData.AutoFileLoading = False
            _XmlData.AutoFileSaving = False
            theAttribute = _XmlData.GetAttributePath("/Root/", "created")
            If IsDate(theAttribute) Then Created = CDate(theAttribute)
            theAttribute = _XmlData.GetAttributePath("/Root/", "changed")
            If IsDate(theAttribute) Then Changed = CDate(theAttribute)
            theAttribute = _XmlData.GetAttributePath("/Root/", "major")
            If IsNumeric(theAttribute) Then Major = CInt(theAttribute)
            theAttribute = _XmlData.GetAttributePath("/Root/", "minor")
            If IsNumeric(theAttribute) Then Minor = CInt(theAttribute)
            theCountries = New Generic.Dictionary(Of String, String)
            If Not _XmlData.GetValueList("/Root/", theCountries, Nothing) Then
                logIt("There is no data language in Xml file: " & _XmlData.theXmlFile, False, False)
            End If
            ' When no country node is found, the empty dictionary makes the count 0.
            _CountryCount = theCountries.Count

            Return True
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- reading from Xml file operation failed." & "|" _
                                       & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If flagsSaved Then
                _XmlData.AutoFileLoading = autoLoadingSaved
                _XmlData.AutoFileSaving = autoSavingSaved
            End If
            theCountries = Nothing
        End Try
    End Function


#End Region

#Region "Read Form"

    ''' <summary>
    ''' Applies the stored labels for theForm to the live form: first the title, then control texts,
    ''' then tips. An empty theCountry falls back to currentCountry. addIt is passed to
    ''' CheckCountryAndForm, and a False result ends the call with False.
    ''' </summary>
    Public Function SetObjectForm(ByRef theForm As Form _
                                  , ByVal componentList As System.ComponentModel.IContainer _
                                  , Optional ByVal theCountry As String = Nothing _
                                  , Optional ByVal dontLoadEmptyLabel As Boolean = True _
                                  , Optional ByVal addIt As Boolean = False) As Boolean
        Dim aCountry As String

        SetObjectForm = False

        Try
            If theForm Is Nothing Then Exit Function
            aCountry = If(Len(theCountry) > 0, theCountry, Me.currentCountry)
            If theForm Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- unable to load labels from database messages, Form is null." & "|" _
                          & aCountry, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            If Not CheckCountryAndForm(aCountry, theForm.Name, addIt, False) Then
                logIt("Unable to set labels from database messages, unknown Form: " & aCountry & "\" & theForm.Name, False, False)
                Exit Function
            End If
            ' Exit Try skips the Return True, so these cases also return False, though they are
            ' only logged rather than recorded as errors.
            If _LabelsByCountry(aCountry).formList Is Nothing Then
                logIt("Unable to load object, database Form list is empty: " & aCountry & "\" & theForm.Name, False, False)
                Exit Try
            End If
            If Not _LabelsByCountry(aCountry).formList.ContainsKey(theForm.Name) Then
                logIt("Unable to load object, database Form is unknow: " & aCountry & "\" & theForm.Name, False, False)
                Exit Try
            End If
            Dim theLabel As LabelControl = _LabelsByCountry(aCountry).formList(theForm.Name)
            ' The title is applied before the lists are checked, so a form can get its title even
            ' when its control list is missing.
            theForm.Text = theLabel.formTitle
            If theLabel.theControlList IsNot Nothing Then
                ' Tips are applied only when a control list exists, and componentList is passed
                ' along for the tip lookup.
                ReadComponentControlsForm(theForm, theLabel, dontLoadEmptyLabel)
                If theLabel.theTipList IsNot Nothing Then
                    ReadComponentTipsForm(theForm, componentList, theLabel)
                Else
                    logIt("Unable to load from Tip list: " & aCountry & ":" & theForm.Name, False, False)
                End If
            Else
                logIt("Unable to load from Control list: " & aCountry & ":" & theForm.Name, False, False)
            End If
            theLabel = Nothing

            Return True
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- setting control operation failed: " & theCountry & ":" & theForm.Text & "|" _
                          & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

#End Region

#Region "Write Form"

    ''' <summary>
    ''' Captures the form's current title, control texts and tips into the store, which is the
    ''' reverse of SetObjectForm. addIt is always True here, and the result comes from
    ''' LoadTheControlForm.
    ''' </summary>
    Public Function GetObjectForm(ByVal theForm As Form, Optional ByVal theCountry As String = Nothing _
                                  , Optional ByVal forceLoading As Boolean = False _
                                  , Optional ByVal dontChangeTitle As Boolean = False _
                                  , Optional ByVal dontAddLV As Boolean = False) As Boolean
        Dim aCountry As String

        GetObjectForm = False
        Try
            If theForm Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- unable to get object from Form, Form is null|" & theCountry, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            aCountry = If(Len(theCountry) > 0, theCountry, currentCountry)
            If Not CheckCountryAndForm(aCountry, theForm.Name, True, False) Then
                ErrorListMgnt.AddError(InfoLabel & "- unable to get object from Form: " & aCountry & "|" & theForm.Name, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            If _LabelsByCountry(aCountry).formList Is Nothing Then
                logIt("Unable to get record, Form list is empty: " & aCountry & ":" & theForm.Name, False, False)
                Exit Function
            End If
            If Not _LabelsByCountry(aCountry).formList.ContainsKey(theForm.Name) Then
                logIt("Unable to get record, Form is unknow: " & aCountry & ":" & theForm.Name, False, False)
                Exit Function
            End If
            Dim theLabel As LabelControl = _LabelsByCountry(aCountry).formList(theForm.Name)
            ' Missing lists are created before the capture, so LoadTheControlForm always receives
            ' non-null control and tip lists.
            If theLabel.theControlList Is Nothing Then theLabel.theControlList = New Generic.SortedDictionary(Of String, String)
            If theLabel.theTipList Is Nothing Then theLabel.theTipList = New Generic.SortedDictionary(Of String, String)
            If theLabel.theControlList Is Nothing Or theLabel.theTipList Is Nothing Then
                theLabel.theControlList = Nothing
                theLabel.theTipList = Nothing
                theLabel = Nothing
                logIt("Unable to create new Control/Tip list: " & aCountry & ":" & theForm.Name, False, False)
                Exit Function
            End If
            ' With dontChangeTitle set, the stored title is kept and the form's current Text is
            ' not copied.
            If Not dontChangeTitle Then
                theLabel.formTitle = theForm.Text
            End If

            ' forceLoading and dontAddLV are passed unchanged, and LoadTheControlForm's result
            ' becomes this function's result.
            Return LoadTheControlForm(theForm, theLabel, forceLoading, dontAddLV)

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- control getting: " & theCountry & ":" & theForm.Text & "|" _
                          & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

#End Region

End Class
End Module
