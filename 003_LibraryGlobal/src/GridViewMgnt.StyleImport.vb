' Sets the look of DataGridView controls and moves grid contents between the grid and files.
' Header and cell styling acts directly on the grid passed in. The PHP, HTML and XSLT imports read
' a user-chosen file into a key/value Dictionary and hand it to SetGridFromList. The CSV and TSV
' imports all end in DGVimport, which reads the file line by line, builds columns when the grid
' has none, and calls ProcessQuotesRecord to join quoted values that span physical lines. Failures
' are recorded through ErrorListMgnt and reported as a False result, and the busy indicator set by
' an import is cleared in its Finally block.
Imports LibraryGlobal.ControlTableLess
Imports System.Resources
Imports LibraryGlobal.XmlDataMgnt
Imports LibraryGlobal.HtmlDataMgnt

Partial Public Module GridViewMgnt
#Region "constante"
#End Region
#Region "Set Grid view display"
    ' Set grid view italic headers according to languageID information
    Public Function SetHeaderItalic(ByRef theGrid As DataGridView, theHeaderList As Collection) As Boolean
        ' Each name in theHeaderList is looked up with SearchInHeaders. The first name found gets
        ' an italic header font built from the grid's own family and size, and the function
        ' returns True at once, so later names in the list are never styled. An empty list, a grid
        ' with no columns or no match leaves the result False.
        SetHeaderItalic = False
        Try
            If theGrid Is Nothing Then Exit Function
            If theGrid.Columns.Count <= 0 Then Exit Function
            If theHeaderList Is Nothing Then Exit Function
            For Each mHeaderText In theHeaderList
                Dim mCol As DataGridViewColumn = SearchInHeaders(mHeaderText, theGrid)
                If mCol IsNot Nothing Then
                    ' Font objects cannot be changed after creation, so a new one is built. It is
                    ' set only on this column's header cell, so other headers keep
                    ' ColumnHeadersDefaultCellStyle.
                    theGrid.Columns(mCol.Index).HeaderCell.Style.Font = New Font(theGrid.Font.FontFamily, theGrid.Font.Size, FontStyle.Italic)
                    SetHeaderItalic = True
                    Exit Function
                End If
            Next
        Catch ex As Exception
            ' Any exception is recorded through ErrorListMgnt, and the function returns the False
            ' set at entry.
            ErrorListMgnt.AddError("DGViewMgnt- setting Header Backcolor operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ' Set grid view background color in headers according to languageStr or fieldOrder information
    Public Function SetHeaderBackColor(ByRef theGrid As DataGridView, theHeaderList As Collection, theColor As Drawing.Color) As Boolean
        ' Uses the same search as SetHeaderItalic. Only the first name in theHeaderList that
        ' SearchInHeaders finds gets theColor as its header background, and True is returned right
        ' after that.
        SetHeaderBackColor = False
        Try
            If theGrid Is Nothing Then Exit Function
            If theGrid.Columns.Count <= 0 Then Exit Function
            If theHeaderList Is Nothing Then Exit Function
            For Each mHeaderText In theHeaderList
                Dim mCol As DataGridViewColumn = SearchInHeaders(mHeaderText, theGrid)
                If mCol IsNot Nothing Then
                    ' The colour is written to this header cell's own style, so it takes
                    ' precedence over ColumnHeadersDefaultCellStyle for this column only.
                    mCol.HeaderCell.Style.BackColor = theColor
                    SetHeaderBackColor = True
                    Exit Function
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- setting Header Backcolor operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    Public Function SetCellBackColor(ByRef gridEvent As Windows.Forms.DataGridViewCellFormattingEventArgs) As Boolean
        ' Takes CellFormatting event args and colours the cell by row parity, whatever its column.
        ' Rows 0, 2 and 4 get LightGray, and rows 1, 3 and 5 get WhiteSmoke. The colour goes into
        ' the style being formatted, so no stored cell style is changed.
        SetCellBackColor = False
        Try
            If gridEvent Is Nothing Then Exit Function
            If gridEvent.RowIndex Mod 2 = 0 Then
                gridEvent.CellStyle.BackColor = Color.LightGray
            Else
                gridEvent.CellStyle.BackColor = Color.WhiteSmoke
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- setting Cell Backcolor operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    Public Function SetGridViewStyle(ByRef theGrid As DataGridView) As Boolean
        ' Applies a fixed look to the grid: a bold 9-point header font centred on ButtonFace, an
        ' 8-point body font, single cell borders, ControlDarkDark grid lines and user resizing of
        ' rows and columns. True is returned only when every assignment ran without an exception.
        SetGridViewStyle = False
        Try
            If theGrid Is Nothing Then Exit Function
            With theGrid
                .ColumnHeadersDefaultCellStyle.Font = New Font("Courrier", 9, FontStyle.Bold, GraphicsUnit.Point)
                .ColumnHeadersDefaultCellStyle.BackColor = SystemColors.ButtonFace
                .ColumnHeadersDefaultCellStyle.ForeColor = SystemColors.ControlText
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Font = New Font("Courrier", 8, FontStyle.Regular, GraphicsUnit.Point)
                .DefaultCellStyle.BackColor = Color.Empty
                ' AlternatingRowsDefaultCellStyle applies to odd-index rows (1, 3, 5…), so only
                ' those rows get ControlLight.
                .AlternatingRowsDefaultCellStyle.BackColor = SystemColors.ControlLight
                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                .GridColor = SystemColors.ControlDarkDark
                .AllowUserToResizeColumns = True
                .AllowUserToResizeRows = True
            End With
            SetGridViewStyle = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- setting Grid display: " & theGrid.Parent.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    Public Function SetGridViewStyle(ByRef theGrid As DataGridView, colorLine1 As Color, colorLine2 As Color, colorBackground As Color, textColor As Color) As Boolean
        ' Makes the same settings as the overload above, plus the caller's colours.
        ' colorBackground fills the area outside the cells. colorLine2 and textColor reach every
        ' row through RowsDefaultCellStyle, and colorLine1 replaces the back colour on odd-index
        ' rows. For example, colorLine1 = Beige and colorLine2 = White give white rows 0, 2, 4 and
        ' beige rows 1, 3, 5.
        SetGridViewStyle = False
        Try
            If theGrid Is Nothing Then Exit Function
            With theGrid
                .BackgroundColor = colorBackground
                .ColumnHeadersDefaultCellStyle.Font = New Font("Courrier", 9, FontStyle.Bold, GraphicsUnit.Point)
                .ColumnHeadersDefaultCellStyle.BackColor = SystemColors.ButtonFace
                .ColumnHeadersDefaultCellStyle.ForeColor = SystemColors.ControlText
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .DefaultCellStyle.Font = New Font("Courrier", 8, FontStyle.Regular, GraphicsUnit.Point)
                .DefaultCellStyle.BackColor = Color.Empty
                ' RowsDefaultCellStyle is layered over DefaultCellStyle and under
                ' AlternatingRowsDefaultCellStyle. So this colour replaces the Empty value set
                ' above, and colorLine1 still takes over on odd rows.
                .RowsDefaultCellStyle.BackColor = colorLine2
                .RowsDefaultCellStyle.ForeColor = textColor
                .AlternatingRowsDefaultCellStyle.BackColor = colorLine1
                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                .GridColor = SystemColors.ControlDarkDark
                .AllowUserToResizeColumns = True
                .AllowUserToResizeRows = True
            End With
            SetGridViewStyle = True
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- setting Grid display: " & theGrid.Parent.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
#End Region
#Region "Import data in grid"

    ' Import grid from a php data file
    ' Grid with 2 columns and identification languageStr key and second short language id in other left (.php)
    Public Function ImportGridFromPHP(ByRef theGrid As DataGridView, Optional theFileLabel As String = "ImportPHP", Optional clearGridBefore As Boolean = True, Optional activateLog As Boolean = False) As Boolean
        ' Turns each $_LANG assignment line of a user-chosen PHP file into a key/value pair for
        ' SetGridFromList. A Nothing grid ends the call at once and is logged only when
        ' activateLog is True. A cancelled dialog gives an empty path, so nothing is read and the
        ' result stays False.
        ImportGridFromPHP = False
        Dim mPathName As String = Nothing
        Dim mDico As Dictionary(Of String, String)
        Dim myStream As System.IO.StreamReader = Nothing
        Try
            If theGrid Is Nothing Then
                If activateLog Then LogEventManagement.WriteTheLog("DGViewMgnt- Unable to import Php data in null grid.", InfoLabel, False, False, EventLogEntryType.Information, False)
                Exit Function
            End If
            mPathName = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(64, Nothing), cPhp, theFileLabel & cPhpExt, LanguageMgnt.GetMessage(10, Nothing), Nothing, False, False, True, True)
            If Len(mPathName) > 0 Then
                BusyMgnt.Busy("PHP import... " & mPathName, False, False)
                ' Read file with data
                mDico = New Dictionary(Of String, String)     ' Dictionnary of elements grid couple key/value
                Dim mItemList As String() = Nothing
                Dim mLine As String = Nothing
                Dim mKey As String = Nothing
                Dim mFileStream As System.IO.Stream = System.IO.File.OpenRead(mPathName)
                myStream = New System.IO.StreamReader(mFileStream, System.Text.Encoding.Default)
                myStream.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)
                ' Peek returns -1 only at the end of the stream, so every physical line is
                ' visited. Blank lines fail the $_LANG test below.
                While myStream.Peek() > -1    ' Detect the end of file
                    mLine = Trim(myStream.ReadLine())
                    ' The line is upper-cased before the test, so $_lang or $_Lang lines are
                    ' accepted too, and every other line is ignored.
                    If InStr(mLine.ToUpper, "$_LANG") > 0 Then  ' Only $_LANG lines
                        ' Only the pieces before and after the first "=" are used, so text after a
                        ' second "=" is lost. For example, $_LANG['title'] = "Hello"; gives the
                        ' key StrBetween finds between [' and '] in the left piece, and the value
                        ' it finds between double quotes in the right piece.
                        mItemList = Split(mLine, "=")
                        If mItemList.Length > 1 Then
                            mKey = StrBetween(mItemList(0), "['", "']")
                            ' A key that appears again overwrites the earlier value, so the last
                            ' assignment in the file wins.
                            If Not mDico.ContainsKey(mKey) Then
                                mDico.Add(mKey, StrBetween(mItemList(1), """", """"))
                            Else
                                mDico.Item(mKey) = StrBetween(mItemList(1), """", """")
                            End If
                        End If
                    End If
                End While
                ' The result is whatever SetGridFromList reports; clearGridBefore decides there
                ' whether the grid is emptied first.
                ImportGridFromPHP = SetGridFromList(theGrid, mDico, clearGridBefore)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- importing PHP file operation failed: " & ex.Message & "|" & mPathName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs on success, on exception and on early exit. Closing the StreamReader also
            ' closes the FileStream from OpenRead, so the file is not left open.
            mDico = Nothing
            If myStream IsNot Nothing Then
                myStream.Close()
                myStream = Nothing
            End If
            ' NotBusy runs even when the dialog was cancelled and Busy was never called.
            BusyMgnt.NotBusy(False, False)
        End Try
    End Function

    ' Import grid from a Html data file as a file Html table
    Public Function ImportGridFromHTML(ByRef theGrid As DataGridView, Optional theFileLabel As String = "ImportHTML", Optional clearGridBefore As Boolean = True, Optional activateLog As Boolean = False) As Boolean
        ' Loads the chosen file with HtmlDataMgnt.HtmlTable in TableData mode and waits until it
        ' reports loaded or error. It then asks the table to fill a Dictionary and passes that to
        ' SetGridFromList. The result is False for a Nothing grid, for a cancelled dialog, or when
        ' SetListFromTable returns False.
        ImportGridFromHTML = False
        Dim mPathName As String = Nothing
        Dim mDico As Dictionary(Of String, String)
        Try
            If theGrid Is Nothing Then
                If activateLog Then LogEventManagement.WriteTheLog("DGViewMgnt- Unable to import Html data in null grid.", InfoLabel, False, False, EventLogEntryType.Information, False)
                Exit Function
            End If
            mPathName = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(61, Nothing), "html", theFileLabel & ".html", LanguageMgnt.GetMessage(10, Nothing), Nothing, False, False, True, True)
            If Len(mPathName) > 0 Then
                BusyMgnt.Busy("HTML import... " & mPathName, False, False)
                Dim mHtmlStruc As New HtmlDataMgnt.HtmlTable(mPathName, HtmlDataMgnt.HtmlDataProcess.TableData, False)
                If mHtmlStruc Is Nothing Then Exit Function
                ' Application.DoEvents keeps the message loop running, so the window still
                ' repaints while HtmlTable loads. The loop ends when either flag is set, and after
                ' an error the outcome rests on SetListFromTable.
                While Not (mHtmlStruc.isLoaded Or mHtmlStruc.isError)   ' wait while loading
                    Application.DoEvents()
                End While
                mDico = New Dictionary(Of String, String)     ' Dictionnary of elements grid couple key/value
                ' The grid is filled only when SetListFromTable returns True; the 1 and True
                ' arguments are passed as they stand.
                If mHtmlStruc.SetListFromTable(1, mDico, True) Then
                    ImportGridFromHTML = SetGridFromList(theGrid, mDico, clearGridBefore)
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- importing HTML file operation failed: " & ex.Message & "|" & mPathName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            mDico = Nothing
            BusyMgnt.NotBusy(False, False)
        End Try
    End Function

    ' Import grid from a stylesheet Xslt template file
    Public Function ImportGridFromXSLT(ByRef theGrid As DataGridView, Optional theFileLabel As String = "ImportXSLT", Optional clearGridBefore As Boolean = True, Optional activateLog As Boolean = False) As Boolean
        ' Loads the chosen stylesheet with XmlMgnt. GetValueList is called with the xsl prefix,
        ' the stylesheet element and the names variable and name, and fills a Dictionary that goes
        ' to SetGridFromList. Unlike the PHP and HTML imports, a Nothing grid is always logged,
        ' and no busy indicator is shown.
        ImportGridFromXSLT = False
        Dim mPathName As String = Nothing
        Dim myXmlFunction As XmlDataMgnt.XmlMgnt = Nothing
        Dim mDico As Dictionary(Of String, String)
        Try
            If theGrid Is Nothing Then
                LogEventManagement.WriteTheLog("DGViewMgnt- Unable to import Xslt data in null grid.", InfoLabel, False, False, EventLogEntryType.Information, False)
                Exit Function
            End If
            mPathName = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(60, Nothing), "xslt", theFileLabel & ".xslt", LanguageMgnt.GetMessage(10, Nothing), Nothing, False, False, True, True)
            If Len(mPathName) > 0 Then
                myXmlFunction = New XmlDataMgnt.XmlMgnt(False, False, Nothing) 'Load StyleSheet file
                mDico = New Dictionary(Of String, String)     ' Dictionnary of elements grid couple key/value
                If myXmlFunction IsNot Nothing And mDico IsNot Nothing Then
                    ' When LoadTheFile fails, the function ends with False; Finally still releases
                    ' the references.
                    If Not myXmlFunction.LoadTheFile(mPathName, Nothing) Then Exit Function
                    If myXmlFunction.GetValueList("xsl", "stylesheet", mDico, "variable", "name") Then
                        ImportGridFromXSLT = SetGridFromList(theGrid, mDico, clearGridBefore)
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- importing XSLT file operation failed: " & ex.Message & "|" & mPathName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            myXmlFunction = Nothing
            mDico = Nothing
        End Try
    End Function

    ' Import grid in csv format and return true if success
    Public Function ImportGridFromCSV(ByRef theGrid As DataGridView, Optional theFileLabel As String = "Import", Optional existHeader As Boolean = True, Optional separatorValue As String = ";", Optional multiLine As Boolean = False, Optional clearBefore As Boolean = True, Optional initColumns As Boolean = True, Optional checkUnvisibleColumns As Boolean = False) As Boolean
        ' No starting folder is given to the dialog, and the chosen path goes straight to
        ' DGVimport. A cancelled dialog yields an empty path, which DGVimport logs and answers
        ' with False. All column options reach DGVimport unchanged.
        Dim mFilePath = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(23, Nothing), cCsv, theFileLabel & cCsvExt, LanguageMgnt.GetMessage(10, Nothing), Nothing, False, False, True, True)
        ImportGridFromCSV = DGVimport(theGrid, mFilePath, separatorValue, existHeader, multiLine, clearBefore, initColumns, checkUnvisibleColumns)
    End Function

    ' Import grid in csv format and return true if success
    Public Function ImportGridFromCSV(theGrid As DataGridView, thePath As String, ByRef theFilename As String, Optional theFileLabel As String = "Import", Optional existHeader As Boolean = True, Optional separatorValue As String = ";", Optional multiLine As Boolean = False, Optional displaySelectFile As Boolean = True, Optional clearBefore As Boolean = True) As Boolean
        ' When displaySelectFile is True, the user picks the file, starting in thePath, or in My
        ' Documents when that folder does not exist. The choice is written back through the ByRef
        ' theFilename. When displaySelectFile is False, theFilename must already hold the path.
        ' DGVimport is always called with initColumns True and checkUnvisibleColumns False.
        ImportGridFromCSV = False
        Try
            If displaySelectFile Then
                Dim mDefaultDir As String = thePath
                If Not System.IO.Directory.Exists(mDefaultDir) Then mDefaultDir = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                theFilename = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(23, Nothing), cCsv, theFileLabel & cCsvExt, LanguageMgnt.GetMessage(10, Nothing), mDefaultDir, False, False, True, True)
            End If
            ' An empty file name, such as after a cancelled dialog, skips the import and leaves
            ' the result False.
            If Len(theFilename) > 0 Then ImportGridFromCSV = DGVimport(theGrid, theFilename, separatorValue, existHeader, multiLine, clearBefore, True, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- opening to import CSV file operation failed: " & theFileLabel & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ' Import Grid in TSV format and return true if success
    Public Function ImportGridFromTSV(theGrid As DataGridView, theFileLabel As String, Optional existHeader As Boolean = True, Optional multiLine As Boolean = False) As Boolean
        ' Works like the first CSV overload, but the separator is a tab. The grid's rows and
        ' columns are always cleared, and invisible columns get no special handling.
        Dim mFilePath = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(19, Nothing), cTsv, theFileLabel & cTsvExt, LanguageMgnt.GetMessage(10, Nothing), Nothing, False, False, True, True)
        ImportGridFromTSV = DGVimport(theGrid, mFilePath, vbTab, existHeader, multiLine, True, True, False)
    End Function

    ' Import Grid in TSV format and return true if success
    Public Function ImportGridFromTSV(theGrid As DataGridView, thePath As String, ByRef theFilename As String, Optional theFileLabel As String = "ImportTSV", Optional existHeader As Boolean = True, Optional multiLine As Boolean = False, Optional displaySelectFile As Boolean = True) As Boolean
        ' Works like the second CSV overload, with the separator fixed to a tab and clearing
        ' always on.
        ImportGridFromTSV = False
        Try
            If displaySelectFile Then
                Dim mDefaultDir As String = thePath
                If Not System.IO.Directory.Exists(mDefaultDir) Then mDefaultDir = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                theFilename = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(19, Nothing), cTsv, theFileLabel & cTsvExt, LanguageMgnt.GetMessage(10, Nothing), mDefaultDir, False, False, True, True)
            End If
            If Len(theFilename) > 0 Then ImportGridFromTSV = DGVimport(theGrid, theFilename, vbTab, existHeader, multiLine, True, True, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- open and import TSV file operation failed: " & theFileLabel & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ' Import grid in csv or tsv format and return true if success
    Public Function ImportCSVorTSV(theGrid As DataGridView, thePath As String, ByRef theFilename As String, Optional importCSV As Boolean = True, Optional theFileLabel As String = "Import", Optional existHeader As Boolean = True, Optional separatorValue As String = ";", Optional multiLine As Boolean = False, Optional displaySelectFile As Boolean = True) As Boolean
        ' Chooses the reader by importCSV. The CSV branch uses separatorValue and clears the grid.
        ' The TSV branch ignores separatorValue and uses a tab. Either branch writes the chosen
        ' file back to theFilename.
        ImportCSVorTSV = False
        Try
            If importCSV Then
                ImportCSVorTSV = ImportGridFromCSV(theGrid, thePath, theFilename, theFileLabel, existHeader, separatorValue, multiLine, displaySelectFile, True)
            Else
                ImportCSVorTSV = ImportGridFromTSV(theGrid, thePath, theFilename, theFileLabel, existHeader, multiLine, displaySelectFile)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- open and import CSV/TSV file operation failed: " & theFileLabel & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function


    ' True import method for Grid with separator value and options 
    Public Function DGVimport(ByRef theDataGridView As DataGridView, theFile As String, Optional theSeparator As String = ";", Optional existHeader As Boolean = True, Optional multiLine As Boolean = False, Optional clearBefore As Boolean = True, Optional initColumns As Boolean = True, Optional checkUnvisibleColumns As Boolean = False) As Boolean
        ' Checks the inputs, opens the file, optionally clears the grid and reads a header line.
        ' It then splits each data line on theSeparator, fits its length to the column count, and
        ' adds the result as a row after RemoveQuotes. True is returned once the file is read to
        ' its end, even when no row was added. A Nothing grid, an empty path, an empty separator,
        ' a missing file or an exception gives False.
        DGVimport = False
        Dim myStream As System.IO.StreamReader = Nothing
        Try
            ' Len returns 0 for a Nothing path, so a cancelled dialog ends here with a log entry
            ' rather than an exception.
            If theDataGridView Is Nothing Or Len(theFile) <= 0 Then
                LogEventManagement.WriteTheLog("DGViewMgnt- Unknow to import data: " & theFile, "GridImport", False, False, EventLogEntryType.Information, False)
            ElseIf Len(theSeparator) <= 0 Then
                LogEventManagement.WriteTheLog("DGViewMgnt- Unknow to import without separator: " & theFile, "GridImport", False, False, EventLogEntryType.Information, False)
            Else
                BusyMgnt.Busy("Import: " & theFile, False, False)
                If Not System.IO.File.Exists(theFile) Then
                    LogEventManagement.WriteTheLog("DGViewMgnt- Unable to import without existing file: " & theFile, "GridImport", False, False, EventLogEntryType.Information, False)
                Else
                    '===================================================================================================
                    ' read record item and put it in good fields
                    '===================================================================================================
                    Dim mFileLen As Long = 0    ' Length of file used in the stream
                    Dim mArrayLine As String() = Nothing
                    Dim mLine As String = Nothing
                    Dim mFileStream As System.IO.Stream = System.IO.File.OpenRead(theFile)
                    If mFileStream Is Nothing Then
                        LogEventManagement.WriteTheLog("DGViewMgnt- Unable to open the file: " & theFile, "GridImport", False, False, EventLogEntryType.Information, False)
                        Exit Function
                    Else : mFileLen = mFileStream.Length
                    End If
                    myStream = New System.IO.StreamReader(mFileStream, System.Text.Encoding.Default)
                    If myStream Is Nothing Then
                        LogEventManagement.WriteTheLog("DGViewMgnt- Unable to build stream reader on file: " & theFile, "GridImport", False, False, EventLogEntryType.Information, False)
                        Exit Function
                    End If
                    myStream.BaseStream.Seek(0, System.IO.SeekOrigin.Begin)

                    '  Initialize & verify grid view
                    If clearBefore Then
                        If theDataGridView.Rows.Count > 0 Then theDataGridView.Rows.Clear()
                        ' Columns are removed only when clearBefore and initColumns are both True.
                        ' With initColumns False, the existing columns and their header texts
                        ' stay, and data rows are fitted to them.
                        If theDataGridView.Columns.Count > 0 And initColumns Then theDataGridView.Columns.Clear()
                    End If
                    ' Set columns name in grid view when header exist
                    If existHeader Then
                        ' When existHeader is True, the first line is always consumed as the
                        ' header, so it never becomes a data row, even if its field count does not
                        ' match the grid.
                        mLine = myStream.ReadLine()
                        ' columns => array of items in the header file line record
                        Dim mArrayHeader As String() = RemoveQuotes(Split(mLine, theSeparator))
                        ' If no exist columns in grid view => add columns with standard names
                        If theDataGridView.ColumnCount <= 0 And mArrayHeader.Length > 0 Then
                            ' An empty grid gets one column per header field, named item #0, item
                            ' #1 and so on. The counts then match, so the loop below replaces
                            ' these names with the header texts.
                            For u As Integer = 0 To mArrayHeader.Length - 1
                                AddColumn(theDataGridView, "item #" & u, Nothing, False, False, DataGridViewContentAlignment.MiddleLeft, False)  ' Add column with standard name
                            Next
                        End If
                        ' Check correspondance between record fields and grid view columns
                        If mArrayHeader.Length = theDataGridView.ColumnCount Then    ' Header compatible
                            ' Header texts are copied only when the field count equals the column
                            ' count exactly. For example, a 4-field header against a 3-column grid
                            ' leaves the headers as they were, while data rows are still cut to 3
                            ' fields.
                            For u As Integer = 0 To theDataGridView.ColumnCount - 1
                                theDataGridView.Columns.Item(u).HeaderText = mArrayHeader(u)    ' Copy names
                            Next
                        End If
                    End If

                    '===================================================================================================
                    ' Read all not blank lines of data file with 'Peek', not 'EndOfStream' with Stream and StreamReader
                    '===================================================================================================
                    While myStream.Peek() > -1    ' Detect the end of file
                        mLine = myStream.ReadLine()
                        ' Lines without the separator, including blank lines and lines with a
                        ' single field, are skipped and add no row.
                        If mLine.Contains(theSeparator) Then
                            ' mFileLine keeps the fields exactly as split, because mArrayLine is
                            ' resized and rewritten below. The invisible-column mapping reads from
                            ' this copy.
                            Dim mFileLine As String() = Split(mLine, theSeparator)
                            mArrayLine = Split(mLine, theSeparator) ' => array of items in the file line record
                            ' With no header and an empty grid, the first data line sets the
                            ' column count and creates the item #n columns.
                            If theDataGridView.ColumnCount <= 0 And mArrayLine.Length > 0 Then
                                For u As Integer = 0 To mArrayLine.Length - 1
                                    AddColumn(theDataGridView, "item #" & u, Nothing, False, False, DataGridViewContentAlignment.MiddleLeft, False)  ' Add column with standard name
                                Next
                            End If
                            If mArrayLine.Length > theDataGridView.ColumnCount Then
                                ' Extra fields are dropped from the right. For example, "a;b;c;d"
                                ' read into 3 columns gives the row a, b, c.
                                Array.Resize(mArrayLine, theDataGridView.ColumnCount)
                            ElseIf mArrayLine.Length < theDataGridView.ColumnCount Then
                                ' File fields go to visible columns in order, and hidden columns
                                ' get "". For example, with columns A visible, B hidden and C
                                ' visible, the line "x;y" becomes x, "", y: A takes mFileLine(0),
                                ' B is skipped, and C takes mFileLine(1).
                                If checkUnvisibleColumns Then        ' if a column is invisible
                                    Dim u = 0
                                    Dim v = 0
                                    Array.Resize(mArrayLine, theDataGridView.ColumnCount)
                                    For Each mItemCols As DataGridViewColumn In theDataGridView.Columns
                                        If Not mItemCols.Visible Then
                                            mArrayLine(u) = ""
                                        Else
                                            ' When the file has fewer fields than there are
                                            ' visible columns, the remaining visible columns get
                                            ' "".
                                            mArrayLine(u) = If(v < mFileLine.Length, mFileLine(v), "")
                                            v += 1
                                        End If
                                        u += 1
                                    Next
                                End If
                                ' The loop runs only while the record has fewer fields than there
                                ' are columns. After the invisible-column mapping the array
                                ' already has the full length, so in that case no lines are
                                ' joined.
                                If multiLine Then    ' Only if a line record is along 2 physical lines
                                    While mArrayLine.Length < theDataGridView.ColumnCount
                                        ' Each call may read further lines and append fields. The
                                        ' loop stops when the record is long enough, or when
                                        ' ProcessQuotesRecord returns False because the last field
                                        ' does not start with a quote. For example, with 3
                                        ' columns, the lines a;"first and second";b become the
                                        ' fields a, first+CrLf+second, b.
                                        If Not ProcessQuotesRecord(myStream, mArrayLine, theSeparator) Then Exit While
                                    End While
                                End If
                            End If
                            ' Fields that a joined record adds beyond the column count are dropped
                            ' here. A shorter line adds a row whose missing cells stay empty.
                            If mArrayLine.Length > theDataGridView.ColumnCount Then Array.Resize(mArrayLine, theDataGridView.ColumnCount)
                            If mArrayLine.Length <= theDataGridView.ColumnCount Then theDataGridView.Rows.Add(RemoveQuotes(mArrayLine)) ' Fill grid with data line
                        End If
                    End While
                    ' Reached after the whole file is read, whether or not any row was added.
                    DGVimport = True
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- importing file operation failed: " & ex.Message & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Finally also runs after the Exit Function calls above, so the reader is closed and
            ' the busy indicator cleared on every path.
            If myStream IsNot Nothing Then myStream.Close()
            myStream = Nothing
            BusyMgnt.NotBusy(False, False)
        End Try
    End Function

    ' Process record value for line with some quotes surround value with a separator character inside
    Private Function ProcessQuotesRecord(ByRef theFileLine As System.IO.StreamReader, ByRef theLine As String(), theSeparator As String) As Boolean
        ' Acts only when the last field of theLine starts with a double quote. It strips that
        ' quote, then appends each following physical line to the field after a CrLf, until a
        ' piece ending in a quote closes the value. Pieces after the closing one become new
        ' fields, and theLine is ByRef, so the caller sees the resized array. True is returned
        ' whenever an opening quote was found, even if the file ends before a closing quote;
        ' otherwise, or on an exception, the result is False.
        ProcessQuotesRecord = False
        Try
            ' Left of an empty string gives "", so an empty last field returns False, and the
            ' caller's loop ends.
            If Microsoft.VisualBasic.Left(theLine(theLine.GetUpperBound(0)), 1) = Chr(34) Then                      ' Start ="
                ' With the opening quote removed, a repeated call for the same record returns
                ' False unless the value began with two quotes.
                theLine(theLine.GetUpperBound(0)) = Microsoft.VisualBasic.Right(theLine(theLine.GetUpperBound(0)), Len(theLine(theLine.GetUpperBound(0))) - 1)
                While theFileLine.Peek() > -1    ' Detect the end of file
                    Dim mLineSplit As String() = Nothing
                    Dim mLine As String = theFileLine.ReadLine
                    ' A line is split only when it holds the separator or ends in a quote. Any
                    ' other line is taken whole below as part of the quoted value.
                    If mLine.Contains(theSeparator) Or Microsoft.VisualBasic.Right(mLine, 1) = Chr(34) Then ' End ="
                        mLineSplit = Split(mLine, theSeparator)
                        Dim mLineRecord As String = Nothing
                        For j As Integer = 0 To mLineSplit.Length - 1
                            ' mLineRecord rebuilds the text of the pieces read so far, with the
                            ' separators put back between them, so a separator inside the quoted
                            ' value is kept.
                            mLineRecord += mLineSplit(j)
                            If Microsoft.VisualBasic.Right(mLineSplit(j), 1) = Chr(34) Then ' End ="
                                ' The trailing quote is dropped before the text is appended. For
                                ' example, the last field "first followed by the line second";b
                                ' becomes first, CrLf, second, and b is then added as a new field.
                                theLine(theLine.GetUpperBound(0)) += vbCrLf & Microsoft.VisualBasic.Left(mLineRecord, mLineRecord.Length - 1)
                                ' The array grows by one slot for each piece after the closing one.
                                ' Those pieces are written into the last slots.
                                Array.Resize(theLine, theLine.Length + (mLineSplit.Length - 1 - j))
                                For k As Integer = j + 1 To mLineSplit.Length - 1
                                    theLine(theLine.GetUpperBound(0) - (mLineSplit.Length - 1) + k) = mLineSplit(k)
                                Next
                                Exit While
                            Else
                                If j <> mLineSplit.Length - 1 Then : mLineRecord += theSeparator    ' Add separator when at middle of the record line 
                                End If
                            End If
                        Next
                    End If
                    ' Reached when no piece closed the value. The whole line is appended after a
                    ' CrLf and reading goes on, so a value can span any number of physical lines
                    ' until a closing quote or the end of the file.
                    theLine(theLine.GetUpperBound(0)) += vbCrLf & mLine  ' when 3 physical lines on record line
                End While
                ProcessQuotesRecord = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- processing quotes record operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
#End Region
#Region "Export grid in file"

    ' Export grid to and html file
    Public Function ExportGridToHTML(theGrid As DataGridView, Optional theFileLabel As String = "LabelExport", Optional theTitle As String = "Export", Optional existHeader As Boolean = True, Optional exportUnvisible As Boolean = False, Optional headerColor As String = Nothing, Optional rowColor1 As String = Nothing, Optional rowColor2 As String = Nothing, Optional usingColAsId As Integer = -1) As Boolean
        ' A grid without rows returns False before any dialog is shown, and a Nothing grid raises
        ' an exception that the Catch records. The save path is passed straight to
        ' DGVExportToHTML.
        ExportGridToHTML = False
        Try
            If theGrid.RowCount <= 0 Then Exit Function
            ' If(a, b) swaps in the default only when the argument is Nothing. A missing colour
            ' becomes the name LightGray, WhiteSmoke or White, while an empty string is passed on
            ' as is.
            ExportGridToHTML = DGVExportToHTML(theGrid, DialogMgnt.DialogFileSave(LanguageMgnt.GetMessage(61, Nothing), "html", theFileLabel & ".html", LanguageMgnt.GetMessage(5, Nothing), Nothing, True), theTitle, existHeader, exportUnvisible, If(headerColor, Color.LightGray.Name), If(rowColor1, Color.WhiteSmoke.Name), If(rowColor2, Color.White.Name), usingColAsId)
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- exporting table to HTML file operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ' Export grid to and xslt stylesheet file
    Public Function ExportGridToXSLT(theGrid As DataGridView, Optional theFileLabel As String = "ExportXSLT", Optional usingColAsId As Integer = 0, Optional usingColAsValue As Integer = 1) As Boolean
        ' A grid without rows returns False before any dialog is shown. By default, column 0
        ' supplies the identifiers and column 1 the values that DGVExportToXSLT writes to the
        ' chosen file.
        ExportGridToXSLT = False
        Try
            If theGrid.RowCount <= 0 Then Exit Function
            ExportGridToXSLT = DGVExportToXSLT(theGrid, DialogMgnt.DialogFileSave(LanguageMgnt.GetMessage(60, Nothing), "xslt", theFileLabel & ".xslt", LanguageMgnt.GetMessage(5, Nothing), Nothing, True), usingColAsId, usingColAsValue)
        Catch ex As Exception
            ErrorListMgnt.AddError("DGViewMgnt- exporting table to XSLT file operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

#End Region

End Module
