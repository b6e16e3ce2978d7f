Imports LibraryTool
Imports MsgBox = LibraryTool.MessageLib
Imports ControlTabLess
Imports System.ComponentModel
Imports System.Resources
Imports System.Environment
Imports System.Management.Instrumentation

Partial Public Module LanguageMgnt

    Partial Public Class Language
        Inherits ClassLogIt
        Implements IDisposable

        ''' <summary>
        ''' This method updates data storage when labels & messages are Updated/Changed.
        ''' </summary>
        ''' <param name="theLanguageWindow">Language Window with data</param>
        ''' <param name="displayMsgApplication">Synchronize Application labels</param>
        ''' <param name="displayMsgForm">Synchronize Form labels</param>
        ''' <param name="displayMsgClass">Synchronize Class labels</param>
        ''' <returns>TRUE if storage has been completed successfully. FALSE otherwise.</returns>
        Private Function SaveAferDisplay(ByRef theLanguageWindow As LanguageDialog, Optional displayMsgApplication As Boolean = True, Optional displayMsgForm As Boolean = False, Optional displayMsgClass As Boolean = False) As Boolean

            ' Returns True once the country entry is updated and a file write has been attempted.
            ' A failed tab store or file write is only logged.
            Dim returnValue As Boolean = False

            Try
                '//Read current data from Window to Storage
                If Len(theLanguageWindow.CountryList.Text) > 0 Then
                    ' The country is the one selected in the dialog's combo, which may differ from
                    ' the one the dialog was opened with.
                    Dim country = theLanguageWindow.CountryList.Text
                    ' Title, note and change stamp are always taken from the dialog, whichever
                    ' tabs were shown.
                    _LabelsByCountry.Item(country).Item(True) = theLanguageWindow.CountryTitle.Text
                    _LabelsByCountry.Item(country).Information(True) = theLanguageWindow.CountryNote.Text
                    _LabelsByCountry.Item(country).Changed = Now()

                    '//Display Application data to language Dialog
                    If displayMsgApplication Then
                        MyBusy(GetClassMessage(InfoLabel, 5, Nothing))
                        '//Read currant data from Window if they changed
                        If theLanguageWindow.dataGridApplicationChanged Then
                            If Not StoreLabelsApplication(theLanguageWindow, country, False) Then
                                logIt("Unable to record Application data: " & country, False, False)
                            End If
                        End If
                    End If

                    '//Display Form data to Language Dialog.
                    If displayMsgForm Then
                        MyBusy(GetClassMessage(InfoLabel, 6, Nothing))
                        '//Read currant data from Window if they changed
                        If theLanguageWindow.dataGridWindowChanged Then
                            If Not StoreLabelsForm(theLanguageWindow, country, theLanguageWindow.WindowList.Text, False) Then
                                logIt("Unable to record Form data: " & country & "\" & theLanguageWindow.WindowList.Text, False, False)
                            End If
                        End If
                    End If

                    '//Display Class data to Language Dialog.
                    If displayMsgClass Then
                        MyBusy(GetClassMessage(InfoLabel, 7, Nothing))
                        '//Read currant data from Window if they changed
                        If theLanguageWindow.dataGridClassChanged Then
                            If Not StoreLabelsClass(theLanguageWindow, country, theLanguageWindow.ClassList.Text, False) Then
                                logIt("Unable to record Class data: " & country & "\" & theLanguageWindow.ClassList.Text, False, False)
                            End If
                        End If
                    End If

                    '//Displayed data have been transfered from Storage to Window.
                    '//Update version information
                    Changed = Now()
                    ' Non-numeric text leaves Major unchanged. IsNumeric accepts "2.6", which CInt
                    ' rounds to 3. "1e10" passes IsNumeric but overflows CInt; the Catch then
                    ' returns False and nothing is written to file.
                    If IsNumeric(theLanguageWindow.TextVersionMajor.Text) Then Major = CInt(theLanguageWindow.TextVersionMajor.Text)
                    If IsNumeric(theLanguageWindow.TextVersionMinor.Text) Then Minor = CInt(theLanguageWindow.TextVersionMinor.Text)

                    '//Save all data to disk
                    MyBusy(GetClassMessage(InfoLabel, 2, Nothing))
                    ' Reached only after all the storage updates above, so the write includes this
                    ' dialog's edits.
                    If Not WriteToFile(Nothing, True, False) Then
                        logIt("Unable to write data to message database file.", False, False)
                    End If

                    '//Data have been updated.
                    returnValue = True
                Else
                    ' With no country selected, nothing is stored or written and False is
                    ' returned.
                    logIt("Unable to record data in empty country.", False, False)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- saving Form after display Labels & Messages operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return returnValue
        End Function

        ''' <summary>
        ''' This method displays Form to update Labels from Application and Menus.
        ''' </summary>
        ''' <param name="countryName">Name of the current country to display Labels</param>
        ''' <param name="allowAddMsg">TRUE allow to add new events, FALSE otherwise</param>
        ''' <param name="allowRemoveMsg">TRUE allow to remove existing event, FALSE otherwise</param>
        ''' <param name="defaultForm">Name of the Form to display infos in the first shot.</param>
        ''' <param name="CheckReadOnlyRow">True force checking ReadOnly Rows</param>
        ''' <returns>Result of the display of the Language Dialog</returns>
        '23/06/2021: Manage changing country
        Public Function Display(Optional ByVal countryName As String = Nothing, _
                Optional allowAddMsg As Boolean = True, _
                Optional allowRemoveMsg As Boolean = True, _
                Optional defaultForm As String = "LanguageDialog", _
                Optional CheckReadOnlyRow As Boolean = True) As DialogResult

            Dim theDialogResult As DialogResult = DialogResult.No

            Try
                ' Modal path: changing country is allowed and no help page is given.
                theDialogResult = DisplayLabel(countryName, allowAddMsg, allowRemoveMsg, True, True, True, True, True, True, defaultForm, CheckReadOnlyRow, Nothing)
            Catch ex As Exception
                AddError(InfoLabel & "- display messages database operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theDialogResult
        End Function
        ''' <summary>
        ''' This method displays Form to update Labels from Application and Menus.
        ''' </summary>
        ''' <param name="theMDI">Form that contains Display</param>
        ''' <param name="countryName">Name of the current country to display Labels</param>
        ''' <param name="allowAddMsg">TRUE allow to add new events, FALSE otherwise</param>
        ''' <param name="allowRemoveMsg">TRUE allow to remove existing event, FALSE otherwise</param>
        ''' <param name="defaultForm">Name of the Form to display infos in the first shot.</param>
        ''' <param name="CheckReadOnlyRow">True force checking ReadOnly Rows</param>
        ''' <returns>Result of the display of the Language Dialog</returns>
        '23/06/2021: Manage changing country
        Public Function Display(ByRef theMDI As Form, Optional ByVal countryName As String = Nothing, _
                Optional allowAddMsg As Boolean = True, _
                Optional allowRemoveMsg As Boolean = True, _
                Optional defaultForm As String = "LanguageDialog", _
                Optional CheckReadOnlyRow As Boolean = True) As DialogResult

            Dim theDialogResult As DialogResult = DialogResult.No

            Try
                ' MDI path: the window is shown non-modally, so nothing is saved by this call.
                theDialogResult = DisplayLabel(theMDI, countryName, allowAddMsg, allowRemoveMsg, True, True, True, True, True, defaultForm, CheckReadOnlyRow)
            Catch ex As Exception
                AddError(InfoLabel & "- display messages database operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return theDialogResult
        End Function

        ''' <summary>
        '''  This method displays data from Storage to Window if Data Tabs have been changed.
        ''' 
        ''' This method can be used in three modes: 
        ''' - Updating data storage from input of MsgBox.Display(...)
        ''' - From DisplayLabel(countryName, allowAddMsg, allowRemoveMsg, displayMsgApplication, displayMsgForm, ...) by calling "SaveAferDisplay(...)" to save last data (Still Persistent MsgBox)
        ''' - From BoostControl by calling "StoreLabelsForm(...)" after DisplayLabelForm(...), to read last data from Form Dialog
        ''' 
        ''' If data are read in all mode, they have been stored after.
        ''' </summary>
        ''' 
        ''' <param name="countryName">Name of the current country to display Labels</param>
        ''' <param name="allowAddMsg">TRUE allow to add new events, FALSE otherwise</param>
        ''' <param name="allowRemoveMsg">TRUE allow to remove existing event, FALSE otherwise</param>
        ''' <param name="displayMsgApplication">Display Application Tab (Messages)</param>
        ''' <param name="displayMsgForm">Display Forms Tab (Labels)</param>
        ''' <param name="displayMsgFormMsg">(Form's Tab) Display Messages</param>
        ''' <param name="displayMsgFormLabelTip">(Form's Tab) Display Labels and Tips </param>
        ''' <param name="displayMsgClass">Display Global Classes Tab (Labels)</param>
        ''' <param name="allowChangingCountry">Allow to change current Language Country</param>
        ''' <param name="defaultForm">Name of the Form to display infos in the first shot.</param>
        ''' <param name="CheckReadOnlyRow">True force checking ReadOnly Rows</param>
        ''' <param name="helpPage">Link to help file</param>
        ''' 
        ''' <returns>
        ''' OK if Window has been successfully displayed
        ''' (when Menu Button has been used to display Form to update Label & Messages)
        ''' 
        ''' RETRY if Window has been successfully displayed and Document should be reload
        ''' (when Menu Button has been used to display Form to click on Form to Update Label & Messages)
        ''' 
        ''' CANCEL if window is not usable.
        ''' 
        ''' NO If display process has Failed.
        ''' </returns>
        '22/02/2018: Manage if empty window to close it
        Public Function DisplayLabel(Optional countryName As String = Nothing, _
                                      Optional allowAddMsg As Boolean = False, _
                                      Optional allowRemoveMsg As Boolean = False, _
                                      Optional displayMsgApplication As Boolean = True, _
                                      Optional displayMsgForm As Boolean = False, _
                                      Optional displayMsgFormMsg As Boolean = True, _
                                      Optional displayMsgFormLabelTip As Boolean = True, _
                                      Optional displayMsgClass As Boolean = False, _
                                      Optional allowChangingCountry As Boolean = True, _
                                      Optional defaultForm As String = Nothing, _
                                      Optional CheckReadOnlyRow As Boolean = True, _
                                      Optional helpPage As String = Nothing) As DialogResult

            Dim todoCountry As String = countryName
            Dim oldCountry As String
            Dim returnValue As DialogResult = DialogResult.No
            Dim theWindow As LanguageDialog = Nothing

            '//Default value
            Try
                '//Nothing to do
                oldCountry = _currentCountry
                ' Len(Nothing) is 0, so a missing or empty name falls back to _currentCountry.
                todoCountry = If(Len(countryName) > 0, countryName, _currentCountry)
                If Not CheckCountry(todoCountry, True) Then
                    logIt("Unable to display Label values. Language does not exist: " & todoCountry, True, False)
                    Return returnValue
                End If

                '//Default shape
                theWindow = New LanguageDialog(Me, logActivity, False)
                theWindow.CheckReadOnlyRow = CheckReadOnlyRow
                If Len(helpPage) > 0 Then
                    theWindow.ButtonHelp.Tag = helpPage
                    theWindow.ButtonHelp.Visible = True
                End If
                If SetBeforeDisplay(theWindow, todoCountry, allowAddMsg, allowRemoveMsg, displayMsgApplication, displayMsgForm, displayMsgFormMsg, displayMsgFormLabelTip, displayMsgClass, defaultForm) Then
                    theWindow.ButtonSetCountry.Visible = allowChangingCountry
                    Select Case theWindow.ShowDialog()
                        Case DialogResult.OK
                            'Update data storage + languagues list from the current country => new country + Window's current language has been changed => new language + Need to change language in othe projects 
                            returnValue = DialogResult.OK
                            ' oldCountry was read before the dialog. If the dialog switched
                            ' _currentCountry, Retry tells the caller to reload its text in the
                            ' new language. Data are saved for OK and Retry alike.
                            If oldCountry <> _currentCountry Then
                                returnValue = DialogResult.Retry
                            End If

                            '//Window data have been completed by User. Need to update storage.
                            MyBusy(GetClassMessage(InfoLabel, 8, Nothing))
                            ' The save result is not checked here; failures are logged inside
                            ' SaveAferDisplay.
                            SaveAferDisplay(theWindow, displayMsgApplication, displayMsgForm, displayMsgClass)

                        ' Cancel and No close without saving anything. Any other result leaves
                        ' returnValue at No.
                        Case DialogResult.Cancel
                            returnValue = DialogResult.Cancel

                        Case DialogResult.No

                            returnValue = DialogResult.No

                    End Select
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- display Labels: " & countryName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                '//Free Window to avoid perturbation of process
                If theWindow IsNot Nothing Then theWindow.Dispose()
                theWindow = Nothing
                ' Clears the busy state set by MyBusy while saving.
                NotBusy(False, False)
            End Try

            Return returnValue
        End Function

        ''' <summary>
        ''' This method displays Form to update Labels from Application and Menus.
        ''' 
        ''' This method displays data from Storage to Window if Data Tabs have been changed.
        ''' 
        ''' This method is usually used from Menu Button to display Form to update Label & Messages.
        ''' </summary>
        ''' <param name="theMDI">Form that contains Display</param>
        ''' <param name="countryName">Name of the current country to display Labels</param>
        ''' <param name="allowAddMsg">TRUE allow to add new events, FALSE otherwise</param>
        ''' <param name="allowRemoveMsg">TRUE allow to remove existing event, FALSE otherwise</param>
        ''' <param name="displayMsgApplication">Display Application Tab (Messages)</param>
        ''' <param name="displayMsgForm">Display Form Tab (Labels)</param>
        ''' <param name="defaultForm">Name of the Form to display infos in the first shot.</param>
        ''' <param name="CheckReadOnlyRow">True force checking ReadOnly Rows</param>
        ''' 
        ''' <returns>OK if Window has been successfully displayed (to update Application data). NO if Window is not usable.</returns>
        Public Function DisplayLabel(ByRef theMDI As Form, _
                                      Optional ByVal countryName As String = Nothing, _
                                      Optional allowAddMsg As Boolean = False, _
                                      Optional allowRemoveMsg As Boolean = False, _
                                      Optional displayMsgApplication As Boolean = True, _
                                      Optional displayMsgForm As Boolean = False, _
                                      Optional displayMsgFormMsg As Boolean = True, _
                                      Optional displayMsgFormLabelTip As Boolean = True, _
                                      Optional displayMsgClass As Boolean = False, _
                                      Optional defaultForm As String = Nothing, _
                                      Optional CheckReadOnlyRow As Boolean = True) As DialogResult

            Dim todoCountry As String = countryName
            Dim oldCountry As String
            Dim returnValue As DialogResult = DialogResult.No
            Dim theWindow As LanguageDialog = Nothing

            '//Default value
            Try
                '//Nothing to do
                If theMDI Is Nothing Then Return returnValue

                oldCountry = _currentCountry
                todoCountry = If(Len(countryName) > 0, countryName, _currentCountry)
                If Not CheckCountry(todoCountry, False) Then
                    logIt("Unable to display Label values. Language does not exist: " & todoCountry, False, False)
                    Return returnValue
                End If

                '//Default shape
                theWindow = New LanguageDialog(Me, logActivity, False)
                theWindow.CheckReadOnlyRow = CheckReadOnlyRow
                If SetBeforeDisplay(theWindow, todoCountry, allowAddMsg, allowRemoveMsg, displayMsgApplication, displayMsgForm, displayMsgFormMsg, displayMsgFormLabelTip, displayMsgClass, defaultForm) Then
                    ' MdiParent has to be set before Show so the dialog opens inside the parent.
                    theWindow.MdiParent = theMDI
                    '//theWindow already free when closing !
                    theWindow.Show()
                    ' OK only means the window opened. This method saves nothing.
                    returnValue = DialogResult.OK
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- display Labels: " & countryName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            Return returnValue

        End Function

        ''' <summary>
        ''' This method force the initialization of Label.
        ''' </summary>
        ''' <returns>Success (True) or failure (False)</returns>
        ''' 
        Public Function LoadFormLabels() As Boolean

            Dim returnValue As Boolean = False
            Dim savTheForm As LanguageDialog = Nothing

            '//Init
            Try
                ' Constructing the dialog with True is the whole job: it is never shown and is
                ' disposed at once. True is returned when construction did not throw.
                savTheForm = New LanguageDialog(Me, logActivity, True)

                '//Execution
                If savTheForm IsNot Nothing Then
                    savTheForm.Dispose()
                    savTheForm = Nothing
                    returnValue = True
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- force loading Labels & Tips operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return returnValue
        End Function

        ''' <summary>
        ''' This method stores labels & Messages for definite Tabulator (Application, Form, Class) from Window Form to storage.
        ''' </summary>
        ''' <param name="theLanguageWindow">Language Window with data</param>
        ''' <param name="theCountry">Country value to store data</param>
        ''' <param name="displayErr">True display error message in MsgBox, False otherwise</param>
        ''' <returns>True is data have been recorded, False otherwise.</returns>
        ''' 
        Public Function StoreLabelsApplication(ByVal theLanguageWindow As LanguageDialog, ByVal theCountry As String, Optional displayErr As Boolean = False) As Boolean

            Dim returnValue As Boolean = False

            '//Init
            Try
                '//Parameter checking
                If Not CheckCountry(theCountry, False) Then
                    AddError("Unable to process Application labels from: " & theCountry, displayErr, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    ' Exit Function returns the function's default value, False.
                    Exit Function
                End If
                If theLanguageWindow Is Nothing Then
                    AddError("Unable to keep data from empty Application Form: " & theCountry, displayErr, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If

                '//Execution of storage
                Dim listLabel As SortedDictionary(Of Integer, String) = _LabelsByCountry(theCountry).labelList
                Dim gridLabel As New SortedDictionary(Of Integer, String)
                ' The stored list is rebuilt from the whole grid, so an entry missing from the
                ' grid is gone after this call.
                ' The file's data lose them too, so a row deleted from the grid does not come back on the next write.
                If _XmlData.isPathExist("/Root/" & theCountry & XmlMessage) > 0 Then _XmlData.DeleteElement("/Root/" & theCountry & "/", "Message")

                '//Read file for next language data in the Update process
                For Each theRow As DataGridViewRow In theLanguageWindow.DataGridApplication.Rows
                    ' CInt of an empty cell gives 0, so the new-row placeholder and blank ids are
                    ' skipped. A non-numeric id such as "abc", or an id added twice, throws. The
                    ' stored list is then left as it was, and the function returns False.
                    If CInt(theRow.Cells(0).Value) > 0 Then
                        gridLabel.Add(CInt(theRow.Cells(0).Value), CStr(theRow.Cells(1).Value))
                    End If
                Next
                listLabel.Clear()
                For Each pair As KeyValuePair(Of Integer, String) In gridLabel
                    listLabel.Add(pair.Key, pair.Value)
                Next
                ' Stamped only after every row was read without error.
                LabelsChanged(theCountry) = Now

                '//Adding label done.
                returnValue = True

            Catch ex As Exception
                AddError(InfoLabel & "- unable to record Application labels from: " & theCountry & "|" & ex.Message, displayErr, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            Return returnValue
        End Function

        ''' <summary>
        ''' This method displays Form to update Labels (only for Form asked).
        ''' </summary>
        ''' <param name="formName">Name of the Form to update</param>
        ''' <param name="countryName">Name of the current country to display Labels</param>
        ''' <param name="allowAddMsg">TRUE allow to add new events, FALSE otherwise</param>
        ''' <param name="removeEmptyRow">TRUE if user ask to remove all rows which do not contain data, FALSE otherwise</param>
        ''' <param name="displayErr">TRUE if error could be displayed in Error Stack (default value), FALSE otherwise</param>
        ''' <returns>SUCCESS if data have been updated/change, FALSE nothing to do (database has not been modified)</returns>
        Public Function DisplayLabelForm(ByVal formName As String, Optional ByVal countryName As String = Nothing, Optional allowAddMsg As Boolean = False, Optional removeEmptyRow As Boolean = False, Optional displayErr As Boolean = False) As Boolean

            Dim returnValue As Boolean = False
            Dim oldCountry As String
            Dim todoCountry As String = countryName
            Dim theWindow As LanguageDialog = Nothing

            '//Init Update process
            Try
                oldCountry = _currentCountry
                todoCountry = If(Len(countryName) > 0, countryName, _currentCountry)

                ' Early exits still pass through Finally, which logs, disposes the window and
                ' clears the busy state.
                If Not CheckCountryAndForm(todoCountry, formName, False, False) Then
                    logIt("Unable to display value from: " & todoCountry & "\" & formName, displayErr, False)
                    Exit Function
                End If

                Dim currentFormLabel As LabelControl = _LabelsByCountry.Item(todoCountry).formList(formName)
                If currentFormLabel IsNot Nothing Then

                    '//Only display default Window.
                    theWindow = New LanguageDialog(Me, logActivity, False)

                    '///Test if it is really OK
                    If theWindow Is Nothing Then
                        logIt("Unable to display Language Windows from: " & todoCountry & "\" & formName, displayErr, False)
                        Exit Function
                    End If

                    '//Default shape
                    theWindow.TabDatabase.TabPages.RemoveByKey("TabPageApplication")
                    theWindow.TabDatabase.TabPages.RemoveByKey("TabPageClass")
                    theWindow.Text = theWindow.Text & " : " & formName
                    theWindow.LinkLanguageFile.Text = dataFile
                    theWindow.DataGridMessage.AllowUserToAddRows = allowAddMsg
                    ' Deleting rows is allowed exactly when adding is.
                    theWindow.DataGridMessage.AllowUserToDeleteRows = allowAddMsg

                    '//No Form asked here. Only row data
                    theWindow.WindowNameLabel.Visible = False
                    theWindow.WindowList.Visible = False
                    theWindow.WindowNameLabelCount.Visible = False
                    theWindow.ButtonDeleteWindow.Visible = False

                    '//Not possible to change current language
                    theWindow.DisableMainButton(True)
                    VbGUImgnt.SetComboFromColl(theWindow.CountryList, GetCountries(), todoCountry, Nothing)

                    Dim currentText As String
                    '//Default value
                    theWindow.removeEmptyRow = removeEmptyRow
                    ' WindowList is hidden but still carries the form name. The text is read back
                    ' to confirm the list accepted it. A mismatch means the list was not filled
                    ' for this form, and the editor is not shown.
                    theWindow.WindowList.Text = formName

                    currentText = theWindow.WindowList.Text
                    If currentText <> formName Then
                        AddError(InfoLabel & "- Unable to access to Form labels. Content list is not correctly initialized." & "|" & todoCountry & " \ " & formName, displayErr, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        Exit Function
                    End If

                    '//Display Message Tab if Control Tab is empty. (new Form for example)
                    If currentFormLabel.theMessageList.Count <= 0 Then
                        theWindow.TabDatabase.SelectedTab = theWindow.TabDatabase.TabPages.Item("TabPageWindow")
                        theWindow.TabPageScreen.SelectedTab = theWindow.TabPageScreen.TabPages.Item("TabPageControl")
                    End If

                    '//If condition exists. TRUE if data could be recorded, OK if data must be redisplayed.
                    If theWindow.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        '//Initial value
                        Busy("Updating Language: " & todoCountry, False, False)
                        ' The user picked another country in the combo, so Rename is called with
                        ' the old and new names. A failure is only logged, and the selected
                        ' country is still used below.
                        If theWindow.CountryList.Text <> todoCountry Then
                            Busy("Asking to duplicate labels to new language: " & theWindow.CountryList.Text, False, False)
                            If Not Rename(todoCountry, theWindow.CountryList.Text) Then
                                logIt("Unable to rename duplicated country: " & todoCountry & "=" & theWindow.CountryList.Text, displayErr, False)
                            End If
                        End If

                        todoCountry = theWindow.CountryList.Text
                        ' Nothing is stored or written unless the selected country and form pass
                        ' this check.
                        If CheckCountryAndForm(todoCountry, formName, True, True) Then

                            '//Update Country information
                            _LabelsByCountry.Item(todoCountry).Item(True) = theWindow.CountryTitle.Text
                            _LabelsByCountry.Item(todoCountry).Information(True) = theWindow.CountryNote.Text

                            '//Process to form update.
                            If theWindow.dataGridWindowChanged Then
                                Busy("Storing Window's labels: " & formName, False, False)
                                If Not StoreLabelsForm(theWindow, todoCountry, formName, False) Then
                                    logIt("Unable to record Form data from: " & todoCountry & "\" & formName, displayErr, False)
                                End If
                            End If
                            Busy("Recording Labels and Messages...", False, False)
                            ' Only this form is written. The return value is this write's result,
                            ' so a failed StoreLabelsForm above still returns True if the write
                            ' succeeds.
                            returnValue = WriteFormToFile(formName, False, False)
                            logIt("Labels and Messages are recorded: " & returnValue, False, False)
                        End If
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- display Labels' Form: " & formName & "|" & ex.Message, displayErr, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                logIt("Closing Labels and Messages editor.", False, False)
                '//Free Window to avoid perturbation of process
                If theWindow IsNot Nothing Then theWindow.Dispose()
                theWindow = Nothing
                NotBusy(False, False)
            End Try
            Return returnValue

        End Function

        ''' <summary>
        ''' This method push tables of message & label to dialog table to allow user to change it.
        ''' </summary>
        ''' <param name="theLanguageWindow">Language Window with data</param>
        ''' <param name="theCountry">Country name of data to push</param>
        ''' <param name="formName">Form name of data to push</param>
        ''' <param name="removeEmptyRow">TRUE if empty row must not be pushed (not recorded), FALSE otherwise</param>
        ''' <param name="displayErr">TRUE if error dialog message could be displayed, FALSE otherwise</param>
        ''' <param name="CheckReadOnlyRow">True force checking ReadOnly Rows</param>
        ''' <returns>TRUE if data is Pushed data table, FALSE otherwise.</returns>
        '05/01/2018: Optimize Control & Tip row order to avoid empty tip sometimes
        '03/10/2022: Check if new row must be ReadOnly or not
        Public Function PushLabelsFormToWindow(ByRef theLanguageWindow As LanguageDialog, ByVal theCountry As String, ByVal formName As String, _
                                                Optional removeEmptyRow As Boolean = False, _
                                                Optional displayErr As Boolean = False, _
                                                Optional CheckReadOnlyRow As Boolean = True
                                                ) As Boolean

            Dim returnValue As Boolean = False

            'Init Update process
            Try
                '//SetTheme
                theLanguageWindow.TabPageWindow.ToolTipText = Nothing
                If Not CheckCountryAndForm(theCountry, formName, False, displayErr) Then
                    logIt("Unable to push Form value: " & theCountry & "\" & formName, displayErr, False)
                    Exit Function
                End If

                '//Update Message Tabulator.
                Dim currentFormLabel As LabelControl = _LabelsByCountry.Item(theCountry).formList(formName)
                If currentFormLabel IsNot Nothing Then
                    theLanguageWindow.TabPageWindow.ToolTipText = _LabelsByCountry.Item(theCountry).formList(formName).Changed.ToLongDateString
                    theLanguageWindow.WindowTitle.Text = currentFormLabel.Item(True)
                    ' Its result is ignored; the return value reflects only the control grid push.
                    PushMessagesFormToWindow(theLanguageWindow, theCountry, formName, removeEmptyRow, displayErr)
                    returnValue = PushControlsFormToWindow(theLanguageWindow, theCountry, formName, removeEmptyRow, displayErr, CheckReadOnlyRow)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to push Form labels to tables from: " & theCountry & "\" & formName & "|" & ex.Message, displayErr, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return returnValue
        End Function

        ''' <summary>
        ''' This method push Messages table to dialog table to allow user to change it.
        ''' </summary>
        ''' <param name="theLanguageWindow">Language Window with data</param>
        ''' <param name="theCountry">Country name of data to push</param>
        ''' <param name="formName">Form name of data to push</param>
        ''' <param name="removeEmptyRow">TRUE if empty row must not be pushed (not recorded), FALSE otherwise</param>
        ''' <param name="displayErr">TRUE if error dialog message could be displayed, FALSE otherwise</param>
        ''' <returns>TRUE if data is Pushed data table, FALSE otherwise.</returns>
        Public Function PushMessagesFormToWindow(ByRef theLanguageWindow As LanguageDialog, ByVal theCountry As String, ByVal formName As String, Optional removeEmptyRow As Boolean = False,
                                                 Optional displayErr As Boolean = False) As Boolean

            Dim returnValue As Boolean = False

            'Init Update process
            Try
                '//SetTheme
                If Not CheckCountryAndForm(theCountry, formName, False, displayErr) Then
                    logIt("Unable to push Form value: " & theCountry & "\" & formName, displayErr, False)
                    Exit Function
                End If
                ' Cleared first so a failed check leaves no stale date.
                theLanguageWindow.TabPageMessage.ToolTipText = Nothing

                '//Update Message Tabulator.
                Dim currentFormLabel As LabelControl = _LabelsByCountry.Item(theCountry).formList(formName)
                If currentFormLabel IsNot Nothing Then
                    theLanguageWindow.TabPageMessage.ToolTipText = currentFormLabel.theMessageListChanged.ToLongDateString
                    theLanguageWindow.DataGridMessage.Rows.Clear()

                    If currentFormLabel.theMessageList.Count > 0 Then
                        ' One array is reused for every row; Rows.Add copies the values into new
                        ' cells.
                        Dim row(1) As String

                        '//Update LabelMsgGrid
                        For Each key As Integer In currentFormLabel.theMessageList.Keys
                            ' Keys of 0 or less stay in storage but are never shown. A later
                            ' StoreLabelsForm, which rebuilds the list from the grid, drops them.
                            If CInt(key.ToString) > 0 Then
                                row(0) = key.ToString
                                row(1) = currentFormLabel.theMessageList.Item(key)
                                theLanguageWindow.DataGridMessage.Rows.Add(row)
                            End If
                        Next
                    End If

                    returnValue = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to push Form messages to table from: " & theCountry & "\" & formName & "|" & ex.Message, displayErr, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return returnValue
        End Function

        ''' <summary>
        ''' This method push control table and tip table to dialog table to allow user to change it.
        ''' </summary>
        ''' <param name="theLanguageWindow">Language Window with data</param>
        ''' <param name="theCountry">Country name of data to push</param>
        ''' <param name="formName">Form name of data to push</param>
        ''' <param name="removeEmptyRow">TRUE if empty row must not be pushed (not recorded), FALSE otherwise</param>
        ''' <param name="displayErr">TRUE if error dialog message could be displayed, FALSE otherwise</param>
        ''' <returns>TRUE if data is Pushed data table, FALSE otherwise.</returns>
        ''' 
        '26/01/2023: Check order to avoid empty tip message.
        Public Function PushControlsFormToWindow(ByRef theLanguageWindow As LanguageDialog, ByVal theCountry As String, ByVal formName As String, Optional removeEmptyRow As Boolean = False,
                                                 Optional displayErr As Boolean = False, _
                                                 Optional CheckReadOnlyRow As Boolean = True) As Boolean

            Dim returnValue As Boolean = False

            'Init Update process
            Try
                '//SetTheme
                If Not CheckCountryAndForm(theCountry, formName, False, displayErr) Then
                    logIt("Unable to push Form control values: " & theCountry & "\" & formName, displayErr, False)
                    Exit Function
                End If
                theLanguageWindow.TabPageControl.ToolTipText = Nothing

                '//Update Control Tabulator.
                Dim currentFormLabel As LabelControl = _LabelsByCountry.Item(theCountry).formList(formName)
                If currentFormLabel IsNot Nothing Then
                    theLanguageWindow.TabPageControl.ToolTipText = currentFormLabel.theControlListChanged.ToLongDateString
                    Dim memoryRow(2) As String
                    Dim key As String = Nothing
                    Dim index As Integer = 0

                    theLanguageWindow.DataGridControl.Rows.Clear()
                    ' Adding value rows to a grid without columns throws. With no columns the grid
                    ' stays empty and True is still returned.
                    If theLanguageWindow.DataGridControl.ColumnCount > 0 Then
                        Dim rowToRemove As New Microsoft.VisualBasic.Collection()

                        '//Update LabelDlgGrid
                        For Each key In currentFormLabel.theControlList.Keys
                            memoryRow(0) = key
                            memoryRow(1) = currentFormLabel.theControlList.Item(key)
                            '//This value can be empty
                            memoryRow(2) = Nothing
                            If currentFormLabel.theTipList.ContainsKey(key) Then
                                memoryRow(2) = currentFormLabel.theTipList.Item(key)
                            End If

                            ' Empty rows are only collected here and removed after the loop,
                            ' because removing from theControlList while looping over its Keys
                            ' throws InvalidOperationException. With removeEmptyRow this push
                            ' edits storage as well as the grid.
                            If removeEmptyRow AndAlso (Len(memoryRow(1)) <= 0 And Len(memoryRow(2)) <= 0) Then
                                rowToRemove.Add(key, Nothing)
                            Else
                                index = theLanguageWindow.DataGridControl.Rows.Add(memoryRow)
                                '//Set Grid control in Create mode to force creation of ReadOnly lines from "LanguageMgnt.readOnlyControlLIst()"
                                If CheckReadOnlyRow AndAlso ListExistString(LanguageMgnt.readOnlyControlLIst, theLanguageWindow.DataGridControl.Rows(index).Cells(0).Value.ToString(), True, False) Then
                                    theLanguageWindow.DataGridControl.Rows(index).ReadOnly = True
                                End If
                            End If
                        Next

                        '//Clear list of data that could be removed because is empty without translation.
                        If rowToRemove.Count > 0 Then
                            ' For Each over a Collection yields its items, which are the control
                            ' keys added above.
                            For Each key In rowToRemove
                                If currentFormLabel.theControlList.ContainsKey(key) Then currentFormLabel.theControlList.Remove(key)
                                If currentFormLabel.theTipList.ContainsKey(key) Then currentFormLabel.theTipList.Remove(key)
                            Next
                            rowToRemove.Clear()
                        End If
                        rowToRemove = Nothing
                    End If

                    returnValue = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to push Form controls/tips to table from: " & theCountry & "\" & formName & "|" & ex.Message, displayErr, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return returnValue
        End Function

        ''' <summary>
        ''' This method stores messages for definite Form from Window Dialog.
        ''' </summary>
        ''' <param name="theLanguageWindow">Language Window with data</param>
        ''' <param name="theCountry">Country value to store data</param>
        ''' <param name="formName">Form value to store data</param>
        ''' <param name="displayErr">True display error message in MsgBox, False otherwise</param>
        ''' <returns>SUCCESS (TRUE) when data are well copied. False if storage has not been update.</returns>
        Public Function StoreLabelsForm(ByVal theLanguageWindow As LanguageDialog, ByVal theCountry As String, ByVal formName As String, Optional displayErr As Boolean = False) As Boolean

            Dim returnValue As Boolean = False

            '//Init
            Try
                '//Parameter checking
                If Not CheckCountryAndForm(theCountry, formName, False, False) Then
                    AddError("Unable to process labels from: [" & theCountry & "][" & formName & "]", displayErr, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If
                If theLanguageWindow Is Nothing Then
                    AddError("Unable to keep data from empty Form: " & theCountry & "\" & formName, displayErr, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If

                '//Execution of storage
                Dim controlKey As String = Nothing
                Dim currentValue As String = Nothing
                Dim currentFormLabel As LabelControl = _LabelsByCountry.Item(theCountry).formList(formName)

                '//Prepare new form title
                currentFormLabel.Item(True) = theLanguageWindow.WindowTitle.Text

                '//Read file for next language data in the Update process
                If theLanguageWindow.dataGridWindowChanged() Then

                    '//Labels/Title.
                    currentFormLabel.theMessageList.Clear()
                    ' The message list has just been cleared and is rebuilt from the grid. Ids
                    ' that are empty or not above 0 are dropped, since CInt(Nothing) gives 0. A
                    ' non-numeric id or a repeated id throws, the Catch returns False, and the
                    ' list keeps only the rows read so far.
                    For Each theRow As DataGridViewRow In theLanguageWindow.DataGridMessage.Rows
                        If CInt(theRow.Cells(0).Value) > 0 Then
                            currentFormLabel.theMessageList.Add(CInt(theRow.Cells(0).Value), CStr(theRow.Cells(1).Value))
                        End If
                    Next
                    currentFormLabel.theMessageListChanged = Now

                    '//Effacer liste des controls informs
                    currentFormLabel.theControlList.Clear()
                    currentFormLabel.theTipList.Clear()
                    For Each theRow As DataGridViewRow In theLanguageWindow.DataGridControl.Rows
                        '//Not sure, but I guess that if power goes down while the language Dialog is displaid, row can be perculated and the Last Row is Empty
                        If Not theRow.IsNewRow Then
                            ' Cells are visited in column order, so controlKey is set from column
                            ' 0 before columns 1 and 2 use it on the same row. If the column order
                            ' changed, labels and tips would be filed under the previous row's
                            ' key.
                            For Each theCell As DataGridViewCell In theRow.Cells
                                ' Reads the same cell as theCell.Value, through its row and column
                                ' index.
                                currentValue = CStr(theLanguageWindow.DataGridControl.Rows(theCell.RowIndex).Cells(theCell.ColumnIndex).Value)
                                Select Case theCell.ColumnIndex
                                    Case 0 'Control ID
                                        controlKey = currentValue
                                        ' A row without a control id cannot be filed, so its label and tip are skipped.
                                        If controlKey Is Nothing Then Exit For

                                    Case 1 'Control label
                                        ' theControlList was cleared above, so the key exists here
                                        ' only if an earlier row used the same control id. That
                                        ' later row then overwrites it, even with an empty label.
                                        ' A new key with an empty label is not added.
                                        If Not currentFormLabel.theControlList.ContainsKey(controlKey) Then
                                            If Len(currentValue) > 0 Then
                                                currentFormLabel.theControlList.Add(controlKey, currentValue)
                                            End If
                                        Else
                                            currentFormLabel.theControlList.Item(controlKey) = currentValue
                                        End If

                                    Case 2 'Tool tips

                                        '24/08/2022: update tip value if row is already inserted. Before tooltip was added on label grid
                                        If Not currentFormLabel.theTipList.ContainsKey(controlKey) Then
                                            If Len(currentValue) > 0 Then
                                                ' A tip also needs an entry in theControlList, even
                                                ' with no label. PushControlsFormToWindow builds
                                                ' rows only from theControlList keys, so without
                                                ' this entry the tip would be stored but never shown
                                                ' again.
                                                If Not currentFormLabel.theControlList.ContainsKey(controlKey) Then currentFormLabel.theControlList.Add(controlKey, Nothing)
                                                currentFormLabel.theTipList.Add(controlKey, currentValue)
                                            End If
                                        Else
                                            ' As with labels, a repeated control id overwrites the
                                            ' earlier tip, even with an empty one.
                                            currentFormLabel.theTipList.Item(controlKey) = currentValue
                                        End If
                                End Select
                            Next
                        End If
                    Next
                    ' Both stamps are set together, even if only one list was edited.
                    currentFormLabel.theControlListChanged = Now
                    currentFormLabel.theTipListChanged = Now
                End If

                returnValue = True

            Catch ex As Exception
                AddError(InfoLabel & "- unable to record Form labels from: " & theCountry & "\" & formName & "|" & ex.Message, displayErr, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            Return returnValue
        End Function
    End Class

End Module
