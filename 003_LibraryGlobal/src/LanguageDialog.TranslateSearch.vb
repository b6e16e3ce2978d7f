' These LanguageDialog members compare a grid of message strings with another language's message
' set, send grid text to Google or Bing for translation, and search or replace text in the grids.
' Each translation path collects grid text into a Collection, translates the entries in place, and
' writes them back to cells that are not read-only; the two whole-grid paths share
' TranslatedToGrid. SimpleSearch and DisplaySearchID share SearchedValue, so a confirmed search
' text seeds the next prompt, and SearchID also serves the comparison dialog. The Load handler
' writes the Google language captions as "label: code...", the format the translate methods parse
' back.
Imports LibraryTool
Imports LanguageMgnt
#Disable Warning IDE1006 ' Naming Styles

#Enable Warning IDE1006 ' Naming Styles
Partial Public Class LanguageDialog
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a three-column comparison of theGrid against theMessages in a GridViewDialog: each
    ''' row's ID, its text from compareThisColumn, and a found or not-found word under a countryName
    ''' header. Returns True once the dialog has been shown and closed, and False when the grid is
    ''' empty or a step fails. If the dialog closes with OK on a selected row, that row's ID is
    ''' looked up in theGrid through SearchID.
    ''' </summary>
    Private Function MessagesListComparison(ByVal theGrid As DataGridView, ByVal theMessages As SortedDictionary(Of String, String), ByVal countryName As String, ByVal titleInfo As String, ByVal hierarchyInfo As String, Optional ByVal compareThisColumn As Integer = 1, Optional ByVal dontUseThisColumn As Integer = -1) As Boolean
        Dim theResult As Boolean = False
        Dim compareDialog As GridViewDialog = Nothing
        Try
            Call BusyMgnt.Busy(, False, False)

            ' have a grid table to work with?
            If theGrid.RowCount <= 0 Then Exit Try

            ' allocate work dialog
            compareDialog = New GridViewDialog(logActivity, False)
            If compareDialog Is Nothing Then
                Call ErrorListMgnt.AddError("LanguageDialog- allocating new compare dialog result operation failed.|", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Try
            End If

            ' prepare dialog for dedicated display
            compareDialog.Text &= " /" & CountryList.Text & "/" & hierarchyInfo
            compareDialog.ToolDataGVlistLabel.Text = titleInfo
            compareDialog.ToolDataGVlistImport.Visible = False
            compareDialog.OK_Button.Visible = False

            ' copy columns header only (no need to fill grid, will be done later)
            If Not GridViewMgnt.CopyColumnHeaders(theGrid, compareDialog.DataGVlist, False, False) Then
                Call ErrorListMgnt.AddError("LanguageDialog- copying table source to dialog result operation failed.|", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Try
            End If

            ' remove extra columns...
            If dontUseThisColumn > 0 And compareDialog.DataGVlist.ColumnCount > dontUseThisColumn Then
                compareDialog.DataGVlist.Columns.RemoveAt(dontUseThisColumn - 1)
            End If
            ' The loop keeps only the first two columns, the ID and the compared text, before the
            ' countryName column is appended as the third.
            While compareDialog.DataGVlist.ColumnCount > 2
                compareDialog.DataGVlist.Columns.RemoveAt(compareDialog.DataGVlist.ColumnCount - 1)
            End While
            ' add secondary column
            Call GridViewMgnt.AddColumn(compareDialog.DataGVlist, countryName, Nothing, False, False, DataGridViewContentAlignment.MiddleCenter, True)

            Dim currentID As String = Nothing
            ' These are localised words for the third column: message 70 when the ID exists in
            ' theMessages, and message 71 when it does not but the row still has text.
            Dim valueFound As String = LanguageMgnt.GetMessage(70, Nothing)
            Dim valueNotFound As String = LanguageMgnt.GetMessage(71, Nothing)
            ' One buffer is refilled for each row and handed to AddRowColor as the new row's three
            ' cell values.
            Dim cellsData() As String = {"", "", ""}
            Dim theColor As String = Nothing
            Dim countMatched As Integer = 0
            Dim lastRow As DataGridViewRow = Nothing
            Dim lastRowIndex As Integer = -1
            ' fill compare grid!
            For Each theRow As DataGridViewRow In theGrid.Rows
                If theRow.IsNewRow Then Continue For
                theColor = Nothing
                ' An empty ID cell gives a Nothing ID, and SortedDictionary.ContainsKey throws on
                ' a Nothing key, so such a row ends the comparison through the Catch and its error
                ' log.
                currentID = If(theRow.Cells(0).Value Is Nothing, Nothing, theRow.Cells(0).Value.ToString)
                cellsData(0) = currentID
                cellsData(1) = If(theRow.Cells(compareThisColumn).Value Is Nothing, Nothing, theRow.Cells(compareThisColumn).Value.ToString)

                If theMessages.ContainsKey(currentID) Then
                    ' message ID found!
                    countMatched += 1
                    cellsData(2) = valueFound
                    ' Green marks rows that agree on emptiness, where both texts are filled or
                    ' both are empty. For example, message "Bonjour" with row text "Hello" is
                    ' green, while message "" with row text "Hello" keeps no colour (Nothing).
                    If (Len(theMessages(currentID)) > 0 And Len(cellsData(1)) > 0) Or (Len(theMessages(currentID)) <= 0 And Len(cellsData(1)) <= 0) Then
                        theColor = "LightGreen"
                    End If
                Else
                    ' message ID not found...
                    If Len(cellsData(1)) > 0 Then
                        ' but some data in current row... may happen if results come from different client...
                        countMatched += 1
                        ' A row whose ID is missing from theMessages but which holds text is
                        ' counted as matched and shown orange. A missing ID with empty text stays
                        ' uncoloured and uncounted.
                        cellsData(2) = valueNotFound
                        theColor = "Orange"
                    End If
                End If


                ' The colour name, or Nothing for the default look, is passed to AddRowColor,
                ' which returns the index of the row it appended.
                lastRowIndex = GridViewMgnt.AddRowColor(compareDialog.DataGVlist, cellsData, theColor, False)

                If theColor <> "Orange" Then lastRow = compareDialog.DataGVlist.Rows(lastRowIndex)

            Next

            ' The summary reads "<current language> #matched vs <countryName> #total". Orphan rows
            ' with text also add to countMatched, so 9 found IDs plus 1 orphan row against 10
            ' messages shows 10 vs 10 and leaves the label in its normal style.
            compareDialog.LabelInfo.Text = CountryList.Text & " #" & countMatched & " vs " & countryName & " #" & theMessages.Count

            ' Any difference between the two counts turns the summary red and bold.
            If countMatched <> theMessages.Count Then
                compareDialog.LabelInfo.ForeColor = Drawing.Color.Red
                compareDialog.LabelInfo.Font = New Drawing.Font(compareDialog.LabelInfo.Font.Name, compareDialog.LabelInfo.Font.Size, Drawing.FontStyle.Bold)
            End If


            ' The dialog is modal. Only an OK result with a selected row whose first cell has a
            ' value moves the selection in the source grid, using SearchID's exact-then-partial ID
            ' match.
            If compareDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If compareDialog.DataGVlist.SelectedRows.Count > 0 Then
                    If compareDialog.DataGVlist.SelectedRows(0).Cells(0).Value IsNot Nothing Then
                        Call SearchID(theGrid, compareDialog.DataGVlist.SelectedRows(0).Cells(0).Value.ToString)
                    End If
                End If
            End If


            theResult = True
            Exit Try
        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- comparing string id Messages operation failed: " & CountryDisplay.Text & " vs " & countryName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The dialog is disposed on every path, including early exits and exceptions, and the
            ' busy state set at entry is cleared here.
            If compareDialog IsNot Nothing Then compareDialog.Dispose()
            compareDialog = Nothing
            Call BusyMgnt.NotBusy(False, False)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Translates only the selected cells of theGrid through Google after an explicit Yes. Returns
    ''' True when every collected text was processed and written back, and False on cancel, on an
    ''' empty selection or on failure.
    ''' </summary>
    Private Function GoogleTranslateSelectedCells(ByRef theGrid As DataGridView) As Boolean
        Dim theResult As Boolean = False
        Dim theTranslator As GoogleTranslator.TranslatorG = Nothing
        Try
            If theGrid Is Nothing Then Exit Try
            If theGrid.SelectedCells.Count <= 0 Then Exit Try
            ' Only an explicit Yes starts the translation of the selected cells.
            If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Name, 26, Nothing, False), Nothing, MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then Exit Try

            ' The busy text on LabelStatusInfo is refreshed for each item below and cleared by
            ' NotBusy in the Finally.
            Call BusyMgnt.Busy(LabelStatusInfo, "Google Translator...", False, Nothing)

            Dim textToTranslate As New Collection
            Dim currentColumn As Integer = 0
            ' Each entry is a String array that the loops below read as the text (element 0), the
            ' column index (element 1) and the row index (element 2), the last two passed to
            ' theGrid.Item in that order.
            If Not GridViewMgnt.DGVselectedToCollection(textToTranslate, theGrid, currentColumn, True, "&") Then
                Call logIt("Error on building text list from Grid cells - Google translate.", False, False)
                Exit Try
            End If

            theTranslator = New GoogleTranslator.TranslatorG
            If theTranslator Is Nothing Then Exit Try

            Dim textTranslated As String = Nothing
            Dim index As Integer = 0
            ' The language codes come from the configuration button captions that
            ' LanguageDialog_Load writes as "label: code...". For example, "Source: fr..." yields
            ' "fr" once the text after the colon has its ellipsis and spaces removed.
            Dim sourceCountry As String = StrAfter(ButtonGoogleConfigurationCountrySource.Text, ":").Replace("...", "").Trim
            Dim destinationCountry As String = StrAfter(ButtonGoogleConfigurationCountryDestination.Text, ":").Replace("...", "").Trim
            ' The service URL is read from preferences under the country configuration button's
            ' name, with TranslatorG.GoogleUrlService passed as the fallback value.
            Dim serviceURL As String = PreferencesMgnt.GetPreferences(ButtonGoogleConfigurationCountry.Name, GoogleTranslator.TranslatorG.GoogleUrlService, GoogleTranslator.TranslatorG.GoogleTitlePrefs)
            ' Each array is changed in place, so the Collection carries the translations into the
            ' write-back loop. Blank or Nothing texts are skipped, and an empty translation keeps
            ' the original text.
            For Each theText As String() In textToTranslate
                index += 1
                Call BusyMgnt.Busy(LabelStatusInfo, "Google Translator... " & index, False, Nothing)
                If theText(0) IsNot Nothing AndAlso Len(theText(0).Trim) > 0 Then
                    textTranslated = theTranslator.Translate(theText(0).Trim, sourceCountry, destinationCountry, serviceURL)
                    If Len(textTranslated) > 0 Then theText(0) = textTranslated
                End If
            Next

            ' Writing back starts only after every translation call has returned, so an exception
            ' while translating leaves the grid unchanged. Read-only cells are skipped, and " :"
            ' becomes ":" in the written text.
            For Each theText As String() In textToTranslate
                If theText(0) IsNot Nothing AndAlso Len(theText(0).Trim) > 0 Then
                    ' get col and row indexes
                    ' make sure control is not read only only
                    If Not theGrid.Item(CInt(theText(1)), CInt(theText(2))).ReadOnly Then theGrid.Item(CInt(theText(1)), CInt(theText(2))).Value = theText(0).Replace(" :", ":")
                End If
            Next

            theResult = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- Google translating cells operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            theTranslator = Nothing
            Call BusyMgnt.NotBusy(False, False)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' This is the whole-grid version of GoogleTranslateSelectedCells. Every non-blank entry
    ''' collected by DGVtoCollection is translated, and TranslatedToGrid writes the results back. It
    ''' returns False on cancel, on an empty grid or on failure.
    ''' </summary>
    Private Function GoogleTranslateGrid(ByRef theGrid As DataGridView) As Boolean
        Dim theResult As Boolean = False
        Dim theTranslator As GoogleTranslator.TranslatorG = Nothing
        Try
            If theGrid Is Nothing Then Exit Try
            If theGrid.RowCount <= 0 Then Exit Try
            If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Name, 25, Nothing, False), Nothing, MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then Exit Try

            Call BusyMgnt.Busy(LabelStatusInfo, "Google Translator...", False, Nothing)

            Dim textToTranslate As New Collection
            ' Each element of the Collection is a List(Of String), one list per grid column,
            ' changed in place by the loop below.
            If Not GridViewMgnt.DGVtoCollection(textToTranslate, theGrid, 0, True) Then
                Call logIt("Error on building text list from Grid - Google translate.", False, False)
                Exit Try
            End If

            theTranslator = New GoogleTranslator.TranslatorG
            If theTranslator Is Nothing Then Exit Try

            Dim textTranslated As String = Nothing
            Dim index As Integer = 0
            Dim sourceCountry As String = StrAfter(ButtonGoogleConfigurationCountrySource.Text, ":").Replace("...", "").Trim
            Dim destinationCountry As String = StrAfter(ButtonGoogleConfigurationCountryDestination.Text, ":").Replace("...", "").Trim
            Dim serviceURL As String = PreferencesMgnt.GetPreferences(ButtonGoogleConfigurationCountry.Name, GoogleTranslator.TranslatorG.GoogleUrlService, GoogleTranslator.TranslatorG.GoogleTitlePrefs)
            For Each theRows As List(Of String) In textToTranslate
                index += 1
                For i As Integer = 0 To theRows.Count - 1
                    ' The status text shows the list number and the entry index; for example,
                    ' entry 15 of the second list shows "Google Translator... 2/15".
                    Call BusyMgnt.Busy(LabelStatusInfo, "Google Translator... " & index & "/" & i, False, Nothing)
                    If theRows(i) IsNot Nothing AndAlso Len(theRows(i).Trim) > 0 Then
                        textTranslated = theTranslator.Translate(theRows(i).Trim, sourceCountry, destinationCountry, serviceURL)
                        If Len(textTranslated) > 0 Then theRows(i) = textTranslated
                    End If
                Next
            Next

            TranslatedToGrid(theGrid, textToTranslate)

            theResult = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- translating from Google service operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            theTranslator = Nothing
            Call BusyMgnt.NotBusy(False, False)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Writes the translated lists (one a column, from DGVtoCollection) back into the grid's
    ''' cells that are not read-only.
    ''' </summary>
    Private Sub TranslatedToGrid(ByRef theGrid As DataGridView, ByVal textToTranslate As Collection)
        ' rowCPT is increased before it is used, so the first list is written to column 1 and the
        ' n-th list to column n, while i is the row. Column 0, the IDs, is never written. For
        ' example, entry 4 of the second list goes to Item(2, 4), with " :" turned into ":".
        Dim rowCPT As Integer = 0
        For Each theRows As List(Of String) In textToTranslate
            rowCPT += 1
            For i As Integer = 0 To theRows.Count - 1
                If theRows(i) IsNot Nothing AndAlso Len(theRows(i).Trim) > 0 Then
                    ' make sure control is not read only only
                    If Not theGrid.Item(rowCPT, i).ReadOnly Then theGrid.Item(rowCPT, i).Value = theRows(i).Replace(" :", ":")
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' This is the Bing version of GoogleTranslateGrid, with the same confirmation and write-back,
    ''' but it sets no busy indicator. It returns False on cancel, on an empty grid, when building
    ''' the collection fails, or when TranslateTextList reports failure.
    ''' </summary>
    Private Function BingTranslateGrid(ByRef theGrid As DataGridView) As Boolean
        Dim theResult As Boolean = False
        Try
            If theGrid Is Nothing Then Exit Try
            If theGrid.RowCount <= 0 Then Exit Try
            If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Name, 16, Nothing, False), Nothing, MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then Exit Try

            Dim textToTranslate As New Collection
            If Not GridViewMgnt.DGVtoCollection(textToTranslate, theGrid, 0, True) Then
                Call logIt("Error on building text list from Grid - Bing translate.", False, False)
                Exit Try
            End If

            ' The lists (one a column) are translated in place by BingMgnt, then written back as
            ' the Google translation does.
            BingMgnt.GetBingPreferences()
            ' A new TranslatorBing is built from BingMgnt's ID and secret values after
            ' GetBingPreferences. A False from TranslateTextList exits before TranslatedToGrid, so
            ' the grid is left as it was.
            If Not New BingMgnt.TranslatorBing(BingMgnt.BingID, BingMgnt.BingSECRET, logActivity).TranslateTextList(textToTranslate, BingMgnt.BingDefaultSource, BingMgnt.BingDefaultDestination) Then Exit Try
            TranslatedToGrid(theGrid, textToTranslate)

            theResult = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- translating from Bing service operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Prompts for a search text, then selects the first row, from the start row downward, whose
    ''' column 1 contains it, or whose column addSearchCell contains it when addSearchCell is above
    ''' 1. The prompt is seeded from the selection and otherwise from SearchedValue, the last
    ''' confirmed search text.
    ''' </summary>
    Private Sub SimpleSearch(ByRef theGrid As DataGridView, Optional ByVal addSearchCell As Integer = -1, Optional ByVal addTitleInfo As String = Nothing)
        Try
            If theGrid Is Nothing Then Exit Sub
            If theGrid.Rows.Count <= 0 Then Exit Try
            Dim searchedData As String = SearchedValue
            Dim indexRow As Integer = 0
            ' A single selected cell outside column 0 seeds the prompt with its value and sets the
            ' start row. A single cell in column 0 keeps SearchedValue and starts the scan at row
            ' 0.
            If theGrid.SelectedCells.Count = 1 Then
                If theGrid.SelectedCells(0).ColumnIndex > 0 Then
                    ' take cell value if existing
                    If theGrid.Item(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value IsNot Nothing Then searchedData = theGrid.Item(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value.ToString
                    indexRow = theGrid.SelectedCells(0).RowIndex
                End If
            ElseIf theGrid.SelectedRows.Count > 0 Then
                ' take string ID row0 if existing
                If theGrid.SelectedRows(0).Cells(1).Value IsNot Nothing Then searchedData = theGrid.SelectedRows(0).Cells(1).Value.ToString
                ' A selected row becomes the start row. When its column 1 is empty, the column
                ' addSearchCell supplies the seed, if that column exists and has a value.
                indexRow = theGrid.SelectedRows(0).Index
                If Len(searchedData) <= 0 And addSearchCell > 1 AndAlso (addSearchCell < theGrid.ColumnCount And theGrid.SelectedRows(0).Cells(addSearchCell).Value IsNot Nothing) Then
                    searchedData = theGrid.SelectedRows(0).Cells(addSearchCell).Value.ToString
                End If
            End If

            ' When the prompt is confirmed, searchedData is kept in SearchedValue, so the next
            ' SimpleSearch or DisplaySearchID prompt starts from it.
            If DialogMgnt.DialogTextResult(searchedData, LanguageMgnt.GetMessage(48, Nothing), Nothing, False, LanguageMgnt.GetMessage(LanguageMgnt.msgSEARCH, Nothing), addTitleInfo) Then
                SearchedValue = searchedData
                Call GridViewMgnt.UnselectedRowsToFalse(theGrid, False)
                ' A start row past the last row falls back to row 0.
                If indexRow > theGrid.Rows.Count - 1 Then indexRow = 0
                ' The scan includes the start row itself and does not wrap around. With rows 0 to
                ' 9 and start row 6, a match only in row 2 is not found. The first match is
                ' selected and scrolled into view, and the loop stops there.
                For i As Integer = indexRow To theGrid.Rows.Count - 1
                    If theGrid.Item(1, i).Value IsNot Nothing Then
                        If StrIn(theGrid.Item(1, i).Value.ToString, searchedData, True, -1) Then
                            theGrid.Rows.Item(i).Selected = True
                            ' Scroll display data to display current row
                            theGrid.FirstDisplayedScrollingRowIndex = i
                            Exit For
                        End If
                    End If
                    If addSearchCell <= theGrid.ColumnCount And addSearchCell > 1 Then
                        If theGrid.Item(addSearchCell, i).Value IsNot Nothing Then
                            If StrIn(theGrid.Item(addSearchCell, i).Value.ToString, searchedData, True, -1) Then
                                theGrid.Rows.Item(i).Selected = True
                                ' Scroll display data to display current row
                                theGrid.FirstDisplayedScrollingRowIndex = i
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- simple searching label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the row whose column 0 equals searchedID, or failing that the first row whose column
    ''' 0 contains it, and scrolls to it. For example, with IDs "112" then "12", searching "12"
    ''' selects the second row because the exact pass runs first. A Nothing or empty searchedID does
    ''' nothing.
    ''' </summary>
    Private Sub SearchID(ByRef theGrid As DataGridView, ByVal searchedID As String)
        Try
            If theGrid Is Nothing Or Len(searchedID) <= 0 Then Exit Try

            Call GridViewMgnt.UnselectedRowsToFalse(theGrid, False)
            For i As Integer = 0 To theGrid.Rows.Count - 1
                ' search first the exact ID
                If theGrid.Item(0, i).Value IsNot Nothing Then
                    If searchedID = theGrid.Item(0, i).Value.ToString Then
                        theGrid.Rows.Item(i).Selected = True
                        ' Scroll display data to display current row
                        theGrid.FirstDisplayedScrollingRowIndex = i
                        ' Exit Try skips the partial-match pass once an exact match has been
                        ' selected.
                        Exit Try
                    End If
                End If
            Next
            ' if row not seleted (not found exact ID) then search partial ID
            For i As Integer = 0 To theGrid.Rows.Count - 1
                If theGrid.Item(0, i).Value IsNot Nothing Then
                    If StrIn(theGrid.Item(0, i).Value.ToString, searchedID, True, -1) Then
                        theGrid.Rows.Item(i).Selected = True
                        ' Scroll display data to display current row
                        theGrid.FirstDisplayedScrollingRowIndex = i
                        Exit For
                    End If
                End If
            Next

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- searching ID operation failed: " & searchedID & " - " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Prompts with the search label plus " ID", stores the confirmed text in the shared
    ''' SearchedValue, and hands it to SearchID. An empty grid shows no prompt.
    ''' </summary>
    Private Sub DisplaySearchID(ByRef theGrid As DataGridView, Optional ByVal addTitleInfo As String = Nothing)
        Try
            If theGrid Is Nothing Then Exit Sub
            If theGrid.Rows.Count <= 0 Then Exit Try
            Dim searchedData As String = SearchedValue

            If DialogMgnt.DialogTextResult(searchedData, LanguageMgnt.GetMessage(48, Nothing) & " ID", Nothing, False, LanguageMgnt.GetMessage(LanguageMgnt.msgSEARCH, Nothing), addTitleInfo) Then
                SearchedValue = searchedData

                Call SearchID(theGrid, searchedData)
            End If

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- displaying search ID operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Works out seed text for GridViewMgnt.DialogSearchDGV, which runs the search with
    ''' includeIdCol passed through. Unlike SimpleSearch, it never uses SearchedValue.
    ''' </summary>
    Private Sub AdvancedSearch(ByRef theGrid As DataGridView, Optional ByVal addTitleInfo As String = Nothing, Optional ByVal includeIdCol As Boolean = False)
        Try
            If theGrid Is Nothing Then Exit Sub
            If theGrid.Rows.Count <= 0 Then Exit Try
            Dim searchedData As String = Nothing

            ' get searched table Cell data.
            If theGrid.SelectedCells.Count = 1 Then
                If theGrid.SelectedCells(0).ColumnIndex > 0 Then
                    ' take cell value if existing
                    If theGrid.Item(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value IsNot Nothing Then searchedData = theGrid.Item(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value.ToString
                Else
                    ' take string from first row if existing and selected cell as 1st column
                    If theGrid.Rows.Item(0).Cells(1).Value IsNot Nothing Then searchedData = theGrid.Rows.Item(0).Cells(1).Value.ToString
                End If
            ElseIf theGrid.SelectedRows.Count > 0 Then
                ' take string ID row if existing and selected row, no matter the column
                If theGrid.SelectedRows(0).Cells(1).Value IsNot Nothing Then searchedData = theGrid.SelectedRows(0).Cells(1).Value.ToString
            Else
                ' no selected item... take first row as 1st column if existing
                If theGrid.Rows.Item(0).Cells(1).Value IsNot Nothing Then searchedData = theGrid.Rows.Item(0).Cells(1).Value.ToString
            End If

            Call GridViewMgnt.DialogSearchDGV(theGrid, searchedData, addTitleInfo, includeIdCol, False)

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- advanced searching label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ReplaceSearch(ByRef theGrid As DataGridView, Optional ByVal addSearchCell As Integer = -1, Optional ByVal addTitleInfo As String = Nothing)
        Try
            If theGrid Is Nothing Then Exit Sub

            ' EndEdit commits any cell still being edited, so its typed value is what the
            ' replacement pass reads and rewrites.
            theGrid.EndEdit()

            If theGrid.Rows.Count <= 0 Then Exit Try
            Dim searchedData As String = Nothing

            ' get searched table Cell data.
            If theGrid.SelectedCells.Count = 1 Then
                If theGrid.SelectedCells(0).ColumnIndex > 0 AndAlso theGrid.Item(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value IsNot Nothing Then searchedData = theGrid.Item(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value.ToString
            ElseIf theGrid.SelectedRows.Count > 0 Then
                If theGrid.SelectedRows(0).Cells(1).Value IsNot Nothing Then searchedData = theGrid.SelectedRows(0).Cells(1).Value.ToString
                If Len(searchedData) <= 0 And addSearchCell > 1 And addSearchCell < theGrid.ColumnCount Then
                    If theGrid.SelectedRows(0).Cells(addSearchCell).Value IsNot Nothing Then searchedData = theGrid.SelectedRows(0).Cells(addSearchCell).Value.ToString
                End If
            End If

            ' The replacement field starts as a copy of the search text, so confirming without
            ' editing it rewrites matches with the same text.
            Dim replaceData As String = searchedData

            If DialogMgnt.DialogTextTextResult(searchedData, replaceData, LanguageMgnt.GetMessage(48, Nothing), LanguageMgnt.GetMessage(49, Nothing), Nothing, LanguageMgnt.GetMessage(LanguageMgnt.msgREPLACE, Nothing), addTitleInfo, Nothing, Nothing, False, False) Then
                Call GridViewMgnt.UnselectedRowsToFalse(theGrid, False)
                Dim replCPT As Integer = 0
                ' Unlike SimpleSearch, this pass covers every row and does not stop at the first
                ' match. Each changed cell is selected, and the view ends scrolled to the last one
                ' changed.
                For i As Integer = 0 To theGrid.Rows.Count - 1
                    If theGrid.Item(1, i).Value IsNot Nothing Then
                        ' search & replace inside cell
                        If StrIn(theGrid.Item(1, i).Value.ToString, searchedData, False, -1) Then
                            theGrid.Item(1, i).Value = Replace(theGrid.Item(1, i).Value.ToString, searchedData, replaceData)
                            theGrid.Rows.Item(i).Cells(1).Selected = True
                            ' Scroll display data to display current row
                            theGrid.FirstDisplayedScrollingRowIndex = i
                            ' replCPT counts changed cells, not occurrences: replacing "ab" in a
                            ' cell holding "ab ab" counts 1 even though two substrings change.
                            replCPT += 1
                        End If
                    End If
                    If addSearchCell <= theGrid.ColumnCount And addSearchCell > 1 Then
                        If theGrid.Item(addSearchCell, i).Value IsNot Nothing Then
                            ' search & replace inside cell
                            If StrIn(theGrid.Item(addSearchCell, i).Value.ToString, searchedData, False, -1) Then
                                theGrid.Item(addSearchCell, i).Value = theGrid.Item(addSearchCell, i).Value.ToString.Replace(searchedData, replaceData)
                                theGrid.Rows.Item(i).Cells(addSearchCell).Selected = True
                                ' Scroll display data to display current row
                                theGrid.FirstDisplayedScrollingRowIndex = i
                                replCPT += 1
                            End If
                        End If
                    End If
                Next
                ' The count, or the search text when nothing matched, is reported only through
                ' logIt.
                If replCPT > 0 Then
                    Call logIt("Succesfull replacement count: " & replCPT, False, False)
                Else
                    Call logIt("No data replacement from: " & searchedData, False, False)
                End If
            End If

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- replacing label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the window to its unchanged state: the four change flags are cleared,
    ''' ButtonApplyInformationChange is disabled, and ButtonRecord follows recordButton.
    ''' LanguageDialog_Load calls this with True, so recording starts enabled.
    ''' </summary>
    Public Sub DisableMainButton(Optional ByVal recordButton As Boolean = False)
        Try

            ' languageDB informations changed flags
            dataLanguageChanged = False
            dataGridApplicationChanged = False
            dataGridWindowChanged = False
            dataGridClassChanged = False
            ' upper screen cannot save / reload new variables values
            ButtonApplyInformationChange.Enabled = False

            ' message will be recorded if the proper record button is used
            ButtonRecord.Enabled = recordButton

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- disabling main buttons operation failed: |" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the busy indicator on LabelStatusInfo each time the window is activated.
    ''' </summary>
    Private Sub LanguageDialog_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Try
            ' remove busy image
            Call BusyMgnt.NotBusy(LabelStatusInfo, False)
        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- activated language window operation failed: |" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Stores the window size through PreferencesMgnt; LanguageDialog_Load reads it back with
    ''' LoadFormSizePrefs.
    ''' </summary>
    Private Sub LanguageDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            Call PreferencesMgnt.SaveFormSizePrefs(Me)

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- closing language window operation failed: " & Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Every key release is passed to CheckDisplayLanguageKeyPress, and a False result is only
    ''' logged. NotBusy in the Finally runs after each key release.
    ''' </summary>
    Private Sub LanguageDialog_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            ' force display of current language labels
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then Call logIt("Unable to reload Windows' Labels: " & Name, False, False)

            Exit Try

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            Call BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the window size, styles the four grids, resets the change flags with recording
    ''' enabled, and then restores the saved Google source and destination languages.
    ''' </summary>
    Private Sub LanguageDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Call PreferencesMgnt.LoadFormSizePrefs(Me)

            Call GridViewMgnt.SetGridViewStyle(DataGridApplication)
            Call GridViewMgnt.SetGridViewStyle(DataGridMessage)
            Call GridViewMgnt.SetGridViewStyle(DataGridControl)
            Call GridViewMgnt.SetGridViewStyle(DataGridClass)

            Call DisableMainButton(True)

            ' The saved code, defaulting to the one already in the caption, is written back as
            ' "prefix: code...". For example, caption "Source: en..." with a saved "de" becomes
            ' "Source: de...", the format the translate methods parse.
            Dim sourceCountry As String = PreferencesMgnt.GetPreferences(ButtonGoogleConfigurationCountrySource.Name, StrAfter(ButtonGoogleConfigurationCountrySource.Text, ":").Replace("...", "").Trim, GoogleTranslator.TranslatorG.GoogleTitlePrefs)
            ButtonGoogleConfigurationCountrySource.Text = StrBefore(ButtonGoogleConfigurationCountrySource.Text, ":") & ": " & sourceCountry & "..."

            Dim destinationCountry As String = PreferencesMgnt.GetPreferences(ButtonGoogleConfigurationCountryDestination.Name, StrAfter(ButtonGoogleConfigurationCountryDestination.Text, ":").Replace("...", "").Trim, GoogleTranslator.TranslatorG.GoogleTitlePrefs)
            ButtonGoogleConfigurationCountryDestination.Text = StrBefore(ButtonGoogleConfigurationCountryDestination.Text, ":") & ": " & destinationCountry & "..."

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- loading window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Finds or adds the ListViewStatScreen item for theScreenName and refreshes its message,
    ''' control and tip counts for the language shown in CountryDisplay. A new item first gets three
    ''' "0" subitems, so indexes 1 to 3 exist before they are assigned.
    ''' </summary>
    Private Sub UpdateStatScreen(ByVal theScreenName As String)
        Try
            Dim theItemScreen As ListViewItem = ListViewMgnt.GetExistItemString(ListViewStatScreen, theScreenName)
            If theItemScreen Is Nothing Then
                theItemScreen = ListViewStatScreen.Items.Add(theScreenName)
                theItemScreen.SubItems.Add("0")
                theItemScreen.SubItems.Add("0")
                theItemScreen.SubItems.Add("0")
            End If

            theItemScreen.SubItems(1).Text = theLanguageDB.CountryMsgFormCount(CType(CountryDisplay, ToolStripControlHost).Text, theItemScreen.Text).ToString
            theItemScreen.SubItems(2).Text = theLanguageDB.CountryControlCount(CType(CountryDisplay, ToolStripControlHost).Text, theItemScreen.Text).ToString
            theItemScreen.SubItems(3).Text = theLanguageDB.CountryTipCount(CType(CountryDisplay, ToolStripControlHost).Text, theItemScreen.Text).ToString

            Exit Try

        Catch ex As Exception
            Call ErrorListMgnt.AddError("LanguageDialog- unable to update dedicated screen statistics.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' This runs even when a count lookup throws, so StatScreenCount always shows the
            ' current number of list items.
            StatScreenCount.Text = ListViewStatScreen.Items.Count.ToString
        End Try
    End Sub


End Class
