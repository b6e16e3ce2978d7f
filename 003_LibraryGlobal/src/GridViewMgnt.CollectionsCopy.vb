' Moves data between WinForms DataGridView controls and plain containers: column-wise Collections
' of List(Of String), String dictionaries, header maps, string arrays and delimited strings, as
' well as from one grid to another. Each function reports an exception through AddError instead of
' throwing, and returns False, Nothing or -1 when a precondition fails, so callers must check the
' result. DGVtoCollection and CollectionToDGV mirror each other, with one list per column and one
' entry per row. DGVcopy chains CopyColumnHeaders and CloneRow, and CopyRows falls back to
' GetCellFromNameOrHeader when column names differ. Two functions enable ToolStrip buttons from
' the grid's content or from its selection.
Option Strict On

Imports System.Windows.Forms

Partial Public Module GridViewMgnt

    ''' <summary>
    ''' Appends one List(Of String) per column to theList and keeps any items already in it; each
    ''' list holds that column's cell text from top to bottom, skipping the new-row placeholder. The
    ''' column at index dontAddColumn is left out, and the default of -1 matches no column. For
    ''' example, 3 columns, 2 data rows and dontAddColumn 1 give two lists of two strings each.
    ''' </summary>
    Public Function DGVtoCollection(ByRef theList As Collection, theGrid As DataGridView, Optional dontAddColumn% = -1%, Optional dontAddReadOnly As Boolean = False) As Boolean
        DGVtoCollection = False
        Try
            If theGrid Is Nothing Then Exit Function
            If theGrid.ColumnCount = 0% Then Exit Function
            If theGrid.RowCount = 0% Then Exit Function

            ' theList is ByRef, so a Collection created here reaches the caller.
            If theList Is Nothing Then theList = New Collection
            If theList Is Nothing Then Exit Function

            For x% = 0% To theGrid.ColumnCount - 1%
                If x% <> dontAddColumn Then
                    Dim aList As New List(Of String)
                    If aList IsNot Nothing Then
                        For Y% = 0% To theGrid.RowCount - 1%
                            If Not theGrid.Rows(Y%).IsNewRow Then
                                Dim thePart As String = Nothing
                                If theGrid(x%, Y%).Value IsNot Nothing Then thePart = theGrid(x%, Y%).Value.ToString
                                ' A read-only cell still adds an entry, as Nothing, so that list
                                ' positions stay aligned with row indexes.
                                If dontAddReadOnly Then If theGrid(x%, Y%).ReadOnly Then thePart = Nothing
                                aList.Add(thePart)
                            End If
                        Next
                        theList.Add(aList)
                    End If
                End If
            Next
            ' An empty grid never gets here; it returns False from the checks above.
            DGVtoCollection = True

        Catch ex As Exception
            AddError("DGViewMgnt- exporting to Collection operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Returns True as soon as any cell in theGrid.Rows holds a non-Nothing value, then sets every
    ''' button in theCollButtons to that result.
    ''' </summary>
    Public Function EnableToolButtonFromGrid(theGrid As DataGridView, theCollButtons As Collection) As Boolean
        EnableToolButtonFromGrid = False
        Try
            If theGrid Is Nothing Or theCollButtons Is Nothing Then Exit Function

            For Each row As DataGridViewRow In theGrid.Rows
                For Each cell As DataGridViewCell In row.Cells
                    If Not cell.Value Is Nothing Then
                        EnableToolButtonFromGrid = True
                        Exit For
                    End If
                Next
                ' Stops the row loop once the inner loop has found a value.
                If EnableToolButtonFromGrid Then Exit For
            Next

            ' Collection indexes start at 1. Each item is tried as a ToolStripButton first and, if
            ' that conversion throws, as a ToolStripSplitButton; if it fails again, the exception
            ' reaches the outer handler and the loop ends.
            For i% = 1% To theCollButtons.Count
                Try
                    CTypeDynamic(Of ToolStripButton)(theCollButtons(i%)).Enabled = EnableToolButtonFromGrid
                Catch ex1 As Exception
                    CTypeDynamic(Of ToolStripSplitButton)(theCollButtons(i%)).Enabled = EnableToolButtonFromGrid
                End Try
            Next
        Catch ex2 As Exception
            ' The message includes the enable state that had been computed when the failure
            ' happened.
            AddError("DGViewMgnt- enabling Buttons list operation failed: " & EnableToolButtonFromGrid & "|" & ex2.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same button loop as EnableToolButtonFromGrid, but the state is True whenever the
    ''' grid has at least one selected row or cell, whatever the cells contain.
    ''' </summary>
    Public Function EnableToolButtonFromSelectedGrid(theGrid As DataGridView, theCollButtons As Collection) As Boolean
        EnableToolButtonFromSelectedGrid = False
        Try
            If theGrid Is Nothing Or theCollButtons Is Nothing Then Exit Function
            If theGrid.SelectedRows.Count > 0 Or theGrid.SelectedCells.Count > 0 Then EnableToolButtonFromSelectedGrid = True

            For i% = 1% To theCollButtons.Count
                Try
                    CTypeDynamic(Of ToolStripButton)(theCollButtons(i%)).Enabled = EnableToolButtonFromSelectedGrid
                Catch ex1 As Exception
                    CTypeDynamic(Of ToolStripSplitButton)(theCollButtons(i%)).Enabled = EnableToolButtonFromSelectedGrid
                End Try
            Next
        Catch ex2 As Exception
            AddError("DGViewMgnt- enabling Buttons list operation failed: " & EnableToolButtonFromSelectedGrid & "|" & ex2.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' The inverse of DGVtoCollection: each non-Nothing list fills one column from left to right
    ''' starting at column 0, and entry i goes to row i. The grid must already have at least one
    ''' column. A text-box column is added when the lists outnumber the columns, and a row is
    ''' appended when an entry index passes the last existing row. An item that is not a List(Of
    ''' String) makes the For Each cast throw, which is logged and returns False.
    ''' </summary>
    Public Function CollectionToDGV(ByRef theGrid As DataGridView, theList As Collection, Optional clearGridBefore As Boolean = True) As Boolean
        CollectionToDGV = False
        Try
            If theGrid Is Nothing Then Exit Function
            If theGrid.ColumnCount = 0% Then Exit Function
            If theList Is Nothing Then Exit Function

            If clearGridBefore Then theGrid.Rows.Clear()

            ' offsetNb is the target column and offsetPart is the target row within it.
            Dim offsetNb% = 0%
            Dim offsetPart% = 0%
            For Each aList As List(Of String) In theList
                If Not aList Is Nothing Then
                    ' Checked once per list, so at most one column is added for each list.
                    If theGrid.ColumnCount <= offsetNb% Then theGrid.Columns.Add(New DataGridViewColumn(New DataGridViewTextBoxCell))

                    offsetPart = 0%
                    For Each part As String In aList
                        Dim theRow As DataGridViewRow = Nothing
                        If offsetPart > theGrid.RowCount - 1 Then
                            theRow = theGrid.Rows(theGrid.Rows.Add)
                        Else
                            theRow = theGrid.Rows(offsetPart)
                        End If

                        theRow.Cells(offsetNb).Value = part
                        offsetPart += 1%
                    Next
                    offsetNb += 1%
                End If
            Next
            CollectionToDGV = True

        Catch ex As Exception
            AddError("DGViewMgnt- setting from Collection operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Adds one row per dictionary entry, with the key in the first cell and the value in the
    ''' second. The grid is cleared even when theList is Nothing. The result is True for any
    ''' non-Nothing dictionary, including an empty one.
    ''' </summary>
    Public Function SetGridFromList(ByRef theGrid As DataGridView, theList As Dictionary(Of String, String), Optional clearGridBefore As Boolean = True) As Boolean
        SetGridFromList = False
        Try
            If Not theGrid Is Nothing Then
                If clearGridBefore Then theGrid.Rows.Clear()
                If Not theList Is Nothing Then
                    ' Bounds 0 to 2 give three elements; the third always stays Nothing. The same
                    ' array is reused for every key, and its values are read at each Rows.Add
                    ' call.
                    Dim theEntry(2%) As String
                    For Each key As String In theList.Keys
                        theEntry(0%) = key
                        theEntry(1%) = theList.Item(key)
                        theGrid.Rows.Add(theEntry)
                    Next
                    SetGridFromList = True
                End If
            End If
        Catch ex As Exception
            AddError("DGViewMgnt- setting grid from list operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds theList from columns 0 and 1: every row whose first cell is not Nothing becomes a
    ''' key with the second cell as its value. A repeated key makes Dictionary.Add throw; that is
    ''' logged, and the entries added before it remain. The result is also False when no row
    ''' qualifies.
    ''' </summary>
    Public Function SetListFromTwoCols(theGrid As DataGridView, ByRef theList As Dictionary(Of String, String)) As Boolean
        SetListFromTwoCols = False
        Try
            ' ByRef lets a newly created dictionary reach the caller; an existing one is emptied
            ' in place.
            If theList Is Nothing Then theList = New Dictionary(Of String, String)
            theList.Clear()
            For x% = 0% To theGrid.Rows.Count - 1%
                If Not theGrid.Rows(x%).Cells(0).Value Is Nothing Then
                    ' Writes a single space into the grid itself, so an empty second cell maps to
                    ' " ".
                    If theGrid.Rows(x%).Cells(1).Value Is Nothing Then theGrid.Rows(x%).Cells(1).Value = " "
                    theList.Add(theGrid.Rows(x%).Cells(0).Value.ToString, theGrid.Rows(x%).Cells(1).Value.ToString)
                End If
            Next
            If theList.Count <= 0 Then Exit Function
            SetListFromTwoCols = True
        Catch ex As Exception
            AddError("DGViewMgnt- setting list from grid2cols operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Maps each column's position in Columns enumeration order, starting at 0, to its header text.
    ''' Returns Nothing for a missing or columnless grid, or when an error occurs.
    ''' </summary>
    Public Function SetListFromColumns(theGrid As DataGridView) As Dictionary(Of Integer, String)
        SetListFromColumns = Nothing
        Try
            If theGrid Is Nothing Then Exit Function
            If theGrid.ColumnCount <= 0 Then Exit Function

            SetListFromColumns = New Dictionary(Of Integer, String)
            If SetListFromColumns Is Nothing Then Exit Function

            Dim pX As Integer = 0
            For Each col As DataGridViewColumn In theGrid.Columns
                SetListFromColumns.Add(pX, col.HeaderText)
                pX += 1
            Next

        Catch ex As Exception
            AddError("DGViewMgnt- setting list() from grid operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    Public Function GetRowToTable(theRow As DataGridViewRow) As String()
        GetRowToTable = Nothing
        ' Declared outside the Try so that the error message can report the cell at which the copy
        ' failed.
        Dim idX% = 0%
        Try
            If theRow Is Nothing Then Exit Function
            ' Returns one trimmed string per cell, with "" for a cell whose value is Nothing.
            Dim theList(theRow.Cells.Count - 1) As String
            For Each col As DataGridViewCell In theRow.Cells
                theList(idX) = ""
                If col.Value IsNot Nothing Then theList(idX) = Trim(col.Value.ToString)
                idX += 1%
            Next

            GetRowToTable = theList
        Catch ex2 As Exception
            AddError("DGViewMgnt- setting to table from row operation failed: " & idX & "|" & ex2.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Returns the index of the first column whose HeaderText or Name equals theNameOrHeader. Both
    ''' are tested for each column in turn, so the earliest matching column wins whichever property
    ''' matched. Returns -1 when nothing matches and also when the grid has no rows, even if the
    ''' column exists.
    ''' </summary>
    Public Function GetCellFromNameOrHeader(theGrid As DataGridView, theNameOrHeader As String) As Integer
        GetCellFromNameOrHeader = -1
        Try
            If theGrid Is Nothing Then Exit Function
            If theGrid.Columns.Count <= 0% Then Exit Function
            If theGrid.Rows.Count <= 0% Then Exit Function

            For Each col As DataGridViewColumn In theGrid.Columns
                If col.HeaderText = theNameOrHeader Then
                    GetCellFromNameOrHeader = col.Index
                    Exit Function
                ElseIf col.Name = theNameOrHeader Then
                    GetCellFromNameOrHeader = col.Index
                    Exit Function
                End If
            Next

        Catch ex As Exception
            AddError("DGViewMgnt- getting id cell by Name-Header ooperation failed: " & theNameOrHeader & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    Public Function CloneRow(aRow As DataGridViewRow) As DataGridViewRow
        CloneRow = Nothing
        Try
            If aRow Is Nothing Then Exit Function
            ' Values are then assigned cell by cell from aRow. The clone belongs to no grid, so
            ' DGVcopy can add it to another grid.
            CloneRow = DirectCast(aRow.Clone, DataGridViewRow)
            For i As Integer = 0% To aRow.Cells.Count - 1%
                CloneRow.Cells(i).Value = aRow.Cells(i).Value
            Next
        Catch ex As Exception
            AddError("DGViewMgnt- cloning row and content operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Clears the target, then adds one target row for each source row index in theRowsId; repeated
    ''' indexes give repeated rows. Each cell goes to the target column with the same Name,
    ''' otherwise to the column that GetCellFromNameOrHeader finds by the source header text; cells
    ''' with no match are dropped. An index out of range throws and is logged, and the rows already
    ''' copied stay.
    ''' </summary>
    Public Function CopyRows(theGrid As DataGridView, ByRef theGridTarget As DataGridView, theRowsId As List(Of Integer)) As Boolean
        CopyRows = False
        Try
            If theGrid Is Nothing Then Exit Function
            If theGrid.Columns.Count <= 0 Then Exit Function
            If theGrid.Rows.Count <= 0 Then Exit Function
            If theGridTarget Is Nothing Then Exit Function
            If theGridTarget.Columns.Count <= 0 Then Exit Function
            If theRowsId Is Nothing Then Exit Function
            If theRowsId.Count <= 0 Then Exit Function

            theGridTarget.Rows.Clear()

            For Each x As Integer In theRowsId
                Dim newRow As Integer = theGridTarget.Rows.Add
                For Each Y As DataGridViewCell In theGrid.Rows(x).Cells
                    If theGridTarget.Columns.Contains(theGrid.Columns(Y.ColumnIndex).Name) Then
                        theGridTarget.Rows(newRow).Cells(theGrid.Columns(Y.ColumnIndex).Name).Value = theGrid.Rows(x).Cells(Y.ColumnIndex).Value
                    Else
                        ' For example, a source column named "A" with header "X" goes to a target
                        ' column named "B" with header "X". The row added just above makes the
                        ' target non-empty, which GetCellFromNameOrHeader requires.
                        Dim idC As Integer = GetCellFromNameOrHeader(theGridTarget, theGrid.Columns(Y.ColumnIndex).HeaderText)
                        If idC >= 0 Then theGridTarget.Rows(newRow).Cells(idC).Value = theGrid.Rows(x).Cells(Y.ColumnIndex).Value
                    End If
                Next
            Next

            CopyRows = True
        Catch ex As Exception
            AddError("DGViewMgnt- copying rows to new grid operation failed: " & theGrid.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Builds text-box columns in gridDst that copy each source column's Name, HeaderText, Visible,
    ''' SortMode and alignment. AutoSizeMode is copied unless autoSizeMode forces ColumnHeader.
    ''' Source cell types and data are not carried over, and clearBefore False appends after the
    ''' existing columns.
    ''' </summary>
    Public Function CopyColumnHeaders(gridSrc As DataGridView, ByRef gridDst As DataGridView, Optional clearBefore As Boolean = True, Optional autoSizeMode As Boolean = False) As Boolean
        CopyColumnHeaders = False
        Try
            If gridDst Is Nothing Or gridSrc Is Nothing Then Exit Function
            If gridSrc.Columns.Count <= 0 Then Exit Function
            ' Clearing the columns also removes every row of gridDst.
            If clearBefore And gridDst.ColumnCount > 0 Then gridDst.Columns.Clear()

            For Each col As DataGridViewColumn In gridSrc.Columns
                Dim column As New DataGridViewColumn(New DataGridViewTextBoxCell)
                column.Name = col.Name
                column.HeaderText = col.HeaderText
                If autoSizeMode Then column.AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader Else column.AutoSizeMode = col.AutoSizeMode
                column.Visible = col.Visible
                column.SortMode = col.SortMode
                column.DefaultCellStyle.Alignment = col.DefaultCellStyle.Alignment
                gridDst.Columns.Add(column)
            Next
            CopyColumnHeaders = True
        Catch ex As Exception
            AddError("DGViewMgnt- copying headers to new grid operation failed: " & gridSrc.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Clears the target rows, rebuilds its columns through CopyColumnHeaders and adds a CloneRow
    ''' copy of each source row except the new-row placeholder. The result is True even when the
    ''' header copy returns False, for example when the source has no columns, and the target then
    ''' gets no rows.
    ''' </summary>
    Public Function DGVcopy(gridSrc As DataGridView, ByRef gridDst As DataGridView) As Boolean
        DGVcopy = False
        Try
            If gridDst Is Nothing Or gridSrc Is Nothing Then Exit Function

            gridDst.Rows.Clear()

            If CopyColumnHeaders(gridSrc, gridDst) Then
                For Each row As DataGridViewRow In gridSrc.Rows
                    If Not row.IsNewRow Then gridDst.Rows.Add(CloneRow(row))
                Next
            End If
            DGVcopy = True
        Catch ex As Exception
            AddError("DGViewMgnt- copying grid to grid operation failed: " & gridSrc.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Copies each combo column item as a String into a new 1-based Collection. If CStr fails on an
    ''' item, that is logged and the collection filled so far is returned. Returns Nothing when
    ''' theList is Nothing.
    ''' </summary>
    Public Function GetCollFromDGVcombo(theList As DataGridViewComboBoxColumn) As Collection
        GetCollFromDGVcombo = Nothing
        Try
            If theList IsNot Nothing Then
                GetCollFromDGVcombo = New Collection
                If GetCollFromDGVcombo Is Nothing Then Exit Function

                For Each item As Object In theList.Items
                    Dim thePart As String = CStr(item)
                    GetCollFromDGVcombo.Add(thePart)
                Next
            End If
        Catch ex As Exception
            AddError("DGViewMgnt- unable to get collection content from DGVcombo." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Joins the cell texts with theSep. A cell whose value is Nothing is set to "" in the grid
    ''' itself. For example, the cells "a", Nothing and "c" with "," give "a,,c". Returns Nothing
    ''' for a missing row or a row with no cells.
    ''' </summary>
    Public Function GetContentRow(theRow As DataGridViewRow, theSep As String) As String
        GetContentRow = Nothing
        Try
            If Not theRow Is Nothing Then
                For Each cell As DataGridViewCell In theRow.Cells
                    If cell.Value Is Nothing Then cell.Value = ""
                    GetContentRow &= cell.Value.ToString

                    ' Leaves out the separator after the cell whose ColumnIndex is the last
                    ' position in the row.
                    If cell.ColumnIndex <> theRow.Cells.Count - 1 Then
                        GetContentRow &= theSep
                    End If
                Next
            End If

        Catch ex As Exception
            AddError("DGViewMgnt- unable to get row content." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Joins with "]|[" and then splits on it again. For example, the cells "a", "" and "c" give
    ''' "a]|[]|[c", which becomes {"a", "", "c"}. Text containing "]|[" yields extra elements,
    ''' values are not trimmed as in GetRowToTable, and an empty joined string returns Nothing.
    ''' </summary>
    Public Function GetContentRow(theRow As DataGridViewRow) As String()
        GetContentRow = Nothing
        Try
            Dim rowContent As String = GetContentRow(theRow, "]|[")
            If Len(rowContent) > 0 Then GetContentRow = Split(rowContent, "]|[")
        Catch ex As Exception
            AddError("DGViewMgnt- getting row content to list operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

End Module
