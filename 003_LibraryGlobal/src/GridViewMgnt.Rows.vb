' Row-level helpers for a WinForms DataGridView: a dialog-driven text search, reading or copying
' selected rows as text, clearing the selection, filling an id column for a user-added row, and
' adding or overwriting rows from string arrays, DataGridViewRow or DataRow objects. Most add
' routines follow one pattern: check the value count against the columns, append, set Selected
' from the flag, then scroll the row into view when it is off screen. Each AddRowColor overload
' delegates to AddRow or AddRowDGV and colors the row at the returned index. SearchInTable clears
' the selection through UnselectedRowsToFalse before marking matches, and it shares its search
' text across calls through DialogMgnt.SearchValueStored. Failures are logged through
' ErrorListMgnt.AddError and reported by a sentinel result such as False, Nothing, 0 or -1.
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Module GridViewMgnt

    ''' <summary> Search in the table for the value stored or introduced in the search dialog</summary>
    ''' <returns>True if the item was found</returns>
    Public Function SearchInTable(ByRef theGrid As DataGridView, Optional searchAllItem As Boolean = False,
                                  Optional selectOnlyCell As Boolean = True,
                                  Optional addTitleInfo As String = Nothing, Optional upperCase As Boolean = False) As Boolean

        ' The result stays False unless at least one matching cell is found; every early exit and
        ' every caught exception returns False.
        SearchInTable = False

        Try
            If theGrid Is Nothing Then Exit Function
            If theGrid.RowCount <= 0 Then Exit Function

            ' The starting text is the value kept from the previous search, so a call with nothing
            ' usable selected offers that text again.
            Dim toFind As String = DialogMgnt.SearchValueStored
            Dim theValue As String = Nothing
            Dim upperBound As Integer = 0

            'Get first row and column selected to restart the loop or start at 0
            If theGrid.SelectedRows.Count > 0 Then      'Get row value to seach
                ' With a whole row selected, its second column (index 1) supplies the text and the
                ' scan starts at that row; the grid must have at least two columns, otherwise the
                ' index throws and the catch logs it.
                If theGrid.SelectedRows(0).Cells(1).Value IsNot Nothing Then toFind = theGrid.SelectedRows(0).Cells(1).Value.ToString()
                upperBound = theGrid.SelectedRows(0).Index
            End If
            ' A single selected cell overrides the row choice, both for the text and for the start
            ' row; a cell in column 0 is ignored, so column 0 content is never proposed as search
            ' text.
            If theGrid.SelectedCells.Count = 1 AndAlso theGrid.SelectedCells(0).ColumnIndex > 0 Then    'Get cell content only if single cell
                If theGrid(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value IsNot Nothing Then
                    toFind = theGrid(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value.ToString()
                End If
                upperBound = theGrid.SelectedCells(0).RowIndex
            End If

            ' The dialog receives toFind as the proposed text; when it returns False the search is
            ' cancelled before the selection is touched.
            If DialogMgnt.DialogTextResult(toFind, LanguageMgnt.GetMessage(48, Nothing), Nothing, False, LanguageMgnt.GetMessage(LanguageMgnt.msgSEARCH, Nothing),
                              addTitleInfo) = False Then Exit Function

            ' Whatever toFind holds after the dialog is kept, so it becomes the default text of
            ' the next call when nothing usable is selected.
            DialogMgnt.SearchValueStored = toFind                             'Keep to find item
            ' Clearing the selection first means the matches marked below are the only selected
            ' items; False keeps row 0 from being reselected.
            UnselectedRowsToFalse(theGrid, False)
            ' A start index beyond the last row falls back to row 0, so the loop below never
            ' indexes past the end.
            If upperBound > (theGrid.Rows.Count - 1) Then upperBound = 0            'Verify that the index is still correct
            ' Together with the upper-casing of each cell value below, this makes the comparison
            ' ignore case; without the flag both strings go to StrIn unchanged.
            If upperCase Then toFind = toFind.ToUpper

            ' The scan starts at the start row itself, inclusive, and runs to the end with no
            ' wrap: with 10 rows and row 6 selected, only rows 6 to 9 are searched and rows 0 to 5
            ' never are.
            For i As Integer = upperBound To theGrid.Rows.Count - 1
                ' The new-row placeholder holds no data and is skipped.
                If theGrid.Rows(i).IsNewRow Then Continue For
                ' Every cell of the row is tested from column 0 onward, hidden columns included.
                For j As Integer = 0 To theGrid.Rows(i).Cells.Count - 1   'Search all the columns of line
                    If theGrid(j, i).Value IsNot Nothing Then
                        theValue = theGrid(j, i).Value.ToString()
                        If upperCase Then theValue = theValue.ToUpper
                        If StringMgnt.StrIn(theValue, toFind, False, -1) Then
                            If Not selectOnlyCell Then
                                theGrid.Rows(i).Selected = True
                            Else
                                theGrid(j, i).Selected = True
                            End If
                            ' The row and then the column are scrolled into view only when they
                            ' are not already displayed, so a hit that is already visible does not
                            ' move the view.
                            If theGrid.Rows(i).Displayed = False Then theGrid.FirstDisplayedScrollingRowIndex = theGrid.Rows(i).Index
                            If Not theGrid.Columns(j).Displayed Then theGrid.FirstDisplayedScrollingColumnIndex = theGrid.Columns(j).Index
                            SearchInTable = True
                            ' Without searchAllItem the first hit ends the search. With it, the
                            ' loop continues and each further match is also selected and scrolled
                            ' to, so the view ends on the last match.
                            If searchAllItem = False Then Exit Function
                        End If
                    End If
                Next j 'Column loop
            Next i    'Row loop
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- simple searching label operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Function

    ''' <summary> Set selected row's content into the copy/paste clipboard. Whatever the number of selected rows only
    '''           first is kept.</summary>
    ''' <param name="theSep">  Keep the different fields separated by this value</param>
    ''' <returns>True if text was set in the clipboard</returns>
    Public Function RowToClipboard(theGrid As DataGridView, Optional theSep As String = vbCrLf) As Boolean

        RowToClipboard = False

        Try
            ' The clipboard is emptied before it is set, so a failure while building or setting
            ' the text leaves it empty instead of holding older text.
            Clipboard.Clear()
            ' The first selected row's values are joined with theSep; with the default vbCrLf each
            ' field sits on its own line.
            Clipboard.SetData(DataFormats.StringFormat, ListMgnt.ListToString(GridViewMgnt.GetFirstSelectedRowToTable(theGrid), theSep))
            ' Success is judged by reading the clipboard back: the result is True only when it
            ' holds non-empty text.
            If Clipboard.ContainsText And Clipboard.GetText.Length > 0 Then RowToClipboard = True

        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- getting to clipboard from first row operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Function

    ''' <summary>Extracts the first selected row from a grid into a string table.</summary>
    ''' <returns>A table with the row's values or Nothing</returns>
    Public Function GetFirstSelectedRowToTable(theGrid As DataGridView) As String()

        GetFirstSelectedRowToTable = Nothing

        Try
            ' This needs a grid, at least one selected whole row and at least one column;
            ' otherwise Nothing is returned without logging. In cell-selection mode SelectedRows
            ' is empty, so only full-row selections give a result.
            If Not theGrid Is Nothing AndAlso (theGrid.SelectedRows.Count > 0 And theGrid.Columns.Count > 0) Then
                GetFirstSelectedRowToTable = GetRowToTable(theGrid.SelectedRows(0))
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- setting to table from first row operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary> Get all the rows selected in a grid as text. </summary>
    ''' <param name="includeIndex">      Does the current row's index precede the text</param>
    ''' <param name="fieldsSeparator">   What to put between the fields</param>
    ''' <param name="includeHidenCells"> Let the column not visible to be in the string</param>
    ''' <param name="firstSelectedRow">  Get only one row or all the selected rows</param>
    Public Function GetSelectedRowsContent(theGrid As DataGridView, Optional includeHidenCells As Boolean = True,
                                           Optional firstSelectedRow As Boolean = False,
                                           Optional fieldsSeparator As String = " ",
                                           Optional includeIndex As Boolean = True,
                                           Optional limitRowNumber As Integer = -1) As String
        ' Nothing is returned when the grid is Nothing or no whole row is selected.
        GetSelectedRowsContent = Nothing

        Try
            If Not theGrid Is Nothing AndAlso theGrid.SelectedRows.Count > 0 Then
                Dim theText As String = Nothing
                Dim rowCount As Integer = 0

                For Each selRow As DataGridViewRow In theGrid.SelectedRows
                    ' Each row starts with a line break, so the result itself begins with vbCrLf.
                    ' Example: row 3 holding "a" and "b", with separator " " and includeIndex,
                    ' gives vbCrLf & "3) a b".
                    theText &= vbCrLf
                    If includeIndex Then theText &= selRow.Index & ")"
                    For Each selCel As DataGridViewCell In selRow.Cells
                        ' A hidden cell is skipped only when includeHidenCells is False; by
                        ' default hidden columns are part of the text.
                        If Not selCel.Visible And Not includeHidenCells Then Continue For
                        ' An empty cell is written back as "" into the grid itself, so reading the
                        ' content also changes cell values of Nothing to empty strings.
                        If selCel.Value Is Nothing Then selCel.Value = ""
                        ' Each value is trimmed and preceded by the separator, so the separator
                        ' also stands between the index prefix and the first value.
                        theText &= fieldsSeparator & Trim(selCel.Value.ToString)
                    Next selCel
                    rowCount += 1
                    ' limitRowNumber acts only when it is greater than 1: with 3, three rows are
                    ' collected. 1, 0 and the default -1 all mean no limit, so a single row has to
                    ' be requested through firstSelectedRow.
                    If firstSelectedRow OrElse (limitRowNumber > 1 AndAlso rowCount >= limitRowNumber) Then Exit For
                Next selRow

                GetSelectedRowsContent = theText
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- collecting selected rows operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Function

    ''' <summary> Unselects rows and cells, optionally keeping the first row selected.</summary>
    ''' <param name="selectFirstOnly">Select only the first row</param>
    ''' <param name="theDataGVlist">  Data grid view to modify selection</param>
    Public Sub UnselectedRowsToFalse(ByRef theDataGVlist As DataGridView, Optional selectFirstOnly As Boolean = False)

        Try
            ' An empty grid returns at once; a Nothing grid throws here, and the catch logs it.
            If theDataGVlist.Rows.Count <= 0 Then Exit Sub

            'First unselect everything
            For Each row As DataGridViewRow In theDataGVlist.SelectedRows
                row.Selected = False
            Next row
            ' Cells are cleared as well as rows, because in cell-selection modes selected cells do
            ' not show up as selected rows; clearing rows alone would leave those cells
            ' highlighted.
            For Each cell As DataGridViewCell In theDataGVlist.SelectedCells
                cell.Selected = False
            Next cell

            ' With selectFirstOnly, row 0 is selected, made visible if it was hidden, and scrolled
            ' into view.
            If selectFirstOnly AndAlso theDataGVlist.Rows.Count > 0 Then       'choosing this row if asked
                theDataGVlist.Rows(0).Selected = True
                theDataGVlist.Rows(0).Visible = True
                If Not theDataGVlist.Rows(0).Displayed Then theDataGVlist.FirstDisplayedScrollingRowIndex = theDataGVlist.Rows(0).Index
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- unselecting selected rows operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary> Adds an id numeric cell to the new row, using the first id not already used
    '''           by the other rows.</summary>
    ''' <returns>True it was done properly</returns>
    Public Function AddIdRowByUser(ByRef theGrid As DataGridView, ByVal DGVevent As DataGridViewRowEventArgs, _
                                   Optional ByVal parentForm As String = Nothing) As Boolean

        ' The result is True whenever the loop finishes without an exception.
        AddIdRowByUser = False
        ' This is the candidate id, starting at 1; it also goes into the error message so the
        ' value in use at the failure can be seen.
        Dim theIndexCell As Integer = 1

        Try
            If theGrid Is Nothing Then Exit Function
            ' Both log lines record the event row and the grid size for tracing.
            LogEventManagement.WriteTheLog("DGViewMgnt- Row index and New Row are: " & DGVevent.Row.Index & ":" & DGVevent.Row.IsNewRow, _
                                           "GridMgt " & parentForm, False, False, EventLogEntryType.Information, False)
            LogEventManagement.WriteTheLog("DGViewMgnt- Rows number: " & theGrid.Rows.Count, "GridMgt " & parentForm, False, False, EventLogEntryType.Information, False)
            ' stillPlacing stays True while the current candidate has not been found in any row.
            Dim stillPlacing As Boolean = True

            'Then add the cell's value
            theGrid.Rows(DGVevent.Row.Index - 1).Cells(0).Value = 0
            ' The target is the row just before DGVevent.Row, so the event row needs an index of 1
            ' or more; any other index throws and is logged. Its column 0 was just set to 0, so it
            ' counts among the rows with an id. A candidate of 1 or more never equals 0, so this
            ' row blocks no id. There is one pass per non-empty id, which is one more than the
            ' other ids, so a free candidate is always reached.
            For i As Integer = 0 To theGrid.Rows.Count - 1                            'all rows
                If theGrid.Rows(i).Cells(0).Value IsNot Nothing Then                      'an ID exists
                    ' Every row is scanned bottom-up for the candidate. A hit moves the candidate
                    ' one past the matched value; a miss means the candidate is free.
                    For j As Integer = theGrid.Rows.Count - 1 To 0 Step -1                  'search the highest available id
                        ' CInt requires each id cell to hold a number; a non-numeric value throws
                        ' and is logged along with the current candidate.
                        If theGrid.Rows(j).Cells(0).Value IsNot Nothing AndAlso theIndexCell = CInt(theGrid.Rows(j).Cells(0).Value) _
                           Then                                                             'the index already exists
                            theIndexCell = CInt(theGrid.Rows(j).Cells(0).Value) + 1             'try the next index
                            stillPlacing = False
                            Exit For
                        End If
                    Next j
                    ' Example: with ids 1, 2 and 3 plus the new row at 0, the passes find 1, 2 and
                    ' 3 in turn and move the candidate to 4; the fourth pass finds no 4 and writes
                    ' it. With ids 5 and 2 only, the first pass finds no 1 and writes 1, so the
                    ' result is the lowest free id from 1.
                    If stillPlacing Then                                                'add the index and return
                        theGrid.Rows(DGVevent.Row.Index - 1).Cells(0).Value = theIndexCell
                        Exit For
                    End If
                    ' The flag is reset so the next pass tests the new candidate from scratch.
                    stillPlacing = True
                End If
            Next i
            AddIdRowByUser = True

        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding cell's id operation failed: " & theIndexCell & " (" & parentForm & ")" & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Function


    ''' <summary>Set a list of values in a DGV row</summary>
    ''' <param name="srcRow">List of cells values to be set in the row</param>
    ''' <returns>The changed row index or -1</returns>
    Public Function ChangeRowDGV(ByRef dstRow As DataGridViewRow, srcRow() As String, Optional setColor As String = Nothing) As Integer

        ' -1 marks failure. A row that belongs to no grid reports Index -1, so even a successful
        ' fill of such a row returns -1.
        ChangeRowDGV = -1

        Try
            If dstRow Is Nothing Or srcRow Is Nothing Then
                ErrorListMgnt.AddError("DGViewMgnt- destination or source is null, unable to change DGV row content." & "|" & "Data Grid Setup",
                                            False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            ' The source must supply exactly one value per cell: a 4-cell row needs 4 strings, and
            ' 3 or 5 are rejected and logged with the row left untouched.
            If srcRow.Length <> dstRow.Cells.Count Then
                ErrorListMgnt.AddError("DGViewMgnt- the number of cells destination and source is different, unable" &
                                            " to change DGV row content: " & srcRow.Length & "|" & dstRow.Cells.Count, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            For i As Integer = 0 To srcRow.Length - 1
                ' Values are assigned by position, each string going into the cell of the same
                ' index.
                dstRow.Cells(i).Value = srcRow(i)
            Next i
            ' Len of Nothing is 0, so the default Nothing leaves the back color unchanged;
            ' otherwise the text is a color name for Color.FromName, such as "Red".
            If Len(setColor) > 0 Then dstRow.DefaultCellStyle.BackColor = Color.FromName(setColor)
            ChangeRowDGV = dstRow.Index 'return the current row index

        Catch ex As ArgumentNullException
            ' Only these three exception types are handled here; any other exception propagates to
            ' the caller.
            ErrorListMgnt.AddError("DGViewMgnt- grid is nothing, unable to change DGV row content: " & setColor & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As ArgumentException
            ErrorListMgnt.AddError("DGViewMgnt- there is more cells in added data DGV row than grid's columns, unable to change row content." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As InvalidOperationException
            ErrorListMgnt.AddError("DGViewMgnt- changing data row to DGV operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>Add list of values in a DGV Table</summary>
    ''' <param name="theValues">List of cells values to be added in the list of Row values index in Table</param>
    ''' <returns>The last added row value index added</returns>
    Public Function AddRowDGV(ByRef theGrid As DataGridView, theValues() As String, Optional selectedIt As Boolean = False) As Integer

        ' Early exits for Nothing or empty input return 0, while a failure inside ChangeRowDGV
        ' returns -1.
        AddRowDGV = 0

        Try
            If theGrid Is Nothing Or theValues Is Nothing Then Exit Function
            If theValues.Length <= 0 Then Exit Function

            ' Rows.Add() with no argument appends a row of default cells and returns its index;
            ' that row is filled in the next step.
            Dim theRow As DataGridViewRow = theGrid.Rows(theGrid.Rows.Add())
            If theRow Is Nothing Then
                ErrorListMgnt.AddError("DGViewMgnt- allocating row in DGV Table operation failed.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            ' Filling goes through ChangeRowDGV, so theValues must have exactly one entry per
            ' column. On a mismatch, the blank row just appended stays in the grid.
            AddRowDGV = ChangeRowDGV(theRow, theValues, Nothing)

            If AddRowDGV = -1 Then
                ErrorListMgnt.AddError("DGViewMgnt- Adding list of values in DGV Table operation failed.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            ' Example: with 3 columns and values {"a","b","c"} appended at index 4, the result is
            ' 4. Selected is assigned in both cases, so False clears the selection of this row
            ' only.
            theGrid.Rows(AddRowDGV).Selected = selectedIt
            If theGrid.Rows(AddRowDGV).Displayed = False Then theGrid.FirstDisplayedScrollingRowIndex = AddRowDGV
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding data row to DGV operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Function
    ''' <summary>
    ''' This overload appends an existing DataGridViewRow object and returns its new index, or -1.
    ''' </summary>
    Public Function AddRowDGV(ByRef theGrid As DataGridView, ByRef theRow As DataGridViewRow,
                              Optional selectedIt As Boolean = False) As Integer

        AddRowDGV = -1

        Try
            If theGrid Is Nothing Or theRow Is Nothing Then Exit Function

            ' A row with more cells than theGrid has columns is rejected. With fewer, a column
            ' named "Column" plus the index is added for each missing index; for example, 3 cells
            ' on a 5-column grid add Column3 and Column4. These columns go to theRow.DataGridView,
            ' the grid the row belongs to, not to theGrid.
            If theRow.Cells.Count <> theGrid.ColumnCount Then
                LogEventManagement.WriteTheLog("Row columns number is different than DGV columns number: " & theRow.Cells.Count,
                               LogEventManagement.TypeOfLog.LogDefault, False, False)
                If theRow.Cells.Count > theGrid.ColumnCount Then Exit Function
                If theRow.Cells.Count < theGrid.ColumnCount Then            'missing columns to next comparison, the collapse of the two rows
                    For i As Integer = theRow.Cells.Count To theGrid.ColumnCount - 1
                        AddColumn(theRow.DataGridView, "Column" & i, Nothing, False, False, DataGridViewContentAlignment.MiddleLeft, False)
                    Next i
                End If
            End If
            For j As Integer = 0 To theRow.Cells.Count - 1
                If theRow.Cells(j) Is Nothing Then theRow.Cells(j).Value = " "
            Next j

            ' Rows.Add returns the index of the inserted row; a row the grid refuses throws one of
            ' the exceptions logged below, and the result stays -1.
            AddRowDGV = theGrid.Rows.Add(theRow)
            If AddRowDGV >= 0 Then
                theGrid.Rows(AddRowDGV).Selected = selectedIt
                If theGrid.Rows(AddRowDGV).Displayed = False Then theGrid.FirstDisplayedScrollingRowIndex = AddRowDGV
            End If
        Catch ex As ArgumentNullException
            ErrorListMgnt.AddError("DGViewMgnt- DGV is nothing, unable to add new row." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As ArgumentException
            ErrorListMgnt.AddError("DGViewMgnt- there is more cells in added data row than DGV's columns, " & "unable to add new" &
                                        " row" & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As InvalidOperationException
            ErrorListMgnt.AddError("DGViewMgnt- adding data row to DGV operation failed" & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' The row is added through the DataGridViewRow overload of AddRowDGV and colored by name only
    ''' when a name was given and the add returned an index of 0 or more.
    ''' </summary>
    Public Function AddRowColor(ByRef theGrid As DataGridView, ByRef theRow As DataGridViewRow,
                                setColor As String, Optional selectedIt As Boolean = False) As Integer

        AddRowColor = -1

        Try
            AddRowColor = GridViewMgnt.AddRowDGV(theGrid, theRow, selectedIt)
            If Len(setColor) > 0 And AddRowColor >= 0 Then
                theGrid.Rows(AddRowColor).DefaultCellStyle.BackColor = Color.FromName(setColor)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding colored data row to DGV operation failed: " & setColor & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' Color.FromArgb reads the Integer as alpha, red, green and blue bytes from high to low:
    ''' &amp;HFFFF0000 is opaque red, while &amp;HFF0000 has alpha 0 and gives a fully transparent
    ''' back color. Unlike the String overload, the color is applied after every successful add.
    ''' </summary>
    Public Function AddRowColor(ByRef theGrid As DataGridView, ByRef theRow As DataGridViewRow,
                                setColor As Integer, Optional selectedIt As Boolean = False) As Integer

        AddRowColor = -1

        Try
            AddRowColor = AddRowDGV(theGrid, theRow, selectedIt)
            If AddRowColor >= 0 Then
                theGrid.Rows(AddRowColor).DefaultCellStyle.BackColor = Color.FromArgb(setColor)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding colored data row to DGV operation failed: " & setColor & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function


    ''' <summary>
    ''' The values of a DataRow are copied into a new grid row, and the new index or -1 is returned.
    ''' </summary>
    Public Function AddRow(ByRef theGrid As DataGridView, ByRef theRow As DataRow, Optional selectedIt As Boolean = False) As Integer

        AddRow = -1

        Try
            If theGrid Is Nothing Or theRow Is Nothing Then Exit Function

            ' A DataRow with more items than the grid has columns is rejected. With fewer, columns
            ' are added to the row's DataTable, not to the grid, which gives the row an item for
            ' each missing column. For example, 2 items on a 4-column grid add Column2 and Column3
            ' to the table.
            If theRow.ItemArray.Length <> theGrid.ColumnCount Then
                LogEventManagement.WriteTheLog("Row columns number is different than Grid columns number: " & theRow.ItemArray.Length,
                               LogEventManagement.TypeOfLog.LogDefault, False, False)
                If theRow.ItemArray.Length > theGrid.ColumnCount Then Exit Function
                If theRow.ItemArray.Length < theGrid.ColumnCount Then            'missing columns to next comparison, the collapse of the two rows
                    For i As Integer = theRow.ItemArray.Length To theGrid.ColumnCount - 1
                        theRow.Table.Columns.Add("Column" & i)
                    Next i
                End If
            End If
            ' Items that are Nothing are replaced by "" in the DataRow itself before the copy.
            For j As Integer = 0 To theRow.ItemArray.Length - 1
                If theRow(j) Is Nothing Then theRow(j) = ""
            Next j

            ' The ItemArray values go into the new cells by position.
            AddRow = theGrid.Rows.Add(theRow.ItemArray)
            If AddRow >= 0 Then
                theGrid.Rows(AddRow).Selected = selectedIt
                If theGrid.Rows(AddRow).Displayed = False Then theGrid.FirstDisplayedScrollingRowIndex = AddRow
            End If
        Catch ex As ArgumentNullException
            ErrorListMgnt.AddError("DGViewMgnt- grid is nothing, unable to add new row." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As ArgumentException
            ErrorListMgnt.AddError("DGViewMgnt- there is more cells in added data row than grid's columns, unable to add new" &
                                        " row." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As InvalidOperationException
            ErrorListMgnt.AddError("DGViewMgnt- adding data row to grid operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Function
    ''' <summary>
    ''' The row is added through the DataRow overload of AddRow and colored by name only when a name
    ''' was given and the add succeeded.
    ''' </summary>
    Public Function AddRowColor(ByRef theGrid As DataGridView, ByRef theRow As DataRow,
                                setColor As String, Optional selectedIt As Boolean = False) As Integer

        AddRowColor = -1

        Try
            AddRowColor = AddRow(theGrid, theRow, selectedIt)
            If Len(setColor) > 0 And AddRowColor >= 0 Then
                theGrid.Rows(AddRowColor).DefaultCellStyle.BackColor = Color.FromName(setColor)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding data row to grid operation failed: " & setColor & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' The color is built from the Integer's alpha, red, green and blue bytes and applied after
    ''' every successful DataRow add.
    ''' </summary>
    Public Function AddRowColor(ByRef theGrid As DataGridView, ByRef theRow As DataRow,
                                setColor As Integer, Optional selectedIt As Boolean = False) As Integer

        AddRowColor = -1

        Try

            AddRowColor = AddRow(theGrid, theRow, selectedIt)
            If AddRowColor >= 0 Then
                theGrid.Rows(AddRowColor).DefaultCellStyle.BackColor = Color.FromArgb(setColor)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding data row to grid operation failed: " & setColor & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function


    ''' <summary>
    ''' The strings must match the column count exactly; unlike the DataRow and DataGridViewRow
    ''' overloads, no columns are added and a mismatch is only logged.
    ''' </summary>
    Public Function AddRow(ByRef theGrid As DataGridView, theCols() As String, Optional selectedIt As Boolean = False) As Integer

        AddRow = -1
        Try
            If theGrid Is Nothing Then Exit Function

            If theCols.Length <> theGrid.ColumnCount Then
                ErrorListMgnt.AddError("DGViewMgnt- grid column number does not equal added row: " & theCols.Length & "|" & theGrid.Name, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            For j As Integer = 0 To theCols.Length - 1
                ' Entries that are Nothing are replaced by "" inside the caller's own array, since
                ' the array is passed by reference, not copied.
                If theCols(j) Is Nothing Then theCols(j) = ""
            Next j


            ' The String array becomes the ParamArray of cell values, each string landing in the
            ' column of the same index.
            AddRow = theGrid.Rows.Add(theCols)
            If AddRow >= 0 Then
                theGrid.Rows(AddRow).Selected = selectedIt
                If theGrid.Rows(AddRow).Displayed = False Then theGrid.FirstDisplayedScrollingRowIndex = AddRow
            End If
        Catch ex As ArgumentNullException
            ErrorListMgnt.AddError("DGViewMgnt- grid value is nothing: " & selectedIt & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As ArgumentException
            ErrorListMgnt.AddError("DGViewMgnt- there is more cells in added row than grid's columns: " & selectedIt & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As InvalidOperationException
            ErrorListMgnt.AddError("DGViewMgnt- adding row to grid operation failed: " & selectedIt & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Function
    ''' <summary>
    ''' The row is added from strings through AddRow and colored by name only when a name was given
    ''' and the add succeeded.
    ''' </summary>
    Public Function AddRowColor(ByRef theGrid As DataGridView, theCols() As String,
                                setColor As String, Optional selectedIt As Boolean = False) As Integer

        AddRowColor = -1

        Try
            AddRowColor = GridViewMgnt.AddRow(theGrid, theCols, selectedIt)
            If Len(setColor) > 0 And AddRowColor >= 0 Then
                theGrid.Rows(AddRowColor).DefaultCellStyle.BackColor = Color.FromName(setColor)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding row to grid with backcolor operation failed: " & setColor & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' The row is added from strings through AddRow, and the Integer's alpha, red, green and blue
    ''' color is applied after every successful add.
    ''' </summary>
    Public Function AddRowColor(ByRef theGrid As DataGridView, theCols() As String,
                                setColor As Integer, Optional selectedIt As Boolean = False) As Integer

        AddRowColor = -1

        Try

            AddRowColor = GridViewMgnt.AddRow(theGrid, theCols, selectedIt)
            If AddRowColor >= 0 Then
                theGrid.Rows(AddRowColor).DefaultCellStyle.BackColor = Color.FromArgb(setColor)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding row to grid operation failed: " & setColor & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
End Module
