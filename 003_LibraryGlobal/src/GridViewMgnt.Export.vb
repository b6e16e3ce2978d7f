' Exports the contents of a WinForms DataGridView to files in several formats (CSV, XML, Excel,
' HTML, XSLT variables, RC string table, INI and JSON), and can also copy it into a DataTable. The
' public ExportGridTo* functions check that the grid has rows, ask for a target path through
' DialogFileSave and pass that path to a matching writer. Each DGV* writer shown here first calls
' EndEdit, skips the grid's new-row placeholder, builds the whole output in a StringBuilder and
' writes it in a single call. Failures are reported through AddError or WriteTheLog. Each Boolean
' function returns False unless it reaches its final assignment.
Imports System.IO
Imports System.Text
Imports System.Web.HttpUtility
Imports System.Windows.Forms

Partial Public Module GridViewMgnt
#Region "File export"

    ''' <summary>
    ''' Returns False without opening a dialog when the grid has no rows; otherwise the path chosen
    ''' in the dialog is passed straight to DGVExportToRC, which returns False for an empty path. A
    ''' Nothing grid throws on RowCount, so the Catch logs the error and the result stays False.
    ''' </summary>
    Public Function ExportGridToRC(ByVal theGrid As DataGridView,
                                      Optional ByVal theFileLabel As String = "ExportRC",
                                      Optional ByVal lablInfo As String = Nothing,
                                      Optional ByVal usingColAsId As Integer = 0,
                                      Optional ByVal usingColAsValue As Integer = 1) As Boolean
        ExportGridToRC = False
        Try
            If theGrid.RowCount <= 0 Then Exit Function
            ExportGridToRC = DGVExportToRC(theGrid, DialogFileSave(GetMessage(62), cRc, theFileLabel & cRcExt, GetMessage(5),, True), lablInfo, usingColAsId, usingColAsValue)
        Catch ex As Exception
            AddError("DGViewMgnt- exporting table to RC file operation failed." & "|" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern as the RC export; lablSection becomes the bracketed section name in
    ''' the INI file, and the two indexes select the key and value columns.
    ''' </summary>
    Public Function ExportGridToINI(ByVal theGrid As DataGridView,
                                      Optional ByVal theFileLabel As String = "ExportINI",
                                      Optional ByVal lablSection As String = "SectionINI",
                                      Optional ByVal usingColAsId As Integer = 0,
                                      Optional ByVal usingColAsValue As Integer = 1) As Boolean
        ExportGridToINI = False
        Try
            If theGrid.RowCount <= 0 Then Exit Function
            ExportGridToINI = DGVExportToINI(theGrid, DialogFileSave(GetMessage(63), cIni, theFileLabel & cIniExt, GetMessage(5),, True), lablSection, usingColAsId, usingColAsValue)
        Catch ex As Exception
            AddError("DGViewMgnt- exporting table to INI file operation failed." & "|" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' mainSection is required because it becomes the top-level JSON key, and it is also added to
    ''' the error text so a failed export can be traced to its section.
    ''' </summary>
    Public Function ExportGridToJSON(ByVal theGrid As DataGridView,
                                     ByVal mainSection As String,
                                     Optional ByVal theFileLabel As String = "ExportJSON",
                                     Optional ByVal mainTitle As String = Nothing) As Boolean
        ExportGridToJSON = False
        Try
            If theGrid.RowCount <= 0 Then Exit Function
            ExportGridToJSON = DGVExportToJSON(theGrid, DialogFileSave(GetMessage(116), "json", theFileLabel & ".json", GetMessage(5),, True), mainSection, mainTitle)
        Catch ex As Exception
            AddError("DGViewMgnt- exporting table to JSON file operation failed: " & mainSection & "|" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other wrappers, this one writes the file itself: it copies the grid into a
    ''' DataTable through SetTableFromGridView and serializes that table with DataTable.WriteXml.
    ''' </summary>
    Public Function ExportGridToXML(ByVal theGrid As DataGridView,
                                    Optional ByVal theTableName As String = "",
                                    Optional ByVal theFileLabel As String = "ExportXML") As Boolean
        ExportGridToXML = False
        Dim fs As FileStream = Nothing
        Try

            If theGrid.RowCount <= 0 Then Exit Function
            Dim aFile As String = DialogFileSave(GetMessage(24), "xml", theFileLabel & ".xml", GetMessage(5),, True)
            ' An empty path from the dialog ends the export here with False, before any table is
            ' built.
            If Len(aFile) <= 0 Then Exit Function
            Dim theTable As DataTable = Nothing
            If SetTableFromGridView(theTable, theGrid, False) Then
                If theTable Is Nothing Then Exit Function
                ' DataTable.WriteXml throws when the table has no name, so a blank theTableName
                ' falls back to "ExportXML", which is also the root element name in the output.
                theTable.TableName = If(Len(theTableName) <= 0, "ExportXML", theTableName)  'add table caption
                If IO.File.Exists(aFile) Then IO.File.Delete(aFile)
                ' Any existing file is deleted and a new one is created, and FileShare.None keeps
                ' other handles off the file while the XML is written.
                fs = New FileStream(aFile, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
                If fs IsNot Nothing Then
                    ' The True argument is the writeHierarchy flag, so WriteXml also writes any
                    ' child tables related to this one.
                    theTable.WriteXml(fs, True)          'write as XML
                    ExportGridToXML = True
                End If
            End If
        Catch ex As Exception
            AddError("DGViewMgnt- exporting Grid to XML file operation failed: " & theTableName & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs on every path, including when WriteXml throws, so the file handle is always
            ' released.
            If fs IsNot Nothing Then fs.Close()
            fs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' The separator is fixed to ";" for this export; existHeader and exportUnvisible are passed
    ''' through unchanged.
    ''' </summary>
    Public Function ExportGridToCSV(ByVal theGrid As DataGridView,
                                    ByVal theFileLabel As String,
                                    Optional ByVal existHeader As Boolean = True,
                                    Optional ByVal exportUnvisible As Boolean = False) As Boolean
        ExportGridToCSV = False
        Try
            If theGrid.RowCount <= 0 Then Exit Function
            ExportGridToCSV = DGVexport(theGrid, DialogFileSave(GetMessage(23), cCsv, theFileLabel & cCsvExt, GetMessage(5),, True), ";", existHeader, exportUnvisible)
        Catch ex As Exception
            AddError("DGViewMgnt- exporting table to CSV file operation failed." & "|" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' This is the only wrapper that checks for a Nothing grid and an empty label before the dialog
    ''' opens, so those cases return False without logging an error; DGVexportToExcel writes the
    ''' workbook.
    ''' </summary>
    Public Function ExportGridToExcel(ByVal theGrid As DataGridView,
                                      ByVal theFileLabel As String,
                                      Optional ByVal existHeader As Boolean = True,
                                      Optional ByVal exportUnvisible As Boolean = False) As Boolean
        ExportGridToExcel = False
        Try
            If theGrid Is Nothing Then Exit Function
            If theGrid.RowCount <= 0 Then Exit Function
            If Len(theFileLabel) <= 0 Then Exit Function
            ExportGridToExcel = DGVexportToExcel(theGrid, DialogFileSave(GetMessage(115), "xlsx", theFileLabel & ".xlsx", GetMessage(5),, True), existHeader, exportUnvisible)
        Catch ex As Exception
            AddError("DGViewMgnt- exporting Grid content to MS Excel file operation failed: " & theFileLabel & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Export DataGridView to CSV file
    ''' </summary>
    ''' <param name="theDataGridView">The grid</param>
    ''' <param name="theFile">The file to export the grid</param>
    ''' <param name="theSeparator">Character separation between the cells</param>
    ''' <param name="exportHeader">Enable export the grid header</param>
    ''' <param name="exportUnvisible">Enable export the hidden cells</param>
    ''' <returns>True whether success export file</returns>
    Private Function DGVexport(ByVal theDataGridView As DataGridView,
                               ByVal theFile As String,
                               Optional ByVal theSeparator As String = ";",
                               Optional ByVal exportHeader As Boolean = True,
                               Optional ByVal exportUnvisible As Boolean = False) As Boolean

        DGVexport = False
        Dim theContents As StringBuilder = Nothing
        Try
            ' Or evaluates both operands. Len of a Nothing string is 0, so a Nothing path is
            ' rejected as well as an empty one.
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                WriteTheLog("DGViewMgnt- Unable to export data grid: " & theFile, "GridExport", False, , EventLogEntryType.Information,)
                Exit Function
            End If
            If Len(theSeparator) <= 0 Then
                WriteTheLog("DGViewMgnt- Unable to export grid without separator: " & theFile, "GridExport", False, , EventLogEntryType.Information,)
                Exit Function
            End If
            ' Commits the value of a cell that is still being edited, so the export contains the
            ' value shown on screen rather than the last committed one.
            theDataGridView.EndEdit()
            Dim theLine As String = String.Empty
            theContents = New StringBuilder
            If theContents Is Nothing Then
                WriteTheLog("DGViewMgnt- Unable to allocate string buffer.", "GridExport", False, , EventLogEntryType.Information,)
                Exit Function
            End If
            If exportHeader Then
                Dim theHeader As String = String.Empty
                For col = 0 To theDataGridView.Columns.Count - 1
                    ' The header follows the same rule as the data cells, so a column appears when
                    ' it is visible or when exportUnvisible is set, and headings stay aligned with
                    ' values.
                    If theDataGridView.Columns(col).Visible Or exportUnvisible Then theHeader &= theDataGridView.Columns(col).HeaderText & theSeparator
                Next
                ' Every heading is followed by the separator, so the trailing one is removed:
                ' "Id;Name;" has its last ";" at index 7, which gives "Id;Name". Remove deletes
                ' one character, matching the single-character ";" used by the caller.
                theHeader = theHeader.Remove(theHeader.LastIndexOf(theSeparator), 1)
                theContents.AppendLine(theHeader)
            End If
            For row = 0 To theDataGridView.Rows.Count - 1
                theLine = String.Empty
                ' The new-row placeholder at the bottom of an editable grid holds no data and is
                ' never written.
                If theDataGridView.Rows(row).IsNewRow Then Continue For
                ' Hidden rows are left out unless exportUnvisible is set.
                If Not (theDataGridView.Rows(row).Visible Or exportUnvisible) Then Continue For
                For col = 0 To theDataGridView.Rows(row).Cells.Count - 1
                    ' A cell counts as not visible when its row or its column is hidden.
                    If theDataGridView.Rows(row).Cells(col).Visible Or exportUnvisible Then
                        ' A Nothing value still produces a field, so the columns stay aligned. For
                        ' example, cells "7", Nothing, "x" build "7;;x;" before the trailing
                        ' separator is trimmed.
                        If theDataGridView.Rows(row).Cells(col).Value IsNot Nothing Then theLine &= CsvField(theDataGridView.Rows(row).Cells(col).Value.ToString, theSeparator) & theSeparator Else theLine &= theSeparator
                    End If
                Next
                ' Only the final separator is removed: "7;;x;" becomes "7;;x". An empty last cell
                ' keeps its field, because "7;" plus ";" gives "7;;", which becomes "7;".
                theLine = theLine.Remove(theLine.LastIndexOf(theSeparator), 1)
                theContents.AppendLine(theLine)
            Next
            ' Encoding.Default writes with the system's default code page rather than UTF-8, and
            ' any existing file is overwritten.
            File.WriteAllText(theFile, theContents.ToString, Encoding.Default)
            theContents.Clear()
            DGVexport = True
        Catch ex As Exception
            AddError("DGViewMgnt- exporting data grid to file operation failed: " & ex.Message & "|" & theFile)
        Finally
            theContents = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Quotes a field only when it contains the separator, a carriage return or a line feed, and
    ''' doubles embedded quotes inside the quoted form. With ";" the value a"b;c becomes "a""b;c",
    ''' while plain is returned unchanged.
    ''' </summary>
    Private Function CsvField(ByVal theValue As String, ByVal theSeparator As String) As String
        If theValue.Contains(theSeparator) OrElse theValue.Contains(vbCr) OrElse theValue.Contains(vbLf) Then Return """" & theValue.Replace("""", """""") & """"
        Return theValue
    End Function
    ''' <summary>
    ''' Export DataGridView to DaTaTable
    ''' </summary>
    ''' <param name="theDataGridView">The data grid source</param>
    ''' <param name="theDataTable">The data table destination</param>
    ''' <param name="exportHeader">Enable export grid header</param>
    ''' <param name="exportUnvisible">Enable export hidden cells</param>
    ''' <returns>True whether the process succeeded</returns>
    Public Function DGVexport(ByVal theDataGridView As DataGridView,
                              ByRef theDataTable As DataTable,
                              Optional ByVal exportHeader As Boolean = True,
                              Optional ByVal exportUnvisible As Boolean = False) As Boolean

        DGVexport = False
        Try
            ' The caller must pass an existing table, since this overload never creates one. The
            ' table's current rows and columns are discarded before the grid is copied into it.
            If theDataGridView Is Nothing Or theDataTable Is Nothing Then
                WriteTheLog("DGViewMgnt- Unable to export data grid to table.", "GridExport", False, , EventLogEntryType.Information,)
                Exit Function
            End If
            theDataTable.Rows.Clear()
            theDataTable.Columns.Clear()
            For col = 0 To theDataGridView.ColumnCount - 1
                ' Adds one text column for each exported grid column. With exportHeader False the
                ' names are empty, and DataTable assigns its default names such as Column1. Two
                ' columns with the same header text make Add throw, which the Catch turns into
                ' False.
                If theDataGridView.Columns(col).Visible Or exportUnvisible Then theDataTable.Columns.Add(If(exportHeader, theDataGridView.Columns(col).HeaderText, ""))
            Next
            theDataGridView.EndEdit()
            WriteTheLog("DGViewMgnt- Starting to export data grid to table: " & theDataGridView.Rows.Count, "GridExport", False, , EventLogEntryType.Information,)
            For row = 0 To theDataGridView.Rows.Count - 1
                Dim rowData As DataRow = theDataTable.NewRow
                If theDataGridView.Rows(row).IsNewRow Or rowData Is Nothing Then Continue For
                ' tableCol advances only for exported cells, which keeps it aligned with the
                ' columns added above. For example, with grid columns 0, 1 and 2 where column 1 is
                ' hidden, grid column 2 is stored in table column 1.
                Dim tableCol As Integer = 0
                For col = 0 To theDataGridView.Rows(row).Cells.Count - 1
                    If theDataGridView.Rows(row).Cells(col).Visible Or exportUnvisible Then
                        If theDataGridView.Rows(row).Cells(col).Value IsNot Nothing Then
                            rowData(tableCol) = theDataGridView.Rows(row).Cells(col).Value.ToString
                        Else
                            rowData(tableCol) = Nothing
                        End If
                        tableCol += 1
                    End If
                Next
                theDataTable.Rows.Add(rowData)
            Next
            If theDataTable.Rows IsNot Nothing Then
                WriteTheLog("DGViewMgnt- Ending data grid export to table: " & theDataTable.Rows.Count, "GridExport", False, , EventLogEntryType.Information,)
                DGVexport = True
            End If
        Catch ex As Exception
            AddError("DGViewMgnt- exporting to table operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Generate a HTML file with all content from a DataGridView
    ''' </summary>
    ''' <param name="theDataGridView">The data grid source</param>
    ''' <param name="theFile">The file target</param>
    ''' <param name="titlePage">The document page title</param>
    ''' <param name="exportHeader">Flag to indicate export header</param>
    ''' <param name="exportUnvisible">Flag to indicate export unvisible cells</param>
    ''' <param name="headerColor">Color for header</param>
    ''' <param name="rowColor1">Color for odd row</param>
    ''' <param name="rowColor2">Color for even row</param>
    ''' <param name="usingColAsId">Column id as variable</param>
    ''' <returns>True whether the process succeeded</returns>
    Public Function DGVExportToHTML(ByVal theDataGridView As DataGridView,
                                    ByVal theFile As String,
                                    Optional ByVal titlePage As String = "Export",
                                    Optional ByVal exportHeader As Boolean = True,
                                    Optional ByVal exportUnvisible As Boolean = False,
                                    Optional ByVal headerColor As String = Nothing,
                                    Optional ByVal rowColor1 As String = Nothing,
                                    Optional ByVal rowColor2 As String = Nothing,
                                    Optional ByVal usingColAsId As Integer = -1) As Boolean

        DGVExportToHTML = False
        Try
            ' This guard is the same as the one in the CSV writer: a Nothing grid or an empty path
            ' is logged and returns False.
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                WriteTheLog("DGViewMgnt- Unable to export data grid: " & theFile, "GridExport", False, , EventLogEntryType.Information,)
                Exit Function
            End If
            theDataGridView.EndEdit()

            Dim theContents As StringBuilder = New StringBuilder

            'build page header and open body
            Dim pageHead As String = "<html>" & vbNewLine _
            & "<head>" & vbNewLine _
            & "<title>" & HtmlEncode(titlePage) & "</title>" & vbNewLine _
            & "</head>" & vbNewLine _
            & "<body>" & vbNewLine _
            & "<table name=""" & titlePage & """border=1 cellspacing=0 cellpadding=0 width=""100%"">" & vbNewLine
            theContents.AppendLine(pageHead)

            'create body header
            If exportHeader Then
                ' When an id column is given, the header row's name attribute is that column's
                ' header text. usingColAsId must be a valid column index, or Columns throws and
                ' the Catch returns False.
                Dim theHeader As String =
                    vbTab & "<tr" & If(usingColAsId <> -1, " name=""" & theDataGridView.Columns(usingColAsId).HeaderText & """", "") & ">" & vbNewLine
                For col = 0 To theDataGridView.Columns.Count - 1
                    ' The id column is left out of the cells because its value goes into the row's
                    ' name attribute. headerColor is inserted without quotes, and a Nothing color
                    ' gives an empty bgcolor value.
                    If (theDataGridView.Columns(col).Visible Or exportUnvisible) And
                       (usingColAsId <> theDataGridView.Columns(col).Index) Then theHeader &= vbTab & vbTab &
                                            String.Format("<td bgcolor={0} align=center>&nbsp;{1}</td>",
                                                          headerColor, HtmlEncode(theDataGridView.Columns(col).HeaderText)) & vbNewLine
                Next
                theHeader &= vbTab & "</tr>" & vbNewLine
                theContents.AppendLine(theHeader)
            End If
            'elaborate body
            Dim currentRowColor As String = rowColor2
            ' The color starts at rowColor2 and is flipped before each data row is written, so
            ' data rows 1, 2 and 3 get rowColor1, rowColor2 and rowColor1.
            For Each row As DataGridViewRow In theDataGridView.Rows
                'here elaborate row: export rowX
                Dim theLine As String = Nothing

                If Not (row.IsNewRow) Then
                    ' OrElse stops row.Cells(-1) from being evaluated when there is no id column;
                    ' a row whose id cell is empty gets an empty name attribute.
                    If usingColAsId = -1 OrElse row.Cells(usingColAsId).Value Is Nothing Then
                        theLine &= vbTab & "<tr" & If(usingColAsId <> -1, " name=""""", "") & ">" & vbNewLine
                    Else
                        theLine &= vbTab & "<tr" & If(usingColAsId <> -1, " name=""" & HtmlEncode(row.Cells(usingColAsId).Value.ToString) & """", "") & ">" & vbNewLine
                    End If
                    'update color each row
                    currentRowColor = If(currentRowColor = rowColor2, rowColor1, rowColor2)
                    'create single cell
                    For Each singleCell As DataGridViewCell In row.Cells
                        ' The exclusion compares ColumnIndex with usingColAsId, the same rule the
                        ' header uses, so data cells line up under their headings.
                        If (singleCell.Visible Or exportUnvisible) And
                           (usingColAsId <> singleCell.ColumnIndex) Then
                            theLine &= vbTab & vbTab
                            If singleCell.Value IsNot Nothing Then
                                ' Cell text is HtmlEncoded, so characters such as < and & appear
                                ' as text instead of being read as markup.
                                theLine &= String.Format("<td bgcolor={0}>&nbsp;{1}</td>", currentRowColor, HtmlEncode(singleCell.Value.ToString()))
                            Else
                                theLine &= String.Format("<td bgcolor={0}>&nbsp;</td>", currentRowColor)
                            End If
                            theLine &= vbNewLine
                        End If
                    Next
                    theLine &= vbTab & "</tr>" & vbNewLine
                    theContents.AppendLine(theLine)
                End If
            Next
            'build the finishing page 
            Dim pageFoot As String = "</table>" & vbNewLine _
            & "</body>" & vbNewLine _
            & "</html>"
            ' The footer closes the table, body and html elements opened in pageHead.
            theContents.AppendLine(pageFoot)

            'write to file
            File.WriteAllText(theFile, theContents.ToString, Encoding.Default)
            'cleanup
            theContents = Nothing
            ' Set only after WriteAllText returns; file errors go to the Catch, which leaves the
            ' result False.
            DGVExportToHTML = True
        Catch ex As Exception
            AddError("DGViewMgnt- exporting to HTML operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Generate a XSLT file with all content from a DataGridView
    ''' </summary>
    ''' <param name="theDataGridView">The data grid source</param>
    ''' <param name="theFile">The file destination</param>
    ''' <param name="usingColAsId">Column id as variable</param>
    ''' <param name="usingColAsValue">Column value as content for variable</param>
    ''' <returns>True whether the process succeeded</returns>
    Public Function DGVExportToXSLT(ByVal theDataGridView As DataGridView,
                                    ByVal theFile As String,
                                    Optional ByVal usingColAsId As Integer = 0,
                                    Optional ByVal usingColAsValue As Integer = 1) As Boolean


        DGVExportToXSLT = False
        Try
            ' A Nothing grid or an empty path is logged and returns False before anything is
            ' built.
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                WriteTheLog("DGViewMgnt- Unable to export data grid: " & theFile, "GridExport", False, , EventLogEntryType.Information,)
                Exit Function
            End If
            theDataGridView.EndEdit()

            Dim theContents As StringBuilder = New StringBuilder

            'build page header XSLT 
            Dim pageHead As String = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbNewLine _
            & "<xsl:stylesheet version=""1.0"" xmlns:xsl=""http://www.w3.org/1999/XSL/Transform"">" & vbNewLine _
            & vbTab & "<xsl:output method=""html"" indent=""yes""/>" & vbNewLine
            ' The header declares UTF-8, and the file is written with Encoding.UTF8.
            theContents.AppendLine(pageHead)


            'elaborate body
            For Each row As DataGridViewRow In theDataGridView.Rows
                'here elaborate row: export rowX
                Dim theLine As String = Nothing

                ' Each data row becomes one top-level xsl:variable, with its name taken from the
                ' id column and its text from the value column. For example, id TITLE with value "
                ' Hi & bye " gives <xsl:variable name="TITLE">Hi &amp; bye</xsl:variable>.
                If Not (row.IsNewRow) Then
                    ' When the id cell is empty, the variable is written without a name attribute.
                    If row.Cells(usingColAsId).Value Is Nothing Then
                        theLine = vbTab & "<xsl:variable>"
                    Else
                        theLine = vbTab & "<xsl:variable" & If(usingColAsId >= 0, " name=""" & HtmlEncode(row.Cells(usingColAsId).Value.ToString) & """", "") & ">"
                    End If
                    If row.Cells(usingColAsValue).Value Is Nothing Then
                        theLine &= "</xsl:variable>"
                    Else
                        ' The value is HtmlEncoded first so that & and < keep the XML well formed,
                        ' and is then trimmed, which strips leading and trailing spaces from the
                        ' content.
                        theLine &= If(usingColAsValue >= 0, Trim(HtmlEncode(row.Cells(usingColAsValue).Value.ToString)), Nothing) & "</xsl:variable>"
                    End If
                    theContents.AppendLine(theLine)
                End If
            Next
            'build the finishing page 
            Dim pageFoot As String = "</xsl:stylesheet>"
            ' Closes the xsl:stylesheet root opened in pageHead.
            theContents.AppendLine(pageFoot)

            'write to file
            File.WriteAllText(theFile, theContents.ToString, Encoding.UTF8)
            'cleanup
            theContents = Nothing
            DGVExportToXSLT = True
        Catch ex As Exception
            AddError("DGViewMgnt- exporting to XSLT operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Generate a RC file with all content from a DataGridView
    ''' </summary>
    ''' <param name="theDataGridView">The data grid source</param>
    ''' <param name="theFile">The file destination</param>
    ''' <param name="labelInfo">Label for information as comment</param>
    ''' <param name="usingColAsId">Column as variable ID</param>
    ''' <param name="usingColAsValue">Column as variable value</param>
    ''' <returns>True whether the process succeeded</returns>
    Public Function DGVExportToRC(ByVal theDataGridView As DataGridView,
                                  ByVal theFile As String,
                                  Optional ByVal labelInfo As String = Nothing,
                                  Optional ByVal usingColAsId As Integer = 0,
                                  Optional ByVal usingColAsValue As Integer = 1) As Boolean

        DGVExportToRC = False
        Try
            ' A Nothing grid or an empty path is logged and returns False.
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                WriteTheLog("DGViewMgnt- Unable to export data grid: " & theFile, "GridExport", False, , EventLogEntryType.Information,)
                Exit Function
            End If
            theDataGridView.EndEdit()

            Dim theContents As StringBuilder = New StringBuilder
            If theContents Is Nothing Then Exit Function
            'build file
            theContents.AppendLine("//" & vbNewLine _
                                   & "// " & labelInfo & vbNewLine _
                                   & "// " & Date.Now.ToLongDateString & vbNewLine _
                                   & "// " & vbNewLine)
            ' Opens the STRINGTABLE block, which the END line written after the loop closes. The
            ' // lines before it carry labelInfo and the current date in the culture's long date
            ' format, as resource-script comments.
            theContents.AppendLine("//" & vbNewLine _
                                   & "// " & vbNewLine _
                                   & "STRINGTABLE DISCARDABLE" & vbNewLine _
                                   & "BEGIN" & vbNewLine)
            'elaborate body
            For Each row As DataGridViewRow In theDataGridView.Rows
                'here elaborate row: export rowX
                Dim theLine As String = Nothing

                If Not (row.IsNewRow) Then
                    ' Each row becomes tab, id, tab, quoted value. For example, id IDS_OK with
                    ' value OK gives a tab, IDS_OK, a tab and "OK". A missing id leaves only the
                    ' quoted value, and when both cells are empty AppendLine(Nothing) writes an
                    ' empty line.
                    If row.Cells(usingColAsId).Value IsNot Nothing Then theLine = vbTab & row.Cells(usingColAsId).Value.ToString
                    ' The value is wrapped in quotes as it stands, with no escaping of quote
                    ' characters inside it.
                    If row.Cells(usingColAsValue).Value IsNot Nothing Then theLine &= vbTab & """" & row.Cells(usingColAsValue).Value.ToString & """"
                    theContents.AppendLine(theLine)
                End If
            Next
            'build the finishing page 
            theContents.AppendLine("END" & vbNewLine)

            'write to file
            File.WriteAllText(theFile, theContents.ToString, Encoding.Default)
            'cleanup
            theContents = Nothing
            DGVExportToRC = True
        Catch ex As Exception
            AddError("DGViewMgnt- exporting to RC operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Generate a INI file with all content from a DataGridView
    ''' </summary>
    ''' <param name="theDataGridView">The data grid source</param>
    ''' <param name="theFile">The file destination</param>
    ''' <param name="labelSection">Label for information as comment</param>
    ''' <param name="usingColAsId">Column as variable ID</param>
    ''' <param name="usingColAsValue">Column as variable value</param>
    ''' <returns>True whether the process succeeded</returns>
    Public Function DGVExportToINI(ByVal theDataGridView As DataGridView,
                                   ByVal theFile As String,
                                   Optional ByVal labelSection As String = Nothing,
                                   Optional ByVal usingColAsId As Integer = 0,
                                   Optional ByVal usingColAsValue As Integer = 1) As Boolean

        DGVExportToINI = False
        Try
            ' A Nothing grid or an empty path is logged and returns False.
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                WriteTheLog("DGViewMgnt- Unable to export data grid: " & theFile, "GridExport", False, , EventLogEntryType.Information,)
                Exit Function
            End If
            ' Any existing file is removed before the new content is written.
            If File.Exists(theFile) Then File.Delete(theFile)
            theDataGridView.EndEdit()

            ' The file starts with a blank line, a "; " comment holding the current long date,
            ' another blank line and the [labelSection] header, followed by one entry per data
            ' row.
            Dim theContents As StringBuilder = New StringBuilder
            If theContents Is Nothing Then Exit Function
            'build file
            theContents.AppendLine(vbNewLine & "; " & Date.Now.ToLongDateString & vbNewLine & vbNewLine & "[" & labelSection & "]")
            'elaborate body
            For Each row As DataGridViewRow In theDataGridView.Rows
                'here elaborate row: export rowX
                Dim theLine As String = Nothing
                If Not (row.IsNewRow) Then
                    ' Each row gives key=value, for example Color and Red give Color=Red. A
                    ' Nothing value gives Color=, and a Nothing key gives an empty line even when
                    ' the value cell is filled.
                    If row.Cells(usingColAsId).Value IsNot Nothing Then
                        theLine = row.Cells(usingColAsId).Value.ToString & "="
                        If row.Cells(usingColAsValue).Value IsNot Nothing Then theLine &= row.Cells(usingColAsValue).Value.ToString
                    End If
                    theContents.AppendLine(theLine)
                End If
            Next

            'write to file
            File.WriteAllText(theFile, theContents.ToString, Encoding.Default)
            'cleanup
            theContents = Nothing
            DGVExportToINI = True
        Catch ex As Exception
            AddError("DGViewMgnt- exporting to INI file operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Generate a JSON file with all content from a DataGridView
    ''' </summary>
    ''' <param name="theDataGridView">The data grid source</param>
    ''' <param name="theFile">The file destination</param>
    ''' <param name="mainSection">Main section</param>
    ''' <param name="mainTitle">Main title</param>
    ''' <returns>True whether the process succeeded</returns>
    Public Function DGVExportToJSON(ByVal theDataGridView As DataGridView,
                                    ByVal theFile As String,
                                    ByVal mainSection As String,
                                    Optional ByVal mainTitle As String = Nothing) As Boolean

        DGVExportToJSON = False
        Try
            ' A Nothing grid or an empty path is logged and returns False.
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                WriteTheLog("DGViewMgnt- Unable to export JSON data grid: " & theFile, "GridExport", False, , EventLogEntryType.Information,)
                Exit Function
            End If
            ' Any existing file is removed before the new content is written.
            If File.Exists(theFile) Then File.Delete(theFile)
            theDataGridView.EndEdit()

            ' The output is one object keyed by mainSection, which is uppercased, passed through
            ' ReplaceExtraChar with "_" and then JSON-escaped. It holds $attribute null, $value
            ' mainTitle (Nothing encodes as an empty string), $count as the number of data rows,
            ' and a ROW array. For example, 4 data rows plus the placeholder give RowCount 5 and
            ' NewRowIndex 4, so $count is 4.
            Dim theContents As StringBuilder = New StringBuilder
            If theContents Is Nothing Then Exit Function
            'build file
            theContents.AppendLine("{" & vbNewLine & vbTab _
                                    & """" & JavaScriptStringEncode(ReplaceExtraChar(mainSection.ToUpper, "_")) & """ :" & vbNewLine _
                                    & vbTab & "{" & vbNewLine _
                                    & vbTab & vbTab & """$attribute"" : null," & vbNewLine _
                                    & vbTab & vbTab & """$value""     : """ & JavaScriptStringEncode(mainTitle) & """," & vbNewLine _
                                    & vbTab & vbTab & """$count""     : " & (theDataGridView.RowCount - If(theDataGridView.NewRowIndex >= 0, 1, 0)) & "," & vbNewLine _
                                    & vbTab & vbTab & """ROW""        : " & vbNewLine _
                                    & vbTab & vbTab & "[")

            ' lastRow is the index of the last data row, which decides where the comma is left
            ' off. With RowCount 5 and a placeholder row at index 4, lastRow becomes 3.
            Dim lastRow As Integer = theDataGridView.RowCount - 1
            If theDataGridView.Rows(lastRow).IsNewRow Then lastRow -= 1

            'elaborate body
            For i = 0 To theDataGridView.RowCount - 1
                'here elaborate row: export rowX
                Dim theRow As DataGridViewRow = theDataGridView.Rows(i)
                ' The placeholder row is skipped here too, so the ROW array matches $count.
                If theRow.IsNewRow Then Continue For
                ' A row's $count is Cells.Count, which includes hidden cells; this export ignores
                ' visibility and writes every column.
                theContents.AppendLine(vbTab & vbTab & vbTab & "{" & vbNewLine _
                                       & vbTab & vbTab & vbTab & vbTab & """$attribute"" : null," & vbNewLine _
                                       & vbTab & vbTab & vbTab & vbTab & """$value""     : """"," & vbNewLine _
                                       & vbTab & vbTab & vbTab & vbTab & """$count""     : " & theRow.Cells.Count & ",")
                ' To be sure export the header
                For j = 0 To theRow.Cells.Count - 1
                    'here elaborate column: export colmnX
                    Dim theCell As DataGridViewCell = theRow.Cells(j)
                    Dim theValue As String = ""
                    ' The key comes from the column's Name and falls back to its HeaderText when
                    ' the Name is empty. It is then uppercased and passed through ReplaceExtraChar
                    ' like the section key.
                    Dim theKey As String = If(Len(theCell.OwningColumn.Name) > 0, theCell.OwningColumn.Name, theCell.OwningColumn.HeaderText)
                    If theCell.Value IsNot Nothing Then theValue = theCell.Value.ToString
                    ' The spaces before the colon are computed from the header text length and
                    ' only affect layout. $attribute keeps the original header text, $value is the
                    ' cell text or "" for Nothing, and a comma follows every cell object except
                    ' the last one in the row.
                    theContents.AppendLine(vbTab & vbTab & vbTab & vbTab &
                               """" & JavaScriptStringEncode(ReplaceExtraChar(theKey.ToUpper, "_")) & """" & StringChar(" ", 11 - Len(theCell.OwningColumn.HeaderText)) & ":" & vbNewLine _
                               & vbTab & vbTab & vbTab & vbTab & "{" & vbNewLine _
                               & vbTab & vbTab & vbTab & vbTab & vbTab & """$attribute"" : { ""HEADER"" : """ & JavaScriptStringEncode(theCell.OwningColumn.HeaderText) & """ }," & vbNewLine _
                               & vbTab & vbTab & vbTab & vbTab & vbTab & """$value""     : """ & JavaScriptStringEncode(theValue) & """," & vbNewLine _
                               & vbTab & vbTab & vbTab & vbTab & vbTab & """$count""     : 0" & vbNewLine _
                               & vbTab & vbTab & vbTab & vbTab & "}" & If(j <> theRow.Cells.Count - 1, ",", ""))
                    'here ended elaborate column: export colmnX
                Next
                ' A comma follows every row object except the one at lastRow, so the array has no
                ' trailing comma after its final data row.
                theContents.AppendLine(vbTab & vbTab & vbTab & "}" & If(i < lastRow, ",", ""))
                'here ended elaborate row: export rowX
            Next

            'build the finishing page 
            theContents.AppendLine(vbTab & vbTab & "]" & vbNewLine _
                                    & vbTab & "}" & vbNewLine _
                                    & "}")
            'write to file
            File.WriteAllText(theFile, theContents.ToString, Encoding.Default)
            'cleanup
            theContents = Nothing
            ' Set only after WriteAllText returns; file errors go to the Catch, which leaves the
            ' result False.
            DGVExportToJSON = True
        Catch ex As Exception
            AddError("DGViewMgnt- exporting to JSON file operation failed." & "|" & ex.Message)
        End Try
    End Function


#End Region


End Module
