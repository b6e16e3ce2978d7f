' Lets a user view and edit the per-country label and message data held in _LabelsByCountry, reads
' messages by numeric id, and loads INI and LNG text files into that data. DisplayLabelClass opens
' a LanguageDialog for one class and fills its grid through PushLabelsClassToWindow. On OK it may
' rename the country, then writes the grid back through StoreLabelsClass and saves with
' WriteToFile. _LabelsByCountry, keyed by country name, is the shared store that every method
' reads or fills. Callers may omit the country, and it then falls back to _currentCountry. The
' import methods and SetMessage create a missing country entry before writing into it.
Imports System.Web
Imports LibraryTool.CryptoSystemMgnt
Imports LogEventManagement
Imports LogEventManagement.ClassLogIt
Imports LogEventManagement.LogEventMgnt
Imports System.IO
Imports System.Text

Imports LibraryTool.GoogleTranslate
Imports LibraryTool.XmlDataMgnt
Imports LibraryTool.StringMgnt
Imports LibraryTool.TreeViewMgnt
Imports LibraryTool.VbGUImgnt

Partial Public Module LanguageMgnt

    Partial Public Class Language
        Inherits ClassLogIt
        Implements IDisposable

        ''' <summary>
        ''' Returns True only when the user confirms with OK, the second country/class check passes
        ''' and WriteToFile has been called. Cancel, a failed check, a failed rename or an exception
        ''' all return False. allowAddMsg decides whether the grid lets the user add and delete
        ''' message rows.
        ''' </summary>
        Public Function DisplayLabelClass(ByVal className As String, Optional ByVal countryName As String = Nothing, Optional ByVal allowAddMsg As Boolean = False) As Boolean
            Dim delivery As Boolean = False
            Dim theClassWindow As LanguageDialog = Nothing

            Try

                ' Len of Nothing is 0, so both a missing and an empty countryName fall back to
                ' _currentCountry.
                Dim theCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If CheckCountryAndClass(theCountry, className) = False Then
                    logIt("Unable to display Class value from: " & theCountry & "\" & className)
                    Return delivery
                End If
                ' The dialog is only built when the class entry is non-null. Otherwise the method
                ' returns False without showing anything.
                If _LabelsByCountry(theCountry).classList(className) IsNot Nothing Then
                    theClassWindow = New LanguageDialog(Me, logActivity)
                    ' Removing the application and window tab pages leaves the dialog focused on
                    ' class data.
                    theClassWindow.TabDatabase.TabPages.RemoveByKey("TabPageApplication")
                    theClassWindow.TabDatabase.TabPages.RemoveByKey("TabPageWindow")

                    theClassWindow.Text &= " : " & className
                    theClassWindow.DataGridClass.AllowUserToAddRows = allowAddMsg
                    theClassWindow.DataGridClass.AllowUserToDeleteRows = allowAddMsg
                    ' The class picker and class-delete controls are hidden so that this dialog
                    ' can only edit the one class named in its title.
                    theClassWindow.ClassNameLabel.Visible = False
                    theClassWindow.ClassList.Visible = False
                    theClassWindow.ClassNameLabelCount.Visible = False
                    theClassWindow.ButtonDeleteClass.Visible = False
                    theClassWindow.DisableMainButton()
                    Call SetComboFromColl(theClassWindow.CountryList, GetCountries(), theCountry)
                    ' displayErr is False, so a failure here is logged rather than shown.
                    ' setTitleClass True loads the class title into the dialog as well.
                    Call PushLabelsClassToWindow(theClassWindow, theCountry, className, False, True)
                    theClassWindow.DataGridClass.AllowUserToAddRows = allowAddMsg

                    ' ShowDialog is modal, so everything after this runs only once the user has
                    ' closed the window. Any result other than OK skips the whole save path.
                    If theClassWindow.ShowDialog = Windows.Forms.DialogResult.OK Then

                        ' A different country picked in the combo is renamed first. When Rename
                        ' fails nothing is saved, and the following check decides otherwise.
                        If theClassWindow.CountryList.Text <> theCountry Then
                            If Rename(theCountry, theClassWindow.CountryList.Text) = False Then
                                logIt("Unable to rename duplicated country: " & theCountry & "=" & theClassWindow.CountryList.Text)
                                ' Exit Try jumps to Finally, so the dialog is still disposed and
                                ' False is returned.
                                Exit Try
                            End If
                        End If
                        ' From here on theCountry is the name chosen in the combo, so the title,
                        ' note and class rows are stored under the renamed country when a rename
                        ' took place.
                        theCountry = theClassWindow.CountryList.Text

                        ' This second check passes True for both optional flags, unlike the plain
                        ' check at the start of the method.
                        If CheckCountryAndClass(theCountry, className, True, True) Then
                            _LabelsByCountry(theCountry).Title(True) = theClassWindow.CountryTitle.Text
                            _LabelsByCountry(theCountry).information(True) = theClassWindow.CountryNote.Text

                            ' Rows are stored only when the dialog flagged a grid change. A failed
                            ' store is logged, but the file is still written and the method still
                            ' returns True.
                            If theClassWindow.dataGridClassChanged Then
                                If StoreLabelsClass(theClassWindow, theCountry, className) = False Then
                                    logIt("Unable to record Class data from: " & theCountry & "\" & className)
                                End If
                            End If
                            logIt("Writing language data to original file.")
                            ' The whole language store is written out, not only this class.
                            Call WriteToFile()

                            delivery = True
                        End If
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- display Labels' Class: " & className & "|" & ex.Message)

            Finally
                ' Finally runs on every path, including exceptions, so the dialog's resources are
                ' always released.
                If theClassWindow IsNot Nothing Then
                    theClassWindow.Dispose()
                End If
                theClassWindow = Nothing
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' Fills the dialog's class tab from one class: the tooltip gets the last-change date, the
        ''' title is optional, and there is one grid row per message id. Returns False when the
        ''' check fails, the class entry is Nothing or an exception is raised.
        ''' </summary>
        Public Function PushLabelsClassToWindow(ByRef theLanguageWindow As LanguageDialog, ByVal theCountry As String, ByVal className As String, Optional ByVal displayErr As Boolean = False, Optional setTitleClass As Boolean = True) As Boolean
            Dim delivery As Boolean = False

            Try

                If CheckCountryAndClass(theCountry, className) = False Then
                    logIt("Unable to push Class value: " & theCountry & "\" & className, displayErr)
                    Exit Try
                End If

                ' The tooltip is cleared first, so a class that turns out to be Nothing leaves no
                ' stale date from an earlier class.
                theLanguageWindow.TabPageClass.ToolTipText = Nothing
                Dim theClass As LabelClass = _LabelsByCountry(theCountry).classList(className)
                ' When called from DisplayLabelClass, allowAddMsg is applied again after this
                ' call.
                theLanguageWindow.DataGridClass.AllowUserToAddRows = False

                If theClass IsNot Nothing Then
                    theLanguageWindow.TabPageClass.ToolTipText = theClass.theMessageListChanged.ToLongDateString
                    If setTitleClass Then
                        theLanguageWindow.ClassTitle.Text = theClass.classTitle(True)
                    End If
                    ' Existing rows are removed, so that pushing twice does not duplicate the
                    ' messages.
                    theLanguageWindow.DataGridClass.Rows.Clear()

                    If theClass.theMessageList.Count > 0 Then
                        Dim row(1) As String

                        For Each num As Integer In theClass.theMessageList.Keys
                            ' The string form of num is compared with the number 0, and VB
                            ' converts the string back to a number for this. The test therefore
                            ' acts as num > 0. For example, id 12 gives a row, while ids 0 and -3
                            ' are left out of the grid.
                            If num.ToString > 0 Then
                                ' The same two-element array is reused on each pass. Each Rows.Add
                                ' sets the new row's cells from the array's current contents.
                                row(0) = num.ToString
                                row(1) = theClass.theMessageList(num)
                                theLanguageWindow.DataGridClass.Rows.Add(row)
                            End If
                        Next
                    End If

                    ' Reached only when the class entry exists, even if it holds no messages and
                    ' the grid stays empty.
                    delivery = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to push Class labels to tables from: " & theCountry & "\" & className & "|" & ex.Message, displayErr)
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' Copies the dialog's class title and, when the grid was changed, all its positive-id rows
        ''' back into the class. The message list is replaced as a whole rather than merged. Returns
        ''' False on a failed check, a null window, a duplicate id or an exception.
        ''' </summary>
        Public Function StoreLabelsClass(ByVal theLanguageWindow As LanguageDialog, ByVal theCountry As String, ByVal className As String, Optional ByVal displayErr As Boolean = False) As Boolean
            Dim delivery As Boolean = False

            Try

                If CheckCountryAndClass(theCountry, className) = False Then
                    AddError("Unable to process Class labels from: " & theCountry & "\" & className, displayErr)
                    Exit Try
                End If
                If theLanguageWindow Is Nothing Then
                    AddError("Unable to keep data from empty Class: " & theCountry & "\" & className, displayErr)
                    Exit Try
                End If

                Dim theClass As LabelClass = _LabelsByCountry(theCountry).classList(className)
                ' The title is stored before any grid checks, so it is kept even when a duplicate
                ' id later stops the row update.
                theClass.classTitle(True) = theLanguageWindow.ClassTitle.Text

                If theLanguageWindow.dataGridClassChanged Then
                    ' The first pass only validates the rows. Duplicates are found before the
                    ' stored list is touched, so a rejected edit leaves the old messages in place.
                    ' For example, rows 5, 7, 5 fail when the second 5 is added to the set.
                    ' Because the check uses the converted number, "05" and "5" also count as
                    ' duplicates.
                    Dim theIds As New HashSet(Of Integer)
                    For Each row As DataGridViewRow In theLanguageWindow.DataGridClass.Rows
                        If CInt(row.Cells(0).Value) > 0 AndAlso theIds.Add(CInt(row.Cells(0).Value)) = False Then
                            AddError("Duplicate message id in Class: " & theCountry & "\" & className, displayErr)
                            Exit Try
                        End If
                    Next
                    ' Clearing and then refilling removes every id whose row the user deleted.
                    ' This is safe here because the first pass has already ruled out the duplicate
                    ' keys that would make Add throw.
                    theClass.theMessageList.Clear()
                    For Each row As DataGridViewRow In theLanguageWindow.DataGridClass.Rows
                        ' CInt of an empty cell, such as the new-row placeholder, gives 0, so
                        ' those rows are skipped. Non-numeric text throws in the first pass,
                        ' before the list is cleared.
                        If CInt(row.Cells(0).Value) > 0 Then
                            theClass.theMessageList.Add(row.Cells(0).Value, row.Cells(1).Value)
                        End If
                    Next
                    ' The timestamp is updated only when the rows were rewritten.
                    ' PushLabelsClassToWindow shows it as the tab tooltip.
                    theClass.theMessageListChanged = Now()
                End If

                delivery = True

            Catch ex As Exception
                AddError(InfoLabel & "- unable to record Class labels from: " & theCountry & "\" & className & "|" & ex.Message, displayErr)
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' Looks up a message by id in the chosen or current country. Stored [BR] markers become
        ''' line breaks, and a message that begins with the cross-reference marker is replaced by
        ''' the message it points to. On any failure the result stays at its initial value.
        ''' </summary>
        Public Function GetMessage(ByVal idName As Integer, Optional ByVal countryName As String = Nothing, Optional ByVal returnNullIfEmpty As Boolean = False) As String
            ' The fallback result is unkownValue, or Nothing when returnNullIfEmpty is True.
            Dim delivery As String = If(Not returnNullIfEmpty, unkownValue, Nothing)

            Try

                Dim theCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                ' Ids must be positive. The same rule applies in SetMessage and in the grid
                ' handling, and ids 0 or below are never looked up.
                If idName <= 0 Then
                    logIt("Unable to get message country, id name is null: " & theCountry)
                    Exit Try
                End If
                If Len(theCountry) <= 0 Then
                    logIt("Unable to get message country: " & idName.ToString)
                    Exit Try
                End If

                If _LabelsByCountry(theCountry) IsNot Nothing Then
                    If _LabelsByCountry(theCountry).labelList IsNot Nothing Then
                        If _LabelsByCountry(theCountry).labelList.ContainsKey(idName) = False Then
                            logIt("Unknow Message Country: " & idName)
                        Else
                            ' [BR] is the separator the INI and LNG imports put between
                            ' continuation lines. For example, a stored "Hello[BR]World" is
                            ' returned as two lines.
                            delivery = Replace(_LabelsByCountry(theCountry).labelList(idName), "[BR]", vbCrLf)
                            If CheckCrossMessage(delivery) Then
                                ' The rest of the text after the marker is read by Val, so marker
                                ' followed by "42" returns message 42. The recursive call always
                                ' uses the unkownValue fallback, and text that Val reads as 0
                                ' lands in the id <= 0 branch, which returns that fallback.
                                delivery = GetMessage(CInt(Val(GetCrossMessage(delivery))), countryName, False)
                            End If
                        End If
                    Else
                        AddError(InfoLabel & "- message-id list is empty: " & idName & "|" & theCountry)
                    End If
                Else
                    AddError(InfoLabel & "- message-id is empty: " & idName & "|" & theCountry)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- getting country message operation failed: " & idName & ":" & countryName & "|" & ex.Message)

            Finally
                If delivery = unkownValue Then
                    logIt("Getting country message operation failed. unkown: " & idName & " - " & countryName)
                End If
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' True when the message starts with crossMSG and has more text after it, so a message that
        ''' is only the marker does not count as a reference.
        ''' </summary>
        Private Function CheckCrossMessage(ByVal theMsg As String) As Boolean
            Dim delivery As Boolean = False

            Try

                If Len(theMsg) > Len(crossMSG) And Left(theMsg, Len(crossMSG)) = crossMSG Then
                    delivery = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- check cross message operation failed: " & theMsg & "|" & ex.Message)
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' Mirror of CheckCrossMessage that tests for crossMSG at the end of the message instead of
        ''' the start.
        ''' </summary>
        Private Function CheckOverMessage(ByVal theMsg As String) As Boolean
            Dim delivery As Boolean = False

            Try

                If Len(theMsg) > Len(crossMSG) And Right(theMsg, Len(crossMSG)) = crossMSG Then
                    delivery = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- check over message operation failed: " & theMsg & "|" & ex.Message)
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' Returns the message with the leading crossMSG prefix removed. Input no longer than the
        ''' marker is returned unchanged.
        ''' </summary>
        Private Function GetCrossMessage(ByVal theMsg As String) As String
            Dim delivery As String = theMsg

            Try

                If Len(theMsg) > Len(crossMSG) Then
                    delivery = theMsg.Remove(0, Len(crossMSG))
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- get cross message operation failed: " & theMsg & "|" & ex.Message)
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' Unlike GetCrossMessage, this removes every occurrence of crossMSG, wherever it appears,
        ''' and does not just cut a prefix.
        ''' </summary>
        Private Function GetOverMessage(ByVal theMsg As String) As String
            Dim delivery As String = theMsg

            Try

                If Len(theMsg) > Len(crossMSG) Then
                    delivery = theMsg.Replace(crossMSG, "")
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- get over message operation failed: " & theMsg & "|" & ex.Message)
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' Loads an INI file into the formList of the chosen or current country, creating the
        ''' country entry and its form list when they are missing. The result starts as True and is
        ''' changed only by the parser's result or by an exception.
        ''' </summary>
        Public Function ImportLabelFromINI(ByVal theFile As String, Optional ByVal replaceValues As Boolean = False, Optional ByVal countryName As String = Nothing) As Boolean
            Dim delivery As Boolean = True

            Try

                Dim theCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If _LabelsByCountry Is Nothing Then
                    _LabelsByCountry = New Dictionary(Of String, LabelLanguage)
                    If _LabelsByCountry Is Nothing Then
                        logIt("Unable to create Label in null language object.")
                        Exit Try
                    End If
                End If
                If _LabelsByCountry.ContainsKey(theCountry) = False Then
                    _LabelsByCountry.Add(theCountry, New LabelLanguage(logActivity, Nothing))
                End If

                If _LabelsByCountry.ContainsKey(theCountry) Then
                    If _LabelsByCountry(theCountry).formList Is Nothing Then
                        _LabelsByCountry(theCountry).formList = New SortedDictionary(Of String, LabelControl)
                    End If
                    ' The parser works on the country's own formList dictionary, so new sections
                    ' and keys land directly in the store.
                    delivery = ImportINIFileLabel(_LabelsByCountry(theCountry).formList, theFile, replaceValues)
                    Exit Try
                End If
                ' Reached only when the country entry is still missing after the add attempt.
                logIt("Unable to import INI data, language does not exist: " & theCountry)

            Catch ex As Exception
                AddError(InfoLabel & "- importing INI file data operation failed: " & ex.Message & "|" & theFile)
                delivery = False
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' Parses INI-style text into one LabelControl per section. "[name]" starts a section,
        ''' "key=value" adds an entry, a line without "=" continues the last value, and ";" starts a
        ''' comment line. A missing file logs and returns False without throwing.
        ''' </summary>
        Private Function ImportINIFileLabel(ByRef theLabels As SortedDictionary(Of String, LabelControl), ByVal theFile As String, Optional ByVal replaceValues As Boolean = False) As Boolean
            Dim delivery As Boolean = False
            Dim theReader As StreamReader = Nothing

            Try

                ' The busy state is set before any checks, and Finally clears it on every exit
                ' path.
                BusyMgnt.Busy("INI Import: " & theFile, False, False)

                If theLabels Is Nothing Or Len(theFile) <= 0 Then
                    logIt("Unable to import INI data in null object: " & theFile)
                    Exit Try
                End If

                If File.Exists(theFile) = False Then
                    logIt("Unable to import without existing INI file: " & theFile)
                Else
                    Dim theValues() As String = Nothing
                    Dim theLine As String = Nothing
                    Dim theCategory As String = Nothing
                    Dim theKey As String = Nothing
                    Dim theStream As Stream = File.OpenRead(theFile)

                    ' Encoding.Default reads the file with the system's default code page, so
                    ' files saved in another encoding may show wrong characters.
                    theReader = New StreamReader(theStream, Encoding.Default)
                    theReader.BaseStream.Seek(0, SeekOrigin.Begin)

                    While theReader.Peek > -1
                        theLine = Trim(theReader.ReadLine())
                        If Left(theLine, 1) <> ";" Then
                            If Left(theLine, 1) = "[" Then
                                theValues = Nothing
                                ' The text between "[" and "]" becomes the section name. A new
                                ' LabelControl is created only when that name is not already
                                ' present.
                                theCategory = StrBefore(StrAfter(theLine, "["), "]")
                                If theLabels.ContainsKey(theCategory) = False Then
                                    theLabels.Add(theCategory, New LabelControl(logActivity, Nothing))
                                End If
                                If theLabels.ContainsKey(theCategory) = False Then
                                    logIt("Unable to create new Categrory: " & theCategory)
                                    theCategory = Nothing
                                End If
                            Else
                                ' Split cuts at every "=", and only the first two parts are used.
                                ' For example, "Caption=a=b" stores "a", and the trimmed key keeps
                                ' an untrimmed value.
                                theValues = Split(theLine, "=")
                                ' Lines that come before the first section header are ignored,
                                ' because theCategory is still Nothing.
                                If theCategory <> Nothing Then
                                    If theValues.Length > 1 Then
                                        theKey = Trim(theValues(0))
                                        ' An existing key keeps its first value unless
                                        ' replaceValues is True. When a file repeats a key, the
                                        ' first occurrence wins by default.
                                        If theLabels(theCategory).theControlList.ContainsKey(theKey) = False Then
                                            theLabels(theCategory).theControlList.Add(theKey, theValues(1))
                                        ElseIf replaceValues Then
                                            theLabels(theCategory).theControlList(theKey) = theValues(1)
                                        End If
                                    ElseIf theKey <> Nothing And Len(theValues(0)) > 0 Then
                                        ' A non-empty line without "=" is appended to the last
                                        ' key's value with [BR] in between. For example,
                                        ' "Title=Hello" followed by "World" stores
                                        ' "Hello[BR]World".
                                        theLabels(theCategory).theControlList(theKey) &= "[BR]" & theValues(0)
                                    Else
                                        ' An empty line clears the current key, so later lines
                                        ' without "=" are not appended to it.
                                        theKey = Nothing
                                    End If
                                End If
                            End If
                        End If
                    End While

                    delivery = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- importing INI file operation failed: " & ex.Message & "|" & theFile)

            Finally
                ' Closing the reader also closes the file stream it wraps.
                If theReader IsNot Nothing Then
                    theReader.Close()
                    theReader = Nothing
                End If
                BusyMgnt.NotBusy(False, False)
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' LNG counterpart of ImportLabelFromINI, writing into the country's classList of numbered
        ''' messages instead of its form list.
        ''' </summary>
        Public Function ImportLabelFromLNG(ByVal theFile As String, Optional ByVal replaceValues As Boolean = False, Optional ByVal countryName As String = Nothing) As Boolean
            Dim delivery As Boolean = True

            Try

                Dim theCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If _LabelsByCountry Is Nothing Then
                    _LabelsByCountry = New Dictionary(Of String, LabelLanguage)
                    If _LabelsByCountry Is Nothing Then
                        logIt("Unable to create Label in null language object.")
                        Exit Try
                    End If
                End If
                If _LabelsByCountry.ContainsKey(theCountry) = False Then
                    _LabelsByCountry.Add(theCountry, New LabelLanguage(logActivity, Nothing))
                End If
                If _LabelsByCountry.ContainsKey(theCountry) = False Then
                    logIt("Unable to import LNG data, destination language does not exist in database: " & theCountry)
                    Exit Try
                End If

                If _LabelsByCountry(theCountry).classList Is Nothing Then
                    _LabelsByCountry(theCountry).classList = New SortedDictionary(Of String, LabelClass)
                End If
                ' As with the INI import, the parser writes straight into the country's own
                ' classList.
                delivery = ImportLNGFileLabel(_LabelsByCountry(theCountry).classList, theFile, replaceValues)

            Catch ex As Exception
                AddError(InfoLabel & "- importing LNG file data operation failed: " & ex.Message & "|" & theFile)
                delivery = False
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' Same line grammar as the INI parser, but each section is a LabelClass and each key must
        ''' be numeric. For example, "[Main]" followed by "12=Hello" stores message 12 = "Hello" in
        ''' class Main.
        ''' </summary>
        Private Function ImportLNGFileLabel(ByRef theLabels As SortedDictionary(Of String, LabelClass), ByVal theFile As String, Optional ByVal replaceValues As Boolean = False) As Boolean
            Dim delivery As Boolean = False
            Dim theReader As StreamReader = Nothing

            Try

                If theLabels Is Nothing Or Len(theFile) <= 0 Then
                    logIt("Unable to import LNG data in null object: " & theFile)
                    Exit Try
                End If
                If File.Exists(theFile) = False Then
                    logIt("Unable to import without existing LNG file: " & theFile)
                    Exit Try
                End If

                ' The busy state is set only after the argument and file checks, while Finally
                ' clears it on every exit path.
                BusyMgnt.Busy("Importing LNG data from: " & theFile, False, False)

                Dim theValues() As String = Nothing
                Dim theLine As String = Nothing
                Dim theClassName As String = Nothing
                Dim theKey As String = Nothing
                Dim theStream As Stream = File.OpenRead(theFile)

                theReader = New StreamReader(theStream, Encoding.Default)
                theReader.BaseStream.Seek(0, SeekOrigin.Begin)

                While theReader.Peek > -1
                    theLine = Trim(theReader.ReadLine())
                    If Left(theLine, 1) <> ";" Then
                        If Left(theLine, 1) = "[" Then
                            theValues = Nothing
                            theClassName = StrBefore(StrAfter(theLine, "["), "]")
                            If theLabels.ContainsKey(theClassName) = False Then
                                theLabels.Add(theClassName, New LabelClass(logActivity, Nothing))
                            End If
                            If theLabels.ContainsKey(theClassName) = False Then
                                logIt("Unable to create new Class: " & theClassName)
                                theClassName = Nothing
                            End If
                        Else
                            theValues = Split(theLine, "=")
                            If theClassName <> Nothing Then
                                If theValues.Length > 1 Then
                                    theKey = Trim(theValues(0))
                                    ' Lines whose key is not numeric, such as "Name=x", are
                                    ' skipped without an error.
                                    If IsNumeric(theKey) Then
                                        If theLabels(theClassName).theMessageList.ContainsKey(CInt(theKey)) = False Then
                                            theLabels(theClassName).theMessageList.Add(CInt(theKey), theValues(1))
                                        ElseIf replaceValues Then
                                            theLabels(theClassName).theMessageList(CInt(theKey)) = theValues(1)
                                        End If
                                    End If
                                ElseIf theKey <> Nothing And Len(theValues(0)) > 0 Then
                                    ' The continuation is appended to the message whose id is the
                                    ' last key read, using the same [BR] joining that GetMessage
                                    ' later turns into line breaks.
                                    theLabels(theClassName).theMessageList(CInt(theKey)) &= "[BR]" & theValues(0)
                                Else
                                    theKey = Nothing
                                End If
                            End If
                        End If
                    End If
                End While

                delivery = True

            Catch ex As Exception
                AddError(InfoLabel & "- importing LNG file operation failed: " & ex.Message & "|" & theFile)

            Finally
                If theReader IsNot Nothing Then
                    theReader.Close()
                    theReader = Nothing
                End If
                BusyMgnt.NotBusy(False, False)
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' Removes one form from a country, first from the XML data and then from the in-memory
        ''' formList. A form that is missing from the XML is only logged, and the in-memory removal
        ''' still goes ahead.
        ''' </summary>
        Public Function DeleteForm(ByVal theCountry As String, ByVal theForm As String) As Boolean
            Dim delivery As Boolean = False

            Try

                If CheckCountryAndForm(theCountry, theForm, False, False) = False Then
                    logIt("Unable to delete Form with the country: " & theCountry & "\" & theForm)
                    Exit Try
                End If

                ' The parent path is built from the country and the XmlGUI part, and the form name
                ' is appended to it for the existence test.
                Dim thePath As String = "/Root/" & theCountry & XmlGUI

                If _XmlData.isPathExist(thePath & theForm) Then
                    If _XmlData.DeleteElement(thePath, theForm) = False Then
                        logIt("Unable to delete Form of Country from Xml file: " & theCountry & "\" & theForm)
                        Exit Try
                    End If
                Else
                    logIt("Unable to find Form in Xml data: " & thePath & theForm)
                End If

                ' Remove returns False when the form is not in the list, so the method returns
                ' False even if the XML element was already deleted.
                If _LabelsByCountry(theCountry).formList.Remove(theForm) = False Then
                    logIt("Unable to delete Form from list with the country: " & theCountry & "\" & theForm)
                    Exit Try
                End If

                delivery = True

            Catch ex As Exception
                AddError(InfoLabel & "- deleting country's Form operation failed: " & theCountry & "|" & ex.Message)
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' Renames a form by copying its data into the new name, clearing the old form's messages
        ''' and deleting the old form. Returns True only when the copy succeeds.
        ''' </summary>
        Public Function ChangeWindowName(ByVal theCountry As String, ByVal oldForm As String, ByVal newForm As String) As Boolean
            Dim delivery As Boolean = False

            Try

                If Len(oldForm) <= 0 Or Len(newForm) <= 0 Then
                    Exit Try
                End If
                ' The comparison ignores case, so renaming "MainForm" to "mainform" is rejected.
                If oldForm.ToUpper = newForm.ToUpper Then
                    logIt("Unable to change old Form name with same Form name: " & oldForm & "\" & newForm)
                    Exit Try
                End If
                If CheckCountryAndForm(theCountry, oldForm, False, False) = False Then
                    logIt("Unable to change old Form name with the country: " & theCountry & "\" & oldForm)
                    Exit Try
                End If
                ' The new name is checked with the first flag set to True, while the old name was
                ' checked with False.
                If CheckCountryAndForm(theCountry, newForm, True, False) = False Then
                    logIt("Unable to change new Form name with the country: " & theCountry & "\" & newForm)
                    Exit Try
                End If

                ' The copy goes ahead only when the new name is present in formList after the
                ' check above.
                If _LabelsByCountry(theCountry).formList.ContainsKey(newForm) Then
                    If _LabelsByCountry(theCountry).formList(oldForm).Clone(_LabelsByCountry(theCountry).formList(newForm)) Then
                        ' The old form's messages are cleared before DeleteForm runs, and the
                        ' result of DeleteForm does not affect the value returned.
                        _LabelsByCountry(theCountry).formList(oldForm).theMessageList.Clear()
                        DeleteForm(theCountry, oldForm)
                        delivery = True
                        Exit Try
                    End If
                    logIt("Unable to duplicate old Form to new Class: " & theCountry & "\" & oldForm & "\" & newForm)
                Else
                    logIt("Unable to change old Form of Country from Xml file: " & theCountry & "\" & oldForm & "\" & newForm)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- deleting country's Form operation failed: " & theCountry & "|" & ex.Message)
            End Try

            Return delivery
        End Function

        ''' <summary>
        ''' Adds message theId to the chosen or current country's labelList, creating the country
        ''' entry if needed. An existing id is overwritten only when updateIt is True, and the text
        ''' is stored as given, with no [BR] conversion.
        ''' </summary>
        Public Function SetMessage(ByVal theId As Integer, ByVal theMessage As String, Optional ByVal countryName As String = Nothing, Optional ByVal updateIt As Boolean = False) As Boolean
            Dim delivery As Boolean = False

            Try

                Dim theCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)
                Dim theLanguage As LabelLanguage = Nothing

                ' Ids must be positive, which matches what GetMessage accepts.
                If theId <= 0 Then
                    logIt("Unable to set message, id is null: " & theId)
                    Exit Try
                End If

                If _LabelsByCountry Is Nothing Then
                    _LabelsByCountry = New Dictionary(Of String, LabelLanguage)
                    If _LabelsByCountry Is Nothing Then
                        logIt("Unable to create Label object")
                        Exit Try
                    End If
                End If
                If _LabelsByCountry.ContainsKey(theCountry) = False Then
                    _LabelsByCountry.Add(theCountry, New LabelLanguage(logActivity, Nothing))
                End If

                If _LabelsByCountry.ContainsKey(theCountry) Then
                    theLanguage = _LabelsByCountry(theCountry)
                    If theLanguage.labelList IsNot Nothing Then
                        ' When the id already exists and updateIt is False, the old text is kept,
                        ' but the method still returns True.
                        If theLanguage.labelList.ContainsKey(theId) = False Then
                            theLanguage.labelList.Add(theId, theMessage)
                        ElseIf updateIt Then
                            theLanguage.labelList(theId) = theMessage
                        End If
                        delivery = True
                        Exit Try
                    End If
                    ' Reached when the country exists but its labelList is Nothing, and the method
                    ' then returns False.
                    logIt("Unable to set message, message list is empty: " & theId)
                Else
                    logIt("Unable to set message, language does not exist: " & theCountry)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- adding message operation failed: " & theId & "|" & ex.Message)
            End Try

            Return delivery
        End Function

    End Class


End Module
