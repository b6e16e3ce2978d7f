' Reads a delimited text file into a DataTable of string columns and writes a DataTable back out,
' through one CSV object that holds the file path, the separator (semicolon by default) and
' whether the first line is a header. Read and Write each raise a start event, then raise an end
' event from their Finally block, so listeners get the end event even when the operation failed.
' Failures are never thrown to the caller. They are logged through AddError and show up as a
' Nothing, partial or False result. Both directions use UTF-7 encoding.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.ErrorListMgnt

Public Module CSVdataMgt

    ''' <summary>
    ''' Default field separator for each new CSV object; Separator can be changed per instance.
    ''' </summary>
    Public Const CSVsep As String = ";"

    Public Class CSV
        Public Property existColumnHeader As Boolean = False
        Public Property FileName As String = Nothing
        Public Property Separator As String = CSVsep

        ''' <summary>
        ''' Len treats Nothing as zero, so an omitted or empty path leaves FileName unchanged until
        ''' Read supplies one.
        ''' </summary>
        Public Sub New(Optional theFile As String = Nothing, Optional isHeader As Boolean = False)
            Try
                If Len(theFile) > 0 Then
                    Me.FileName = theFile
                End If
                Me.existColumnHeader = isHeader

            Catch ex As Exception
                AddError($"CSV- new operation failed.|{ex.Message}", False, False, True)

            End Try
        End Sub

        ''' <summary>
        ''' A non-empty theFile replaces FileName for this call and later ones, Write included.
        ''' Returns Nothing when the file does not exist.
        ''' </summary>
        Public Function Read(Optional theFile As String = Nothing) As DataTable
            RaiseEvent StartRead(Me, New System.EventArgs)
            Read = Nothing

            Dim oThefile As FileStream = Nothing
            Dim oStreamFile As StreamReader = Nothing
            Dim boolFirstLine As Boolean = False

            Try
                If Len(theFile) > 0 Then
                    FileName = theFile

                End If
                If Not File.Exists(FileName) Then
                    Exit Function
                End If

                ' FileShare.ReadWrite lets the file be read while another process still has it
                ' open for writing.
                oThefile = New FileStream(FileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                oStreamFile = New StreamReader(oThefile, Encoding.UTF7)
                Read = New DataTable

                If Me.existColumnHeader Then
                    ' Double quotes are stripped from the header names, so "Name";"Age" gives the
                    ' columns Name and Age.
                    Dim ColumnData() As String = Split(oStreamFile.ReadLine, Me.Separator)
                    For Each theName As String In ColumnData
                        Read.Columns.Add(Replace(theName, """", Nothing), GetType(System.String))
                    Next
                End If

                Do While Not oStreamFile.EndOfStream
                    Dim RowData() As String = Split(oStreamFile.ReadLine, Me.Separator)
                    Dim theNewRow As DataRow

                    ' Without a header, the first data row fixes the column count: a 3-field first
                    ' line yields Col. 0, Col. 1 and Col. 2.
                    If Not Me.existColumnHeader And Not boolFirstLine Then
                        For i As Integer = 0 To RowData.Length - 1
                            Read.Columns.Add("Col. " & i, GetType(System.String))
                        Next
                        boolFirstLine = True
                    End If

                    theNewRow = Read.NewRow()
                    ' Fields fill columns by position. A shorter row leaves its last cells DBNull.
                    ' A row with more fields than columns throws, the error is logged, and Read
                    ' returns the rows loaded before it.
                    For index As Integer = LBound(RowData) To UBound(RowData)
                        theNewRow(index) = Replace(RowData(index), """", Nothing)
                    Next
                    Read.Rows.Add(theNewRow)

                Loop

            Catch ex As Exception
                AddError($"CSV- read operation failed.|{ex.Message}", False, False, True)

            Finally
                ' Raised on success and failure alike, before the reader is closed.
                RaiseEvent EndRead(Me, New CSVEventArgs)

                If oStreamFile IsNot Nothing Then
                    oStreamFile.Close()
                End If
                If oStreamFile IsNot Nothing Then
                    oStreamFile.Dispose()
                End If
                If oThefile IsNot Nothing Then
                    oThefile.Dispose()
                End If

            End Try

        End Function

        ''' <summary>
        ''' Writes to the current FileName and replaces any existing file. Returns True only after
        ''' every row has been written.
        ''' </summary>
        Public Function Write(theTable As DataTable) As Boolean
            RaiseEvent StartWrite(Me, New System.EventArgs)
            Write = False

            Dim oThefile As FileStream = Nothing
            Dim oStreamFile As StreamWriter = Nothing

            Try
                If theTable Is Nothing Then
                    Exit Function
                End If

                Dim theRowText As String = Nothing
                Dim theHeadLine As String = Nothing

                If File.Exists(FileName) Then File.Delete(FileName)
                ' The old file was deleted just above, which is why CreateNew does not fail on an
                ' existing path.
                oThefile = New FileStream(FileName, FileMode.CreateNew, FileAccess.Write)
                oStreamFile = New StreamWriter(oThefile, Encoding.UTF7)

                If Me.existColumnHeader Then
                    theHeadLine = Nothing
                    For Each oColumn As DataColumn In theTable.Columns
                        theHeadLine += oColumn.Caption + Me.Separator
                    Next
                    ' Drops the one trailing separator. With no columns the text is empty, so
                    ' Remove throws and Write returns False.
                    theHeadLine = theHeadLine.Remove(Len(theHeadLine) - 1, 1)
                    oStreamFile.WriteLine(theHeadLine)

                End If

                For Each theDataRow As DataRow In theTable.Rows
                    theRowText = Nothing
                    For Index As Integer = 0 To theTable.Columns.Count - 1
                        ' CStr of a DBNull cell throws, so a table with null values makes Write
                        ' return False. Values are written unquoted.
                        theRowText += CStr(theDataRow.Item(Index)) + Me.Separator
                    Next
                    theRowText = theRowText.Remove(Len(theRowText) - 1, 1)
                    oStreamFile.WriteLine(theRowText)
                Next

                Write = True

            Catch ex As Exception
                AddError($"CSV- write operation failed.|{ex.Message}", False, False, True)

            Finally
                ' Raised whatever the outcome, before the writer is closed and flushed.
                RaiseEvent EndWrite(Me, New CSVEventArgs)

                If oStreamFile IsNot Nothing Then
                    oStreamFile.Close()
                End If
                If oStreamFile IsNot Nothing Then
                    oStreamFile.Dispose()
                End If
                If oThefile IsNot Nothing Then
                    oThefile.Dispose()
                End If

            End Try

        End Function

        Public Event StartRead(sender As Object, e As System.EventArgs)
        Public Event EndRead(sender As Object, e As CSVEventArgs)
        Public Event StartWrite(sender As Object, e As System.EventArgs)
        Public Event EndWrite(sender As Object, e As CSVEventArgs)

    End Class

    ''' <summary>
    ''' Argument type of both end events. Error can only be set from within this assembly.
    ''' </summary>
    Public Class CSVEventArgs
        Inherits System.EventArgs

        Private _Error As Exception

        Public Property [Error] As Exception
            Get
                Return _Error
            End Get
            Friend Set(value As Exception)
                _Error = value
            End Set
        End Property

    End Class

End Module
