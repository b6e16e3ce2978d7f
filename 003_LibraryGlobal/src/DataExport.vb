' Writes DataSet and DataTable contents out as XML files, CSV files or an HTML table fragment. The
' three file writers follow one pattern: reject an empty path or missing data, delete any existing
' file, write through a StreamWriter, and report success as a Boolean. Any exception is logged
' through ErrorListMgnt.AddError under the module's InfoLabel and turns into False. The HTML
' routine builds a string instead of a file and returns Nothing on failure. The Finally blocks
' close the writer, so the file handle is released whether or not the write completed.
Imports System.IO

Public Module DataExport

    ''' <summary>
    ''' Prefix put in front of every message this module logs, so its entries can be told apart.
    ''' </summary>
    Private InfoLabel As String = "ExportData"

    Public Function DataSetToXML(ByVal theFile As String, ByVal theDS As DataSet, Optional addSchema As Boolean = False) As Boolean
        DataSetToXML = False

        Dim xw As StreamWriter = Nothing

        Try
            ' Len of Nothing is 0 in Visual Basic, so a null path also returns False here, with no
            ' log entry.
            If Len(theFile) <= 0 Then Exit Function

            If theDS Is Nothing Then Exit Function

            ' Deleting first, together with append=False on the writer, means the export replaces
            ' an old file rather than adding to it.
            If File.Exists(theFile) Then
                File.Delete(theFile)
            End If

            xw = New StreamWriter(theFile, False)
            If xw Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- creating write file access operation failed." & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            ' With addSchema the XSD is written inline ahead of the data, so a reader can restore
            ' column types; otherwise only the data elements are written.
            theDS.WriteXml(xw, If(addSchema, XmlWriteMode.WriteSchema, XmlWriteMode.IgnoreSchema))
            ' Only reached after WriteXml has finished, so True means the whole set was written;
            ' an exception midway can leave a partial file on disk.
            DataSetToXML = True
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- exporting data set operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If xw IsNot Nothing Then
                xw.Close()
            End If
            xw = Nothing
        End Try
    End Function


    Public Function DataTableToXML(ByVal theFile As String, ByVal theTable As DataTable, Optional addSchema As Boolean = False) As Boolean
        DataTableToXML = False

        Dim xw As StreamWriter = Nothing

        Try
            If Len(theFile) <= 0 Then Exit Function

            If theTable Is Nothing Then Exit Function

            If File.Exists(theFile) Then
                File.Delete(theFile)
            End If

            xw = New StreamWriter(theFile, False)
            If xw Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- creating write file access operation failed." & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            ' The same flag is also passed as writeHierarchy, so asking for a schema also writes
            ' related child tables.
            theTable.WriteXml(xw, If(addSchema, XmlWriteMode.WriteSchema, XmlWriteMode.IgnoreSchema), addSchema)
            DataTableToXML = True
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- exporting table operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If xw IsNot Nothing Then
                xw.Close()
            End If
            xw = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Writes one line per row, with fields joined by CsvSeparator and an optional header line
    ''' first; columns named in excludeList are skipped in both the header and the rows, so the
    ''' fields stay aligned.
    ''' </summary>
    Public Function DataTableToCSV(ByVal theFile As String, ByVal theTable As DataTable, Optional ByVal addHeader As Boolean = False, Optional addQuote As Boolean = False, Optional ByVal CsvSeparator As String = ";", Optional ByVal excludeList As String() = Nothing) As Boolean
        DataTableToCSV = False

        Dim xw As StreamWriter = Nothing

        Try
            If Len(theFile) <= 0 Then Exit Function

            If theTable Is Nothing Then Exit Function

            If File.Exists(theFile) Then
                File.Delete(theFile)
            End If

            xw = New StreamWriter(theFile, False)
            If xw Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- creating export file operation failed." & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            Dim line As New List(Of String)
            If line Is Nothing Then Exit Function

            ' quoteText only wraps header cells; data fields follow their own quoting rule below.
            Dim quoteText As String = If(addQuote, """", "")

            If addHeader Then
                Dim t As DataColumn

                For Each t In theTable.Columns
                    If excludeList IsNot Nothing Then
                        ' Matching is on ColumnName with an ordinal, case-sensitive comparison,
                        ' even though the header text written may be the Caption.
                        If excludeList.Contains(t.ColumnName) Then Continue For
                    End If
                    ' The Caption is used when it is non-empty, otherwise the ColumnName.
                    line.Add(quoteText & If(Len(t.Caption) > 0, t.Caption, t.ColumnName) & quoteText)
                Next
                xw.WriteLine(String.Join(CsvSeparator, line))
            End If

            Dim r As DataRow
            For Each r In theTable.Rows
                ' The list is shared with the header, so it is emptied at the start of each row
                ' before fields are added.
                line.Clear()
                For i As Integer = 0 To r.ItemArray.Length - 1
                    If excludeList IsNot Nothing Then
                        If excludeList.Contains(r.Table.Columns.Item(i).ColumnName) Then Continue For
                    End If
                    ' DBNull converts to an empty string, so missing values become empty fields.
                    Dim v As String = r(i).ToString
                    ' A field is quoted when quoting is forced or when it holds the separator, a
                    ' double quote, CR or LF, and its inner quotes are doubled. With ';' as
                    ' separator, a;b becomes "a;b" and say "hi" becomes "say ""hi""". The Len
                    ' check matters because Contains("") is True, which would otherwise quote
                    ' every field.
                    If addQuote OrElse (Len(CsvSeparator) > 0 AndAlso v.Contains(CsvSeparator)) OrElse v.Contains("""") OrElse v.Contains(vbCr) OrElse v.Contains(vbLf) Then
                        line.Add("""" & v.Replace("""", """""") & """")
                    Else
                        line.Add(v)
                    End If
                Next
                xw.WriteLine(String.Join(CsvSeparator, line))
            Next

            DataTableToCSV = True
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- exporting table operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If xw IsNot Nothing Then
                xw.Close()
            End If
            xw = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Returns the rows as tr markup followed by a closing table tag, or Nothing when the table is
    ''' null or an error occurs. Header names and cell values are HTML-encoded. Color arguments are
    ''' inserted unquoted into bgcolor, so a Nothing color gives an empty attribute value.
    ''' </summary>
    Public Function DataTableToHTML(ByVal theDataTable As DataTable, Optional ByVal exportHeader As Boolean = True, Optional ByVal headerColor As String = Nothing, Optional ByVal rowColor1 As String = Nothing, Optional ByVal rowColor2 As String = Nothing) As String
        DataTableToHTML = Nothing

        Dim sb As Text.StringBuilder = Nothing

        Try
            If theDataTable Is Nothing Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to export data table.", InfoLabel, False, False, EventLogEntryType.Information, False)
                Exit Function
            End If

            sb = New System.Text.StringBuilder()
            If sb Is Nothing Then
                LogEventManagement.WriteTheLog(InfoLabel & "- Unable to allocate HTML buffer.", InfoLabel, False, False, EventLogEntryType.Information, False)
                Exit Function
            End If

            If exportHeader Then
                Dim hs As String = vbTab & "<tr>" & vbNewLine
                Dim t As DataColumn
                For Each t In theDataTable.Columns
                    hs = hs & vbTab & vbTab & String.Format("<td bgcolor={0} align=center>&nbsp;{1}</td>", headerColor, System.Web.HttpUtility.HtmlEncode(t.ColumnName)) & vbNewLine
                Next
                hs = hs & vbTab & "</tr>" & vbNewLine
                sb.AppendLine(hs)
            End If

            Dim currentColor As String = rowColor2
            Dim r As DataRow
            For Each r In theDataTable.Rows
                Dim s As String = Nothing
                s = s & vbTab & "<tr>" & vbNewLine

                ' Starting from rowColor2 makes the first data row take rowColor1, after which
                ' rows alternate: rows 1, 2 and 3 get rowColor1, rowColor2 and rowColor1.
                currentColor = If(currentColor = rowColor2, rowColor1, rowColor2)

                For i As Integer = 0 To r.ItemArray.Length - 1
                    s = s & vbTab & vbTab
                    If r(i) IsNot Nothing Then
                        ' Values are HTML-encoded. The leading &nbsp; keeps empty cells
                        ' visible.
                        s = s & String.Format("<td bgcolor={0}>&nbsp;{1}</td>", currentColor, System.Web.HttpUtility.HtmlEncode(r(i).ToString))
                    Else
                        s = s & String.Format("<td bgcolor={0}>&nbsp;</td>", currentColor)
                    End If

                    s = s & vbNewLine
                Next

                s = s & vbTab & "</tr>" & vbNewLine
                sb.AppendLine(s)
            Next

            sb.AppendLine("</table>" & vbNewLine)

            ' The string is copied out before Finally clears the builder, so the clearing does not
            ' affect the returned value.
            DataTableToHTML = sb.ToString
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- exporting DataTable to HTML operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If sb IsNot Nothing Then
                sb.Clear()
            End If
            sb = Nothing
        End Try
    End Function

End Module
