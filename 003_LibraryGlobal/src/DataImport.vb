' Reads a delimited text file line by line into a DataTable whose columns all hold strings. Each
' line is split on CsvSeparator and passed through StringMgnt.RemoveQuotes. The first line either
' names the columns or, when there is no header, fixes the column count as col1, col2 and so on. A
' missing file returns Nothing, and failures are logged via ErrorListMgnt.AddError.
Imports System.IO
Imports System.Text

Public Module DataImport

    Private InfoLabel As String = "ImportData"

    Public Function ImportCSVfileToDataTable(ByVal theFile As String, Optional ByVal existHeader As Boolean = False, Optional ByVal addQuote As Boolean = False, Optional ByVal CsvSeparator As String = ";", Optional ByVal excludeList As String() = Nothing) As DataTable
        ImportCSVfileToDataTable = Nothing

        Dim fs As Stream = Nothing
        Dim reader As StreamReader = Nothing

        Try
            If Not File.Exists(theFile) Then Exit Function

            fs = File.OpenRead(theFile)
            If fs Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- Unable to open the file. Importing data operation failed." & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            ' Closing the reader in Finally also closes fs, the stream it wraps.
            reader = New StreamReader(fs, Encoding.Default)
            If reader Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- openning import file operation failed." & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            ImportCSVfileToDataTable = New DataTable
            If ImportCSVfileToDataTable Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- allocating data table operation failed. Unable to import data." & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            Dim tmpL() As String
            Dim row As DataRow

            ' Peek returns -1 only at the end of the stream, so every remaining line is processed,
            ' including blank ones.
            Do While reader.Peek > -1
                tmpL = StringMgnt.RemoveQuotes(Split(reader.ReadLine, CsvSeparator))
                ' Header handling runs only while the table has no columns, so only the first line
                ' is read as names; duplicate names make Columns.Add throw and end the import.
                If (existHeader And ImportCSVfileToDataTable.Columns.Count <= 0) Then
                    Dim i As Integer = 0
                    Dim t As String
                    For Each t In tmpL
                        i = i + 1
                        ImportCSVfileToDataTable.Columns.Add(New DataColumn(If(existHeader, t, "col" & i), GetType(String)))
                    Next
                Else
                    ' Without a header, the first data line sets the column count: a first line of
                    ' a;b;c creates col1 to col3.
                    If ImportCSVfileToDataTable.Columns.Count <= 0 Then
                        For c As Integer = 1 To tmpL.Length
                            ImportCSVfileToDataTable.Columns.Add(New DataColumn("col" & c, GetType(String)))
                        Next
                    End If

                    row = ImportCSVfileToDataTable.NewRow()
                    If row Is Nothing Then
                        ErrorListMgnt.AddError(InfoLabel & "- allocating data row operation failed. Unable to import all data." & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        Exit Function
                    End If

                    ' A line with fewer fields leaves the later columns DBNull. A line with more
                    ' fields than columns throws, and the rows added before it stay in the table
                    ' that is returned.
                    For i As Integer = 0 To tmpL.Length - 1
                        row(i) = tmpL(i)
                    Next
                    ImportCSVfileToDataTable.Rows.Add(row)
                End If
            Loop
        Catch ex As Exception
            ' The return value is already assigned, so after an exception the caller still gets
            ' the partly filled table rather than Nothing.
            ErrorListMgnt.AddError(InfoLabel & "- importing CSV file content to Data Table operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If reader IsNot Nothing Then
                reader.Close()
            End If
            reader = Nothing
        End Try
    End Function

End Module
