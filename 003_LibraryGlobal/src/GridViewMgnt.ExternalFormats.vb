' Moves DataGridView contents to and from external file formats and searches grid cells by value.
' The exporters walk the grid rows once, skipping the new-row placeholder, and write a whole file:
' an XML spreadsheet workbook, an XML "language" file built through XmlMgnt, or a colon-separated
' text language file. The importers and SetGridViewFromXmlNode go the other way and add rows to a
' grid. The search helpers (IsExistInColumn, SearchRowFromColumn and DGVkeyUpSearch) all pass a
' list of column names to SearchInColumns, which does the actual row scan. Failures come back as a
' failure return value (False, -1, Nothing or "-1"), and exceptions are logged through
' ErrorListMgnt.AddError instead of being rethrown.
Imports System.Drawing
Imports System.Management
Imports System.Text
Imports System.Windows.Forms
Imports System.Xml
Imports LibraryTool

Partial Public Module GridViewMgnt

    ''' <summary>
    ''' Export Grid content to xml EXCEL format.
    ''' </summary>
    ''' <param name="theGrid">Grid object.</param>
    ''' <param name="theFile">Destination file.</param>
    ''' <returns>Boolean.</returns>
    Function DGVexportToExcel(ByVal theGrid As DataGridView, ByVal theFile As String,
                              Optional existHeader As Boolean = True,
                              Optional exportUnvisible As Boolean = False) As Boolean
        ' The result stays False unless every element has been written and the writer closed, so a
        ' partly written file still reports failure.
        DGVexportToExcel = False
        Try
            If theGrid Is Nothing Then Exit Function
            ' A grid with no rows writes no file at all, and the existing file at that path is
            ' left untouched.
            If Not (theGrid.RowCount > 0) Then Exit Function
            If Not Len(theFile) > 0 Then Exit Function
            '
            '
            Using writetof As IO.StreamWriter = New IO.StreamWriter(theFile, False)
            '
            writetof.WriteLine("<?xml version=""1.0""?>")
            writetof.WriteLine("<?mso-application progid=""Excel.Sheet""?>")
            ' All workbook elements use the ss prefix bound to the spreadsheet namespace declared
            ' here; the reader needs this binding to recognise the tags.
            writetof.WriteLine("<ss:Workbook xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet"">")
            '
            writetof.WriteLine("    <ss:Styles>")
            ' Style ID "1" makes text bold; the header row refers to it through ss:StyleID="1", so
            ' the two IDs must stay equal.
            writetof.WriteLine("        <ss:Style ss:ID=""1"">")
            writetof.WriteLine("           <ss:Font ss:Bold=""1""/>")
            writetof.WriteLine("        </ss:Style>")
            writetof.WriteLine("    </ss:Styles>")
            '
            writetof.WriteLine("    <ss:Worksheet ss:Name=""Sheet1"">")
            writetof.WriteLine("        <ss:Table>")
            For i = 0 To theGrid.Columns.Count - 1
                ' The double negation means a column is exported when it is visible or when
                ' exportUnvisible is True; only a hidden column with exportUnvisible False is
                ' dropped.
                If Not (Not theGrid.Columns.Item(i).Visible And Not exportUnvisible) Then
                    ' One Column element is written per exported column, in grid order, so the
                    ' widths (taken from the grid's pixel widths) line up with the cells written
                    ' in each row below.
                    writetof.WriteLine("            <ss:Column ss:Width=""{0}""/>", theGrid.Columns.Item(i).Width)
                End If
            Next
            '
            ' 2023.08.23- write Column header
            '
            If existHeader Then
                writetof.WriteLine("            <ss:Row ss:StyleID=""1"">")
                For i = 0 To theGrid.Columns.Count - 1
                    If Not (Not theGrid.Columns.Item(i).Visible And Not exportUnvisible) Then
                        writetof.WriteLine("                <ss:Cell>")
                        ' SecurityElement.Escape turns XML special characters into entities, for
                        ' example a header "A&B" is written as "A&amp;B", so header text cannot
                        ' break the markup.
                        writetof.WriteLine(String.Format("                   <ss:Data ss:Type=""String"">{0}</ss:Data>", System.Security.SecurityElement.Escape(theGrid.Columns.Item(i).HeaderText)))
                        writetof.WriteLine("                </ss:Cell>")
                    End If
                Next
                writetof.WriteLine("            </ss:Row>")
            End If

            '
            ' 2023.08.23- write Rows
            '
            For j = 0 To theGrid.RowCount - 1
                ' The new-row placeholder at the bottom of an editable grid holds no data and is
                ' never exported.
                If theGrid.Rows(j).IsNewRow Then Continue For
                ' Each row keeps the grid's current height, so the sheet opens with the same row
                ' heights as the screen.
                writetof.WriteLine(String.Format("            <ss:Row ss:Height =""{0}"">", theGrid.Rows.Item(j).Height))
                For i = 0 To theGrid.Columns.Count - 1
                    ' A cell's Visible is False when either its column or its row is hidden, so
                    ' this test uses the same exportUnvisible rule as the header and width loops,
                    ' but per cell.
                    If Not (Not theGrid.Item(i, j).Visible And Not exportUnvisible) Then
                        writetof.WriteLine("                <ss:Cell>")
                        If theGrid.Item(i, j).Value IsNot Nothing Then
                            ' Every value is typed String, so a numeric cell such as 42 reaches
                            ' the sheet as text "42", not as a number.
                            writetof.WriteLine(String.Format("                   <ss:Data ss:Type=""String"">{0}</ss:Data>", System.Security.SecurityElement.Escape(theGrid.Item(i, j).Value.ToString)))
                        Else
                            ' A null value still writes an empty Data element, because cells carry
                            ' no ss:Index; skipping it would shift all later values one column to
                            ' the left.
                            writetof.WriteLine(String.Format("                   <ss:Data ss:Type=""String"">{0}</ss:Data>", ""))
                        End If
                        writetof.WriteLine("                </ss:Cell>")
                    End If
                Next
                writetof.WriteLine("            </ss:Row>")

            Next
            '
            writetof.WriteLine("        </ss:Table>")
            writetof.WriteLine("    </ss:Worksheet>")
            writetof.WriteLine("</ss:Workbook>")
            '
            writetof.Close()
            End Using
            '
            DGVexportToExcel = True
            '
        Catch ex As Exception
            ' The message carries the destination path, and the function returns False.
            ErrorListMgnt.AddError("DGViewMgnt- exporting Grid content to MS Excel operation failed: " & theFile & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    Function DGVexportToGreenshot(ByVal theFile As String, ByRef theDataGridView As DataGridView,
                                  theDescription As String,
                                  Optional logActivity As Boolean = False) As Boolean
        ' False is returned for bad input, for a failed XmlMgnt setup or for any exception; True
        ' is returned only after SaveIt has run.
        DGVexportToGreenshot = False
        Try
            '
            ' Greenshot is an Xml based language file
            '
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                ' A missing grid or empty path is only logged through logIt, not added to the
                ' error list, and the function returns False.
                logIt("Unable to export Greenshot data in null object: " & theFile)
                Exit Function
            End If
            ' EndEdit commits a cell still being edited, so the value the user is typing is
            ' included in the export.
            theDataGridView.EndEdit()
            ' Any previous file is deleted first, so the XmlMgnt object below is created on a path
            ' where no file exists.
            If IO.File.Exists(theFile) Then IO.File.Delete(theFile)
            Dim TheXml As XmlDataMgnt.XmlMgnt = New XmlDataMgnt.XmlMgnt(theFile, True, Nothing, "language", logActivity, Nothing,
                                                                    False, Nothing, False)
            If TheXml Is Nothing Then
                ErrorListMgnt.AddError("DGViewMgnt- unable to open from Greenshot file, Xml object is null." & "|" & theFile,
                                       False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            TheXml.AutoFileLoading = False
            TheXml.backupBeforeSaving = False
            '
            TheXml.backupBeforeSaving = False
            '
            If TheXml.GetNode("/language/") Is Nothing Then
                ' The language root must be reachable after creation; if it is not, nothing is
                ' written and False is returned.
                ErrorListMgnt.AddError("DGViewMgnt- unable to import from Greenshot file, content is probably empty." & "|" & theFile,
                                       False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            ' The root gets the caller's description plus fixed version, languagegroup and ietf
            ' values; these four attributes are written on every export.
            TheXml.AddAttribute("/language/", "description", theDescription)
            TheXml.AddAttribute("/language/", "version", "1.1.0.2400")
            TheXml.AddAttribute("/language/", "languagegroup", "1")
            TheXml.AddAttribute("/language/", "ietf", "")
            '
            ' so creates the resources node and classes ...
            '
            TheXml.CreateNode("/language", "resources", Nothing, Nothing)
            ' A resources element is created under the root first, and each exported row becomes a
            ' resource child of it.
            Dim theRowNode As XmlNode = Nothing
            ' Column 0 supplies the resource Name attribute and column 1 its inner text. Rows with
            ' no value in column 0 are skipped. A row with a name but an empty column 1 keeps an
            ' empty resource element, because the node is created before the value is checked.
            For Each aRow As DataGridViewRow In theDataGridView.Rows
                If aRow.IsNewRow Then Continue For
                If aRow.Cells(0).Value Is Nothing Then Continue For
                theRowNode = TheXml.CreateNode("/language/resources", "resource", "Name", aRow.Cells(0).Value.ToString)
                ' If CreateNode returns Nothing for a row, that row is skipped and the loop
                ' continues.
                If theRowNode Is Nothing Then Continue For
                If aRow.Cells(1).Value Is Nothing Then Continue For
                theRowNode.InnerText = aRow.Cells(1).Value.ToString
            Next
            '
            TheXml.SaveIt(True, Nothing, False, False, False, Nothing)
            '
            DGVexportToGreenshot = True
            '
        Catch ex As Exception
            ' The caught message is logged with the file path, and the function returns False.
            ErrorListMgnt.AddError("DGViewMgnt- exporting Greenshot file operation failed: " & ex.Message & "|" & theFile,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    Function DGVexportToPeaZip(ByRef theDataGridView As DataGridView, ByVal theFile As String,
                               Optional theCountry As String = Nothing,
                               Optional theDescription As String = Nothing,
                               Optional usingColAsId As Integer = 0,
                               Optional usingColAsValue As Integer = 1) As Boolean
        ' Returns True only after the whole text has been written to disk with WriteAllText.
        DGVexportToPeaZip = False
        Try
            'string is defined between two equals signs
            'key and strings are separated from each other by a colon, as shown in this example:
            '
            'key: string
            'multi-line strings can be defined using two underscores at the end of the line, as shown in this example:
            '
            'key: first part of long string__ 
            '     second part of long string
            'to define the keys that implement accesskey functionality, an ampersand can be inserted immediately before the letter 
            '      you want to use for the key, as if it was a menu bar. 
            'The example key 'key2' can be invoked using Alt+K or Alt+Shift+K
            'key2: &key string2
            'to define the keys that implement shortcut keys functionality, a ^ is inserted immmediately before the 
            '     single letter you want to use for the key,  as shown in the example. Shortcut keys combination is available 
            '     for letters or symbols and it is defined as CTRL+key, as shown for the example 'key3', which can be invoked 
            '     using CTRL+D button combination
            'key3: ^D key string 3
            'Lines beginning with # are considered comment lines are ignored
            '
            'For user convenience, english ('en.lng') language file should contain a string for every available
            '      PeaZip interface key, so that newly added and not yet translated strings could be automatically display 
            '      in english language, avoiding possible blank keys
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                ' A missing grid or empty path is only logged; nothing is deleted or written, and
                ' the function returns False.
                logIt("Unable to export PeaZip data in null object: " & theFile)
                Exit Function
            End If
            ' The old file is removed before EndEdit commits any pending cell edit; the text is
            ' then built in memory and written in one call.
            If IO.File.Exists(theFile) Then IO.File.Delete(theFile)
            theDataGridView.EndEdit()
            Dim content = New StringBuilder()
            If content Is Nothing Then Exit Function
            ' Example header: with country "Deutsch" and description "v2", the lines are the
            ' banner, "Deutsch", "v2", "Date: " plus the current date, a blank line, the
            ' text-group banner and another blank line.
            content.AppendLine("=== PeaZip language file ===")
            ' Len of Nothing is 0, so an omitted country or description adds no line at all rather
            ' than an empty one.
            If Len(theCountry) > 0 Then content.AppendLine(theCountry)
            If Len(theDescription) > 0 Then content.AppendLine(theDescription)
            ' The date uses the year.month.day pattern with dots, taken from the local clock at
            ' export time.
            content.AppendLine("Date: " & Format(Now, "yyyy.MM.dd"))
            ' The vbCrLf on each side, plus the line end from AppendLine, surround the group
            ' banner with blank lines.
            content.AppendLine(vbCrLf & "=== PeaZip text group ===" & vbCrLf)
            Dim colId As String
            For Each aRow As DataGridViewRow In theDataGridView.Rows
                If aRow.IsNewRow Then Continue For
                ' colId is reset for each row, so a row with an empty key never reuses the
                ' previous row's text.
                colId = Nothing
                If aRow.Cells(usingColAsId).Value IsNot Nothing Then
                    ' Example: key "btnOk" and value "OK" give "btnOk: OK". A key with an empty
                    ' value gives "btnOk: ". An empty key gives a blank line, because
                    ' AppendLine(Nothing) adds only a line end. Both column indices must exist in
                    ' the grid, otherwise the exception ends the export with False.
                    colId = aRow.Cells(usingColAsId).Value.ToString & ": "
                    If aRow.Cells(usingColAsValue).Value IsNot Nothing Then
                        colId = colId & aRow.Cells(usingColAsValue).Value.ToString
                    End If
                End If
                content.AppendLine(colId)
            Next
            '
            content.AppendLine(vbCrLf & "=== end PeaZip text group ===")
            content.AppendLine(vbCrLf & "=== about text group ===" & vbCrLf)
            '
            IO.File.WriteAllText(theFile, content.ToString, Encoding.Default)
            content = Nothing
            ' WriteAllText replaces the file and encodes it with Encoding.Default, the platform's
            ' default encoding, so non-ASCII keys depend on that setting.
            DGVexportToPeaZip = True
            '
        Catch ex As Exception
            ' The caught message is logged with the file path, and the function returns False.
            ErrorListMgnt.AddError("DGViewMgnt- exporting PeaZip file operation failed: " & ex.Message & "|" & theFile,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    Function DGVimportGreenshot(ByVal theFile As String, ByRef theDataGridView As DataGridView,
                                Optional clearBefore As Boolean = True,
                                Optional logActivity As Boolean = False) As String
        '
        DGVimportGreenshot = "-1"
        Try
            ' A missing grid or empty path is only logged, and "-1" is returned.
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                logIt("Unable to import Greenshot data in null object: " & theFile)
                Exit Function
            End If
            ' Import needs an existing file; a missing one is logged and "-1" is returned without
            ' touching the grid.
            If Not IO.File.Exists(theFile) Then
                logIt("Unable to import without existing XML Greenshot file: " & theFile)
                Exit Function
            End If
            BusyMgnt.Busy("Importing Greenshot data from: " & theFile, False, False)
            Dim TheXml As XmlDataMgnt.XmlMgnt = New XmlDataMgnt.XmlMgnt(theFile, True, Nothing, "language", logActivity, Nothing,
                                                                    False, Nothing, True)
            If TheXml Is Nothing Then
                ErrorListMgnt.AddError("DGViewMgnt- unable to open from Greenshot file, Xml object is null." & "|" & theFile,
                                       False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            '
            '
            Const MainPathTmx As String = "/language/resources"
            ' Only children of /language/resources are read; if that node is absent the grid is
            ' left unchanged and "-1" is returned.
            Dim nodeMain As XmlNode = TheXml.GetNode(MainPathTmx)
            If nodeMain Is Nothing Then
                ErrorListMgnt.AddError("DGViewMgnt- unable to import from Greenshot file, main content is probably empty." & "|" & theFile,
                                       False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            ' The result becomes the root's "Description" attribute as GetAttributePath returns
            ' it; this happens before any rows are added.
            DGVimportGreenshot = TheXml.GetAttributePath("/language", "Description")
            '
            If clearBefore Then If theDataGridView.Rows.Count > 0 Then theDataGridView.Rows.Clear()
            '
            Dim theRowValues() As String = {"", ""}
            ' Each child's Name attribute is the key and its inner text is the value. Children
            ' whose Name comes back empty are skipped, so each grid row added has a key.
            For Each node As XmlNode In nodeMain.ChildNodes
                theRowValues(0) = XmlDataMgnt.GetAttribute(node, "Name")
                If Len(theRowValues(0)) <= 0 Then Continue For
                theRowValues(1) = node.InnerText
                ' The two-element array fills the first two columns after StringMgnt.RemoveQuotes
                ' is applied. With clearBefore False, rows are added after the existing ones and
                ' duplicates are not checked.
                theDataGridView.Rows.Add(StringMgnt.RemoveQuotes(theRowValues))
            Next
            '
        Catch ex As Exception
            ' The caught message is logged with the file path; the return value is whatever was
            ' set before the exception.
            ErrorListMgnt.AddError("DGViewMgnt- importing Greenshot file operation failed: " & ex.Message & "|" & theFile,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Imports Xml content from Grid node and load data into correct object. Object names are hardcoded.
    ''' </summary>
    ''' <param name="theNode">Node object with content.</param>
    ''' <param name="theGrid">System.Windows.Forms.DataGridView object.</param>
    ''' <returns>Boolean.</returns>
    Function SetGridViewFromXmlNode(ByVal theNode As XmlNode, ByRef theGrid As DataGridView) As Boolean
        ' Returns True once the XmlGrid child has been found and processed, even if some rows
        ' could not be added.
        SetGridViewFromXmlNode = False
        Try
            ' Both the node and the grid must be present; otherwise only a log line is written and
            ' False is returned.
            If theNode IsNot Nothing And theGrid IsNot Nothing Then
                ' -----------------------------------------------------------------------------
                ' <Grid>
                '	<GridCol>Title 2A</GridCol>
                '	<GridCol>Description 2A</GridCol> .
                '	<GridCol>https://www.microsoft.com/en-us/p/sysmetrix-1</GridCol>
                '	<GridCol>RSS 2A</GridCol>
                ' </Grid>
                ' -----------------------------------------------------------------------------
                If theNode.SelectSingleNode(XmlGrid) IsNot Nothing Then
                    LogEventManagement.WriteTheLog("DGViewMgnt- loading Xml data grid: " & XmlGrid, LogEventManagement.TypeOfLog.LogDefault, False, False)
                    Dim theRows() As String
                    ' Each child of the XmlGrid node is one candidate row, and its XmlGridCol
                    ' child holds that row's values in document order.
                    For Each theNodeGrid As XmlNode In theNode.SelectSingleNode(XmlGrid).ChildNodes
                        ' -----------------------------------------------------------------------------
                        ' <GridCol>Title 2A</GridCol>
                        ' -----------------------------------------------------------------------------
                        If theNodeGrid.SelectSingleNode(XmlGridCol) IsNot Nothing Then
                            ' The array is rebuilt for each row, so values from a longer earlier
                            ' row never carry over into a shorter one.
                            ReDim theRows(theNodeGrid.SelectSingleNode(XmlGridCol).ChildNodes.Count)
                            Dim k As Integer = 0
                            For Each theCol As XmlNode In theNodeGrid.SelectSingleNode(XmlGridCol).ChildNodes
                                ' Each value is the inner text of its element, so any markup
                                ' inside it is lost.
                                theRows(k) = theCol.InnerText
                                k = k + 1
                            Next
                            ' AddRow reports failure with a negative result; the failure is logged
                            ' with k, the number of values read, and the loop goes on with the
                            ' next row.
                            If AddRow(theGrid, theRows, False) < 0 Then
                                LogEventManagement.WriteTheLog("DGViewMgnt- unable to add new Xml row: " & k, LogEventManagement.TypeOfLog.LogDefault, False, False)
                            End If
                        End If
                    Next
                    SetGridViewFromXmlNode = True
                End If
            Else
                ' A null node or grid ends here with a log line and a False result; no exception
                ' is raised.
                LogEventManagement.WriteTheLog("DGViewMgnt- unable to load Xml grid view from null Node.", LogEventManagement.TypeOfLog.LogDefault, False, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- setting grid view from Xml Nodes operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Routine for searching into grid-view object for a typed value in a column.
    '''   -
    ''' </summary>
    ''' <param name="theGrid"></param>
    ''' <param name="theEvent">E is key data.</param>
    Function DGVkeyUpSearch(ByVal theGrid As DataGridView, ByVal theEvent As KeyEventArgs) As Boolean
        ' Returns True only when a matching row has been selected and scrolled into view.
        DGVkeyUpSearch = False
        Dim theColumn As List(Of String) = Nothing
        Dim theResult As List(Of Integer) = Nothing
        ' The key's text is the default search value, for example "A" for the A key; digit keys
        ' replace it below.
        Dim theValue = theEvent.KeyData.ToString
        Try
            ' An empty grid ends the function at once.
            If Not (theGrid.RowCount > 0) Then Exit Function
            ' The search runs only when nothing is selected or the first selected cell is
            ' read-only, so keys typed into an editable cell are left for editing.
            If (theGrid.SelectedCells.Count > 0) Then If Not theGrid.SelectedCells(0).ReadOnly Then Exit Function
            Select Case theEvent.KeyValue
                Case Keys.D0 To Keys.D9
                    ' Top-row digits are turned into their digit, for example Keys.D7 minus
                    ' Keys.D0 gives 7, so the search value is "7" rather than the key name "D7".
                    theValue = CStr(theEvent.KeyValue - Keys.D0)
                ' Letters keep the key text already set above.
                Case Keys.A To Keys.Z
                Case Keys.NumPad0 To Keys.NumPad9
                    ' Numeric keypad digits are mapped the same way, so NumPad3 and D3 both search
                    ' for "3".
                    theValue = CStr(theEvent.KeyValue - Keys.NumPad0)
                Case Else
                    ' Any other key, such as arrows or function keys, leaves the selection
                    ' unchanged.
                    Exit Function
            End Select
            '
            theColumn = New List(Of String)
            theResult = New List(Of Integer)
            ' Only the column the grid is currently sorted by is searched, so typing jumps within
            ' the order the user sees.
            theColumn.Add(theGrid.SortedColumn.Name)
            UnselectedRowsToFalse(theGrid, False)
            ' The arguments ask for strict, upper-cased, prefix matching on visible columns only,
            ' stopping at the first row. Example: typing "B" selects the first row whose
            ' sorted-column value starts with "b" or "B".
            If SearchInColumns(theValue, theGrid, theColumn, theResult, True, True, False, True, -1, True) Then
                If theResult.Count <= 0 Then Exit Function
                theGrid.Rows(theResult(0)).Selected = True
                If Not theGrid.Rows(theResult(0)).Displayed Then
                    ' A match outside the visible area becomes the first displayed row, so the
                    ' selection is always brought into view.
                    theGrid.FirstDisplayedScrollingRowIndex = theGrid.Rows(theResult(0)).Index
                End If
                DGVkeyUpSearch = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- searching grid key up operation failed: " & theEvent.KeyData.ToString & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The Finally block clears both temporary lists on every path, including the early
            ' exits.
            theColumn = Nothing
            theResult = Nothing
        End Try
    End Function

    Function DGVgetComboBoxIndex(ByVal theList As DataGridViewComboBoxCell, ByVal theValue As String) As Integer
        ' -1 means there was no list, no items, a blank value or no match.
        DGVgetComboBoxIndex = -1
        Try
            If theList Is Nothing Then Exit Function
            If theList.Items Is Nothing Then Exit Function
            If theList.Items.Count <= 0 Then Exit Function
            ' A value that is empty or only spaces never matches, even if the list has an empty
            ' item.
            If Not Len(Trim(theValue)) > 0 Then Exit Function
            For i = 0 To theList.Items.Count - 1
                ' The comparison ignores case and returns the first index found, for example items
                ' {"Red","Green"} and value "green" give 1.
                If UCase(theList.Items(i).ToString) = UCase(theValue) Then
                    DGVgetComboBoxIndex = i
                    Exit Function
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- getting DGV Combo index operation failed: " & theValue & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    Function DGVcomboBoxCheckValue(ByRef theList As DataGridViewComboBoxCell, ByVal theValue As String,
                                   Optional selectIt As Boolean = True) As Boolean
        ' True means a case-insensitive match exists, whether or not the cell value was changed.
        DGVcomboBoxCheckValue = False
        Try
            If theList Is Nothing Then Exit Function
            If theList.Items Is Nothing Then Exit Function
            If theList.Items.Count <= 0 Then Exit Function
            If Not Len(Trim(theValue)) > 0 Then Exit Function
            For i = 0 To theList.Items.Count - 1
                If UCase(theList.Items(i).ToString) = UCase(theValue) Then
                    DGVcomboBoxCheckValue = True
                    ' With selectIt False, the function only reports that the value exists and
                    ' leaves the cell value unchanged.
                    If Not selectIt Then Exit For
                    ' The cell takes the item's own spelling, so passing "green" stores "Green",
                    ' which keeps the value valid for the combo list.
                    theList.Value = theList.Items(i).ToString
                    Exit For
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- checking DGV Combo value operation failed: " & theValue & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    Function SearchInHeaders(ByVal aValue As String, ByVal theGrid As DataGridView) As DataGridViewColumn
        ' Nothing is returned for a missing grid, no columns, a blank value or no match.
        SearchInHeaders = Nothing
        Try
            If theGrid Is Nothing Then Exit Function
            If theGrid.Columns.Count <= 0 Then Exit Function
            If Not (Len(Trim(aValue)) > 0) Then Exit Function
            For Each theColumn As DataGridViewColumn In theGrid.Columns
                ' Columns are checked in collection order, header text before name. The first
                ' column whose header text or name matches, ignoring case, is returned.
                If UCase(theColumn.HeaderText) = UCase(aValue) Then Return theColumn
                If UCase(theColumn.Name) = UCase(aValue) Then Return theColumn
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- searching Header value operation failed: " & aValue & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    Function ExistInHeaders(ByVal aValue As String, ByVal theGrid As DataGridView) As Boolean
        ExistInHeaders = False
        Try
            If Not (Len(Trim(aValue)) > 0) Then Exit Function
            ' Existence is simply whether SearchInHeaders finds a column.
            If SearchInHeaders(aValue, theGrid) Is Nothing Then Exit Function
            ExistInHeaders = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- searching Header value operation failed: " & aValue & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Check if value exist inside existing column. Simple check true or false.
    '''   -
    ''' </summary>
    ''' <param name="theValue">Value.</param>
    ''' <param name="theGrid">DataGridView object.</param>
    ''' <param name="theColumn">Column index to search in.</param>
    ''' <returns>Boolean.</returns>
    Function IsExistInColumn(ByVal theValue As String, ByVal theGrid As DataGridView, ByVal theColumn As Integer,
                             Optional searchStrict As Boolean = False,
                             Optional searchUcase As Boolean = True,
                             Optional searchUnvisible As Boolean = False) As Boolean
        ' False is returned for invalid input or when no row matches.
        IsExistInColumn = False
        Try
            If theGrid Is Nothing Then Exit Function
            If Not (theGrid.Columns.Count > 0) Then Exit Function
            ' An index outside 0 to Columns.Count - 1 returns False instead of throwing.
            If theColumn < 0 Or theColumn > theGrid.Columns.Count - 1 Then Exit Function
            '
            If Not Len(Trim(theValue)) > 0 Then Exit Function
            '
            Dim theSearch As New List(Of String)
            Dim theRes As New List(Of Integer)
            If theSearch Is Nothing Or theRes Is Nothing Then
                ErrorListMgnt.AddError("DGViewMgnt- allocating new list operation failed: " & theValue & "|" & theColumn,
                                       True, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            ' The column is identified by its Name, or by its HeaderText when Name is Nothing,
            ' because SearchInColumns accepts either one.
            If theGrid.Columns(theColumn).Name IsNot Nothing Then theSearch.Add(theGrid.Columns(theColumn).Name) Else theSearch.Add(theGrid.Columns(theColumn).HeaderText)
            ' With the default searchStrict False, matching goes through StringMgnt.StrIn, and
            ' every row is scanned because stopOnFirst is False.
            IsExistInColumn = SearchInColumns(theValue, theGrid, theSearch, theRes, searchStrict, searchUcase, searchUnvisible, False, -1, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- existing column content operation failed: " & theValue & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Search for value and return the first row. Any found options stop and return the first row
    '''    -
    ''' </summary>
    ''' <param name="theValue">Value to search for.</param>
    ''' <param name="theColumn">Column index to search in.</param>
    ''' <param name="theGrid">DataGridView to search into.</param>
    ''' <param name="searchStrict">Strict full check mode on.</param>
    ''' <param name="searchUcase">Check in UCase mode.</param>
    ''' <param name="searchUnvisible">Search also for invisible elements.</param>
    ''' <param name="excludeRowIndex">Exclude row index (-1 avoid it).</param>
    ''' <returns>Integer row index.</returns>
    Function SearchRowFromColumn(ByVal theValue As String, ByVal theColumn As Integer, ByVal theGrid As DataGridView,
                                 Optional searchStrict As Boolean = True,
                                 Optional searchUcase As Boolean = True,
                                 Optional searchUnvisible As Boolean = True,
                                 Optional excludeRowIndex As Integer = -1) As Integer
        ' -1 is returned for invalid input or when no row matches, so callers can test for a
        ' negative result.
        SearchRowFromColumn = -1
        Try
            If theGrid Is Nothing Then Exit Function
            If Not (theGrid.Columns.Count > 0) Then Exit Function
            If theColumn < 0 Or theColumn > theGrid.Columns.Count - 1 Then Exit Function
            '
            If Not Len(Trim(theValue)) > 0 Then Exit Function
            '
            Dim theSearch As New List(Of String)
            Dim theRes As New List(Of Integer)
            If theSearch Is Nothing Or theRes Is Nothing Then
                ErrorListMgnt.AddError("DGViewMgnt- allocating new list operation failed: " & theValue & "|" & theColumn,
                                       True, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            ' The column is identified by name or header text, the same way IsExistInColumn does
            ' it.
            If theGrid.Columns(theColumn).Name IsNot Nothing Then theSearch.Add(theGrid.Columns(theColumn).Name) Else theSearch.Add(theGrid.Columns(theColumn).HeaderText)
            ' The defaults give an exact, case-insensitive match that includes hidden columns.
            ' excludeRowIndex lets a caller test for the value in every row except one, and
            ' stopOnFirst True ends the scan at the first hit.
            If Not SearchInColumns(theValue, theGrid, theSearch, theRes, searchStrict, searchUcase,
                                  searchUnvisible, True, excludeRowIndex, False) Then Exit Function
            If theRes.Count <= 0 Then Exit Function
            ' With stopOnFirst, theRes holds at most one index, so element 0 is the lowest
            ' matching row index.
            SearchRowFromColumn = theRes(0)
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- searching column content operation failed: " & theValue & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Search in all columns for a value. If is found return list of row index. Otherwise false.
    '''   -
    ''' </summary>
    ''' <param name="theValue">Search value.</param>
    ''' <param name="theGrid">DataGridView object container.</param>
    ''' <param name="theColumns">List of column names.</param>
    ''' <param name="theResult">Result list of Integer type.</param>
    ''' <returns>Boolean.</returns>
    Function SearchInColumns(ByVal theValue As String, ByVal theGrid As DataGridView,
                             ByVal theColumns As List(Of String), ByRef theResult As List(Of Integer),
                             Optional ByVal searchStrict As Boolean = False,
                             Optional searchUcase As Boolean = True,
                             Optional searchUnvisible As Boolean = False,
                             Optional stopOnFirst As Boolean = False,
                             Optional excludeRowIndex As Integer = -1,
                             Optional startWith As Boolean = False) As Boolean
        ' True means at least one row index was added to theResult.
        SearchInColumns = False
        Try
            If theGrid Is Nothing Then Exit Function
            If theGrid.Columns.Count <= 0 Then Exit Function
            If theGrid.Rows.Count <= 0 Then Exit Function
            If theColumns Is Nothing Then Exit Function
            If theColumns.Count <= 0 Then Exit Function
            If Not Len(Trim(theValue)) > 0 Then Exit Function
            ' The caller's list is created if it is Nothing and is always cleared, so it holds
            ' only this call's results; the ByRef parameter passes a newly created list back to
            ' the caller.
            If theResult Is Nothing Then theResult = New List(Of Integer)
            theResult.Clear()
            If theResult Is Nothing Then
                ErrorListMgnt.AddError("DGViewMgnt- allocating new list operation failed." & "|" & theValue,
                                       True, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            Dim theCellValue As String = Nothing
            ' The search value is upper-cased once here, and each cell is upper-cased below, which
            ' makes the comparison case-insensitive when searchUcase is True.
            Dim BigValue As String = If(searchUcase And Len(theValue) > 0, theValue.ToUpper, theValue)
            For j = 0 To theGrid.Rows.Count - 1
                ' The new-row placeholder is never reported as a match.
                If theGrid.Rows(j).IsNewRow Then Continue For
                ' The default of -1 matches no row index, so by default no row is excluded.
                If theGrid.Rows(j).Index = excludeRowIndex Then Continue For
                For i = 0 To theGrid.Columns.Count - 1
                    ' A hidden column is searched only when searchUnvisible is True.
                    If Not (theGrid.Columns(i).Visible Or
                        searchUnvisible) Then Continue For
                    ' A column takes part if either its Name or its HeaderText appears in
                    ' theColumns, so callers may pass either one.
                    If Not (theColumns.Contains(theGrid.Columns(i).Name) Or
                        theColumns.Contains(theGrid.Columns(i).HeaderText)) Then Continue For
                    theCellValue = Nothing
                    ' A null cell leaves theCellValue as Nothing, which in VB compares as an empty
                    ' string and so never equals a non-blank search value.
                    If theGrid.Item(i, j).Value IsNot Nothing Then
                        theCellValue = theGrid.Item(i, j).Value.ToString
                        If searchUcase Then theCellValue = theCellValue.ToUpper
                    End If
                    If searchStrict Then
                        If startWith Then
                            ' In prefix mode the cell is cut to the search length. Example: cell
                            ' "BANANA" and value "BA" gives "BA", which is a match, while cell "B"
                            ' stays "B" and does not match.
                            theCellValue = Left(theCellValue, Len(BigValue))
                        End If
                        ' In strict mode a non-match moves on to the next column directly, so
                        ' StrIn is never tried for that cell.
                        If theCellValue <> BigValue Then Continue For
                        theResult.Add(j)
                        ' Leaving the column loop after a hit adds each row at most once, even
                        ' when several listed columns match.
                        Exit For
                    End If
                    ' Non-strict matching is whatever StringMgnt.StrIn decides for the cell value
                    ' and the search value.
                    If StringMgnt.StrIn(theCellValue, BigValue, False, -1) Then
                        theResult.Add(j)
                        Exit For
                    End If
                    '
                Next
                ' stopOnFirst ends the scan after the first row with a hit, so later rows are not
                ' checked.
                If theResult.Count > 0 And stopOnFirst Then Exit For
            Next
            ' The Boolean result mirrors whether theResult has any entries.
            If theResult.Count > 0 Then SearchInColumns = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- searching content in columns operation failed: " & theValue & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

End Module
