' Handlers for the control tab of the language dialog, all working on DataGridControl: searching
' and replacing, comparing with another language, translating cells through WordReference, Google
' or Bing, printing, and exporting or importing the grid in several formats. Every handler except
' the empty one wraps its work in Try/Catch and sends failures to AddError, most of them tagged
' with CountryDisplay.Text. WindowList.Text and CountryList.Text supply window and country names
' for file names and database lookups. Successful imports set dataGridWindowChanged and enable
' ButtonApplyWindow and ButtonRecord. Long operations are wrapped in Busy, with NotBusy in a
' Finally block so the busy state is cleared even after an exception.
Imports LibraryGlobal.BusyMgnt
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.GridViewMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.PreferencesMgnt
Imports LibraryGlobal.StringMgnt

Partial Public Class LanguageDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the advanced search over the control grid, titled with the tab text; the False flag is
    ''' passed through unchanged.
    ''' </summary>
    Private Sub ButtonSearchAdvanceControl_Click(sender As Object, e As EventArgs) Handles ButtonSearchAdvanceControl.Click
        Try
            AdvancedSearch(DataGridControl, TabPageControl.Text, False)
        Catch ex As Exception
            AddError("LanguageDialog- advanced searching Control label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Searches the grid by control ID, using the tab text as the context for the search dialog.
    ''' </summary>
    Private Sub ButtonSearchControlID_Click(sender As Object, e As EventArgs) Handles ButtonSearchControlID.Click
        Try
            DisplaySearchID(DataGridControl, TabPageControl.Text)
        Catch ex As Exception
            AddError("LanguageDialog- searching Control ID operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Replace-in-labels; the value 2 is handed to ReplaceSearch as given, while the ID variant
    ''' below works with grid column 0.
    ''' </summary>
    Private Sub ButtonSearchReplaceControl_Click(sender As Object, e As EventArgs) Handles ButtonSearchReplaceControl.Click
        Try
            ReplaceSearch(DataGridControl, 2, TabPageControl.Text)
        Catch ex As Exception
            AddError("LanguageDialog- replacing Control label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' The caption passed to the replace dialog joins the tab text, " - " and the header text of
    ''' grid column 0, which the call also receives as its column.
    ''' </summary>
    Private Sub ButtonSearchReplaceControlID_Click(sender As Object, e As EventArgs) Handles ButtonSearchReplaceControlID.Click
        Try
            DialogReplaceDGV(DataGridControl, 0, TabPageControl.Text & " - " & DataGridControl.Columns(0).HeaderText)
        Catch ex As Exception
            AddError("LanguageDialog- replacing Control ID operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by ButtonCompareControl and ButtonCompareControlLabel. languageCompared is declared
    ''' outside the Try so the Catch message can name it; if the failure comes before a choice is
    ''' made, it is Nothing and VB concatenates it as empty text.
    ''' </summary>
    Private Sub CompareControlLabel()
        Dim languageCompared As String = Nothing

        Try
            ' No language database is loaded, so there is nothing to compare against.
            If theLanguageDB Is Nothing Then Exit Sub

            ' Lets the user pick a country from the database list, with the country currently
            ' displayed preselected.
            languageCompared = DialogList(GetFormMessage(Name, 2, Nothing, False), theLanguageDB.GetCountries(), Nothing, Nothing, ComboBoxStyle.DropDownList, Me.CountryDisplay.Text)
            ' Len(Nothing) is 0 in VB, so a cancelled or empty choice ends here without comparing.
            If Len(languageCompared) <= 0 Then Exit Sub

            ' Compares the grid with the chosen language's control labels for the selected window.
            ' The context text is "window/tab", and the 1, -1 arguments set this apart from the
            ' tip comparison below, which passes 2, 2.
            MessagesListComparison(DataGridControl, theLanguageDB.GetControlLabels(languageCompared, WindowList.Text, False), languageCompared, ButtonCompareControl.ToolTipText, WindowList.Text & "/" & TabPageControl.Text, 1, -1)

        Catch ex As Exception
            AddError("LanguageDialog- comparing Control labels operation failed: " & CountryDisplay.Text & " vs " & languageCompared & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Main part of the split button. CompareControlLabel catches its own errors, so this Catch
    ''' only sees failures raised outside that method.
    ''' </summary>
    Private Sub ButtonCompareControl_ButtonClick(sender As Object, e As EventArgs) Handles ButtonCompareControl.ButtonClick
        Try
            CompareControlLabel()
        Catch ex As Exception
            AddError("LanguageDialog- comparing Control labels operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as CompareControlLabel but reads control tips instead of labels and
    ''' passes 2, 2. It also passes ButtonCompareControl's tooltip text, just as the label
    ''' comparison does.
    ''' </summary>
    Private Sub ButtonCompareControlTip_Click(sender As Object, e As EventArgs) Handles ButtonCompareControlTip.Click
        Dim languageCompared As String = Nothing

        Try
            If theLanguageDB Is Nothing Then Exit Sub

            languageCompared = DialogList(GetFormMessage(Name, 2, Nothing, False), theLanguageDB.GetCountries(), Nothing, Nothing, ComboBoxStyle.DropDownList, Me.CountryDisplay.Text)
            If Len(languageCompared) <= 0 Then Exit Sub

            MessagesListComparison(DataGridControl, theLanguageDB.GetControlTips(languageCompared, WindowList.Text, False), languageCompared, ButtonCompareControl.ToolTipText, WindowList.Text & "/" & TabPageControl.Text, 2, 2)

        Catch ex As Exception
            AddError("LanguageDialog- comparing Control tips operation failed: " & CountryDisplay.Text & " vs " & languageCompared & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonCompareControlLabel_Click(sender As Object, e As EventArgs) Handles ButtonCompareControlLabel.Click
        Try
            CompareControlLabel()
        Catch ex As Exception
            AddError("LanguageDialog- comparing Control labels operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the selected cell's text to the WordReference translator and writes the result back
    ''' into the grid.
    ''' </summary>
    Private Sub ButtonWRTranslateControl_Click(sender As Object, e As EventArgs) Handles ButtonWRTranslateControl.Click
        Try
            ' The write-back uses coord1 as the column index and coord2 as the row index, with
            ' whatever values they hold after SelectedCellGrid returns. They start at column 1,
            ' row 0.
            Dim coord1 As Integer = 1
            Dim coord2 As Integer = 0

            Dim translatedText As String = Nothing

            If SelectedCellGrid(translatedText, coord1, coord2, DataGridControl, False) Then
                translatedText = WordReferenceMgnt.DisplayTranslatorWR(translatedText)
                ' An empty result, such as after a cancelled dialog, leaves the cell as it was.
                If Len(translatedText) > 0 Then DataGridControl.Rows(coord2).Cells(coord1).Value = translatedText 'Put the selected text in grid
            Else
                ' translatedText is usually still Nothing at this point, so the log line ends
                ' after the colon.
                logIt("Unable to get text value and send it to WordReference translator: " & translatedText, False, False)
            End If

        Catch ex As Exception
            AddError("LanguageDialog- opening Label & Tip WordRef Translator dialog operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)

        End Try
    End Sub

    ''' <summary>
    ''' Branches on the number of selected cells: one cell opens the interactive Google dialog,
    ''' several go to a batch translation, and none shows message 27.
    ''' </summary>
    Private Sub ButtonGoogleTranslateControl_ButtonClick(sender As Object, e As EventArgs) Handles ButtonGoogleTranslateControl.ButtonClick
        ' Declared outside the Try so the Finally block can dispose of the form on every path,
        ' including exceptions.
        Dim googleForm As GoogleTranslator.GoogleTranslatorFrm = Nothing

        Try
            ' Busy is set here and cleared before ShowDialog, so the modal dialog is not shown
            ' under the busy state. The Finally block calls NotBusy again so the batch and error
            ' paths end cleared too.
            Busy(Nothing, False, False)
            Dim coord1 As Integer = 1
            Dim coord2 As Integer = 0
            Dim controlSelected As String = Nothing

            Select Case DataGridControl.SelectedCells.Count
                Case 1

                    If SelectedCellGrid(controlSelected, coord1, coord2, DataGridControl, False) Then
                        ' Every "&" is removed from the cell text before translation. Each
                        ' language code is taken from StrAfter on ":" of a configuration button's
                        ' text, with "..." removed and surrounding spaces trimmed. Service
                        ' settings come from preferences stored under
                        ' ButtonGoogleConfigurationCountry.Name.
                        googleForm = New GoogleTranslator.GoogleTranslatorFrm(controlSelected.Replace("&", ""), StrAfter(ButtonGoogleConfigurationCountrySource.Text, ":").Replace("...", "").Trim, StrAfter(ButtonGoogleConfigurationCountryDestination.Text, ":").Replace("...", "").Trim, GetPreferences(ButtonGoogleConfigurationCountry.Name, GoogleTranslator.TranslatorG.GoogleUrlService, GoogleTranslator.TranslatorG.GoogleTitlePrefs))
                        NotBusy(False, False)
                        If googleForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                            ' The cell is overwritten only when the dialog returns OK with
                            ' non-empty text.
                            If Len(googleForm.translatedText) > 0 Then DataGridControl.Rows(coord2).Cells(coord1).Value = googleForm.translatedText 'Put the selected text in grid
                        End If
                    Else
                        logIt("Unable to get Label values and send it to Google translator: " & controlSelected, False, False)
                        DialogMessage(GetFormMessage(Name, 27, Nothing, False), TabPageControl.Text)
                    End If
                ' With several cells selected, a batch failure is only logged and no message is
                ' shown.
                Case Is > 1
                    If Not GoogleTranslateSelectedCells(DataGridControl) Then logIt("Unable to translate Label values from Google translator.", False, False)
                ' No cell is selected, so the user is told to select one.
                Case Else
                    DialogMessage(GetFormMessage(Name, 27, Nothing, False), TabPageControl.Text)
            End Select

        Catch ex As Exception
            AddError("LanguageDialog- opening Google Translator dialog to translate Label values operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Finally
            If Not googleForm Is Nothing Then googleForm.Dispose()
            googleForm = Nothing
            NotBusy(False, False)
        End Try
    End Sub

    Private Sub ButtonGoogleTranslateAllControl_Click(sender As Object, e As EventArgs) Handles ButtonGoogleTranslateAllControl.Click
        Try
            GoogleTranslateGrid(DataGridControl)

        Catch ex As Exception
            AddError("LanguageDialog- translating all Control labels from Google operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Only a single selected cell leads to a translation. Any other count falls to the empty Case
    ''' Else, and apart from Busy and NotBusy nothing happens.
    ''' </summary>
    Private Sub ButtonBingTranslateControl_ButtonClick(sender As Object, e As EventArgs) Handles ButtonBingTranslateControl.ButtonClick
        Try
            Dim coord1 As Integer = 1
            Dim coord2 As Integer = 0
            Busy(Nothing, False, False)
            Dim controlSelected As String = Nothing
            Select Case DataGridControl.SelectedCells.Count
                Case 1
                    ' The ": Exit Select" sits on the single-line If, so it runs only when
                    ' SelectedCellGrid fails. On success, execution continues to the translation.
                    If Not SelectedCellGrid(controlSelected, coord1, coord2, DataGridControl, False) Then logIt("Unable to get text value and send it to Bing translator: " & controlSelected, False, False) : Exit Select
                    ' Bing preferences are reloaded on every click, before BingID, BingSECRET and
                    ' the default source and destination languages are read to build the
                    ' translator.
                    BingMgnt.GetBingPreferences()
                    ' The translator's return value is written straight into the cell chosen by
                    ' coord2 (row) and coord1 (column).
                    DataGridControl.Rows(coord2).Cells(coord1).Value = New BingMgnt.TranslatorBing(BingMgnt.BingID, BingMgnt.BingSECRET, logActivity).TranslateText(controlSelected, BingMgnt.BingDefaultSource, BingMgnt.BingDefaultDestination)
                Case Else

            End Select

        Catch ex As Exception
            AddError("LanguageDialog- Bing translating label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Finally
            NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a Bing translation over the whole control grid.
    ''' </summary>
    Private Sub ButtonBingTranslateAllControl_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateAllControl.Click

        Try
            BingTranslateGrid(DataGridControl)
        Catch ex As Exception
            AddError("LanguageDialog- translating all Control labels from Bing operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Shows message 15 followed by the result of DGVcountCharaters on the grid with 0 and True.
    ''' </summary>
    Private Sub ButtonBingTranslateCountControl_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateCountControl.Click
        Try
            DialogMessage(GetFormMessage(Name, 15, Nothing, False) & " " & DGVcountCharaters(DataGridControl, 0, True), TabPageControl.Text)
        Catch ex As Exception
            AddError("LanguageDialog- calculing count characters operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Preview and print both use ToolLabelControl.Text as the document heading.
    ''' </summary>
    Private Sub ButtonPreviewControl_Click(sender As Object, e As EventArgs) Handles ButtonPreviewControl.Click
        Try
            PrintPreviewTheGrid(DataGridControl, ToolLabelControl.Text)
        Catch ex As Exception
            AddError("LanguageDialog- printing overview Control-Label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonPrintControl_Click(sender As Object, e As EventArgs) Handles ButtonPrintControl.Click
        Try
            PrintTheGrid(DataGridControl, ToolLabelControl.Text, False)
        Catch ex As Exception
            AddError("LanguageDialog- printing Control-Label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Exports to Greenshot's XML language format, with "language-&lt;country&gt;.xml" as the
    ''' default file name.
    ''' </summary>
    Private Sub ButtonExportControlGreenshot_Click(sender As Object, e As EventArgs) Handles ButtonExportControlGreenshot.Click
        Dim outPutFile As String = Nothing
        Try
            ' An empty grid exits before any dialog opens. Exit Sub inside a Try still runs
            ' Finally, so NotBusy is called even though Busy never was.
            If DataGridControl.RowCount <= 0 Then Exit Sub
            outPutFile = DialogFileSave(GetMessage(24, Nothing), "xml", "language-" & Me.CountryList.Text & ".xml", GetMessage(5, Nothing), Nothing, True)
            ' Busy starts only after a target file is chosen, so cancelling the save dialog
            ' exports nothing.
            If Len(outPutFile) > 0 Then
                Busy("Greenshot export...", False, False)
                DGVexportToGreenshot(outPutFile, DataGridControl, WindowTitle.Text, logActivity)
            End If
        Catch ex As Exception
            AddError("LanguageDialog- exporting Greenshot labels operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Finally
            NotBusy(False, False)
        End Try
    End Sub

    Private Sub ButtonExportControlPeaZip_Click(sender As Object, e As EventArgs) Handles ButtonExportControlPeaZip.Click
        Dim outPutFile As String = Nothing
        Try
            If DataGridControl.RowCount <= 0 Then Exit Sub
            ' Default file name is "<window>-<country>.txt". Grid columns 0 and 1 and the country
            ' note are passed to the PeaZip writer.
            outPutFile = DialogFileSave(GetMessage(20, Nothing), "txt", WindowList.Text & "-" & Me.CountryList.Text & ".txt", GetMessage(5, Nothing), Nothing, True)
            If Len(outPutFile) > 0 Then
                Busy("PeaZip export...", False, False)
                DGVexportToPeaZip(DataGridControl, outPutFile, Me.CountryList.Text, Me.CountryNote.Text, 0, 1)
            End If
        Catch ex As Exception
            AddError("LanguageDialog- exporting PeaZip labels operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Finally
            NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' The base name pattern "Label-&lt;window&gt;-&lt;country&gt;" is shared by the CSV, HTML, INI
    ''' and XSLT exports; a window "Main" and country "French" give "Label-Main-French". The user's
    ''' answer to message 11 is passed as a flag.
    ''' </summary>
    Private Sub ButtonExportControl_ButtonClick(sender As Object, e As EventArgs) Handles ButtonExportControl.ButtonClick
        Try
            'ExportGridToCSV
            ExportGridToCSV(DataGridControl, "Label-" & WindowList.Text & "-" & CountryList.Text, DialogTrueFalse(GetMessage(11, Nothing), Nothing), False)
        Catch ex As Exception
            AddError("LanguageDialog- exporting Csv Control-Label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonExportControlHTML_Click(sender As Object, e As EventArgs) Handles ButtonExportControlHTML.Click
        Try
            ExportGridToHTML(DataGridControl, "Label-" & WindowList.Text & "-" & CountryList.Text, "Export", DialogTrueFalse(GetMessage(11, Nothing), Nothing), False, Nothing, Nothing, Nothing, 0)
        Catch ex As Exception
            AddError("LanguageDialog- exporting Html Control-Label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Along with the file base name, the window name and grid columns 0 and 1 are passed.
    ''' </summary>
    Private Sub ButtonExportControlINI_Click(sender As Object, e As EventArgs) Handles ButtonExportControlINI.Click
        Try
            'ExportGridToINI
            ExportGridToINI(DataGridControl, "Label-" & WindowList.Text & "-" & CountryList.Text, WindowList.Text, 0, 1)
        Catch ex As Exception
            AddError("LanguageDialog- exporting Ini Control-Label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonExportControlJSON_Click(sender As Object, e As EventArgs) Handles ButtonExportControlJSON.Click
        Try
            ' JSON gets two names: one without the country and one with it, plus the window title.
            ExportGridToJSON(DataGridControl, "Label-" & WindowList.Text, "Label-" & WindowList.Text & "-" & CountryList.Text, WindowTitle.Text)
        Catch ex As Exception
            AddError("LanguageDialog- exporting JSON Control-Label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonExportControlXSLT_Click(sender As Object, e As EventArgs) Handles ButtonExportControlXSLT.Click
        Try
            ExportGridToXSLT(DataGridControl, "Label-" & WindowList.Text & "-" & CountryList.Text, 0, 1)
        Catch ex As Exception
            AddError("LanguageDialog- exporting Xslt Control-Label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other imports, CSV import does not offer to add a window; without a selected
    ''' window it simply exits. The separator passed is ";".
    ''' </summary>
    Private Sub ButtonImportControl_ButtonClick(sender As Object, e As EventArgs) Handles ButtonImportControl.ButtonClick
        Try
            If Len(WindowList.Text) <= 0 Then Exit Sub
            If ImportGridFromCSV(DataGridControl, "Label-" & WindowList.Text & "-" & CountryList.Text, DialogTrueFalse(GetMessage(13, Nothing), Nothing), ";", False, True, True, False) Then
                ' A successful import marks the window data as changed and enables Apply and
                ' Record so the edits can be saved.
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True
                ButtonRecord.Enabled = True
            End If
        Catch ex As Exception
            AddError("LanguageDialog- importing Csv Control-Label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' The INI import writes into theLanguageDB rather than the grid. Afterwards the window list
    ''' and both grids are cleared and rebuilt from the database, whether the import succeeded or
    ''' not.
    ''' </summary>
    Private Sub ButtonImportControlINI_Click(sender As Object, e As EventArgs) Handles ButtonImportControlINI.Click
        Try
            ' With no window selected, the add-window flow runs first; the second check exits if
            ' the user still ends up without one.
            If Len(WindowList.Text) <= 0 Then ButtonAddWindow_Click(sender, e)
            If Len(WindowList.Text) <= 0 Then Exit Sub

            ' The window name is saved before WindowList.Items.Clear, so it can still be passed to
            ' UpdateFormList after the list is emptied.
            Dim CountryImported As String = WindowList.Text
            Dim iniFile As String = DialogFileOpen(GetMessage(63, Nothing), "ini", "ImportINI.ini", GetMessage(10, Nothing), Nothing, False, False, True, True)
            If theLanguageDB.ImportLabelFromINI(iniFile, False, Nothing) Then
                ' Only the changed flag is set here; Apply and Record are not enabled on this
                ' path.
                dataGridWindowChanged = True
            Else
                logIt("Data INI import is cancelled or failed: " & iniFile, False, False)
            End If

            WindowList.Items.Clear()
            DataGridMessage.Rows.Clear()
            DataGridControl.Rows.Clear()
            UpdateFormList(CountryImported)
            ' The counter label is refreshed from the rebuilt window list.
            WindowNameLabelCount.Text = WindowList.Items.Count.ToString
        Catch ex As Exception
            AddError("LanguageDialog- importing INI labels operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonImportControlHTML_Click(sender As Object, e As EventArgs) Handles ButtonImportControlHTML.Click
        Try
            If Len(WindowList.Text) <= 0 Then ButtonAddWindow_Click(sender, e)
            If Len(WindowList.Text) <= 0 Then Exit Sub

            Dim isDeleted As Boolean = False
            ' The replace-or-append question (message 12) is asked only when the grid already has
            ' rows; otherwise isDeleted stays False.
            If DataGridControl.RowCount > 0 Then isDeleted = DialogTrueFalse(GetMessage(12, Nothing), Nothing)
            If ImportGridFromHTML(DataGridControl, "ImportHTML", isDeleted, logActivity) Then
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True
                ButtonRecord.Enabled = True
            End If
        Catch ex As Exception
            AddError("LanguageDialog- importing Html Control-Label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonImportControlPHP_Click(sender As Object, e As EventArgs) Handles ButtonImportControlPHP.Click
        Try
            If Len(WindowList.Text) <= 0 Then ButtonAddWindow_Click(sender, e)
            If Len(WindowList.Text) <= 0 Then Exit Sub

            Dim isDeleted As Boolean = False
            If DataGridControl.RowCount > 0 Then isDeleted = DialogTrueFalse(GetMessage(12, Nothing), Nothing)
            ' Same flow as the HTML import, using the fixed name "ImportPHP".
            If ImportGridFromPHP(DataGridControl, "ImportPHP", isDeleted, logActivity) Then
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True
                ButtonRecord.Enabled = True
            End If
        Catch ex As Exception
            AddError("LanguageDialog- importing Php Control-Label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonImportControlXSLT_Click(sender As Object, e As EventArgs) Handles ButtonImportControlXSLT.Click
        Try
            If Len(WindowList.Text) <= 0 Then ButtonAddWindow_Click(sender, e)
            If Len(WindowList.Text) <= 0 Then Exit Sub

            Dim isDeleted As Boolean = False
            If DataGridControl.RowCount > 0 Then isDeleted = DialogTrueFalse(GetMessage(12, Nothing), Nothing)
            ' Unlike the HTML and PHP imports, the XSLT import is given the window name rather
            ' than a fixed label.
            If ImportGridFromXSLT(DataGridControl, WindowList.Text, isDeleted, False) Then
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True
                ButtonRecord.Enabled = True
            End If
        Catch ex As Exception
            AddError("LanguageDialog- importing Xslt Control-Label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the grid from another language's entries for the same window, via
    ''' PushControlsFormToWindow.
    ''' </summary>
    Private Sub ButtonImportControlOtherLanguage_Click(sender As Object, e As EventArgs) Handles ButtonImportControlOtherLanguage.Click
        Try
            ' A single country in the list means there is no other language to copy from.
            If Me.CountryList.Items.Count <= 1 Then Exit Sub 'no other language
            If Len(WindowList.Text) <= 0 Then ButtonAddWindow_Click(sender, e)
            If Len(WindowList.Text) <= 0 Then Exit Sub

            Dim theCountryName As String = DialogList(GetFormMessage(Name, 2, Nothing, False), theLanguageDB.GetCountries(), Nothing, Nothing, ComboBoxStyle.DropDownList, Me.CountryDisplay.Text)
            If Len(theCountryName) <= 0 Then Exit Sub 'nothing selected

            ' AndAlso skips the confirmation when the grid is empty. With rows present, declining
            ' the message (which has the window name appended) cancels the import.
            If DataGridControl.RowCount > 0 AndAlso Not DialogTrueFalse(GetMessage(12, Nothing) & "[BR][BR][TAB]" & WindowList.Text, Nothing) Then Exit Sub
            ' Data is pushed only when CheckCountryAndForm accepts the country and window pair;
            ' otherwise nothing changes and no flags are set.
            If theLanguageDB.CheckCountryAndForm(theCountryName, WindowList.Text, False, False) Then
                ' The current removeEmptyRow field is passed on to the push.
                theLanguageDB.PushControlsFormToWindow(Me, theCountryName, WindowList.Text, removeEmptyRow, True, True)
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True : ButtonRecord.Enabled = True
            End If

        Catch ex As Exception
            AddError("LanguageDialog- importing other language Control-Tip operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonImportControlGreenshot_Click(sender As Object, e As EventArgs) Handles ButtonImportControlGreenshot.Click
        Dim inputFile As String = Nothing
        Dim importedTitle As String
        Try
            If Len(WindowList.Text) <= 0 Then ButtonAddWindow_Click(sender, e)
            If Len(WindowList.Text) <= 0 Then Exit Sub

            Dim isDeleted As Boolean = False
            ' The replace question is asked before the file dialog, so cancelling the file choice
            ' afterwards discards that answer.
            If DataGridControl.RowCount > 0 Then isDeleted = DialogTrueFalse(GetMessage(12, Nothing), Nothing)
            inputFile = DialogFileOpen(GetMessage(24, Nothing), "xml", "language-" & Me.CountryList.Text & ".xml", GetMessage(10, Nothing), Nothing, False, False, True, True)
            If Len(inputFile) <= 0 Then Exit Sub
            Busy("Greenshot import...", False, False)
            ' importedTitle is read only after this assignment. DGVimportGreenshot returns "-1" on
            ' failure or cancel, and any other value is taken as the window title.
            importedTitle = DGVimportGreenshot(inputFile, DataGridControl, isDeleted, logActivity)

            If importedTitle = "-1" Then
                logIt("Data XML Greenshot import is cancelled or failed: " & inputFile, False, False)
            Else
                ' The imported title replaces WindowTitle.Text before the window is marked
                ' changed.
                Me.WindowTitle.Text = importedTitle
                dataGridWindowChanged = True
                ButtonApplyWindow.Enabled = True
                ButtonRecord.Enabled = True
            End If
        Catch ex As Exception
            AddError("LanguageDialog- importing Greenshot labels operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Finally
            NotBusy(False, False)
        End Try
    End Sub

    Private Sub DataGridControl_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridControl.CellContentClick

    End Sub

End Class
