''' <summary>
''' Converts between language labels and short language codes using a fixed table built in memory,
''' and fills UI lists with the labels. PopulateLanguageList builds the table. The two lookup
''' functions build it themselves when no list is passed, so a caller doing many lookups can build
''' it once and pass it in. SetComboLanguage and SetCollectionLanguage clear their target, rebuild
''' the table and add labels, optionally only those whose langWordReference flag is set. Each
''' function catches exceptions, logs them through AddError and returns its fallback value instead
''' of throwing.
''' </summary>
Module TranslatorMgnt

#Region "Constants definition"
    Private Const XmlTranslator As String = "Translator"
#End Region
    ''' <summary>
    ''' One row of the language table: the display label, its code and whether it counts as a Word
    ''' reference language for the filters in SetComboLanguage and SetCollectionLanguage.
    ''' </summary>
    Public Class LanguageCode

#Region "Attributes defintion"
        Public langLabel As String
        Public langCode As String
        ''' <summary>
        ''' Stays False unless PopulateLanguageList sets it, so an unflagged entry is left out
        ''' whenever onlyWordRef is True.
        ''' </summary>
        Public langWordReference As Boolean = False
#End Region

    End Class

    ''' <summary>
    ''' Get language label from a language code
    ''' </summary>
    ''' <param name="theCode">language code</param>
    ''' <param name="langList">language list to use: OPTIONNAL</param>
    ''' <returns>return language label if OK, language code by default</returns>
    ''' <remarks>languagelist option to avoid loading file each time</remarks>
    Public Function GetLanguageLabel(ByVal theCode As String, Optional ByVal langList As List(Of LanguageCode) = Nothing) As String
        ' The input is the default result, so empty input, an unknown code, a failed table build
        ' or an exception all return the code unchanged; for example "xx" gives "xx" and "FR"
        ' gives "French".
        GetLanguageLabel = theCode
        Try
            ' Len returns 0 for Nothing as well as for an empty string, so both exit at once and
            ' return the input as given.
            If Len(theCode) <= 0 Then Exit Function
            ' Without a caller-supplied list a fresh table is built on every call; passing a
            ' prebuilt list avoids that cost in loops.
            If langList Is Nothing Then
                langList = New List(Of LanguageCode)
                If Not PopulateLanguageList(langList) Then Exit Function
            End If

            For Each lang As LanguageCode In langList
                ' Both sides are upper-cased, so the match ignores case but not length: "zh"
                ' matches only Chinese and never "zh-CHS". The first match wins.
                If lang.langCode.ToUpper = theCode.ToUpper Then
                    GetLanguageLabel = lang.langLabel
                    Exit For
                End If
            Next

        Catch ex As Exception
            AddError("Translator- getting language label operation failed: " & theCode & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The parameter is ByVal, so this clears only the local reference; a list the caller
            ' passed in is not affected.
            langList = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Get language code from a language label
    ''' </summary>
    ''' <param name="theLanguage">language label to sort out</param>
    ''' <param name="langList">language list to use: OPTIONNAL</param>
    ''' <returns>return language code if OK, language label by default</returns>
    ''' <remarks>languagelist option to avoid loading file each time</remarks>
    Public Function GetLanguageCode(ByVal theLanguage As String, Optional ByVal langList As List(Of LanguageCode) = Nothing) As String
        ' Works like GetLanguageLabel in reverse: "traditional chinese" gives "zh-CHT", and an
        ' unknown label comes back unchanged.
        GetLanguageCode = theLanguage
        Try
            If Len(theLanguage) <= 0 Then Exit Function
            If langList Is Nothing Then
                langList = New List(Of LanguageCode)
                If Not PopulateLanguageList(langList) Then Exit Function
            End If

            For Each lang As LanguageCode In langList
                ' Label comparison ignores case, so "FRENCH" and "French" both give "fr".
                If lang.langLabel.ToUpper = theLanguage.ToUpper Then
                    GetLanguageCode = lang.langCode
                    Exit For
                End If
            Next

        Catch ex As Exception
            AddError("Translator- getting language code operation failed: " & theLanguage & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            langList = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Populate language list
    ''' </summary>
    ''' <param name="langList">language list to populate</param>
    ''' <returns>return true if OK</returns>
    Public Function PopulateLanguageList(ByRef langList As List(Of LanguageCode)) As Boolean
        ' Returns False unless every entry was added, and the lookup and fill functions stop on
        ' False.
        PopulateLanguageList = False
        Try
            ' A Nothing list is reported as failure without logging, since this exit comes before
            ' any exception.
            If langList Is Nothing Then Exit Function
            ' Entries are appended, not replaced, so calling this twice on the same list
            ' duplicates every row. Lookups still return the first match, but the fill functions
            ' would add each label twice.
            langList.Add(New LanguageCode With {.langLabel = "Arabic", .langCode = "ar", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Czech", .langCode = "cs", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Danish", .langCode = "da"})
            langList.Add(New LanguageCode With {.langLabel = "German", .langCode = "de"})
            langList.Add(New LanguageCode With {.langLabel = "English", .langCode = "en", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Estonian", .langCode = "et"})
            langList.Add(New LanguageCode With {.langLabel = "Finnish", .langCode = "fi"})
            langList.Add(New LanguageCode With {.langLabel = "French", .langCode = "fr", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Dutch", .langCode = "nl"})
            langList.Add(New LanguageCode With {.langLabel = "Greek", .langCode = "el", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Hebrew", .langCode = "he"})
            langList.Add(New LanguageCode With {.langLabel = "Haitian Creole", .langCode = "ht"})
            langList.Add(New LanguageCode With {.langLabel = "Hindi", .langCode = "hi"})
            langList.Add(New LanguageCode With {.langLabel = "Hungarian", .langCode = "hu"})
            langList.Add(New LanguageCode With {.langLabel = "Indonesian", .langCode = "id"})
            langList.Add(New LanguageCode With {.langLabel = "Italian", .langCode = "it", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Japanese", .langCode = "ja", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Korean", .langCode = "ko", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Lithuanian", .langCode = "lt"})
            langList.Add(New LanguageCode With {.langLabel = "Latvian", .langCode = "lv"})
            langList.Add(New LanguageCode With {.langLabel = "Norwegian", .langCode = "no"})
            langList.Add(New LanguageCode With {.langLabel = "Polish", .langCode = "pl", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Portuguese", .langCode = "pt", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Romanian", .langCode = "ro", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Spanish", .langCode = "es", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Russian", .langCode = "ru"})
            langList.Add(New LanguageCode With {.langLabel = "Slovak", .langCode = "sk"})
            langList.Add(New LanguageCode With {.langLabel = "Slovene", .langCode = "sl"})
            langList.Add(New LanguageCode With {.langLabel = "Swedish", .langCode = "sv"})
            langList.Add(New LanguageCode With {.langLabel = "Thai", .langCode = "th"})
            langList.Add(New LanguageCode With {.langLabel = "Turkish", .langCode = "tr", .langWordReference = True})
            langList.Add(New LanguageCode With {.langLabel = "Ukranian", .langCode = "uk"})
            langList.Add(New LanguageCode With {.langLabel = "Vietnamese", .langCode = "vi"})
            langList.Add(New LanguageCode With {.langLabel = "Chinese", .langCode = "zh", .langWordReference = True})
            ' Region variants are separate codes, and the lookups compare whole codes, so "zh-CHS"
            ' and "zh" each find only their own entry.
            langList.Add(New LanguageCode With {.langLabel = "Simplified Chinese", .langCode = "zh-CHS"})
            langList.Add(New LanguageCode With {.langLabel = "Traditional Chinese", .langCode = "zh-CHT"})
            Return True

        Catch ex As Exception
            AddError("Translator- populing language list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Populate a combo list from language list
    ''' </summary>
    ''' <param name="theList">Combo List to populate</param>
    ''' <param name="onlyWordRef">if true, only populate with languages availabkle with reference in Word: highlight, check spell... </param>
    Public Function SetComboLanguage(ByRef theList As ToolStripComboBox, Optional ByVal onlyWordRef As Boolean = True) As Boolean
        SetComboLanguage = False
        Try
            ' A missing control returns False without touching anything.
            If theList Is Nothing Then Exit Function
            ' The items are cleared before the table is built, so a failed build leaves the combo
            ' empty rather than holding stale entries.
            theList.Items.Clear()
            Dim LangList As New List(Of LanguageCode)
            If Not PopulateLanguageList(LangList) Then Exit Function

            For Each lang As LanguageCode In LangList
                ' A label is added when onlyWordRef is False or the entry is flagged. With
                ' onlyWordRef True, Danish (unflagged) gives Not (True And True) = False and is
                ' skipped, while Arabic gives Not (True And False) = True and is added.
                If Not (onlyWordRef And Not lang.langWordReference) Then theList.Items.Add(lang.langLabel)
            Next

            ' Selects the first label added. Arabic is first in the table and flagged, so it is
            ' chosen in both filter modes.
            theList.SelectedIndex = 0

            Return True

        Catch ex As Exception
            AddError("Translator- setting ComboList from language list operation failed: " & onlyWordRef & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Populate a collection from language list
    ''' </summary>
    ''' <param name="theList">Collection List to populate</param>
    ''' <param name="onlyWordRef">if true, only populate with languages availabkle with reference in Word: highlight, check spell... </param>
    Public Function SetCollectionLanguage(ByRef theList As Collection, Optional ByVal onlyWordRef As Boolean = True) As Boolean
        SetCollectionLanguage = False
        Try
            If theList Is Nothing Then Exit Function
            ' As in SetComboLanguage, the target is emptied first, and a failed table build leaves
            ' it empty.
            theList.Clear()
            Dim LangList As New List(Of LanguageCode)
            If Not PopulateLanguageList(LangList) Then Exit Function

            For Each lang As LanguageCode In LangList
                ' Uses the same filter as SetComboLanguage, but there is no selection step because
                ' a Collection has no current item.
                If Not (onlyWordRef And Not lang.langWordReference) Then theList.Add(lang.langLabel)
            Next

            Return True

        Catch ex As Exception
            AddError("Translator- setting Collection from language list operation failed: " & onlyWordRef & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

End Module
