#Region "Imports"

Imports LibraryGlobal.DataGridViewPrinter

Imports System.ComponentModel
Imports System.Windows.Forms

#End Region

Partial Public Module GridViewMgnt

#Region "Constants"

    Public Const cIni As String = "ini" ' ini file type
    Public Const cIniExt As String = ".ini" ' default ini file extension
    Public Const cLang As String = "lng" ' language file type
    Public Const cLangExt As String = ".lng" ' default language file extension
    Public Const cPhp As String = "php" ' php file type
    Public Const cPhpExt As String = ".php" ' default php file extension
    Public Const cRc As String = "rc" ' rc file type
    Public Const cRcExt As String = ".rc" ' default rc file extension
    Public Const cCsv As String = "csv" ' csv file type
    Public Const cCsvExt As String = ".csv" ' default csv file extension
    Public Const cTsv As String = "tsv" ' tsv file type
    Public Const cTsvExt As String = ".tsv" ' default tsv file extension

    Public Const XmlGrid As String = "Grid"
    Public Const XmlGridRow As String = "GridRow"
    Public Const XmlGridRows As String = "GridRows"
    Public Const XmlGridCol As String = "GridCol"
    ''' <summary>
    ''' Default preferences group for sort settings when no tagPreferences is given.
    ''' </summary>
    Public Const XmlGridHeaders As String = "Headers"

#End Region

#Region "Properties"

    ''' <summary>
    ''' Source label passed with every entry written by logIt.
    ''' </summary>
    Private Const InfoLabel As String = "DGViewMgnt"

    ''' <summary>
    ''' Shared by PrintTheGrid and PrintPreviewTheGrid; both set it back to Nothing when they
    ''' finish.
    ''' </summary>
    Public MyDataGridViewPrinter As GridView_Printer

#End Region

#Region "Methods"

    ' log writing
    Private Sub logIt(theInformation As String)
        Try
            WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            ' If writing the log fails, the message goes to the error log instead so it is not
            ' lost.
            AddError("DGViewMgnt- writing log information operation failed: " + theInformation + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ' force loading of forms' labels
    Public Function LoadFormLabelsDGV(Optional logActivity As Boolean = False) As Boolean
        Dim bRet As Boolean = False

        Try
            ' Each dialog is built with True as its second argument and disposed at once; its
            ' window is never shown.
            Dim TheForm As Form = Nothing

            ' DGVtools

            ' table dialog
            TheForm = New GridViewDialog(logActivity, True)
            ' New never yields Nothing, so bRet turns True as soon as the first dialog is
            ' built. A later constructor failure is logged, but the call still returns True.
            If TheForm IsNot Nothing Then
                TheForm.Dispose()
                TheForm = Nothing
                bRet = True
            End If

            ' table dialog of list
            TheForm = New GridViewDialogList(logActivity, True)
            If TheForm IsNot Nothing Then
                TheForm.Dispose()
                TheForm = Nothing
                bRet = True
            End If

            ' search dialog
            TheForm = New GridViewSearchDialog(logActivity, True)
            If TheForm IsNot Nothing Then
                TheForm.Dispose()
                TheForm = Nothing
                bRet = True
            End If

            ' printer 
            TheForm = New GridViewPrinterOptionsDialog(logActivity, True)
            If TheForm IsNot Nothing Then
                TheForm.Dispose()
                TheForm = Nothing
                bRet = True
            End If

        Catch ex As Exception
            AddError("DGViewMgnt- force loading Labels & Tips operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return bRet
    End Function

    ' manage DGV data error => toggle
    Public Function DataErrorDGV(view As DataGridView, e As DataGridViewDataErrorEventArgs) As Boolean
        Dim bRet As Boolean = False

        Try
            Dim msg = "Error happened " & e.Context.ToString()

            ' Context is a flags value and each test here is an exact match, so a combined
            ' context such as Parsing together with Commit matches none of the four and is not
            ' logged. The ToString above still names every flag, e.g. "Parsing, Commit".
            If (e.Context = DataGridViewDataErrorContexts.Commit) Then
                AddError(msg + ": Commit error", True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End If
            If (e.Context = DataGridViewDataErrorContexts.CurrentCellChange) Then
                AddError(msg + ": Cell change", True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End If
            If (e.Context = DataGridViewDataErrorContexts.Parsing) Then
                AddError(msg + ": parsing error", True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End If
            If (e.Context = DataGridViewDataErrorContexts.LeaveControl) Then
                AddError(msg + ": leave control error", True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End If

            ' Only constraint violations are absorbed: the row and the cell get an error mark
            ' and the grid does not rethrow. Any other exception keeps the ThrowException
            ' value the grid passed in.
            If (TypeOf (e.Exception) Is ConstraintException) Then
                view.Rows(e.RowIndex).ErrorText = "an error"
                view.Rows(e.RowIndex).Cells(e.ColumnIndex).ErrorText = "an error"
                e.ThrowException = False
            End If

            ' True means only that the handler ran, not that the error was handled.
            bRet = True
        Catch ex As Exception
            AddError("DGViewMgnt- data erreor table operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return bRet
    End Function

    ' dialog with a DGV grid to replace a section-, row- or cell-value in whole grid => no interface (use it direclty from Searched dialog)
    '   theGrid: grid where replacement has to be done
    '   searchCol: column number where is situated the search value. If -1, replace in whole table 
    '   addTitleInfo: additionnal info to forms title
    '   return true if selected value has been replaced in the table
    Public Function DialogReplaceDGV(ByRef theGrid As DataGridView, Optional searchCol As Integer = -1, Optional addTitleInfo As String = Nothing) As Boolean
        Dim bRet As Boolean = False

        Try
            ' Exit Function here returns False.
            If theGrid Is Nothing Then Exit Function

            ' search information into the table at cell level
            ' get info from current selection in theGrid
            theGrid.EndEdit() ' be sure to end the edit mode of datagridview in order to initialize needed data

            ' An empty grid skips the dialog and returns False.
            If (theGrid.Rows.Count > 0) Then
                Dim searchItem As String = Nothing
                Dim replaceItem As String = Nothing

                ' A single selected cell wins. Otherwise the first cell of the first selected
                ' row is used, then column searchCol of that row when the first cell is empty.
                If theGrid.SelectedCells.Count = 1 Then
                    If (theGrid(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value IsNot Nothing) Then
                        searchItem = theGrid(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value.ToString
                    End If
                ElseIf theGrid.SelectedRows.Count > 0 Then
                    If (theGrid.SelectedRows(0).Cells(0).Value IsNot Nothing) Then
                        searchItem = theGrid.SelectedRows(0).Cells(0).Value.ToString
                    End If
                    If Len(searchItem) <= 0 And searchCol >= 0 Then
                        If searchCol < theGrid.ColumnCount And (theGrid.SelectedRows(0).Cells(searchCol).Value IsNot Nothing) Then
                            searchItem = theGrid.SelectedRows(0).Cells(searchCol).Value.ToString
                        End If
                    End If
                End If
                ' The replace box starts with the search text. Accepting it unchanged still
                ' counts every matching cell, so the call returns True.
                replaceItem = searchItem

                If DialogMgnt.DialogTextTextResult(searchItem, replaceItem, GetMessage(48, Nothing), GetMessage(49, Nothing),
                    Nothing, GetMessage(LanguageMgnt.msgREPLACE, Nothing), addTitleInfo, Nothing, Nothing, False, False) Then

                    Busy("Searching and replacing...", False, False)
                    ' unselected in order to avoid askChg on that already saved not visited cell
                    UnselectedRowsToFalse(theGrid, False)
                    Dim idx As Integer = 0
                    Dim r As Integer
                    Dim c As Integer
                    For r = 0 To theGrid.RowCount - 1
                        For c = 0 To theGrid.ColumnCount - 1
                            ' With searchCol below 0 every column is scanned; otherwise only
                            ' column searchCol is scanned.
                            If Not (searchCol >= 0 And c <> searchCol) Then
                                ' search in value if not null
                                If (theGrid(c, r).Value IsNot Nothing) Then
                                    If StrIn(theGrid(c, r).Value.ToString, searchItem, False, -1) Then
                                        ' Every occurrence inside the cell is replaced, but
                                        ' idx counts cells. For example, a cell "a-a" searched
                                        ' for "a" adds 1.
                                        theGrid(c, r).Value = Replace(theGrid(c, r).Value.ToString, searchItem, replaceItem)
                                        theGrid.Rows(r).Cells(c).Selected = True
                                        theGrid.FirstDisplayedScrollingRowIndex = theGrid.Rows(r).Index
                                        idx += 1
                                    End If
                                End If
                            End If
                        Next
                    Next r

                    NotBusy("End replacing: " & idx, False, False)

                    If idx > 0 Then bRet = True
                End If
            End If

        Catch ex As Exception
            AddError("DGViewMgnt- replacing Grid label operation failed: " & searchCol & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return bRet
    End Function

    ' dialog with a DGV grid to search for cell where a value appear in entire grid => no interface to search cells in grid (use it direclty from Searched dialog)
    '   column header can be null
    '   defaultSearch is default search proposed
    '   addTitleInfo: additionnal info to forms title
    '   include Id: if true then even column Id could be manage
    '   traceActivity: if true activity is traced
    '   return true if the selected search result has been found in the grid
    Public Function DialogSearchDGV(ByRef theGrid As DataGridView, Optional defaultSearch As String = Nothing,
        Optional addTitleInfo As String = Nothing, Optional includeIdCol As Boolean = False, Optional traceActivity As Boolean = False) As Boolean
        Dim bRet As Boolean = False
        Dim theDialog As GridViewSearchDialog = Nothing

        Try
            WriteTheLog("DGViewMgnt- Ask to search in Grid: " & defaultSearch, LogEventManagement.TypeOfLog.LogDefault, False, False)

            theDialog = New GridViewSearchDialog(traceActivity, False)
            If theDialog IsNot Nothing Then
                If includeIdCol Then
                    ' Clearing theIdCol is the only effect includeIdCol has here.
                    theDialog.theIdCol = ""
                End If
                theDialog.theGrid(False) = theGrid

                If (Len(Trim(addTitleInfo)) > 0) Then theDialog.Text &= " [" & addTitleInfo & "]"
                ' Prefill order: defaultSearch wins. Otherwise the first cell of the first
                ' selected row is used, or the first cell of row 0 when no row is selected,
                ' and then a single selected cell overrides either. With no selected row the
                ' grid needs at least one row, or Rows(0) throws and the catch returns False.
                If (Len(defaultSearch) > 0) Then
                    theDialog.TextBoxSearched.Text = defaultSearch
                Else

                    If theGrid.SelectedRows.Count > 0 Then
                        If (theGrid.SelectedRows(0).Cells(0).Value IsNot Nothing) Then
                            theDialog.TextBoxSearched.Text = theGrid.SelectedRows(0).Cells(0).Value.ToString
                        End If
                    Else
                        If (theGrid.Rows(0).Cells(0).Value IsNot Nothing) Then
                            theDialog.TextBoxSearched.Text = theGrid.Rows(0).Cells(0).Value.ToString
                        End If
                    End If
                    ' get info from current selection in theGrid
                    If theGrid.SelectedCells.Count = 1 Then
                        If (theGrid(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value IsNot Nothing) Then
                            theDialog.TextBoxSearched.Text = theGrid(theGrid.SelectedCells(0).ColumnIndex, theGrid.SelectedCells(0).RowIndex).Value.ToString
                        End If
                    End If
                End If

                ' do dialog search
                Dim theResult As DialogResult = theDialog.ShowDialog()
                If (theResult = DialogResult.OK) Then
                    ' Stored on every OK, even when no result row is picked.
                    SearchValueStored = theDialog.TextBoxSearched.Text
                    ' The pick is mapped back to theGrid through the "id" column. If theGrid
                    ' has no "id" column, DGVcellSearch returns -1 and the call returns False.
                    If theDialog.selectIndex >= 0 AndAlso theDialog.DataGVresult.Columns.Contains("id") Then
                        Dim selectedValue As String = Nothing
                        If (theDialog.DataGVresult.Rows(theDialog.selectIndex).Cells("id").Value IsNot Nothing) Then
                            selectedValue = theDialog.DataGVresult.Rows(theDialog.selectIndex).Cells("id").Value.ToString
                        End If
                        WriteTheLog("DGViewMgnt- Selected row from search result: [" & selectedValue & "] " & theDialog.selectIndex, LogEventManagement.TypeOfLog.LogDefault, False, False)
                        ' Passing True moves the selection to the found row and scrolls it
                        ' into view.
                        If DGVcellSearch(selectedValue, theGrid, "id", True) <> -1 Then
                            ' search has been done ok
                            bRet = True
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            AddError("DGViewMgnt- searching in table operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If (theDialog IsNot Nothing) Then theDialog.Dispose()
            theDialog = Nothing
        End Try

        Return bRet
    End Function

    ' search value into cells of a column
    '   searchValue : the value to find
    '   theGrid: DGV where value has to be searched
    '   column header name where to search into
    '   selected result, set to true if searh result has to be displayed and selected
    '   return -1 if not found, else row index of searched value 
    Public Function DGVcellSearch(searchValue As String, theGrid As DataGridView, Optional cellSearchHeader As String = "id",
                                  Optional selectedResult As Boolean = True) As Integer
        Dim iRet As Integer = -1

        Try
            If theGrid Is Nothing Or Len(cellSearchHeader) <= 0 Then
                Return iRet
            End If
            If theGrid.Columns.Contains(cellSearchHeader) = False Then
                Return iRet
            End If
            ' Selection is cleared before searching, so a miss leaves nothing selected.
            If selectedResult Then
                'unselect actual selection
                For Each theCell As DataGridViewCell In theGrid.SelectedCells
                    theCell.Selected = False
                Next
                For Each theRow As DataGridViewRow In theGrid.SelectedRows
                    theRow.Selected = False
                Next
            End If
            ' Rows are walked in their current display order and the first match wins. The
            ' returned index stays valid only until the grid is re-sorted or its rows change.
            For Each iRow As DataGridViewRow In theGrid.Rows
                If iRow.Cells(cellSearchHeader).Value IsNot Nothing Then
                    ' In Visual Basic a Nothing string equals an empty one, so a Nothing
                    ' searchValue matches the first cell whose value prints as empty.
                    If iRow.Cells(cellSearchHeader).Value.ToString = searchValue Then
                        iRet = iRow.Index
                        If selectedResult Then
                            iRow.Selected = True
                            theGrid.FirstDisplayedScrollingRowIndex = iRow.Index
                        End If
                        Exit For
                    End If
                End If
            Next
        Catch ex As Exception
            AddError("DGViewMgnt- searching in grid cells operation failed: " & searchValue & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return iRet
    End Function

    ' dialog with a DGV grid which has only one column
    Public Function DialogListDGV(ByRef theData As Collection, Optional theTitle As String = Nothing) As Boolean
        Dim bRet As Boolean = False
        Dim theDialog As GridViewDialogList = Nothing

        Try
            ' TypeOf on Nothing is False, so a Nothing collection also exits here and returns
            ' False.
            If TypeOf (theData) IsNot Collection Then
                WriteTheLog("DGViewMgnt- Unable to display table without data: " + theTitle, LogEventManagement.TypeOfLog.LogDefault, False, False)
                Exit Function
            End If

            theDialog = New GridViewDialogList(False, False)
            If theDialog IsNot Nothing Then

                If (Len(Trim(theTitle)) > 0) Then theDialog.Text = theTitle

                ' fill grid at line level
                '   with info from collection
                For Each theRow As String In theData
                    AddRow(theDialog.DataGridListInfo, {theRow, Nothing}, False)
                Next

                theDialog.DataGridListInfo.AutoResizeColumns()

                Dim theResult As DialogResult = theDialog.ShowDialog()

                If (theResult = DialogResult.OK) Then
                    '   fill the collection with the value of the datagridview
                    theData.Clear()
                    For Each iRow As DataGridViewRow In theDialog.DataGridListInfo.Rows
                        ' Skips the empty placeholder row at the end of an editable grid.
                        If Not iRow.IsNewRow Then
                            ' Values are read back from cell index 1; keep this in step with
                            ' how AddRow places the array passed above. Items are added
                            ' without a key, so duplicates are kept.
                            theData.Add(CStr(iRow.Cells(1).Value), Nothing, Nothing, Nothing)
                        End If
                    Next

                    bRet = True
                End If
            End If

        Catch ex As Exception
            AddError("DGViewMgnt- editing list from table operation failed: " & ex.Message & "|" & theTitle, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If (theDialog IsNot Nothing) Then theDialog.Dispose()
            theDialog = Nothing
        End Try

        Return bRet
    End Function

    ' dialog with a DGV grid which has a significant id then allow to select a row
    '   order of tags sent allows to read next tags return ({id}]|[{otherTag})
    '  theData is the information to display in the table
    '  theTitle is the title given to the DGV
    '   hideCol is an optional array to specify hide column in array
    '   onlyDisplay is set when table has not to input dialog control
    '   hideColReadOnly is true when columns with readonly property
    '   rowColorId1 row column for which a value put transformed into 1 (true) will be colored in light green
    '   theAutoSizeColumnsMode is the way to set the columns width
    '   displayImportAccess is true when import function has to be displayed
    '   tagPreferences used to know where to find and how to save sort information
    ' return {id}]|[{otherTagImportant}, "]|[" if nothing selected or error
    Public Function DialogDGV(theData As DataTable, Optional theTitle As String = Nothing,
                              Optional hideCol() As String = Nothing, Optional onlyDisplay As Boolean = False,
                              Optional hideColReadOnly As Boolean = False, Optional rowColorId1 As String = Nothing,
                              Optional theAutoSizeColumnsMode As DataGridViewAutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells,
                              Optional displayImportAccess As Boolean = True, Optional tagPreferences As String = Nothing) As String
        ' Returned unchanged on Cancel, when no row is selected, and on any error. It is also
        ' the separator GetContentRow uses below.
        Dim sRet As String = "]|[" ' acceptable because other separator than "," has to be used here

        Dim theDialog As GridViewDialog = Nothing

        Try
            ' Every exit passes through the Finally, whose NotBusy clears this busy state,
            ' including the early return below.
            Busy(Nothing, False, False) ' should be managed but some dgv are too long to be filled

            ' TypeOf on Nothing is False, so a Nothing table is rejected here as well.
            If TypeOf (theData) IsNot DataTable Then
                WriteTheLog("DGViewMgnt- Unable to display table without data: " + theTitle, LogEventManagement.TypeOfLog.LogDefault, False, False)
                Return sRet
            End If

            ' Activity logging of this dialog follows the global "Log" preference rather than
            ' a parameter.
            theDialog = New GridViewDialog(PreferencesMgnt.GetPreferences("Log", False, "Global"), False)
            If theDialog IsNot Nothing Then
                Dim hideColList As Collection = Nothing
                Dim rowColorIdx As Integer = -1

                If (Len(Trim(theTitle)) > 0) Then theDialog.Text = theTitle
                '   display if possible only information
                If onlyDisplay Then
                    theDialog.ToolDataGVlistLabel.Visible = False
                    theDialog.ToolDataGVlistSearch.Visible = False
                    theDialog.OK_Button.Visible = False
                End If
                theDialog.ToolDataGVlistImport.Visible = displayImportAccess

                ' set automatic sizing for data grid view
                theDialog.DataGVlist.AutoSizeColumnsMode = theAutoSizeColumnsMode

                ' set columns from table columns
                For Each theCol As DataColumn In theData.Columns
                    ' Read-only column names are only collected here. They are hidden after
                    ' the rows are filled, in the same pass that applies hideCol.
                    If theCol.ReadOnly And hideColReadOnly Then
                        If ((hideColList Is Nothing)) Then
                            hideColList = New Collection
                        End If
                        If (hideColList IsNot Nothing And Len(theCol.ColumnName) > 0) Then
                            hideColList.Add(theCol.ColumnName)
                        End If
                    End If
                    Dim iCol As New DataGridViewTextBoxColumn
                    If iCol IsNot Nothing Then
                        ' The caption becomes the visible header while Name keeps the column
                        ' name. Every later lookup goes by name, not caption: hideCol,
                        ' rowColorId1, "id" and the saved sort column.
                        iCol.HeaderText = theCol.Caption
                        iCol.Name = theCol.ColumnName
                        theDialog.DataGVlist.Columns.Add(iCol)
                    End If
                Next

                ' set color row verification
                If Len(rowColorId1) > 0 Then
                    If (theDialog.DataGVlist.Columns.Contains(rowColorId1)) Then
                        rowColorIdx = theDialog.DataGVlist.Columns(rowColorId1).Index
                    End If
                End If

                ' fill grid at line level
                '   with info from table
                Dim theRowVal(theData.Columns.Count - 1) As String
                Dim theColor As String = Nothing
                For Each theRow As DataRow In theData.Rows
                    theColor = Nothing
                    For idxTab = 0 To theDialog.DataGVlist.Columns.Count - 1
                        theRowVal(idxTab) = theRow(idxTab).ToString
                        If (rowColorIdx = idxTab) Then
                            ' CBool accepts "True", "False" and numeric text ("0" is False,
                            ' "3" is True). Any other text throws, including the empty string
                            ' that an empty field prints as, and the catch then ends the whole
                            ' dialog with "]|[".
                            If CBool(theRowVal(idxTab)) Then theColor = "LightGreen"
                        End If
                    Next
                    AddRowColor(theDialog.DataGVlist, theRowVal, theColor, False)
                Next

                ' hide selected columns
                If Not (hideCol Is Nothing) Then
                    For Each colToHide As String In hideCol
                        If (theDialog.DataGVlist.Columns.Contains(colToHide)) Then
                            theDialog.DataGVlist.Columns(colToHide).Visible = False
                        End If
                    Next
                End If
                ' hide readonly columns
                If (hideColList IsNot Nothing And hideColReadOnly) Then
                    For Each theCol As String In hideColList
                        If theDialog.DataGVlist.Columns.Contains(theCol) Then
                            theDialog.DataGVlist.Columns(theCol).Visible = False
                        End If
                    Next
                End If
                ' set search as possible when id column is available
                theDialog.ToolDataGVlistSearch.Visible = theDialog.DataGVlist.Columns.Contains("id")

                ' read id index column and select it
                ReadSortConfDGV(theDialog.DataGVlist, tagPreferences, False)

                NotBusy(False, False)

                Dim theResult As DialogResult = theDialog.ShowDialog()
                If (theResult = DialogResult.OK) Then
                    Busy(Nothing, False, False)

                    ' write id index column and the content of selected row
                    If theDialog.DataGVlist.SortedColumn IsNot Nothing Then
                        SaveSortConfDGV(theDialog.DataGVlist, theDialog.DataGVlist.SortedColumn.Index, tagPreferences)
                    End If

                    ' Only the first entry of SelectedRows is returned.
                    For Each theRow As DataGridViewRow In theDialog.DataGVlist.SelectedRows
                        sRet = GetContentRow(theRow, "]|[")
                        Exit For
                    Next
                End If
            End If

        Catch ex As Exception
            AddError("DGViewMgnt- selecting item from table operation failed: " & ex.Message & "|" & theTitle, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If (theDialog IsNot Nothing) Then theDialog.Dispose()
            theDialog = Nothing
            NotBusy(False, False)
        End Try

        Return sRet
    End Function

    ' dialog with a DGV to select the file to import into a DGV
    ' just after import the grid is displayed
    ' if theTitle != nothing the it is the title of the Grid dialog
    ' return "]|["
    Public Function DialogDGVimport(Optional theTitle As String = Nothing, Optional onlyDisplay As Boolean = False) As String
        ' Always returned as is: the imported grid is only shown, never picked from.
        Dim sRet As String = "]|[" ' acceptable because other separator than "," has to be used here

        Dim theDialog As GridViewDialog = Nothing
        Dim theImportDialog As ImportOptionDialog = Nothing

        Try
            theImportDialog = New ImportOptionDialog(False, False)
            If theImportDialog IsNot Nothing Then
                If theImportDialog.ShowDialog() = DialogResult.OK Then
                    theDialog = New GridViewDialog(False, False)
                    If theDialog IsNot Nothing Then

                        If (Len(Trim(theTitle)) > 0) Then theDialog.Text = theTitle
                        '   display if possible only information
                        If onlyDisplay Then
                            theDialog.ToolDataGVlistLabel.Visible = False
                            theDialog.ToolDataGVlistSearch.Visible = False
                            theDialog.OK_Button.Visible = False
                        End If

                        ' get importation
                        If DGVimport(theDialog.DataGVlist, theImportDialog.TextSourceFile.Text,
                                     If(theImportDialog.RadioButtonCSV.Checked, theImportDialog.TextCSVvalue.Text, vbTab),
                                     theImportDialog.CheckBoxHeader.Checked, theImportDialog.CheckBoxMultiLine.Checked,
                                     True, True, False) Then
                            ' The import dialog is released before the grid is shown. It is
                            ' set to Nothing so the Finally does not dispose it again.
                            theImportDialog.Dispose()
                            theImportDialog = Nothing

                            ' read importation
                            theDialog.DataGVlist.AutoResizeColumns()

                            ' The result of this dialog is not used. If the import fails, this
                            ' dialog is never shown and the Finally disposes both.
                            theDialog.ShowDialog()
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            AddError("DGViewMgnt- dialog grid import operation failed: " & ex.Message & "|" & theTitle, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If (theImportDialog IsNot Nothing) Then theImportDialog.Dispose()
            theImportDialog = Nothing
            If (theDialog IsNot Nothing) Then theDialog.Dispose()
            theDialog = Nothing
        End Try

        Return sRet
    End Function

    ' display print Preview dialog and print data
    ' return TRUE if print
    Public Function PrintTheGrid(theGrid As DataGridView, theTitle As String, Optional exportUnvisible As Boolean = False) As Boolean
        Dim bRet As Boolean = False
        Try
            ' A new printer is built on each call because the Finally always sets the field
            ' back to Nothing. The field holds a printer only while a call runs.
            If MyDataGridViewPrinter Is Nothing Then MyDataGridViewPrinter = New GridView_Printer(False)
            If MyDataGridViewPrinter.setupThePrinting(theGrid, theTitle, exportUnvisible) Then
                ' Call Print Method to initiate printing 
                MyDataGridViewPrinter.Print()
                bRet = True
            End If
        Catch ex As Exception
            AddError("DGViewMgnt- print operation failed: " & ex.Message & "|" & theTitle, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            MyDataGridViewPrinter = Nothing
        End Try
        Return bRet
    End Function

    ' display Print Preview dialog but don't print data
    ' return TRUE if preview
    Public Function PrintPreviewTheGrid(theGrid As DataGridView, theTitle As String) As Boolean
        Dim bRet As Boolean = False
        Try
            ' Same lifetime as in PrintTheGrid: a fresh printer per call, cleared in the
            ' Finally.
            If MyDataGridViewPrinter Is Nothing Then MyDataGridViewPrinter = New GridView_Printer(False)
            If MyDataGridViewPrinter.setupThePrinting(theGrid, theTitle, False) Then
                bRet = MyDataGridViewPrinter.PrintPreview()
            End If
        Catch ex As Exception
            AddError("DGViewMgnt- preview print operation failed: " & ex.Message & "|" & theTitle, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            MyDataGridViewPrinter = Nothing
        End Try
        Return bRet
    End Function


    ' save settings SortMode.Selectable: for this column, sorted and sort glyph direction
    '   colIndex: column index as integer
    '   tagPreference is used in order to save information in a different group of information
    '   return true if ok
    Public Function SaveSortConfDGV(theGrid As DataGridView, Optional colIndex As Integer = -1, Optional tagPreferences As String = Nothing) As Boolean
        Dim bRet As Boolean = False
        ' Settings go to the "Headers" group unless tagPreferences names another one.
        Dim group As String = XmlGridHeaders

        Try
            If theGrid Is Nothing Then Exit Function

            ' group used ?
            If (Len(tagPreferences) > 0) Then group = tagPreferences

            ' try to read SortMode.Selectable column information
            If colIndex >= 0 And colIndex < theGrid.Columns.Count Then
                If theGrid.Columns.Count > 0 Then
                    ' Keys are the grid's Name plus a suffix. A grid named "DGVlist" stores
                    ' "DGVlistColumnName" and "DGVlistSortOrder", so grids sharing a Name
                    ' share settings within a group. The order is stored as its integer: None
                    ' 0, Ascending 1, Descending 2.
                    SetPreferences(theGrid.Name.ToString & "ColumnName", theGrid.Columns(colIndex).Name, group)
                End If
            Else
                ' Without a valid colIndex the sorted column is used. If no column is sorted
                ' this throws, the catch returns False and no sort order is saved.
                SetPreferences(theGrid.Name.ToString & "ColumnName", theGrid.SortedColumn.Name, group)
            End If

            ' save sort order
            SetPreferences(theGrid.Name.ToString & "SortOrder", CInt(theGrid.SortOrder), group)

            bRet = True
        Catch ex As Exception
            AddError("DGViewMgnt- saving sort configuration operation failed: " & group & " - " & theGrid.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return bRet
    End Function

    ' read settings of grid column sorting
    '   tagPreference is used in order to read information in a provided group of information
    Public Function ReadSortConfDGV(ByRef theGrid As DataGridView, Optional tagPreferences As String = Nothing, Optional unselectedRows As Boolean = False) As Boolean
        Dim bRet As Boolean = False
        Dim group As String = XmlGridHeaders

        Try

            If (theGrid Is Nothing) Then Exit Function
            ' A grid without columns returns False and skips both sorting and selection.
            If theGrid.Columns.Count <= 0 Then Exit Function
            ' group used ?
            If (Len(tagPreferences) > 0) Then group = tagPreferences

            Dim theSortColumnName As String = Nothing
            ' Falls back to Ascending when nothing is stored for this grid and group.
            Dim theSortOrder As Windows.Forms.SortOrder = GetPreferences(theGrid.Name.ToString & "SortOrder", SortOrder.Ascending, group)
            Dim theListSortOrder As System.ComponentModel.ListSortDirection = ListSortDirection.Ascending
            ' None and Ascending both sort ascending. The glyph below shows theSortOrder
            ' itself, so a stored None sorts ascending but shows no glyph.
            If theSortOrder = SortOrder.Descending Then theListSortOrder = ListSortDirection.Descending

            ' With no stored name the current sorted column is kept, or the first column when
            ' none is sorted.
            If theGrid.SortedColumn IsNot Nothing Then
                theSortColumnName = GetPreferences(theGrid.Name.ToString & "ColumnName", theGrid.SortedColumn.Name, group)
            Else
                theSortColumnName = GetPreferences(theGrid.Name.ToString & "ColumnName", theGrid.Columns(0).Name, group)
            End If
            If Len(theSortColumnName) > 0 Then
                ' The string indexer returns Nothing for a name no longer in the grid, so a
                ' stale setting leaves the order untouched.
                Dim theColSort As DataGridViewColumn = theGrid.Columns(theSortColumnName)
                If theColSort IsNot Nothing Then
                    ' sort the column
                    theGrid.Sort(theColSort, theListSortOrder)
                    ' set sort glyph direction
                    theColSort.HeaderCell.SortGlyphDirection = theSortOrder
                End If
            End If

            If unselectedRows Then
                ' unselect all rows
                Call UnselectedRowsToFalse(theGrid, False)
            End If

            If theGrid.RowCount > 0 Then
                Dim idxRow As Integer = 0
                ' set a selected row to first row in the table
                If (theGrid.SelectedRows.Count > 0) Then
                    idxRow = theGrid.SelectedRows(0).Index
                Else
                    theGrid.Rows(idxRow).Selected = True
                End If
                ' set first visible row to the one selected
                If Not theGrid.Rows(idxRow).Displayed Then
                    theGrid.FirstDisplayedScrollingRowIndex = idxRow
                End If
            End If

            bRet = True
        Catch ex As Exception
            AddError("DGViewMgnt- reading sort configuration operation failed: " & group & " - " & theGrid.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return bRet
    End Function

#End Region

End Module
