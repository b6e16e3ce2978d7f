' Event handlers that load, edit, translate, export and save the per-window label grids of the
' language dialog. Choosing a window in WindowList calls theLanguageDB.PushLabelsFormToWindow to
' fill the grids for the shown country. The name of the loaded window is then kept in
' WindowList.Tag. Edits, imports and row changes set the shared dataGridWindowChanged flag and
' enable ButtonRecord and ButtonApplyWindow. ButtonApplyWindow writes the grid back through
' StoreFormLabel, and switching windows with pending changes asks first. Each handler catches its
' own exceptions and reports them through AddError rather than letting them reach the form.
Imports System.Data.SqlClient
Imports LibraryGlobal.MySqlTableMgnt
Imports LibraryGlobal.ClipBoardMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.SqlHelper
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.FormMgnt
Imports LibraryGlobal.GridViewMgnt
Imports LibraryGlobal.CreateTable
Imports LibraryGlobal.PreferencesMgnt
Imports LibraryGlobal.BackupMgnt
Imports LibraryGlobal.RunTimeMgnt
Imports LibraryGlobal.StringMgnt
Imports LibraryGlobal.FileMgnt
Imports LibraryGlobal.DirectoryMgnt
Imports LibraryGlobal.TranslationMgnt
Imports LibraryGlobal.BusyMgnt

Partial Public Class LanguageDialog
    Inherits System.Windows.Forms.Form

#Region "Windows Menu"


    ''' <summary>
    ''' Saves the grid and refreshes the statistics for the current window. A missing title blocks
    ''' the save: focus moves to the title box and nothing is stored.
    ''' </summary>
    Private Sub ButtonApplyWindow_Click(sender As Object, e As EventArgs) Handles ButtonApplyWindow.Click

        Try

            ' check if title exists
            If Len(WindowTitle.Text) <= 0 Then
                WindowTitle.Focus()
                Exit Sub
            End If

            ' save the input into database
            StoreFormLabel(False)

            ' Uses the displayed window text, not WindowList.Tag, so the statistics follow
            ' whatever the list shows right now.
            UpdateStatScreen(WindowList.Text)


        Catch ex As Exception
            ' WindowList.Tag holds the last window that loaded successfully. Convert.ToString
            ' turns a Nothing tag into an empty string, so building the log text cannot fail here.
            AddError("LanguageDialog- applying Tip-Label operation failed: " + Convert.ToString(WindowList.Tag) + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub WindowList_Click(sender As Object, e As EventArgs) Handles WindowList.Click


    End Sub

    ''' <summary>
    ''' Main loading path for the grids. With unsaved edits it first asks Yes/No/Cancel. The codes
    ''' 6, 7 and 2 are the standard MsgBox results for Yes, No and Cancel.
    ''' </summary>
    Private Sub WindowList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles WindowList.SelectedIndexChanged

        Dim ret As Integer

        ' Mono raises this event when the selected item is removed from the list (.NET does not).
        If WindowList.SelectedItem Is Nothing Then Return

        Try

            If WindowList.Items.Count > 0 Then

                ' need to read data into grid
                If dataGridWindowChanged Then
                    ' The question names the country and WindowList.Tag, the window whose edits
                    ' are at stake, not the newly selected item.
                    ret = DialogYesNo(GetFormMessage(Me.Name, 7, Nothing, False) + vbCrLf + vbCrLf + vbTab + CountryDisplay.Text + " / " + WindowList.Tag.ToString, Nothing, MsgBoxStyle.YesNoCancel)

                    Select Case ret
                        ' Saves the grid as it stands, which still holds the previous window's
                        ' data, before the new window replaces it.
                        Case 6 ' yes
                            ' save grid data
                            StoreFormLabel(False)

                        ' Discards the edits: the flag is cleared and the load below overwrites
                        ' the grid.
                        Case 7 ' no save of the grid data into database
                            dataGridWindowChanged = False

                        Case 2 ' cancel
                            ' Setting the text back would raise this event again, so the handler is
                            ' detached while the previous window is restored. That way the grid is
                            ' not reloaded and the question is not asked a second time. The window's
                            ' buttons are disabled only below, so they stay as they were.
                            If WindowList.Tag IsNot Nothing Then
                                dataGridWindowChanged = False
                                RemoveHandler WindowList.SelectedIndexChanged, AddressOf WindowList_SelectedIndexChanged
                                WindowList.Text = WindowList.Tag.ToString
                                AddHandler WindowList.SelectedIndexChanged, AddressOf WindowList_SelectedIndexChanged
                            End If

                            ' After Cancel the edits stay pending. Setting the flag to True makes
                            ' the Finally block keep ButtonApplyWindow enabled. Exit Sub still
                            ' runs Finally, so NotBusy is called.
                            dataGridWindowChanged = True
                            Exit Sub

                    End Select

                End If

                ' Disables the window actions and row adding while the grids are refilled. If the
                ' load throws, the Catch leaves them disabled until a later successful load.
                ButtonDeleteWindow.Enabled = False
                ButtonChangeWindow.Enabled = False
                ButtonImportMessage.Enabled = False
                ButtonImportControl.Enabled = False
                DataGridMessage.AllowUserToAddRows = False

                Busy("Loading labels from [" + CountryDisplay.Text + "/" + WindowList.SelectedItem.ToString + "]", False, False)

                ' Fills the grids for the selected country and window. removeEmptyRow and
                ' CheckReadOnlyRow are form-level settings passed through unchanged.
                theLanguageDB.PushLabelsFormToWindow(Me, CountryDisplay.Text, WindowList.SelectedItem.ToString, removeEmptyRow, True, CheckReadOnlyRow)
                ' Tag is set only after the load succeeds. It becomes the restore target for
                ' Cancel and the name shown in the next save prompt.
                WindowList.Tag = WindowList.SelectedItem.ToString

                ButtonDeleteWindow.Enabled = True
                ButtonChangeWindow.Enabled = True
                ButtonImportControl.Enabled = True
                ButtonImportMessage.Enabled = True
                ' Adding rows is allowed exactly when deleting rows is allowed.
                DataGridMessage.AllowUserToAddRows = DataGridMessage.AllowUserToDeleteRows

                ' Clears any change flag raised while the grid was filled, so freshly loaded data
                ' counts as unchanged.
                dataGridWindowChanged = False

                ' On the Message tab (index 0), RowCount <= 1 means at most the new-row
                ' placeholder, so the Control tab is shown instead. For example, a window with no
                ' messages gives RowCount 1 and switches tabs.
                If TabPageScreen.SelectedIndex = 0 And DataGridMessage.RowCount <= 1 Then
                    TabPageScreen.SelectedTab = TabPageControl
                End If

                If TabPageScreen.SelectedIndex = 0 Then
                    DataGridMessage.Focus()
                Else
                    DataGridControl.Focus()
                End If

            End If

            Exit Sub

        Catch ex As Exception
            AddError("LanguageDialog- unable to update messages list from." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        Finally

            ' Runs on every exit path, including Cancel and errors, so Apply always reflects the
            ' pending-change flag.
            ButtonApplyWindow.Enabled = dataGridWindowChanged

            NotBusy(False, False)

        End Try

    End Sub

    Private Sub WindowTitle_Click(sender As Object, e As EventArgs) Handles WindowTitle.Click

    End Sub

    ''' <summary>
    ''' Record and Apply are enabled only while the title is non-empty. Len of Nothing is 0, so a
    ''' cleared box also disables them.
    ''' </summary>
    Private Sub WindowTitle_TextChanged(sender As Object, e As EventArgs) Handles WindowTitle.TextChanged

        Try
            ButtonRecord.Enabled = True

            If Len(WindowTitle.Text) <= 0 Then
                ButtonRecord.Enabled = False
            End If

            ButtonApplyWindow.Enabled = ButtonRecord.Enabled

        Catch ex As Exception
            AddError("LanguageDialog- unable to change Window title." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

#End Region

#Region "Message Menu"

    ''' <summary>
    ''' Enables the message tools only when the grid has at least one data row; Import stays enabled
    ''' either way. RowCount - 1 leaves out the new-row placeholder. For example, RowCount 1 gives
    ''' row 0 and leaves the tools disabled, while RowCount 4 gives 3 and enables them.
    ''' </summary>
    Private Sub CheckEnableMessageGrid()

        Dim row As Integer = 0

        Try

            ButtonSearchMessage.Enabled = False
            ButtonCompareMessage.Enabled = False
            ButtonWRTranslateMessage.Enabled = False
            ButtonGoogleTranslateMessage.Enabled = False
            ButtonBingTranslateMessage.Enabled = False
            ButtonPreviewMessage.Enabled = False
            ButtonPrintMessage.Enabled = False
            ButtonExportMessage.Enabled = False
            ButtonImportMessage.Enabled = True

            row = DataGridMessage.RowCount - 1
            If row <= 0 Then Exit Sub

            ' enable search
            ButtonSearchMessage.Enabled = True
            ButtonCompareMessage.Enabled = True
            ButtonWRTranslateMessage.Enabled = True
            ButtonGoogleTranslateMessage.Enabled = True
            ButtonBingTranslateMessage.Enabled = True
            ButtonPreviewMessage.Enabled = True
            ButtonPrintMessage.Enabled = True
            ButtonExportMessage.Enabled = True

        Catch ex As Exception
            AddError("LanguageDialog- enabling Message Buttons operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row through RowToClipboard, passing CR-LF as the separator argument.
    ''' </summary>
    Private Sub ButtonCopyMessage_Click(sender As Object, e As EventArgs) Handles ButtonCopyMessage.Click

        Try
            RowToClipboard(DataGridMessage, vbCrLf)

        Catch ex As Exception
            AddError("LanguageDialog- copying data row Message content operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Passes -1 as the column argument, where the control grid passes 2. The tab caption titles
    ''' the search.
    ''' </summary>
    Private Sub ButtonSearchMessage_ButtonClick(sender As Object, e As EventArgs) Handles ButtonSearchMessage.ButtonClick

        Try
            SimpleSearch(DataGridMessage, -1, TabPageMessage.Text)

        Catch ex As Exception
            AddError("LanguageDialog- searching Message label operation failed: " + CountryDisplay.Text + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonSearchAdvanceMessage_Click(sender As Object, e As EventArgs) Handles ButtonSearchAdvanceMessage.Click

        Try
            AdvancedSearch(DataGridMessage, TabPageMessage.Text, True)

        Catch ex As Exception
            AddError("LanguageDialog- advanced searching Message label operation failed: " + CountryDisplay.Text + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonSearchReplaceMessage_Click(sender As Object, e As EventArgs) Handles ButtonSearchReplaceMessage.Click

        Try
            ReplaceSearch(DataGridMessage, -1, TabPageMessage.Text)

        Catch ex As Exception
            AddError("LanguageDialog- replacing Message label operation failed: " + CountryDisplay.Text + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Compares this grid with another country's messages for the same window. The pick list starts
    ''' on the current country, and an empty choice ends the handler.
    ''' </summary>
    Private Sub ButtonCompareMessage_Click(sender As Object, e As EventArgs) Handles ButtonCompareMessage.Click

        Dim compareCountry As String = Nothing

        Try

            If theLanguageDB Is Nothing Then Exit Sub

            compareCountry = DialogList(GetFormMessage(Me.Name, 2, Nothing, False), theLanguageDB.GetCountries(), Nothing, Nothing, ComboBoxStyle.DropDownList, CountryDisplay.Text)
            If Len(compareCountry) <= 0 Then Exit Sub

            MessagesListComparison(DataGridMessage, theLanguageDB.GetFormMessages(compareCountry, WindowList.Text), compareCountry, ButtonCompareMessage.ToolTipText, WindowList.Text + "/" + TabPageMessage.Text)

        Catch ex As Exception
            ' If the failure happens before a country is picked, compareCountry is Nothing, which
            ' VB concatenation treats as an empty string.
            AddError("LanguageDialog- comparing Message labels operation failed: " + CountryDisplay.Text + " vs " + compareCountry + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' SelectedCellGrid supplies the selected cell's text and position; 1 and 0 are only the
    ''' starting values. The WordReference result replaces the cell only when it is non-empty, so an
    ''' empty result leaves the cell unchanged.
    ''' </summary>
    Private Sub ButtonWRTranslateMessage_Click(sender As Object, e As EventArgs) Handles ButtonWRTranslateMessage.Click

        Dim cellText As String = Nothing
        Dim selectCol As Integer = 1
        Dim selectRow As Integer = 0

        Try

            If SelectedCellGrid(cellText, selectCol, selectRow, DataGridMessage, False) Then
                cellText = WordReferenceMgnt.DisplayTranslatorWR(cellText)
                If Len(cellText) > 0 Then
                    DataGridMessage.Rows(selectRow).Cells(selectCol).Value = cellText
                End If
            End If

        Catch ex As Exception
            AddError("LanguageDialog- opening Message Translator dialog operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Branches on how many cells are selected. Exactly one opens the Google dialog. More than one
    ''' is translated in bulk by GoogleTranslateSelectedCells. None shows message 27.
    ''' </summary>
    Private Sub ButtonGoogleTranslateMessage_ButtonClick(sender As Object, e As EventArgs) Handles ButtonGoogleTranslateMessage.ButtonClick

        Dim googleTanslateForm As GoogleTranslator.GoogleTranslatorFrm = Nothing
        Dim txt As String = Nothing
        Dim selectCol As Integer = 1
        Dim selectRow As Integer = 0
        Dim selectCell As Integer = 0

        Try

            Busy(Nothing, False, False)

            selectCell = DataGridMessage.SelectedCells.Count

            If selectCell = 1 Then
                If SelectedCellGrid(txt, selectCol, selectRow, DataGridMessage, False) Then
                    ' Removes "&" characters, which mark access keys in WinForms captions, before
                    ' translating. Source and destination languages come from StrAfter on the two
                    ' configuration button captions, with "..." removed and the result trimmed.
                    ' The service URL and title come from stored preferences.
                    googleTanslateForm = New GoogleTranslator.GoogleTranslatorFrm(txt.Replace("&", ""), StrAfter(ButtonGoogleConfigurationCountrySource.Text, ":").Replace("...", "").Trim, StrAfter(ButtonGoogleConfigurationCountryDestination.Text, ":").Replace("...", "").Trim, GetPreferences(ButtonGoogleConfigurationCountry.Name, GoogleTranslator.TranslatorG.GoogleUrlService, GoogleTranslator.TranslatorG.GoogleTitlePrefs))

                    ' Clears the busy state before the modal dialog opens, so it is not shown as
                    ' busy while the user works in it.
                    NotBusy(False, False)

                    ' The cell is overwritten only when the dialog returns OK with non-empty text.
                    If googleTanslateForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        If Len(googleTanslateForm.translatedText) > 0 Then
                            DataGridMessage.Rows(selectRow).Cells(selectCol).Value = googleTanslateForm.translatedText
                        End If
                    End If
                Else
                    logIt("Unable to get Message value and send it to Google translator: " + txt, False, False)
                    DialogMessage(GetFormMessage(Me.Name, 27, Nothing, False), TabPageControl.Text)
                End If
            ElseIf selectCell > 1 Then
                If Not GoogleTranslateSelectedCells(DataGridMessage) Then
                    logIt("Unable to translate Message values from Google translator.", False, False)
                End If
            Else
                DialogMessage(GetFormMessage(Me.Name, 27, Nothing, False), TabPageControl.Text)
            End If

            Exit Sub

        Catch ex As Exception
            AddError("LanguageDialog- opening Google Translator dialog to translate Message operation failed: " + CountryDisplay.Text + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The dialog form is disposed on every path, including errors. NotBusy runs again
            ' here, so busy ends even when the dialog never opened.
            If googleTanslateForm IsNot Nothing Then
                googleTanslateForm.Dispose()
            End If
            googleTanslateForm = Nothing
            NotBusy(False, False)
        End Try

    End Sub

    Private Sub ButtonGoogleTranslateAllMessage_Click(sender As Object, e As EventArgs) Handles ButtonGoogleTranslateAllMessage.Click

        Try
            GoogleTranslateGrid(DataGridMessage)

        Catch ex As Exception
            AddError("LanguageDialog- translating all Messages from Google operation failed: " + CountryDisplay.Text + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub


    ''' <summary>
    ''' Only a single selected cell is translated; no selection or several selected cells do
    ''' nothing. Bing preferences are reread on each click before the translator is built from them.
    ''' </summary>
    Private Sub ButtonBingTranslateMessage_ButtonClick(sender As Object, e As EventArgs) Handles ButtonBingTranslateMessage.ButtonClick

        Dim cellText As String = Nothing
        Dim selectCol As Integer = 1
        Dim selectRow As Integer = 0
        Dim selectCell As Integer = 0

        Try

            Busy(Nothing, False, False)

            selectCell = DataGridMessage.SelectedCells.Count

            If selectCell = 1 Then
                If SelectedCellGrid(cellText, selectCol, selectRow, DataGridMessage, False) Then
                    BingMgnt.GetBingPreferences()
                    ' The source and destination are the Bing defaults, not the Google caption
                    ' settings. Unlike the Google and WordReference paths, the result is written
                    ' even when it is empty.
                    DataGridMessage.Rows(selectRow).Cells(selectCol).Value = New BingMgnt.TranslatorBing(BingMgnt.BingID, BingMgnt.BingSECRET, logActivity).TranslateText(cellText, BingMgnt.BingDefaultSource, BingMgnt.BingDefaultDestination)
                Else
                End If
            Else
            End If

            Exit Sub

        Catch ex As Exception
            AddError("LanguageDialog- Bing translating Message operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            NotBusy(False, False)
        End Try

    End Sub

    Private Sub ButtonBingTranslateAllMessage_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateAllMessage.Click

        Try
            BingTranslateGrid(DataGridMessage)
        Catch ex As Exception
            AddError("LanguageDialog- translating all Messages from Bing operation failed: " + CountryDisplay.Text + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonBingTranslateCountMessage_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateCountMessage.Click

        Try
            ' Shows message 15 followed by the character count DGVcountCharaters returns for this
            ' grid with arguments 0 and False.
            DialogMessage(GetFormMessage(Me.Name, 15, Nothing, False) + " " + CStr(DGVcountCharaters(DataGridMessage, 0, False)), TabPageWindow.Text)

        Catch ex As Exception
            AddError("LanguageDialog- calculing count characters operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonPreviewMessage_Click(sender As Object, e As EventArgs) Handles ButtonPreviewMessage.Click

        Try
            PrintPreviewTheGrid(DataGridMessage, ToolLabelMessage.Text)

        Catch ex As Exception
            AddError("LanguageDialog- preview printing Message data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonPrintMessage_Click(sender As Object, e As EventArgs) Handles ButtonPrintMessage.Click

        Try
            PrintTheGrid(DataGridMessage, ToolLabelMessage.Text, False)

        Catch ex As Exception
            AddError("LanguageDialog- printing Message data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonExportMessage_ButtonClick(sender As Object, e As EventArgs) Handles ButtonExportMessage.ButtonClick

        Try
            ' The file name is "Message-" plus the window and the CountryList text. For example,
            ' window "Main" and country "fr" give "Message-Main-fr". The third argument is the
            ' user's yes/no answer to message 11.
            ExportGridToCSV(DataGridMessage, "Message-" + WindowList.Text + "-" + CountryList.Text, DialogTrueFalse(GetMessage(11, Nothing), Nothing), False)

        Catch ex As Exception
            AddError("LanguageDialog- exporting Message data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonExportMessageHTML_Click(sender As Object, e As EventArgs) Handles ButtonExportMessageHTML.Click

        Try
            ExportGridToHTML(DataGridMessage, "Message-" + WindowList.Text + "-" + CountryList.Text, "Export", DialogTrueFalse(GetMessage(11, Nothing), Nothing), False, Nothing, Nothing, Nothing, -1)

        Catch ex As Exception
            AddError("LanguageDialog- exporting HTML Message data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonExportMessageINI_Click(sender As Object, e As EventArgs) Handles ButtonExportMessageINI.Click

        Try
            ' Passes the window name plus 0 and 1 as the two numeric arguments, the same pair used
            ' by the RC export.
            ExportGridToINI(DataGridMessage, "Message-" + WindowList.Text + "-" + CountryList.Text, WindowList.Text, 0, 1)

        Catch ex As Exception
            AddError("LanguageDialog- exporting Ini Message data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonExportMessageJSON_Click(sender As Object, e As EventArgs) Handles ButtonExportMessageJSON.Click

        Try
            ' Gives one name without the country and one with it, plus the window title.
            ExportGridToJSON(DataGridMessage, "Message-" + WindowList.Text, "Message-" + WindowList.Text + "-" + CountryList.Text, WindowTitle.Text)

        Catch ex As Exception
            AddError("LanguageDialog- exporting JSON Message data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonExportMessageRC_Click(sender As Object, e As EventArgs) Handles ButtonExportMessageRC.Click

        Try
            ' Trim drops the joining space when the title is empty. For example, an empty title
            ' with country "fr" gives "fr".
            ExportGridToRC(DataGridMessage, "Message-" + WindowList.Text + "-" + CountryList.Text, Trim(WindowTitle.Text + " " + CountryDisplay.Text), 0, 1)

        Catch ex As Exception
            AddError("LanguageDialog- exporting RC Message data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Imports a semicolon-separated file into the grid. A successful import only marks the grid as
    ''' changed; nothing reaches the database until Record or Apply.
    ''' </summary>
    Private Sub ButtonImportMessage_ButtonClick(sender As Object, e As EventArgs) Handles ButtonImportMessage.ButtonClick

        Try
            If ImportGridFromCSV(DataGridMessage, "Message-" + WindowList.Text + "-" + CountryList.Text, DialogTrueFalse(GetMessage(13, Nothing), Nothing), ";", False, True, True, False) Then
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True
                ButtonRecord.Enabled = True
            End If

        Catch ex As Exception
            AddError("LanguageDialog- importing Message data operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the grid with another country's messages for the same window. It needs more than one
    ''' country in CountryList.
    ''' </summary>
    Private Sub ButtonImportMessageOtherLanguage_Click(sender As Object, e As EventArgs) Handles ButtonImportMessageOtherLanguage.Click

        Dim compareCountry As String = Nothing

        Try

            ' check if already having record
            If CountryList.Items.Count <= 1 Then
                Exit Sub
            End If

            ' With no window selected, runs the add-window handler, and continues only if that
            ' left a window name in the list.
            If Len(WindowList.Text) <= 0 Then
                ButtonAddWindow_Click(sender, e)
            End If

            If Len(WindowList.Text) > 0 Then
                compareCountry = DialogList(GetFormMessage(Me.Name, 2, Nothing, False), theLanguageDB.GetCountries(), Nothing, Nothing, ComboBoxStyle.DropDownList, CountryDisplay.Text)
                If Len(compareCountry) > 0 Then
                    ' Asks for confirmation (message 12) before replacing a grid that has rows;
                    ' declining ends the handler.
                    If DataGridMessage.RowCount > 0 Then
                        If Not DialogTrueFalse(GetMessage(12, Nothing) + "[BR][BR][TAB]" + WindowList.Text, Nothing) Then
                            Exit Sub
                        End If
                    End If

                    ' Loads only when the chosen country has this form. The loaded messages count
                    ' as pending changes so they can be saved under the current country.
                    If theLanguageDB.CheckCountryAndForm(compareCountry, WindowList.Text, False, False) Then
                        theLanguageDB.PushMessagesFormToWindow(Me, compareCountry, WindowList.Text, removeEmptyRow, True)
                        dataGridWindowChanged = True
                        ButtonApplyWindow.Enabled = True
                        ButtonRecord.Enabled = True
                    End If
                End If
            End If

        Catch ex As Exception
            ' The logged text mentions Control-Tip although this handler imports messages.
            AddError("LanguageDialog- importing other language Control-Tip operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

#End Region

#Region "Message Grid"

    Private Sub DataGridMessage_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridMessage.CellContentClick

    End Sub

    ''' <summary>
    ''' Any cell change marks the window as having unsaved edits.
    ''' </summary>
    Private Sub DataGridMessage_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridMessage.CellValueChanged

        Try
            dataGridWindowChanged = True

            ButtonRecord.Enabled = True
            ButtonApplyWindow.Enabled = dataGridWindowChanged

        Catch ex As Exception
            AddError("LanguageDialog- changing Control-Message row by user failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Sends grid data errors to the shared DataErrorDGV handler.
    ''' </summary>
    Private Sub DataGridMessage_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridMessage.DataError

        Try
            DataErrorDGV(sender, e)
        Catch ex As Exception
            AddError("LanguageDialog- Message table operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Takes focus on hover so key presses reach the grid without a click. CanFocus is false for a
    ''' hidden or disabled grid, so such a grid is left alone.
    ''' </summary>
    Private Sub DataGridMessage_MouseHover(sender As Object, e As EventArgs) Handles DataGridMessage.MouseHover

        Try
            ' set focus to window to receive key event
            If Not (DataGridMessage.Focused) And DataGridMessage.CanFocus Then
                DataGridMessage.Focus()
            End If
        Catch ex As Exception
            AddError("LanguageDialog- Message grid focus operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' The count label excludes the new-row placeholder. The tools are re-enabled or disabled to
    ''' match the new count.
    ''' </summary>
    Private Sub DataGridMessage_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridMessage.RowsAdded

        Try

            ToolMessageNb.Text = (DataGridMessage.RowCount - 1).ToString

            CheckEnableMessageGrid()

        Catch ex As Exception
            AddError("LanguageDialog- updating count value from removing row Control-Message failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Same recount as for added rows, so the label and tools stay in step after deletions.
    ''' </summary>
    Private Sub DataGridMessage_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridMessage.RowsRemoved

        Try
            ToolMessageNb.Text = (DataGridMessage.RowCount - 1).ToString

            CheckEnableMessageGrid()

        Catch ex As Exception
            AddError("LanguageDialog- updating count value from adding row Control-Message failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Marks changes only when AddIdRowByUser, given the form name, reports that it handled the new
    ''' row.
    ''' </summary>
    Private Sub DataGridMessage_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridMessage.UserAddedRow

        Try
            If AddIdRowByUser(DataGridMessage, e, Me.Name) Then
                dataGridWindowChanged = True

                ButtonRecord.Enabled = True
                ButtonApplyWindow.Enabled = dataGridWindowChanged
            End If

        Catch ex As Exception
            AddError("LanguageDialog- adding Control-Message row by user failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Any row the user deletes makes the edits pending.
    ''' </summary>
    Private Sub DataGridMessage_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridMessage.UserDeletedRow

        Try
            dataGridWindowChanged = True

            ButtonRecord.Enabled = True
            ButtonApplyWindow.Enabled = dataGridWindowChanged

        Catch ex As Exception
            AddError("LanguageDialog- deleting Control-Message row by user failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

#End Region

#Region "Control Grid"

    ''' <summary>
    ''' Control-grid counterpart of CheckEnableMessageGrid, with the same RowCount - 1 rule. It also
    ''' controls the Copy button.
    ''' </summary>
    Private Sub CheckEnableControlGrid()

        Dim row As Integer = 0

        Try

            ButtonCopyControl.Enabled = False
            ButtonSearchControl.Enabled = False
            ButtonCompareControl.Enabled = False
            ButtonWRTranslateControl.Enabled = False
            ButtonGoogleTranslateControl.Enabled = False
            ButtonBingTranslateControl.Enabled = False
            ButtonPreviewControl.Enabled = False
            ButtonPrintControl.Enabled = False
            ButtonExportControl.Enabled = False
            ButtonImportControl.Enabled = True

            row = DataGridControl.RowCount - 1
            If row <= 0 Then Exit Sub

            ' enable search
            ButtonCopyControl.Enabled = True
            ButtonSearchControl.Enabled = True
            ButtonCompareControl.Enabled = True
            ButtonWRTranslateControl.Enabled = True
            ButtonGoogleTranslateControl.Enabled = True
            ButtonBingTranslateControl.Enabled = True
            ButtonPreviewControl.Enabled = True
            ButtonPrintControl.Enabled = True
            ButtonExportControl.Enabled = True

        Catch ex As Exception
            AddError("LanguageDialog- enabling Control Buttons operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonCopyControl_Click(sender As Object, e As EventArgs) Handles ButtonCopyControl.Click

        Try
            RowToClipboard(DataGridControl, vbCrLf)

        Catch ex As Exception
            AddError("LanguageDialog- copying data row Control content operation failed." + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonSearchControl_ButtonClick(sender As Object, e As EventArgs) Handles ButtonSearchControl.ButtonClick

        Try
            ' Passes 2 as the column argument, where the message grid passes -1.
            SimpleSearch(DataGridControl, 2, TabPageControl.Text)

        Catch ex As Exception
            AddError("LanguageDialog- searching Control label operation failed: " + CountryDisplay.Text + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

#End Region

End Class
