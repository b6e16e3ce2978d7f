' Builds DataGridView columns from dictionaries or collections, sums the values of one column,
' reconciles combo-box values, and copies grid content to and from TreeNode hierarchies and
' DataTables. Every public function wraps its work in Try, reports failures through
' ErrorListMgnt.AddError, and returns its default or partly built result rather than throwing. All
' three AddColumns overloads hand each header to AddColumn, which derives the column Name and
' refuses duplicates. SetDGVrowsFromTVnode walks the main, item and property node levels of the
' kind PushDGVrowsToTVnode creates. SetTableFromGridView feeds each grid row through AddRow, which
' calls BuildColumnsToTable when the target table has no columns yet.
Imports System.Windows.Forms

Partial Public Module GridViewMgnt

#Region "Headers"

    ''' <summary>
    ''' Each dictionary key becomes the column Name, after AddColumn's character replacement, and
    ''' each value becomes its header text. Keys that end up equal after that replacement produce
    ''' only one column, and the later one is skipped silently. With clearAllBefore, existing rows
    ''' and columns are removed first. Returns True once the loop finishes, even if AddColumn
    ''' declined some entries.
    ''' </summary>
    Public Function AddColumns(ByRef theGrid As DataGridView, theHeaders As Generic.Dictionary(Of String, String),
                               Optional unVisible As Boolean = False, Optional checkBoxType As Boolean = False,
                               Optional clearAllBefore As Boolean = True) As Boolean
        '------------------------------------------------------
        'about: adds columns names to DGV setting the SORTKEY
        '------------------------------------------------------
        AddColumns = False
        Try
            ' Or evaluates both sides, which is harmless here because neither test can throw.
            If theGrid Is Nothing Or theHeaders Is Nothing Then Exit Function
            If theHeaders.Count <= 0 Then Exit Function
            If clearAllBefore Then
                theGrid.Rows.Clear()
                theGrid.Columns.Clear()
            End If
            For Each xKey In theHeaders.Keys
                AddColumn(theGrid, theHeaders(xKey), xKey, unVisible, checkBoxType)
            Next
            AddColumns = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding sorted columns with key to table operation failed.|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' The ascending integer keys set the column order, and the keys themselves are not stored.
    ''' Each value serves as both header text and name, so two equal values yield one column.
    ''' Example: {2:"Qty", 1:"Item"} adds Item, then Qty.
    ''' </summary>
    Public Function AddColumns(ByRef theGrid As DataGridView, theHeaders As Generic.SortedDictionary(Of Integer, String),
                               Optional unVisible As Boolean = False, Optional checkBoxType As Boolean = False,
                               Optional clearAllBefore As Boolean = True) As Boolean
        '------------------------------------------------------
        'about: adds columns names to DGV setting the SORTKEY
        '------------------------------------------------------
        AddColumns = False
        Try
            If theGrid Is Nothing Or theHeaders Is Nothing Then Exit Function
            If theHeaders.Count <= 0 Then Exit Function
            If clearAllBefore Then
                theGrid.Rows.Clear()
                theGrid.Columns.Clear()
            End If
            For Each xItem In theHeaders.Values
                AddColumn(theGrid, xItem, xItem, unVisible, checkBoxType)
            Next
            AddColumns = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding sorted columns to table operation failed.|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Same contract as the dictionary overloads, for a Visual Basic Collection whose items may be
    ''' of any type.
    ''' </summary>
    Public Function AddColumns(ByRef theGrid As DataGridView, theHeaders As Microsoft.VisualBasic.Collection,
                               Optional unVisible As Boolean = False, Optional checkBoxType As Boolean = False,
                               Optional clearAllBefore As Boolean = True) As Boolean
        'Long Version
        AddColumns = False
        Try
            If theGrid Is Nothing Or theHeaders Is Nothing Then Exit Function
            If theHeaders.Count <= 0 Then Exit Function
            If clearAllBefore Then
                theGrid.Rows.Clear()
                theGrid.Columns.Clear()
            End If
            ' Visual Basic Collections are indexed from 1, hence the loop from 1 to Count. Each
            ' item's ToString becomes both the header and the name.
            For xCnt = 1 To theHeaders.Count
                AddColumn(theGrid, theHeaders(xCnt).ToString, theHeaders(xCnt).ToString, unVisible, checkBoxType)
            Next

            AddColumns = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding columns to table operation failed.|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Creates one column whose cell template is either a check box cell or a text box cell. The
    ''' Name is theName when it is non-empty, otherwise theHeader, passed through
    ''' StringMgnt.ReplaceExtraChar with "_", while the header keeps the raw text. Returns False
    ''' without logging when the header is empty or a column with the derived name already exists;
    ''' that is how the AddColumns overloads avoid duplicates.
    ''' </summary>
    Public Function AddColumn(ByRef theGrid As DataGridView, theHeader As String, Optional theName As String = Nothing,
                              Optional unVisible As Boolean = False, Optional checkBoxType As Boolean = False,
                              Optional alignmentValue As DataGridViewContentAlignment =
                              DataGridViewContentAlignment.MiddleLeft,
                              Optional autoSizeMode As Boolean = False) As Boolean
        'Long Version
        AddColumn = False
        Try
            ' Len returns 0 for Nothing, so a missing header is treated like an empty one.
            If theGrid Is Nothing Or Len(theHeader) <= 0 Then Exit Function
            ' The same derived name is computed again below for Name. Both expressions must stay
            ' identical, or this duplicate test would check a different name from the one
            ' assigned.
            If theGrid.Columns.Contains(StringMgnt.ReplaceExtraChar(If(Len(theName) > 0, theName, theHeader), "_")) Then Exit Function

            Dim xCellType As DataGridViewCell = Nothing
            If (checkBoxType) Then
                xCellType = New DataGridViewCheckBoxCell()
            Else
                xCellType = New DataGridViewTextBoxCell()
            End If
            Dim xColumn As New DataGridViewColumn(xCellType)
            xColumn.Name = StringMgnt.ReplaceExtraChar(If(Len(theName) > 0, theName, theHeader), "_")
            xColumn.HeaderText = theHeader
            ' True sizes the column to its header alone. Otherwise AllCells fits the width to the
            ' header and the contents of all cells.
            If autoSizeMode Then
                xColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            Else
                xColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            End If
            xColumn.Visible = Not unVisible
            xColumn.DefaultCellStyle.Alignment = alignmentValue
            xColumn.SortMode = DataGridViewColumnSortMode.Automatic

            theGrid.Columns.Add(xColumn)

            AddColumn = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding view column operation failed: " & theHeader & "|" & theGrid.Name & "- " & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
#End Region

#Region "Math DGV"
    ''' <summary>
    ''' Adds the cells of one column that IsNumeric accepts, converting each with CDbl. Empty cells,
    ''' non-numeric text and the new-row placeholder are skipped. Example: cells "3", "x", Nothing
    ''' and 4 give 7. Returns 0 for a missing grid, a negative index or an empty grid. Any exception
    ''' is logged and the total reached so far is returned, because the function name holds the
    ''' running sum.
    ''' </summary>
    Public Function SumOfDGVcolumun(ByVal theGrid As DataGridView, ByVal colIndex As Integer) As Double
        '------------------------------------------------------
        'check down
        '------------------------------------------------------
        SumOfDGVcolumun = 0
        Try
            If theGrid Is Nothing Or colIndex < 0 Then Exit Function
            If theGrid.ColumnCount <= 0 Or theGrid.RowCount <= 0 Then Exit Function
            If theGrid.ColumnCount < colIndex Then Exit Function

            For Each xRow As DataGridViewRow In theGrid.Rows
                If xRow.IsNewRow Then Continue For
                If xRow.Cells(colIndex).Value Is Nothing Then Continue For
                If IsNumeric(xRow.Cells(colIndex).Value) Then
                    SumOfDGVcolumun += CDbl(xRow.Cells(colIndex).Value)
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- unable to calculate the Double column sum: " & colIndex & "|" &
                     ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Unlike the Double version, there is no IsNumeric filter. The text of every non-null cell
    ''' goes through StringMgnt.StringToDecimal, so that function decides how unparsable text
    ''' counts. The total is written to the log after the loop.
    ''' </summary>
    Public Function SumDecOfDGVcolumun(ByVal theGrid As DataGridView, ByVal colIndex As Integer) As Decimal
        '------------------------------------------------------
        'sum of values in Currency format
        '------------------------------------------------------
        SumDecOfDGVcolumun = 0
        Try
            If theGrid Is Nothing Or colIndex < 0 Then Exit Function
            If theGrid.ColumnCount <= 0 Or theGrid.RowCount <= 0 Then Exit Function
            If theGrid.ColumnCount < colIndex Then Exit Function

            For Each xRow As DataGridViewRow In theGrid.Rows
                If xRow.IsNewRow Then Continue For
                If xRow.Cells(colIndex).Value Is Nothing Then Continue For
                SumDecOfDGVcolumun += StringMgnt.StringToDecimal(xRow.Cells(colIndex).Value.ToString)
            Next
            logIt("Decimal Sum of Columns: " & SumDecOfDGVcolumun & " [" & colIndex & "] " & theGrid.Name)
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- unable to calculate the Decimal column sum: " & colIndex & "|" &
                     ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Same loop as the Decimal sum, but each cell's text goes through StringMgnt.StringToCurrency.
    ''' The result is logged together with the column index and the grid name.
    ''' </summary>
    Public Function SumCurrencyOfDGVcolumun(theGrid As DataGridView, ByVal colIndex As Integer) As Decimal
        '------------------------------------------------------
        'sum of values in Currency format
        '------------------------------------------------------
        SumCurrencyOfDGVcolumun = 0
        Try
            If theGrid Is Nothing Or colIndex < 0 Then Exit Function
            If theGrid.ColumnCount <= 0 Or theGrid.RowCount <= 0 Then Exit Function
            If theGrid.ColumnCount < colIndex Then Exit Function

            For Each xRow As DataGridViewRow In theGrid.Rows
                If xRow.IsNewRow Then Continue For
                If xRow.Cells(colIndex).Value Is Nothing Then Continue For
                SumCurrencyOfDGVcolumun += StringMgnt.StringToCurrency(xRow.Cells(colIndex).Value.ToString)
            Next
            logIt("Currency Sum of Columns: " & SumCurrencyOfDGVcolumun & " [" & colIndex & "] " & theGrid.Name)
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- unable to calculate the Currency column sum: " & colIndex & "|" &
                     ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

#End Region

#Region "Combo Grid"
    ''' <summary>
    ''' Returns the text to store for theType in the combo column. An exact match in Items returns
    ''' theType unchanged. Otherwise the items are copied into a Collection and searched with
    ''' ListMgnt.CollExistString. A result below 1 appends theType to Items and returns it. A match
    ''' returns the text already held at that 1-based position, so the existing entry's spelling
    ''' wins. On a missing column or an exception, theType comes back unchanged.
    ''' </summary>
    Public Function CheckTypeValue(ByRef theColList As DataGridViewComboBoxColumn, theType As String) As String
        CheckTypeValue = theType
        Try
            If theColList Is Nothing Then Exit Function
            If Not theColList.Items.Contains(theType) Then
                Dim xList As Microsoft.VisualBasic.Collection = GetCollFromDGVcombo(theColList)
                Dim xCnt = ListMgnt.CollExistString(xList, theType, True, True)
                If xCnt < 1 Then
                    theColList.Items.Add(theType)
                    CheckTypeValue = theType
                Else
                    CheckTypeValue = xList(xCnt).ToString
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- checking value type of DGV list: " & theType & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

#End Region

#Region "Tree View"

    ''' <summary>
    ''' Adds one grid row for each child of theNode that has children and whose ImageKey equals
    ''' icoMain. Under that node, each child with a non-null Tag and its own children is scanned.
    ''' Each grandchild is a property node whose Tag text is a column index: an icoItem node writes
    ''' its Text into that cell's Value, and an icoTag node writes it into the cell's Tag. The grid
    ''' must already have columns. Unless deleteBeforeAdding is False, existing rows are cleared
    ''' first; otherwise the rows are appended.
    ''' </summary>
    Public Function SetDGVrowsFromTVnode(ByVal theGrid As DataGridView, ByRef theNode As System.Windows.Forms.TreeNode,
                                         ByVal icoMain As String, ByVal icoItem As String,
                                        Optional ByVal deleteBeforeAdding As Boolean = True,
                                        Optional ByVal icoTag As String = "") As Boolean
        'about: add items from a TreeView structure
        '       uses TAGS to get addresses- index column
        '------------------------------------------------------
        SetDGVrowsFromTVnode = False
        Try
            If theGrid Is Nothing Or theNode Is Nothing Then Exit Function
            If theGrid.ColumnCount <= 0 Then Exit Function
            If deleteBeforeAdding Then theGrid.Rows.Clear()
            LogEventManagement.WriteTheLog("DGViewMgnt- Setting DGV from Tree Node: " & theNode.Text,
                                           LogEventManagement.TypeOfLog.LogDefault, False, False)
            For Each xMainSubNode As System.Windows.Forms.TreeNode In theNode.Nodes
                If xMainSubNode.Nodes.Count > 0 And
                       xMainSubNode.ImageKey = icoMain Then
                    'get rows
                    Dim xRowNode As DataGridViewRow = theGrid.Rows(theGrid.Rows.Add())
                    If xRowNode Is Nothing Then Continue For
                    ' Counts only the icoItem values actually written. Tag entries do not count,
                    ' so a row that received only tags is still removed.
                    Dim xItemSuccess As Integer = 0
                    For Each xItemNode As System.Windows.Forms.TreeNode In xMainSubNode.Nodes
                        If xItemNode.Tag IsNot Nothing And
                               xItemNode.Nodes.Count > 0 Then
                            'Get Items
                            For Each xPropNode As System.Windows.Forms.TreeNode In xItemNode.Nodes
                                ' The cases are tested in order, so if icoItem and icoTag are
                                ' equal the node is treated as a value. With the default empty
                                ' icoTag, any property node with an empty ImageKey is taken as a
                                ' tag.
                                Select Case xPropNode.ImageKey
                                    Case icoItem 'Property
                                        ' CInt of the Tag text gives the column. A Tag that is not
                                        ' a number raises an error, which ends the whole call
                                        ' through Catch with False and leaves the rows already
                                        ' added in the grid. Indexes at or beyond the cell count
                                        ' are ignored.
                                        Dim xTagInt As Integer = CInt(xPropNode.Tag.ToString)
                                        If xTagInt < xRowNode.Cells.Count Then
                                            xItemSuccess += 1
                                            ' Combo cells are recognized by the type name of their
                                            ' editing control and passed to
                                            ' GridViewMgnt.DGVcomboBoxCheckValue instead of being
                                            ' assigned directly.
                                            If xRowNode.Cells(xTagInt).EditType.ToString =
                                                   "System.Windows.Forms.DataGridViewComboBoxEditingControl" Then

                                                GridViewMgnt.DGVcomboBoxCheckValue(
                                                    DirectCast(
                                                        xRowNode.Cells(xTagInt),
                                                        DataGridViewComboBoxCell), xPropNode.Text, True)
                                            Else
                                                xRowNode.Cells(xTagInt).Value = xPropNode.Text
                                            End If
                                        End If
                                    Case icoTag 'add TAG text to prior node entry
                                        Dim xTagInt As Integer = CInt(xPropNode.Tag.ToString)
                                        If xTagInt < xRowNode.Cells.Count Then
                                            xRowNode.Cells(xTagInt).Tag = xPropNode.Text
                                        End If
                                End Select
                            Next
                        End If
                    Next
                    ' A main node whose property nodes produced no value would leave an empty row,
                    ' so that row is removed again.
                    If xItemSuccess = 0 Then
                        LogEventManagement.WriteTheLog(
                            "DGViewMgnt- There is no data in Cells. Row is deleted.",
                            LogEventManagement.TypeOfLog.LogDefault, False, False)
                        theGrid.Rows.Remove(xRowNode)
                    End If
                End If
            Next

            SetDGVrowsFromTVnode = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- setting Grid from Node operation failed.|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Writes every grid row under theNode. Each row becomes a node named XmlGridRow plus the row
    ''' index, using icoMain. Under it, each non-null cell gets a node named XmlGridCol plus the
    ''' column index, and under that a node holding the cell text. Both lower nodes are created with
    ''' icoItem and the column index as text. The new-row placeholder is not skipped, so when the
    ''' grid shows one it also gets a main node.
    ''' </summary>
    Public Function PushDGVrowsToTVnode(ByVal theGrid As DataGridView, ByRef theNode As System.Windows.Forms.TreeNode,
                                       ByVal icoMain As String, ByVal icoItem As String,
                                       Optional ByVal deleteBeforeAdding As Boolean = True,
                                       Optional ByVal icoTag As String = Nothing) As Boolean
        'use XMLs as index- take care

        'about: add items from DGV to a TreeView structure
        '------------------------------------------------------
        PushDGVrowsToTVnode = False
        Try
            If theGrid Is Nothing Or theNode Is Nothing Then Exit Function
            ' The children are deleted before the empty-grid check, so an empty grid still clears
            ' the node, and the call then returns False.
            If deleteBeforeAdding Then Call TreeMgnt.DeleteChildrenTreeNode(theNode)
            If theGrid.Rows.Count <= 0 Then Exit Function
            LogEventManagement.WriteTheLog("DGViewMgnt- Pushing DGV to Tree Node: " & theNode.Text,
                                           LogEventManagement.TypeOfLog.LogDefault, False, False)

            Dim xMainNod As System.Windows.Forms.TreeNode = Nothing
            For Each xRowNode As DataGridViewRow In theGrid.Rows
                ' Example: row 2 gives a main node named XmlGridRow & "2". Its cell in column 3
                ' holding "abc" gives a child XmlGridCol & "3" with a grandchild "abc".
                xMainNod = TreeMgnt.AddTreeNode(XmlGridRow & xRowNode.Index.ToString, theNode, icoMain, Nothing, Nothing)
                For Each xCellNode As DataGridViewCell In xRowNode.Cells
                    If xCellNode.Value Is Nothing Then Continue For

                    Dim xSubNode As System.Windows.Forms.TreeNode = TreeMgnt.AddTreeNode(XmlGridCol & xCellNode.ColumnIndex.ToString,
                                                                         xMainNod, icoItem, icoItem,
                                                                         xCellNode.ColumnIndex.ToString)

                    If xSubNode IsNot Nothing Then
                        If xCellNode.Value Is Nothing Then xCellNode.Value = ""
                        Dim theText As String = xCellNode.Value.ToString
                        TreeMgnt.AddTreeNode(theText,
                                             xSubNode, icoItem, icoItem,
                                             xCellNode.ColumnIndex.ToString)
                        ' A cell Tag is stored only when icoTag is given, as a sibling of the
                        ' value node. If the tag text equals the cell text, it is prefixed with
                        ' icoTag and "_", so value and tag "abc" with icoTag "T" give "T_abc".
                        ' Otherwise the tag text is used as it is.
                        If xCellNode.Tag IsNot Nothing And Len(icoTag) > 0 Then
                            If theText = xCellNode.Tag.ToString Then
                                theText = icoTag & "_" & xCellNode.Tag.ToString
                            Else
                                theText = xCellNode.Tag.ToString
                            End If

                            TreeMgnt.AddTreeNode(theText,
                                 xSubNode, icoTag, icoTag,
                                 xCellNode.ColumnIndex.ToString)
                        End If
                    End If
                Next
            Next

            PushDGVrowsToTVnode = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- pushing Grid to Node operation failed.|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

#End Region

#Region "Table"

    ''' <summary>
    ''' Creates a DataTable with one column per grid column, in grid order. Each column is named by
    ''' HeaderText when useNameHeader is set and the header is non-empty, otherwise by the column
    ''' Name. Columns.Add with only a name creates string columns. Returns Nothing for a missing
    ''' grid or one without columns. DataTable column names must be unique, so repeated headers
    ''' raise an error, which is logged, and the table built so far is returned.
    ''' </summary>
    Public Function BuildColumnsToTable(ByVal theGrid As DataGridView, Optional useNameHeader As Boolean = True) _
            As DataTable
        '------------------------------------------------------
        'adds grid columns to an empty table
        '------------------------------------------------------
        BuildColumnsToTable = Nothing
        Try
            If theGrid Is Nothing Then Exit Function
            If theGrid.ColumnCount <= 0 Then
                Exit Function
            End If

            BuildColumnsToTable = New DataTable
            If BuildColumnsToTable Is Nothing Then Exit Function
            Dim xNameCol As String = Nothing
            For xCnt = 0 To theGrid.ColumnCount - 1
                xNameCol = theGrid.Columns(xCnt).Name
                If useNameHeader And Len(theGrid.Columns(xCnt).HeaderText) > 0 Then xNameCol = theGrid.Columns(xCnt).HeaderText
                BuildColumnsToTable.Columns.Add(xNameCol)
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- unable to clone the columns to new Table: " & useNameHeader & "|" &
                     ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Copies one grid row into theTable as strings and returns the new DataRow, or Nothing when it
    ''' refuses. theTable is ByRef: when it is Nothing or has no columns, it is replaced by a table
    ''' built from the row's own grid, and the caller's variable then refers to that new table. The
    ''' row's cell count must equal the table's column count; otherwise the mismatch is logged and
    ''' nothing is added.
    ''' </summary>
    Public Function AddRow(ByRef theTable As DataTable, ByVal theRowSource As DataGridViewRow,
                           Optional useNameHeader As Boolean = False) _
    As DataRow
        AddRow = Nothing
        Try
            If theRowSource Is Nothing Then Exit Function
            If theRowSource.Cells Is Nothing Then Exit Function
            If theRowSource.Cells.Count <= 0 Then Exit Function
            If theTable Is Nothing Then
                'create cols and resize
                theTable = BuildColumnsToTable(theRowSource.DataGridView, useNameHeader)
            End If
            If theTable Is Nothing Then
                ErrorListMgnt.AddError(
                    "DGViewMgnt- allocating table to fill Grid opetration failed: " & useNameHeader,
                    False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            If theTable.Columns.Count = 0 Then
                'create cols and resize
                theTable = BuildColumnsToTable(theRowSource.DataGridView, useNameHeader)
                If theTable Is Nothing Then
                    ErrorListMgnt.AddError("DGViewMgnt- allocating table to build Columns opetration failed: " &
                             useNameHeader, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If
            End If
            If Not theRowSource.Cells.Count = theTable.Columns.Count Then
                ErrorListMgnt.AddError(
                    "DGViewMgnt- testing original grid and destination columns count: " & theTable.Columns.Count & "|" &
                    theRowSource.Cells.Count, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            Dim xList(theRowSource.Cells.Count - 1) As String
            For xCnt = 0 To theRowSource.Cells.Count - 1
                If theRowSource.Cells(xCnt) Is Nothing Then
                    xList(xCnt) = ""
                Else
                    ' A value of Nothing is written back into the grid as "" before it is read, so
                    ' this call changes the source row.
                    If theRowSource.Cells(xCnt).Value Is Nothing Then theRowSource.Cells(xCnt).Value = ""
                    xList(xCnt) = theRowSource.Cells(xCnt).Value.ToString
                End If
            Next

            ' Rows.Add fills the columns by position from the string array, so the grid's column
            ' order must match the table's.
            AddRow = theTable.Rows.Add(xList)
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- adding grid row to data table operation failed: " & useNameHeader & "|" &
                     ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Clears the grid and hands each DataRow to the AddRow overload that takes the grid. The
    ''' result becomes True once any of those calls returns zero or more, so an empty table clears
    ''' the grid and returns False.
    ''' </summary>
    Public Function SetGridViewFromTable(ByRef theGrid As DataGridView,
                                         ByVal theTable As DataTable) As Boolean
        'about: gets the first line from table
        '       - add the row to viewGrid for updating
        SetGridViewFromTable = False
        Try
            If theGrid Is Nothing Or theTable Is Nothing Then Exit Function
            theGrid.Rows.Clear()
            For Each xRow As DataRow In theTable.Rows
                If AddRow(theGrid, xRow, False) >= 0 Then
                    SetGridViewFromTable = True
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- setting grid from table operation failed.|" & ex.Message, True,
                                   False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Refills theTable with the grid's rows through AddRow. A missing table is built from the
    ''' grid's columns, or created empty if that fails. An empty table receives its columns from
    ''' AddRow on the first row, and because theTable is passed ByRef the caller gets that table
    ''' back. Clear removes rows but keeps columns, so an existing table must already match the
    ''' grid's column count. Rows that AddRow rejects are only logged, and the result is True
    ''' whenever the loop completes.
    ''' </summary>
    Public Function SetTableFromGridView(ByRef theTable As DataTable,
                                         ByVal theGrid As DataGridView,
                                         Optional useNameHeader As Boolean = False) As Boolean
        'about: adds special grid row to a table used for
        '       - add the row to Table
        SetTableFromGridView = False
        Try
            If theGrid Is Nothing Then Exit Function
            If theTable Is Nothing Then theTable = BuildColumnsToTable(theGrid, useNameHeader)
            If theTable Is Nothing Then theTable = New DataTable
            theTable.Clear()
            ' A table without a name is given InfoLabel as its name.
            If Len(theTable.TableName) <= 0 Then theTable.TableName = InfoLabel
            For Each xRow As DataGridViewRow In theGrid.Rows
                If xRow.IsNewRow Then Continue For
                If AddRow(theTable, xRow, useNameHeader) Is Nothing Then
                    LogEventManagement.WriteTheLog(
                        "DGViewMgnt- Unable to add DGV row to Table: " & theTable.TableName,
                        LogEventManagement.TypeOfLog.LogDefault, False, False)
                End If
            Next
            SetTableFromGridView = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- setting table from grid operation failed.|" & ex.Message, True,
                                   False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Adds up the string length of every non-null cell value, column by column. dontAddColumn
    ''' excludes one column index, and the default -1 excludes none. dontIncludeReadOnly skips rows
    ''' whose ReadOnly is set, not individual read-only cells. Example: a column holding "ab" and
    ''' "cde" next to an excluded column gives 5.
    ''' </summary>
    Public Function DGVcountCharaters(ByVal theDataGridView As DataGridView,
                                          Optional dontAddColumn As Integer = -1,
                                          Optional dontIncludeReadOnly As Boolean = False) As Long
        'about: adds all the characters in the DGV cel values
        DGVcountCharaters = 0
        Try
            If theDataGridView Is Nothing Then Exit Function
            If theDataGridView.ColumnCount = 0 Then Exit Function
            If theDataGridView.RowCount = 0 Then Exit Function
            For xCol = 0 To theDataGridView.ColumnCount - 1
                If xCol <> dontAddColumn Then
                    For xrow = 0 To theDataGridView.RowCount - 1
                        If theDataGridView.Rows(xrow).IsNewRow Then Continue For
                        If dontIncludeReadOnly And theDataGridView.Rows(xrow).ReadOnly Then Continue For
                        If theDataGridView.Item(xCol, xrow).Value Is Nothing Then Continue For
                        DGVcountCharaters += Len(theDataGridView.Item(xCol, xrow).Value.ToString)
                    Next
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- counting DGV characters operation failed.|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Appends one String array per selected cell to theList, holding the text, the column index
    ''' and the row index. Cells arrive in the order SelectedCells enumerates them, which need not
    ''' follow rows or columns. Cells in dontAddColumn are left out. With dontAddReadOnly, a
    ''' read-only cell is still added, but its text is Nothing. Example: column 2, row 5, text "a-b"
    ''' with removeExtraChar "-" gives {"ab", "2", "5"}. Returns True whenever any cell is selected,
    ''' even if every cell was excluded.
    ''' </summary>
    Public Function DGVselectedToCollection(ByRef theList As Collection, ByVal theDataGridView As DataGridView,
                                                Optional dontAddColumn As Integer = -1,
                                                Optional dontAddReadOnly As Boolean = False,
                                                Optional removeExtraChar As String = "") As Boolean
        'about: exports the grid data in a special order
        '       index1: text
        '       index2: column number
        '       index3: row number
        DGVselectedToCollection = False
        Try
            If theDataGridView Is Nothing Then Exit Function
            If theList Is Nothing Then Exit Function
            If theDataGridView.ColumnCount = 0 Then Exit Function
            If theDataGridView.RowCount = 0 Then Exit Function

            If theDataGridView.SelectedCells.Count >= 1 Then
                For Each xCell As DataGridViewCell In theDataGridView.SelectedCells
                    Dim xColInt As Integer = xCell.ColumnIndex
                    Dim xRowInt As Integer = xCell.RowIndex
                    If dontAddColumn <> xColInt Then
                        ' A value of Nothing is written back to the cell as "" before it is read,
                        ' so exporting changes the grid.
                        If xCell.Value Is Nothing Then xCell.Value = ""

                        Dim xItemList() As String = {xCell.Value.ToString, xColInt.ToString, xRowInt.ToString}
                        If dontAddReadOnly Then
                            If xCell.ReadOnly Then
                                xItemList(0) = Nothing
                            End If
                        End If
                        ' Len of Nothing is 0, so blanked read-only entries skip the Replace,
                        ' which removes every occurrence of removeExtraChar.
                        If Len(removeExtraChar) > 0 And Len(xItemList(0)) > 0 Then xItemList(0) = xItemList(0).Replace(removeExtraChar, "")
                        theList.Add(xItemList)
                    End If
                Next
                DGVselectedToCollection = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- exporting selected cell to Collection operation failed.|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

End Module
