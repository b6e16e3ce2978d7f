' Converts between DataTables and a "Grid" XML layout, and derives a text fingerprint for a
' DataRow. SetDataTableFromXmlNode reads a Grid element (named "Grid" plus an optional suffix)
' whose Headers children name the columns and whose GridRows children hold one element per row.
' PushDataTableToXml writes that layout through the XmlMgnt wrapper, adding a Label and count
' attributes. No exception leaves a public method: errors are caught and reported through AddError
' or logIt, so callers see Nothing or False instead.
Imports System.Xml

Public Module TableMgnt

    ''' <summary>
    ''' Passed to WriteTheLog as the source label for every informational entry from this module.
    ''' </summary>
    Private Const InfoLabel As String = "TableMgnt"

    ''' <summary>
    ''' Writes an information entry; if logging itself throws, the text is rerouted to AddError so
    ''' it is still recorded.
    ''' </summary>
    Private Sub logIt(theInformation As String)
        Try
            WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            AddError("TableMgnt- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Render a hash code from row columsn definition.
    ''' </summary>
    ''' <param name="theRow"></param>
    ''' <returns></returns>
    Public Function RowHashCode(theRow As DataRow, Optional excludeList As List(Of String) = Nothing, Optional defaultHash As Boolean = True) As String
        Dim theResult As String = Nothing
        Try
            ' A null row yields Nothing without any error being reported.
            If theRow Is Nothing Then Exit Try
            Dim theInfo As String = Nothing
            For Each theCol In theRow.Table.Columns
                ' Unique columns (such as keys) are left out, so two rows with the same content
                ' but different keys give the same hash.
                If CType(theCol, DataColumn).Unique Then Continue For
                ' Columns named in excludeList are left out; the match is by exact name.
                If excludeList IsNot Nothing AndAlso excludeList.Contains(CType(theCol, DataColumn).ColumnName) Then Continue For
                ' Values are joined with no separator, so columns holding "ab","c" and "a","bc"
                ' produce the same text; DBNull contributes an empty string.
                theInfo &= theRow.Item(CType(theCol, DataColumn).ColumnName).ToString
            Next
            ' If every column was skipped, theInfo is still Nothing, GetHashCode throws, and the
            ' catch leaves the result as Nothing.
            If defaultHash Then
                ' String.GetHashCode is only guaranteed consistent within one running process, so
                ' this default suits in-memory comparisons.
                theResult = theInfo.GetHashCode.ToString
                Exit Try
            End If
            ' When defaultHash is False, the text is passed to GetHashFileMD5 instead.
            theResult = GetHashFileMD5(theInfo)
        Catch ex As Exception
            AddError("TableMgnt- calculating hash code from row operation failed: " & CStr(defaultHash) & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        Return theResult
    End Function

    ''' <summary>
    ''' Select distinct values from a DataTable
    ''' </summary>
    ''' <param name="theTable"></param>
    ''' <param name="theField"></param>
    ''' <returns></returns>
    Private Function SelectDistinctDataTable(theTable As DataTable, theField As String) As DataTable
        Dim theResult As DataTable = Nothing
        Try
            Dim rowCount As Integer = 0
            theResult = New DataTable
            If theResult Is Nothing Then Exit Try
            ' The result has a single column with the source field's name and data type.
            theResult.Columns.Add(theField, theTable.Columns(theField).DataType)
            ' Sorting the default view on the field lets DefaultView.Find search by that value,
            ' returning -1 when it is absent.
            theResult.DefaultView.Sort = theField
            theResult.DefaultView.ApplyDefaultSort = True
            Dim findResult As Integer = -1
            For rowCount = 0 To theTable.Rows.Count - 1
                ' The first pass copies row 0's value without a lookup, because Find needs at
                ' least one row; later passes add a value only when Find misses.
                If theResult.Rows.Count > 0 Then
                    findResult = theResult.DefaultView.Find(theTable.Rows(rowCount).Item(theField))
                    If findResult = -1 Then
                        theResult.Rows.Add(theResult.NewRow)
                        ' Example: source values 3, 1, 3 give 3 on the first pass, 1 added on the
                        ' second, and the third 3 found and skipped, so Rows holds 3 then 1. An
                        ' empty source gives an empty one-column table.
                        theResult.Rows(theResult.Rows.Count - 1).Item(theField) = theTable.Rows(rowCount).Item(theField)
                    End If
                    Continue For
                End If
                theResult.Rows.Add(theResult.NewRow)
                theResult.Rows(0).Item(theField) = theTable.Rows(0).Item(theField)
            Next

        Catch ex As Exception
            AddError("TableMgnt- select distinct data operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Assigned in Finally, so after an exception the partly filled table is still
            ' returned.
            SelectDistinctDataTable = theResult
        End Try
    End Function

    ''' <summary>
    ''' Create/Modify a DataTable from a Xml Node data.
    ''' Note: The suffixePath is to be used to specify a particular Grid identifier.
    ''' </summary>
    ''' <param name="theNode">Xml Node where the data table canbe found</param>
    ''' <param name="theDataTable">DataTable to be updated</param>
    ''' <param name="suffixePath">Filter Name Tag to look into</param>
    ''' <returns></returns>
    Public Function SetDataTableFromXmlNode(theNode As XmlNode, ByRef theDataTable As DataTable, Optional suffixePath As String = Nothing) As Boolean
        Try
            ' The return value stays False whenever the method exits early.
            If theNode Is Nothing Then
                logIt("TableMgnt- unable to load Xml data table from null Node.")
                Exit Try
            End If
            ' A suffix such as "_Main" makes the child lookup "Grid_Main"; with no suffix it is
            ' plain "Grid".
            Dim fullPath As String = "Grid" & suffixePath
            Dim newNode As XmlNode = theNode.SelectSingleNode(fullPath)
            ' The caller's table is cleared and released before the Grid node is checked, so a
            ' missing node leaves the caller with Nothing and False.
            If theDataTable IsNot Nothing Then
                theDataTable.Clear()
                theDataTable = Nothing
            End If
            If newNode Is Nothing Then
                Exit Try
            End If
            ' A missing Label attribute makes InnerText throw, which ends in the catch with False;
            ' an empty label falls back to "Grid".
            Dim FilterLabel = CType(newNode.Attributes.GetNamedItem("Label"), XmlAttribute).InnerText
            If Len(FilterLabel) <= 0 Then
                FilterLabel = "Grid"
            End If
            theDataTable = New DataTable(FilterLabel)
            If theDataTable Is Nothing Then
                logIt("TableMgnt- unable to allocate new Table: " & FilterLabel)
                Exit Try
            End If
            ' Each Headers child becomes a column named by its text; a duplicate name throws and
            ' is caught.
            If newNode.SelectSingleNode("Headers") IsNot Nothing AndAlso newNode.SelectSingleNode("Headers").ChildNodes IsNot Nothing Then
                theDataTable.Columns.Clear()
                For Each thePath As XmlNode In newNode.SelectSingleNode("Headers").ChildNodes
                    theDataTable.Columns.Add(thePath.InnerText)
                Next
            End If
            ' With no GridRows, the table keeps any header columns but the method still returns
            ' False.
            If newNode.SelectSingleNode("GridRows") Is Nothing OrElse newNode.SelectSingleNode("GridRows").ChildNodes Is Nothing Then Exit Try
            ' Without headers, columns GridCol1..GridColN come from the Grid node's Count
            ' attribute; for example, Count="3" gives GridCol1, GridCol2 and GridCol3.
            If theDataTable.Columns.Count <= 0 Then
                Dim Att1 = CType(newNode.Attributes.GetNamedItem("Count"), XmlAttribute)
                If Att1 IsNot Nothing Then
                    For ix = 0 To CInt(Att1.InnerText) - 1
                        theDataTable.Columns.Add("GridCol" & (ix + 1))
                    Next
                End If
            End If
            For Each thePath As XmlNode In newNode.SelectSingleNode("GridRows").ChildNodes
                If thePath.ChildNodes Is Nothing Then Continue For
                Dim newrow As DataRow = theDataTable.NewRow()
                Dim nCol As Integer = 0
                ' Cells fill columns by position; a row with more cells than columns throws, and
                ' rows already added remain.
                For Each theItem As XmlNode In thePath.ChildNodes
                    newrow(nCol) = theItem.InnerText
                    nCol += 1
                Next
                theDataTable.Rows.Add(newrow)
            Next
            ' True is returned only after every row has been added.
            SetDataTableFromXmlNode = True

        Catch ex As Exception
            AddError("TableMgnt- setting data table from Xml Nodes operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' Function to push a Grid (DataGridView) DataTable into the standard Grid Xml Node.
    ''' </summary>
    ''' <param name="theXml"></param>
    ''' <param name="theMain"></param>
    ''' <param name="theNode"></param>
    ''' <param name="theDataTable"></param>
    ''' <param name="suffixePath"></param>
    ''' <param name="uncryptKey"></param>
    ''' <returns></returns>
    Public Function PushDataTableToXml(ByRef theXml As XmlDataMgnt.XmlMgnt, ByRef theMain As XmlNode, theNode As String, theDataTable As DataTable _
                                       , Optional suffixePath As String = Nothing, Optional uncryptKey As String = Nothing) As Boolean
        Try
            ' Without the XmlMgnt wrapper, nothing is written and the result is False.
            If theXml Is Nothing Then Exit Try
            If theMain IsNot Nothing And Len(theNode) > 0 AndAlso theDataTable IsNot Nothing Then
                Dim fullPath As String = "Grid" & suffixePath
                ' The Grid element is built by the wrapper from the theNode path and the Grid
                ' name, then attached under theMain here.
                Dim newNode As XmlNode = theXml.CreateNode(theNode, fullPath, Nothing, Nothing)
                If newNode IsNot Nothing Then
                    If theMain.AppendChild(newNode) Is Nothing Then
                        logIt("Unable to add sub node: " & theNode & "/" & fullPath)
                    Else
                        ' TableName is written as Label, which SetDataTableFromXmlNode uses as the
                        ' table name when reading.
                        theXml.SetAttribute(newNode, theXml.CreateAttribute("Label", theDataTable.TableName))
                        If theDataTable.Columns IsNot Nothing Then
                            theXml.SetAttribute(newNode, theXml.CreateAttribute("CountGridCol", theDataTable.Columns.Count.ToString))
                            Dim colNode As XmlNode = theXml.CreateNode(theNode & "/" & fullPath, "Headers", Nothing, Nothing)
                            If colNode IsNot Nothing Then
                                If newNode.AppendChild(colNode) Is Nothing Then
                                    AddError("TableMgnt- unable to add column child node.|" & theNode & "/" & fullPath & "/Headers", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                                Else
                                    theXml.SetAttribute(colNode, theXml.CreateAttribute("Count", theDataTable.Columns.Count.ToString))
                                    ' feed the column
                                    For Each col As DataColumn In theDataTable.Columns
                                        ' Each column becomes a GridCol element under Headers,
                                        ' carrying the column name as text.
                                        theXml.AddElement(colNode, "GridCol", col.ColumnName.ToString, Nothing, "id")
                                    Next
                                End If
                            End If
                        End If
                        If theDataTable.Rows IsNot Nothing Then
                            theXml.SetAttribute(newNode, theXml.CreateAttribute("CountGridRow", theDataTable.Rows.Count.ToString))
                            Dim rowNode As XmlNode = theXml.CreateNode(theNode & "/" & fullPath, "GridRows", Nothing, Nothing)
                            If rowNode IsNot Nothing Then
                                ' From here on, fullPath points at GridRows, both for creating
                                ' each GridRow and for error text.
                                fullPath = (theNode & "/" & fullPath) & "/GridRows"
                                If newNode.AppendChild(rowNode) Is Nothing Then
                                    AddError("TableMgnt- unable to add Rows child node.|" & fullPath, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                                Else
                                    theXml.SetAttribute(rowNode, theXml.CreateAttribute("Count", theDataTable.Rows.Count.ToString))
                                    ' feed the row
                                    For Each row As DataRow In theDataTable.Rows
                                        Dim thisRowNode As XmlNode = theXml.CreateNode(fullPath, "GridRow", Nothing, Nothing)
                                        If thisRowNode IsNot Nothing Then
                                            If rowNode.AppendChild(thisRowNode) Is Nothing Then
                                                AddError("TableMgnt- unable to add row child node.|" & fullPath, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                                            Else
                                                ' Each GridRow records how many cells it holds.
                                                theXml.SetAttribute(thisRowNode, theXml.CreateAttribute("Count", row.ItemArray.Length.ToString))
                                                For ix = 0 To row.ItemArray.Length - 1
                                                    ' Cells are written in column order with a 1-based
                                                    ' id; DBNull values become empty text through
                                                    ' ToString.
                                                    theXml.AddElement(thisRowNode, "GridCol", row.ItemArray(ix).ToString, (ix + 1).ToString, "id")
                                                Next
                                            End If
                                        Else
                                            logIt("Unable to create node: " & fullPath & "/GridRow")
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                    ' True is set once the Grid element is attached, even if some header or row
                    ' nodes failed and were only logged.
                    PushDataTableToXml = True
                End If
            End If

        Catch ex As Exception
            ' Any exception from the wrapper or the XML calls ends here, leaving the result False.
            AddError("TableMgnt- pushing data table to Nodes operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

End Module
