' Loads an HTML page from a local file or a URL into a hosted WinForms WebBrowser. Once the
' browser reports the document complete, it either turns the page's tables into DataTables or
' captures its body text. Loading is asynchronous: LoadHtmlFile or LoadHtmlUrl records the
' processing mode and starts navigation, and the DocumentCompleted handler later sets isLoaded and
' dispatches to LoadTable or LoadVersion according to that mode. Callers must therefore wait for
' isLoaded before reading tableCount, SetListFromTable or theContent, and then check isError.
' Failures are caught, flagged in isError and reported through ErrorListMgnt rather than thrown.
Imports System.Data
Imports LogEventManagement
Imports System.IO.File
Imports System.IO
Imports System.Web
Imports System.Windows.Forms
Imports LibraryGlobal.ErrorListMgnt

Public Module HtmlDataMgnt
    Public Const cHtml As String = "html"
    Public Const cHtmlExt As String = "." & cHtml
    Public Const CHtmlSpace = "&nbsp;"
    Public Const CHtmlBR = "<br />"
    ''' <summary>
    ''' Used as the InfoLabel prefix for every log and error message raised by HtmlTable.
    ''' </summary>
    Const _InfoLabel As String = "HtmlMgnt"

    ''' <summary>
    ''' Selects what LoadingCompleted does with the finished document: TableData parses its tables,
    ''' VersionData stores its text in theContent.
    ''' </summary>
    Public Enum HtmlDataProcess
        TableData = 1
        VersionData
    End Enum

    Public Class HtmlTable
        Inherits ClassLogIt
        Private _theHtmlFile As String = Nothing
        Private _isError As Boolean = False
        Private _isLoaded As Boolean = False
        ''' <summary>
        ''' Holds one DataTable per TBODY found by LoadTable, in document order; it stays Nothing
        ''' until the first table parse and is cleared and reused on later ones.
        ''' </summary>
        Private _tablesList As List(Of DataTable) = Nothing
        ''' <summary>
        ''' Read by LoadingCompleted when the document arrives, so it must be set before Navigate is
        ''' called, as both load methods do.
        ''' </summary>
        Private _processingType As HtmlDataProcess = HtmlDataProcess.TableData
        Private WithEvents _theWebBrowser As WebBrowser = Nothing
        ''' <summary>
        ''' Filled by LoadVersion with the body text, or with "ERROR" when the page title holds 403
        ''' or 404; it stays Nothing until a VersionData load completes.
        ''' </summary>
        Public theContent As String = Nothing


        Public ReadOnly Property isError As Boolean
            Get
                Return _isError
            End Get
        End Property
        Public ReadOnly Property isLoaded As Boolean
            Get
                Return _isLoaded
            End Get
        End Property
        Public ReadOnly Property tableCount As Integer
            Get
                If _tablesList IsNot Nothing Then
                    Return _tablesList.Count
                Else
                    Return 0
                End If
            End Get
        End Property
        Public Property ProcessType As HtmlDataProcess
            Get
                Return _processingType
            End Get
            Set(value As HtmlDataProcess)
                _processingType = value
            End Set
        End Property

        ''' <summary>
        ''' Copies the first two columns of table idTable into theList as key/value pairs,
        ''' optionally HTML-decoding both. The index is 1-based. A key already present, from an
        ''' earlier call or an earlier row, is kept and the new row skipped, so the first occurrence
        ''' wins. Returns False without changes when no tables are parsed, the index is out of range
        ''' or theList is Nothing.
        ''' </summary>
        Public Function SetListFromTable(ByVal idTable As Integer, ByRef theList As Dictionary(Of String, String), Optional decodeValue As Boolean = True) As Boolean

            SetListFromTable = False
            Try
                If _tablesList Is Nothing Then Exit Function
                If idTable < 1 Or idTable > tableCount Then
                    Exit Function
                End If
                If theList Is Nothing Then Exit Function
                For Each tabRow As DataRow In _tablesList(idTable - 1).Rows
                    ' The key is tested in the same decoded or raw form it will be stored in; when
                    ' decoding, "a&amp;b" is both checked and added as "a&b".
                    If Not theList.ContainsKey(If(decodeValue, HttpUtility.HtmlDecode(tabRow(0).ToString), tabRow(0).ToString)) Then
                        If decodeValue Then
                            theList.Add(HttpUtility.HtmlDecode(tabRow(0).ToString), HttpUtility.HtmlDecode(tabRow(1).ToString))
                        Else
                            theList.Add(tabRow(0).ToString, tabRow(1).ToString)
                        End If
                    End If
                Next
                ' Only reached when every row was processed; an exception part way, such as a
                ' table with a single column, returns False and leaves the rows added so far in
                ' theList.
                SetListFromTable = True
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting list from Html table operation failed: " & idTable & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Creates an object with nothing loaded; a page is loaded later through theHtmlFile,
        ''' LoadHtmlFile or LoadHtmlUrl.
        ''' </summary>
        Public Sub New(Optional activateLog As Boolean = False)

            Try
                logActivity = activateLog
                InfoLabel = HtmlDataMgnt._InfoLabel
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- new Html object: " & activateLog & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Starts loading theFile at once. The stored name is cleared again when the file does not
        ''' exist; otherwise the parse still completes later through LoadingCompleted.
        ''' </summary>
        Public Sub New(theFile As String, Optional dataProcess As HtmlDataProcess = HtmlDataProcess.TableData, Optional activateLog As Boolean = False)

            Try
                _theHtmlFile = theFile
                logActivity = activateLog
                InfoLabel = HtmlDataMgnt._InfoLabel
                If Not LoadHtmlFile(_theHtmlFile, dataProcess) Then
                    _theHtmlFile = Nothing
                End If
                logIt("New Html object with activity to: " & activateLog, False, False, EventLogEntryType.Information)
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- new Html file object: " & activateLog & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        Public Property theHtmlFile As String
            Get
                Return _theHtmlFile
            End Get
            Set(value As String)
                ' The setter always parses tables and only remembers the new path when navigation
                ' could start. A missing file keeps the previous path, but isLoaded and isError
                ' have already been reset.
                If LoadHtmlFile(value, HtmlDataProcess.TableData) Then
                    _theHtmlFile = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns the visible text of the current document body. Any failure, including no browser
        ''' or no document yet, sets isError and returns Nothing.
        ''' </summary>
        Public Function GetContent() As String
            GetContent = Nothing

            Try
                Return _theWebBrowser.Document.Body.InnerText
            Catch ex As Exception
                _isError = True
                ErrorListMgnt.AddError(InfoLabel & "- loading html version operation failed." & "|" & ex.Message, False, True, True, True, TypeOfLog.LogError)
            End Try
        End Function
        ''' <summary>
        ''' Returning True means only that the file exists and navigation began; isLoaded turns True
        ''' later in LoadingCompleted. Tables from the previous document remain visible in
        ''' tableCount until the new one has been parsed.
        ''' </summary>
        Public Function LoadHtmlFile(theFile As String, Optional dataProcess As HtmlDataProcess = HtmlDataProcess.TableData) As Boolean
            LoadHtmlFile = False
            Try
                _isLoaded = False
                _isError = False
                If Exists(theFile) Then
                    ' Each load gets a fresh browser, so the old one is disposed first; assigning
                    ' the WithEvents field binds the DocumentCompleted handler to the new
                    ' instance.
                    If _theWebBrowser IsNot Nothing Then _theWebBrowser.Dispose()
                    _theWebBrowser = New WebBrowser
                    If _theWebBrowser IsNot Nothing Then
                        _processingType = dataProcess
                        _theWebBrowser.Navigate(theFile)
                        LoadHtmlFile = True
                    End If
                End If

            Catch ex As Exception
                _isError = True
                ErrorListMgnt.AddError(InfoLabel & "- loading Html file operation failed: " & ex.Message & "|" & theFile, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function
        Public Function LoadHtmlUrl(theUrl As String, Optional dataProcess As HtmlDataProcess = HtmlDataProcess.VersionData) As Boolean
            LoadHtmlUrl = False
            Try
                _isLoaded = False
                _isError = False
                ' Follows the same flow as LoadHtmlFile but accepts any non-empty address and
                ' defaults to VersionData; Len treats Nothing as zero, so a Nothing URL returns
                ' False.
                If Len(theUrl) > 0 Then
                    If _theWebBrowser IsNot Nothing Then _theWebBrowser.Dispose()
                    _theWebBrowser = New WebBrowser
                    If _theWebBrowser IsNot Nothing Then
                        _processingType = dataProcess
                        _theWebBrowser.Navigate(theUrl)
                        LoadHtmlUrl = True
                    End If
                End If

            Catch ex As Exception
                _isError = True
                ErrorListMgnt.AddError(InfoLabel & "- loading Html url operation failed: " & ex.Message & "|" & theUrl, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function
        Private Sub LoadingCompleted() Handles _theWebBrowser.DocumentCompleted
            Try

                ' isLoaded is set before parsing, so True does not mean the parse succeeded;
                ' isError reports that.
                _isLoaded = True
                Select Case _processingType
                    Case HtmlDataProcess.TableData
                        LoadTable()
                    Case HtmlDataProcess.VersionData
                        LoadVersion()
                End Select

            Catch ex As Exception
                _isError = True
                ErrorListMgnt.AddError(InfoLabel & "- ending file loading operation failed." & "|" & ex.Message, False, True, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        Private Sub LoadVersion()
            Try
                ' A title containing 404 or 403 is reported through theContent = "ERROR" with
                ' isError left False, so callers detect it from the content. For example, a title
                ' "404 Not Found" gives InStr 1, which is greater than 0.
                If InStr(_theWebBrowser.DocumentTitle, "404") > 0 Then
                    theContent = "ERROR"
                    _isError = False
                ElseIf InStr(_theWebBrowser.DocumentTitle, "403") > 0 Then
                    theContent = "ERROR"
                    _isError = False
                Else
                    theContent = GetContent()
                End If

            Catch ex As Exception
                _isError = True
                ErrorListMgnt.AddError(InfoLabel & "- loading html version operation failed." & "|" & ex.Message, False, True, True, True, TypeOfLog.LogError)
            End Try
        End Sub
        Private Sub LoadTable()

            Try

                If _tablesList IsNot Nothing Then
                    '//Try to clean memory.
                    _tablesList.Clear()
                Else
                    _tablesList = New List(Of DataTable)
                End If

                If _tablesList IsNot Nothing Then
                    ' Only TABLE elements that are direct children of BODY are scanned, and only
                    ' their direct TBODY children, each TBODY becoming one DataTable. THEAD rows,
                    ' TH cells and deeper nested tables are not read.
                    For Each el As HtmlElement In _theWebBrowser.Document.Body.Children
                        If el.TagName.ToUpper = "TABLE" Then
                            For Each tbodies As HtmlElement In el.Children
                                If tbodies.TagName.ToUpper = "TBODY" Then
                                    Dim tagTbl As New DataTable
                                    For Each rows As HtmlElement In tbodies.Children
                                        If rows.TagName.ToUpper = "TR" Then
                                            Dim tabRow As New Collection
                                            ' A TR name attribute becomes an extra first cell,
                                            ' shifting that row's TD values one column to the
                                            ' right.
                                            If Not String.IsNullOrEmpty(rows.Name) Then
                                                '//Cells name as replace of indice.
                                                tabRow.Add(rows.Name.ToString)
                                            End If
                                            For Each vals As HtmlElement In rows.Children
                                                If vals.TagName.ToUpper = "TD" Then
                                                    tabRow.Add(vals.InnerText)
                                                End If
                                            Next
                                            ' Columns grow to fit the widest row seen so far,
                                            ' named Column1..ColumnN to match the 1-based
                                            ' Collection indices. Example: a first row of 2 cells
                                            ' creates Column1 and Column2; a later row of 3 adds
                                            ' Column3, and rows already added hold DBNull there
                                            ' because only the current row is padded.
                                            If tabRow.Count > tagTbl.Columns.Count Then
                                                For colM As Integer = (tagTbl.Columns.Count + 1) To tabRow.Count
                                                    tagTbl.Columns.Add("Column" & colM)
                                                Next
                                            End If
                                            Dim tagRow = tagTbl.NewRow
                                            For rowC As Integer = 1 To tabRow.Count
                                                tagRow("Column" & rowC) = tabRow(rowC)
                                            Next
                                            '//Add empty teg where is missing.
                                            For colN As Integer = 0 To tagRow.ItemArray.Length - 1
                                                ' Cells past the end of a shorter row are set to a
                                                ' single space, so the current row holds no nulls.
                                                If tagRow(colN) Is Nothing OrElse IsDBNull(tagRow(colN)) Then
                                                    tagRow(colN) = " "
                                                End If
                                            Next
                                            tagTbl.Rows.Add(tagRow)
                                        End If
                                    Next
                                    _tablesList.Add(tagTbl)
                                End If
                            Next
                        End If
                    Next
                End If

            Catch ex As Exception
                ' Tables parsed before the failure stay in _tablesList and count in tableCount.
                _isError = True
                ErrorListMgnt.AddError(InfoLabel & "- loading html table operation failed." & "|" & ex.Message, False, True, True, True, TypeOfLog.LogError)
            End Try
        End Sub
    End Class

End Module
