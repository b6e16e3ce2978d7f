' Event handlers for the Application tab of the language dialog, plus the code that stores, adds,
' renames, deletes and imports Window label sets. The Application handlers work on
' DataGridApplication: they translate cells through Google or Bing, count characters, print,
' export and import, and keep dataGridApplicationChanged, ButtonRecord and
' ButtonApplyApplicationChange in step with the grid's edits. The Window routines keep three
' things consistent with each other: theLanguageDB, the WindowList combo with its counters, and
' ListViewStatScreen. dataGridWindowChanged and ButtonApplyWindow track unsaved Window edits, and
' StoreFormLabel writes those edits back into the database. Each handler catches its own
' exceptions and reports them through ErrorListMgnt. The dialog therefore stays open after a
' failed operation.
Imports System.IO
Imports ClassCategoryMgnt
Imports GoogleTranslator
Imports LibraryTool.CsvMgnt.Csv2DimArray
Imports LibraryTool.CsvMgnt.Csv2ListArray
Imports LibraryTool.CsvMgnt

Partial Public Class LanguageDialog
    Inherits Form

    Private Sub ButtonGoogleTranslateApplication_ButtonClick(sender As Object, e As EventArgs) _
        Handles ButtonGoogleTranslateApplication.ButtonClick
        ' Declared outside the Try so that the Finally block can dispose the translator dialog on
        ' every path.
        Dim googleTranslatorFormS As GoogleTranslatorFrm = Nothing
        Try
            BusyMgnt.Busy()
            Dim valueToTranslate As String = Nothing
            ' These defaults (column 1, row 0) stay in effect unless SelectedCellGrid changes
            ' them. SelectedCellGrid returns the chosen text and its position through these
            ' variables.
            Dim col As Integer = 1
            Dim row As Integer = 0
            ' The selection size picks the path. One cell opens the interactive Google dialog.
            ' More than one is sent to the batch translator. None only shows form message 27.
            Dim countCell = DataGridApplication.SelectedCells.Count
            If countCell = 1 Then
                If SelectedCellGrid(valueToTranslate, col, row, DataGridApplication) = True Then
                    ' Every "&" is removed from the text before it is sent. The source and
                    ' destination languages are read back from the captions of the configuration
                    ' buttons: the part StrAfter returns after ":", with any "..." removed and the
                    ' result trimmed. The service URL and title come from stored preferences keyed
                    ' by ButtonGoogleConfigurationCountry.Name.
                    googleTranslatorFormS = New GoogleTranslatorFrm(valueToTranslate.Replace("&", ""), _
                                                                    StrAfter(ButtonGoogleConfigurationCountrySource.Text, ":").Replace("...", "").Trim, _
                                                                    StrAfter(ButtonGoogleConfigurationCountryDestination.Text, ":").Replace("...", "").Trim, _
                                                                    PreferencesMgnt.GetPreferences(ButtonGoogleConfigurationCountry.Name, _
                                                                                                   TranslatorG.GoogleUrlService, TranslatorG.GoogleTitlePrefs))
                    ' The busy state is cleared before the modal dialog opens, so the user can
                    ' work in it. The Finally block calls NotBusy again, which covers the paths
                    ' that never reach this line.
                    BusyMgnt.NotBusy()
                    If googleTranslatorFormS.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' Len returns 0 for both Nothing and "", so an empty translation leaves
                        ' the cell untouched. Setting the cell value raises CellValueChanged,
                        ' which marks the grid as changed.
                        If Len(googleTranslatorFormS.translatedText) > 0 Then
                            DataGridApplication.Rows(row).Cells(col).Value = googleTranslatorFormS.translatedText
                        End If
                    End If
                Else
                    ' The valueToTranslate appended to the log entry is whatever SelectedCellGrid
                    ' left in it, possibly Nothing.
                    logIt("Unable to get Application value and send it to Google translator: " & valueToTranslate)
                    DialogMgnt.DialogMessage(GetFormMessage(Me.Name, 27), TabPageApplication.Text)
                End If
            ElseIf countCell > 1 Then
                ' A False result from the batch translation is only logged; the user sees no
                ' message from this handler.
                If GoogleTranslateSelectedCells(DataGridApplication) = False Then
                    logIt("Unable to translate Application values from Google translator.")
                End If
            Else
                DialogMgnt.DialogMessage(GetFormMessage(Me.Name, 27), TabPageApplication.Text)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- opening Google Translator dialog operation failed: " & _
                                   CountryDisplay.Text & "|" & ex.Message, _
                                   traceActivity:=True)
        Finally
            ' Forms opened with ShowDialog are not disposed when they close, so the dialog is
            ' released here explicitly.
            If Not googleTranslatorFormS Is Nothing Then
                googleTranslatorFormS.Dispose()
            End If
            googleTranslatorFormS = Nothing
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub ButtonGoogleTranslateAllApplication_Click(sender As Object, e As EventArgs) Handles ButtonGoogleTranslateAllApplication.Click
        Try
            ' Translates the whole grid in one call. Busy handling and any per-cell rules are left
            ' to GoogleTranslateGrid.
            GoogleTranslateGrid(DataGridApplication)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- translating values from Google operation failed: " & _
                                   CountryDisplay.Text & "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonBingTranslateApplication_ButtonClick(sender As Object, e As EventArgs) _
        Handles ButtonBingTranslateApplication.ButtonClick
        Try
            BusyMgnt.Busy()
            Dim valueToTranslate As String = Nothing
            Dim col As Integer = 1
            Dim row As Integer = 0
            Dim countCell = DataGridApplication.SelectedCells.Count
            ' Only a single selected cell is translated through Bing. With no selection or several
            ' cells, the handler does nothing apart from toggling the busy state.
            If countCell = 1 Then
                If SelectedCellGrid(valueToTranslate, col, row, DataGridApplication) = True Then
                    ' The Bing preferences are loaded before the translator is built, so the ID,
                    ' secret and default languages below reflect the current stored values.
                    BingMgnt.GetBingPreferences()
                    ' Unlike the Google path, the language pair comes from the Bing defaults
                    ' rather than the button captions, and the result is written to the cell
                    ' without checking its length. The write raises CellValueChanged, which marks
                    ' the grid as changed.
                    DataGridApplication.Rows(row).Cells(col).Value = New BingMgnt.TranslatorBing(BingMgnt.BingID, BingMgnt.BingSECRET, logActivity).TranslateText(valueToTranslate, BingMgnt.BingDefaultSource, BingMgnt.BingDefaultDestination)
                End If
            Else

            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- Bing translating Application operation failed." & _
                                           "|" & ex.Message, _
                                           traceActivity:=True)
        Finally
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub ButtonBingTranslateAllApplication_Click(sender As Object, e As EventArgs) _
Handles ButtonBingTranslateAllApplication.Click

        Try
            ' Whole-grid Bing translation; all the work is inside BingTranslateGrid.
            BingTranslateGrid(DataGridApplication)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- translating values from Bing operation failed: " & _
                                   CountryDisplay.Text & "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonBingTranslateCountApplication_Click(sender As Object, e As EventArgs) _
        Handles ButtonBingTranslateCountApplication.Click
        Try
            ' Form message 15 is used as a prefix, and the character count from DGVcountCharaters
            ' is appended to it.
            DialogMgnt.DialogMessage(GetFormMessage(Me.Name, 15) & DGVcountCharaters(DataGridApplication), _
                                     TabPageApplication.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- calculing count characters operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonPreviewApplication_Click(sender As Object, e As EventArgs) Handles ButtonPreviewApplication.Click
        Try
            ' ToolLabelApplication.Text is passed as the print title; the same title is used by
            ' the print handler below.
            GridViewMgnt.PrintPreviewTheGrid(DataGridApplication, ToolLabelApplication.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- preview printing Application-Label operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonPrintApplication_Click(sender As Object, e As EventArgs) Handles ButtonPrintApplication.Click
        Try
            GridViewMgnt.PrintTheGrid(DataGridApplication, ToolLabelApplication.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- printing Application-Label operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonExportApplication_ButtonClick(sender As Object, e As EventArgs) Handles ButtonExportApplication.ButtonClick
        Try
            ' The file name base is "Application-" followed by the displayed country, for example
            ' "Application-French". General message 11 is shown as a yes/no question, and the
            ' answer is passed on as the last argument.
            ExportGridToCSV(DataGridApplication, _
                            "Application-" & CountryDisplay.Text, _
                            DialogTrueFalse(GetMessage(11)))
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- exporting Csv Application-Label operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonExportApplicationHTML_Click(sender As Object, e As EventArgs) Handles ButtonExportApplicationHTML.Click
        Try
            ' Uses the same name base and the same message-11 question as the CSV export, with
            ' "Export" as an extra argument.
            ExportGridToHTML(DataGridApplication, _
                             "Application-" & CountryDisplay.Text, _
                             "Export", _
                             DialogTrueFalse(GetMessage(11)))
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- exporting Html Application-Label operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonExportApplicationINI_Click(sender As Object, e As EventArgs) Handles ButtonExportApplicationINI.Click
        Try
            ' The title is built as CountryTitle followed by a space and CountryDisplay, then
            ' trimmed. An empty CountryTitle therefore gives just the country name with no leading
            ' space.
            ExportGridToINI(DataGridApplication, _
                            "Application-" & CountryDisplay.Text, _
                            Trim(CountryTitle.Text & " " & CountryDisplay.Text))
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- exporting Ini Application Label operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonExportApplicationJSON_Click(sender As Object, e As EventArgs) Handles ButtonExportApplicationJSON.Click
        Try
            ' The second name uses CountryList.Text rather than CountryDisplay.Text, and
            ' CountryTitle is passed unchanged.
            ExportGridToJSON(DataGridApplication, _
                             "Application-" & CountryDisplay.Text, _
                             "Application-" & CountryList.Text, _
                             CountryTitle.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- exporting JSON Application Label operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonExportApplicationRC_Click(sender As Object, e As EventArgs) Handles ButtonExportApplicationRC.Click
        Try
            ' Takes the same arguments as the INI export, so both formats share the file name base
            ' and the title.
            ExportGridToRC(DataGridApplication, _
                           "Application-" & CountryDisplay.Text, _
                           Trim(CountryTitle.Text & " " & CountryDisplay.Text))
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- exporting Rc Application-Label operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonImportApplication_ButtonClick(sender As Object, e As EventArgs) Handles ButtonImportApplication.ButtonClick
        Try
            ' General message 13 is asked as a yes/no question first. Only a successful import
            ' marks the grid as changed; a failed one leaves the flags as they were.
            If ImportGridFromCSV(DataGridApplication, "Application-" & CountryDisplay.Text, _
                                 DialogTrueFalse(GetMessage(13))) Then
                dataGridApplicationChanged = True
                ButtonRecord.Enabled = True
                ButtonApplyApplicationChange.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- importing Application-Label operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonImportApplicationOtherLanguage_Click(sender As Object, e As EventArgs) Handles ButtonImportApplicationOtherLanguage.Click
        Try
            ' With one country or none in the list there is nothing else to import from, so the
            ' handler stops before showing any dialog.
            If CountryList.Items.Count <= 1 Then Exit Sub
            ' The country list from the database is offered, with the current country passed as
            ' the last argument. Cancelling yields an empty or Nothing string, which the Len test
            ' below treats as "stop".
            Dim selectedCountry As String = _
            DialogMgnt.DialogList(GetFormMessage(Me.Name, 2), theLanguageDB.GetCountries, Nothing, Nothing, , CountryDisplay.Text)
            If Len(selectedCountry) > 0 Then
                ' Confirmation through message 12 is asked only when the grid already holds rows,
                ' since an empty grid has nothing to overwrite.
                If DataGridApplication.RowCount > 0 Then
                    If DialogTrueFalse(GetMessage(12)) = False Then Exit Sub
                End If
                ' The selected country must pass CheckCountry before its Application table is
                ' loaded into the grid and the grid is flagged as changed.
                If theLanguageDB.CheckCountry(selectedCountry) = True Then
                    SetApplicationTable(selectedCountry)
                    dataGridApplicationChanged = True
                    ButtonRecord.Enabled = True
                    ButtonApplyApplicationChange.Enabled = True
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- importing other language Control-Tip operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonApplyApplicationChange_Click(sender As Object, e As EventArgs) Handles ButtonApplyApplicationChange.Click
        Try
            ' False is passed to StoreApplicationLabel, which presumably skips the follow-up
            ' question that the Record path may ask.
            StoreApplicationLabel(False)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- storing Application-Label operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub DataGridApplication_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridApplication.CellContentClick

    End Sub

    Private Sub DataGridApplication_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridApplication.CellValueChanged
        Try
            ' Any cell edit marks the grid dirty, including values written by code. The Google and
            ' Bing handlers rely on this to enable Apply and Record after a translation.
            dataGridApplicationChanged = True
            ButtonRecord.Enabled = True
            ButtonApplyApplicationChange.Enabled = dataGridApplicationChanged
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- changing application Application-Message row by user failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub DataGridApplication_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridApplication.DataError
        Try
            ' Handling DataError keeps DataGridView from showing its default error dialog;
            ' GridViewMgnt.DataErrorDGV decides how the bad value is reported.
            GridViewMgnt.DataErrorDGV(sender, e)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- Application table operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub DataGridApplication_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridApplication.MouseHover
        Try
            ' Focus is taken only when the grid is not already focused and can receive focus.
            ' Keyboard input then goes to the grid without a click.
            If Not DataGridApplication.Focused And DataGridApplication.CanFocus Then
                DataGridApplication.Focus()
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- Application grid focus operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub DataGridApplication_RowsAdded(ByVal sender As Object, ByVal e As DataGridViewRowsAddedEventArgs) Handles DataGridApplication.RowsAdded
        Try
            ' One is subtracted from RowCount. With adding rows allowed, DataGridView counts its
            ' blank new-row entry, so 11 rows display as 10.
            ToolApplicationNb.Text = CStr(DataGridApplication.RowCount - 1)
            CheckEnableApplicationGrid()
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- updating count value from removing row Application-Message Application failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub DataGridApplication_RowsRemoved(ByVal sender As Object, ByVal e As DataGridViewRowsRemovedEventArgs) Handles DataGridApplication.RowsRemoved
        Try
            ' Uses the same count rule as RowsAdded, so the label stays correct after deletions.
            ToolApplicationNb.Text = CStr(DataGridApplication.RowCount - 1)
            CheckEnableApplicationGrid()
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- updating count value from removing row Application-Message Application failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub DataGridApplication_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridApplication.UserAddedRow
        Try
            ' The grid is marked as changed only when AddIdRowByUser returns True for the newly
            ' added row.
            If GridViewMgnt.AddIdRowByUser(DataGridApplication, e, Me.Name) Then
                dataGridApplicationChanged = True
                ButtonRecord.Enabled = True
                ButtonApplyApplicationChange.Enabled = dataGridApplicationChanged
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- adding application Application-Message row by user failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub DataGridApplication_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridApplication.UserDeletedRow
        Try
            ' Any user deletion enables both Record and Apply, even when the deleted row was
            ' empty.
            dataGridApplicationChanged = True
            ButtonRecord.Enabled = True
            ButtonApplyApplicationChange.Enabled = dataGridApplicationChanged
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- deleting application Application-Message row by user failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes the Window grid's labels into the language database under the window name held in
    ''' WindowList.Tag. When askingFileStore is True, it then offers to write the whole database to
    ''' its source file. The function returns True when a store was attempted for a non-empty name
    ''' without an exception. A False result from StoreLabelsForm is reported to the error list, not
    ''' returned.
    ''' </summary>
    Private Function StoreFormLabel(Optional ByVal askingFileStore As Boolean = True) As Boolean
        StoreFormLabel = False
        Try
            ' Tag falls back to the combo text when it is unset, so the name used for storing and
            ' logging is never Nothing after this point.
            If WindowList.Tag Is Nothing Then
                WindowList.Tag = WindowList.Text
            End If
            If Len(WindowList.Tag.ToString) > 0 Then
                BusyMgnt.Busy()
                logIt("Recording Tip-Label from [" & WindowList.Tag.ToString & "]")
                If theLanguageDB.StoreLabelsForm(Me, CountryDisplay.Text, WindowList.Tag.ToString) Then
                    If askingFileStore = True Then
                        If DialogMgnt.DialogYesNo(GetFormMessage(Me.Name, 9)) = MsgBoxResult.Yes Then
                            BusyMgnt.Busy("Writing language database to Source file...")
                            ' A successful write passes False to DisableMainButton, and a failed
                            ' write passes True.
                            DisableMainButton(Not theLanguageDB.WriteToFile(Nothing))
                        End If
                    End If
                Else
                    ErrorListMgnt.AddError("LanguageDialog- storing Label's Form operation failed." & "|" & _
                                           WindowList.Tag.ToString)
                End If
                ' The three counters are refreshed from CountryList.Text, while the store above
                ' used CountryDisplay.Text.
                LabelNbMessage.Text = theLanguageDB.CountryMsgFormCount(CountryList.Text).ToString
                LabelNbControl.Text = theLanguageDB.CountryControlCount(CountryList.Text).ToString
                LabelNbTip.Text = theLanguageDB.CountryTipCount(CountryList.Text).ToString
                ' The dirty flag is cleared after any completed attempt, including a failed store.
                ' If an exception is thrown before this point, the flag keeps its value, and the
                ' Finally block leaves Apply enabled.
                dataGridWindowChanged = False
                StoreFormLabel = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- storing Tip-Label operation failed: " & WindowList.Tag.ToString & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        Finally
            ButtonApplyWindow.Enabled = dataGridWindowChanged
            BusyMgnt.NotBusy()
        End Try
    End Function

    ''' <summary>
    ''' Removes one window's labels from the database for the displayed country, then updates the
    ''' combo, the statistics list and the counters. The three guards exit before any UI change, so
    ''' a window that is missing from the combo, or that the database refuses to delete, leaves the
    ''' screen as it was.
    ''' </summary>
    Private Sub DeleteThisWindow(ByVal theWindow As String)
        Try
            If Len(theWindow) <= 0 Then Exit Sub
            If Not ComboBoxCheckValue(WindowList, theWindow) Then
                logIt("Window value does not exist, unable to deleting it: " & theWindow, True)
                Exit Sub
            End If

            If theLanguageDB.DeleteForm(CountryDisplay.Text, theWindow) = False Then
                logIt("Deleting Window operation failed: " & theWindow, True)
                Exit Sub
            End If

            ' A missing statistics entry is tolerated; only the database and the combo have to
            ' contain the window.
            Dim listItem As ListViewItem = GetExistItemString(ListViewStatScreen, theWindow)
            If Not listItem Is Nothing Then
                ListViewStatScreen.Items.Remove(listItem)
            End If

            WindowList.Items.Remove(theWindow)
            LabelNbTotal.Text = theLanguageDB.CountryNbAllLabel(CountryDisplay.Text).ToString
            LabelNbMessage.Text = theLanguageDB.CountryMsgFormCount(CountryList.Text).ToString
            LabelNbControl.Text = theLanguageDB.CountryControlCount(CountryList.Text).ToString
            LabelNbTip.Text = theLanguageDB.CountryTipCount(CountryList.Text).ToString
            ' The label shows the number of window names left in the combo after the removal.
            WindowNameLabelCount.Text = WindowList.Items.Count.ToString
            ButtonApplyWindow.Enabled = False
            ' The first remaining window is selected so the combo never shows a deleted name; an
            ' empty combo keeps no selection.
            If WindowList.Items.Count > 0 Then
                WindowList.SelectedIndex = 0
            End If
            ' The deletion is a database change, so it is flagged through dataLanguageChanged
            ' rather than the Window grid flag.
            dataLanguageChanged = True
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- deleting Window data operation failed: " & theWindow & _
                                   "|" & ex.Message, _
                                   True, traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonDeleteWindow_ButtonClick(sender As Object, e As EventArgs) Handles ButtonDeleteWindow.ButtonClick
        Try
            ' The [BR] and [TAB] tokens are formatting markup passed to DialogMgnt. The
            ' confirmation shows message 12 followed by the window name in upper case.
            If DialogMgnt.DialogTrueFalse(GetFormMessage(Me.Name, 12) & _
                                                   "[BR][BR]" & _
                                                   "[TAB]" & WindowList.Text.ToUpper) Then
                BusyMgnt.Busy(ButtonDeleteWindow.Text)
                DeleteThisWindow(WindowList.Text)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- unable to delete Window language: " & WindowList.Text & _
                                   "|" & ex.Message, _
                                   True, traceActivity:=True)
        Finally
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub ButtonDeleteWindowSelect_Click(sender As Object, e As EventArgs) Handles ButtonDeleteWindowSelect.Click
        Dim windowCategory As ClassCategoryMgnt.ClassCategory = Nothing
        Try
            ' A ClassCategory is built from the current window name; the combo's items are loaded
            ' into it on the next line.
            windowCategory = New ClassCategory(logActivity, WindowList.Text)
            If Not windowCategory Is Nothing Then
                If windowCategory.SetSelectedFromStripCombo(WindowList) Then
                    ' DisplayAll shows form message 23 as a selection dialog under the Window tab
                    ' caption. A False return or an empty selection ends the handler without
                    ' asking anything.
                    If windowCategory.DisplayAll(False, , GetFormMessage(Me.Name, 23), TabPageWindow.Text) Then
                        If windowCategory.CategorySelected.Count > 0 Then
                            ' The chosen names are listed one per line, each indented and in upper
                            ' case, so the user can check them before the deletion.
                            If DialogMgnt.DialogTrueFalse(GetFormMessage(Me.Name, 24) & _
                                                   "[BR][BR]" & _
                                                   "[TAB]" & UCase(ListToString(windowCategory.CategorySelected, "[BR][TAB]"))) Then
                                BusyMgnt.Busy(ButtonDeleteWindowSelect.Text)
                                ' The loop walks CategorySelected rather than WindowList.Items, so
                                ' removing combo entries inside DeleteThisWindow does not disturb
                                ' the iteration. Each name goes through DeleteThisWindow's own
                                ' guards.
                                For Each item As String In windowCategory.CategorySelected
                                    DeleteThisWindow(item)
                                Next
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- deleting several Label-Tip Window operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        Finally
            windowCategory = Nothing
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub ButtonChangeWindow_Click(sender As Object, e As EventArgs) Handles ButtonChangeWindow.Click
        Try
            ' The input box is prefilled with the current window name.
            Dim dialogValue As String = DialogText(GetFormMessage(Me.Name, 14), , WindowList.Text)
            ' A rename happens only when the new name is non-empty and differs from the current
            ' one. Cancelling or confirming the same text does nothing.
            If Len(dialogValue) > 0 And dialogValue <> WindowList.Text Then
                ' The database is renamed first. The combo is changed only when ChangeWindowName
                ' returns True.
                If theLanguageDB.ChangeWindowName(CountryDisplay.Text, WindowList.Text, dialogValue) Then
                    ' The old entry is removed and the new name appended at the end of the list,
                    ' so a renamed window moves to the last position.
                    WindowList.Items.Remove(WindowList.SelectedItem)
                    WindowList.Items.Add(dialogValue)
                    WindowList.Text = dialogValue
                    ' Marks the Window grid as changed so Apply stores the labels under the new
                    ' name.
                    dataGridWindowChanged = True
                    ButtonApplyWindow.Enabled = True

                    WindowNameLabelCount.Text = WindowList.Items.Count.ToString
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- changing Tip-Label Window name operation failed: " & WindowList.Tag.ToString & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonAddWindow_Click(sender As Object, e As EventArgs) Handles ButtonAddWindow.Click
        Try
            Dim dialogValue As String = DialogText(GetFormMessage(Me.Name, 14))
            If Len(dialogValue) > 0 Then
                ' CheckCountryAndForm is called with True as the third argument for the displayed
                ' country. A False result aborts before the combo or the statistics are touched.
                If theLanguageDB.CheckCountryAndForm(CountryDisplay.Text, dialogValue, True) = False Then
                    logIt("Adding Window operation failed: " & dialogValue, True)
                    Exit Sub
                End If

                ' The statistics list is updated before the new name is added to the combo.
                UpdateStatScreen(dialogValue)

                ' Both controls are enabled explicitly, so they work even if they were disabled
                ' earlier.
                WindowList.Enabled = True
                WindowTitle.Enabled = True

                WindowList.Items.Add(dialogValue)
                WindowList.Text = dialogValue
                ' The window title starts out equal to the window name and gets the focus, ready
                ' to be edited.
                WindowTitle.Text = dialogValue
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True

                WindowNameLabelCount.Text = WindowList.Items.Count.ToString
                WindowTitle.Focus()
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- adding Label-Tip Window name operation failed: " & WindowList.Tag.ToString & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

    Private Sub ButtonImportWindowLanguage_Click(sender As Object, e As EventArgs) Handles ButtonImportWindowLanguage.Click
        Try

            If theLanguageDB Is Nothing Then Exit Sub
            ' Unsaved Window edits are settled first. Yes stores them without asking about the
            ' source file. No discards the dirty flag. Cancel leaves everything unchanged.
            If dataGridWindowChanged Then
                Select Case DialogMgnt.DialogYesNo(GetFormMessage(Me.Name, 7) & _
                                              ControlChars.NewLine & ControlChars.NewLine & ControlChars.Tab & _
                                              CountryDisplay.Text & " / " & WindowList.Tag.ToString)
                    Case MsgBoxResult.Yes
                        StoreFormLabel(False)
                    Case MsgBoxResult.No
                        dataGridWindowChanged = False
                    Case MsgBoxResult.Cancel
                        Exit Sub
                End Select
            End If

            Dim countryName As String = DialogList(GetFormMessage(Me.Name, 2), theLanguageDB.GetCountries, , , , CountryDisplay.Text)
            If Len(countryName) > 0 Then
                ' A Nothing collection means the chosen country has no forms to offer, and the
                ' import stops.
                Dim forms As Collection = theLanguageDB.GetForms(countryName)
                If forms Is Nothing Then Exit Sub
                ' The current combo entries are passed to DialogList as a collection along with
                ' the source country's forms.
                Dim selectedForm As String = DialogList(WindowNameLabel.Text, forms, GetCollFromCombo(WindowList))
                ' The form must pass the check in the source country with False, and then in the
                ' displayed country with True, before anything changes on screen.
                If theLanguageDB.CheckCountryAndForm(countryName, selectedForm, False) = False Then Exit Sub
                If theLanguageDB.CheckCountryAndForm(CountryDisplay.Text, selectedForm, True) = False Then
                    Exit Sub
                End If
                ' Items.Add returns the index of the new entry, so the imported form is appended
                ' and selected in a single statement.
                WindowList.SelectedIndex = WindowList.Items.Add(selectedForm)
                ' Copies the labels of the chosen form from the source country into the Window
                ' grid, applying the removeEmptyRow and CheckReadOnlyRow settings.
                theLanguageDB.PushLabelsFormToWindow(Me, countryName, selectedForm, removeEmptyRow, True, CheckReadOnlyRow)
                ' The imported labels exist only in the grid until they are stored, so the changes
                ' are flagged and Apply and Record are enabled.
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True
                ButtonRecord.Enabled = True
                WindowNameLabelCount.Text = WindowList.Items.Count.ToString
                UpdateStatScreen(selectedForm)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- importing full Window Message-Label-Tip operation failed." & _
                                   "|" & ex.Message, _
                                   traceActivity:=True)
        End Try
    End Sub

End Class
