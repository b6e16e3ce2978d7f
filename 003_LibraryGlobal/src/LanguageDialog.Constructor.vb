Imports System.Web
Imports System.Windows.Forms.DataGridView

Partial Public Class LanguageDialog
    Inherits System.Windows.Forms.Form

    ' *************************************************************************************
    '
    ' Global Library Language Dialog management (LanguageMgnt object) 
    '
    ' 
    ' *************************************************************************************

    'Required by the Windows Form Designer

    ' Flag in order to log or not the program flow into the system Event Log
    Private _logActivity As Boolean = False
    Public Property logActivity As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property

    ' Language database to be edited into the DataGridView (official or customer selection)
    Private Property theLanguageDB As LanguageMgnt.Language = Nothing

    Public Property CheckReadOnlyRow As Boolean = True

    ' Flag in order to remove any row not completed with id and message
    Public Property removeEmptyRow As Boolean = False

    ' Flag to memorize and control that the language is changed or not
    Public Property dataLanguageChanged As Boolean = False

    ' Flag to memorize and control that the Application data is changed or not
    Public Property dataGridApplicationChanged As Boolean = False

    ' Flag to memorize and control that the Window data is changed or not
    Public Property dataGridWindowChanged As Boolean = False

    ' Flag to memorize and control that the Class data is changed or not
    ''' <summary>
    ''' Set to True by every edit, import and row change path on this tab, so it marks unsaved Class
    ''' label changes.
    ''' </summary>
    Public Property dataGridClassChanged As Boolean = False

    ' Flag to memorize and display the Grid View row id number found 
    Private Property SearchedValue As String = Nothing

    ' *************************************************************************************
    '
    ' Initialize the Language Dialog screen for the currently defined langage database
    '
    ' Arguments:    => language database to be edited (current language if nothing)
    '               => flag in order to log the program flow (true) or not
    '               => flag in order to force the loading of the form's labels
    '
    ' **************************************************************************************
    Public Sub New(ByVal officialDB As LanguageMgnt.Language, Optional ByVal traceActivity As Boolean = False,
                   Optional ByVal forceLabels As Boolean = False)
        ' Initialize the dialog operation
        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Activate trace event log should be done after init and before Dialog language update
            logActivity = traceActivity

            ' Set the official as default system language database
            theLanguageDB = officialDB
            ' When no language database is passed, the dialog edits the current language, so
            ' theLanguageDB is never left Nothing by this constructor.
            If theLanguageDB Is Nothing Then theLanguageDB = LanguageMgnt.currentLanguage

            ' force to read the window's controls except not visible object (won't be read by ReadLabelWindow call)
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If

            ' Read Language Dialog items if not initialized.
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then logIt("Unable to read labels' language dialog.")

            ' Correct datagrid view columns name
            DataGridApplication.Columns(0).Name = "id"
            ' All four grids get the same name "id" on their first column, so code that works on
            ' any of them can find the id column under one name.
            DataGridMessage.Columns(0).Name = "id"
            DataGridControl.Columns(0).Name = "id"
            DataGridClass.Columns(0).Name = "id"

        Catch ex As Exception
            ' Any failure here, including in InitializeComponent, is recorded and not rethrown, so
            ' the caller still receives a dialog object that may be only partly initialized.
            ErrorListMgnt.AddError("LanguageDialog- allocating main language dialog operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ' *************************************************************************************
    '
    ' Log information into the event log when the activity trace is on
    '
    ' Arguments:    => piece of information to be registered in the system log
    '               => optional flag in order to display message (true) or not
    '               => optional flag in order to check if the application event log exist or not
    '
    ' **************************************************************************************
    Private Sub logIt(ByVal theInformation As String,
                      Optional ByVal displayIt As Boolean = False,
                      Optional ByVal addEventSystem As Boolean = False)
        Try
            ' Nothing is written unless logActivity is set, which is why the constructor assigns
            ' it before the first logIt call.
            If logActivity Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, displayIt, addEventSystem, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ' A failure while logging is recorded and swallowed, so logging never interrupts the
            ' caller's flow.
            ErrorListMgnt.AddError("LanguageDialog- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ' *************************************************************************************
    '
    ' Check if a selected cell is valid in a grid and is in a specifix column id
    ' Cell selection (only one visible cell can be selected) - 
    ' Only Columns names id - are accepted for comparing id selection
    '
    ' Arguments:    => the result selection if valid
    '               => the column index if the selection is valid
    '               => the row index if the selection is valid
    '               => the grid to check the selected cell
    '               => optional information in order to get read only line or not (false default value)
    '
    ' Return:       True if good selection, false if not
    '
    ' **************************************************************************************
    Private Function SelectedCellGrid(ByRef theResult As String, ByRef idCell As Integer, ByRef idRow As Integer,
                                      ByVal theGrid As DataGridView, Optional ByVal getReadOnly As Boolean = False) As Boolean
        Dim theReturn As Boolean = False

        Try
            ' These defaults are set before any early exit, so a False return before a selection
            ' is read still leaves idCell = 1, idRow = 0 and theResult Nothing.
            theResult = Nothing 'Whatever current value is, set the result as undefined
            idCell = 1          'focus on the first message column strating id (column 0)
            idRow = 0           'focus on the first line

            If theGrid Is Nothing Then Exit Function

            ' With no selected cell, message 27 of this form is shown and False is returned.
            If theGrid.SelectedCells.Count <= 0 Then
                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(Me.Name, 27, Nothing, False), Nothing)
                Exit Function
            End If

            ' Get the selected information
            idCell = theGrid.SelectedCells(0).ColumnIndex
            idRow = theGrid.SelectedCells(0).RowIndex

            ' Focus on the grid selection
            If theGrid.Rows(idRow).Cells(idCell).Value IsNot Nothing Then theResult = theGrid.Rows(idRow).Cells(idCell).Value.ToString()

            ' Only display editable cell
            If theGrid.Rows(idRow).ReadOnly And getReadOnly = False Then Exit Function

            ' Only display selection on a message > id, message
            If idCell = 0 Then Exit Function
            theReturn = True

        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- selecting Control Grid operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        SelectedCellGrid = theReturn
    End Function
      
    ' *************************************************************************************
    '
    ' Compare a list of message in a ids dictionary against the grid content
    '
    ' Arguments:    => the grid the messages will be compared to 
    '               => the provided message in a ids dictionary
    '               => country source string
    '               => information of the table source to compare
    '               => information of the grid (Application, Can, Screen)
    ' Return:       True if done
    '
    ' **************************************************************************************
    Private Function MessagesListComparison(ByVal theGrid As DataGridView, ByVal theMessages As SortedDictionary(Of Integer, String),
                                            ByVal countryName As String, ByVal titleInfo As String, ByVal hierarchyInfo As String) As Boolean
        Dim resultDialog As GridViewDialog = Nothing
        Dim theReturn As Boolean = False

        Try
            ' Every exit, including the GoTo jumps out of the Try block, passes through Finally,
            ' which always calls NotBusy.
            BusyMgnt.Busy(Nothing, False, False)

            ' Nothing to compare
            If theGrid.RowCount <= 0 Then GoTo SearchExit

            resultDialog = New GridViewDialog(logActivity, False)
            If resultDialog Is Nothing Then
                ErrorListMgnt.AddError("LanguageDialog- allocating new compare dialog result operation failed.|", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                GoTo SearchExit
            End If

            resultDialog.Text &= " /" & CountryList.Text & "/" & hierarchyInfo
            resultDialog.ToolDataGVlistLabel.Text = titleInfo
            resultDialog.ToolDataGVlistImport.Visible = False
            resultDialog.OK_Button.Visible = False

            ' Copy Column list of the source table
            If Not GridViewMgnt.CopyColumnHeaders(theGrid, resultDialog.DataGVlist, False, False) Then
                ErrorListMgnt.AddError("LanguageDialog- copying table source to dialog result operation failed.|", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                GoTo SearchExit
            End If
            ' The result list gets the source grid's columns plus one status column headed by
            ' countryName, filled from infoLine as id, message and match text.
            GridViewMgnt.AddColumn(resultDialog.DataGVlist, countryName, Nothing, False, False, DataGridViewContentAlignment.MiddleCenter, True)

            Dim theId As Integer = 0
            Dim matchMessage As String = LanguageMgnt.GetMessage(70, Nothing)    'English
            Dim notMatchMessage As String = LanguageMgnt.GetMessage(71, Nothing) 'English
            Dim infoLine() As String = {"", "", ""}
            Dim theColor As String = Nothing
            Dim theCount As Integer = 0

            Dim selectedRow As Integer = -1
            Dim searchId As Integer = -1

            ' Compare and display only non existing message grid by grid
            For Each theLine As DataGridViewRow In theGrid.Rows      'For Each is nicer :-)
                If theLine.IsNewRow Then Continue For

                ' Important - must be first column
                theId = CInt(theLine.Cells(0).Value)
                infoLine(0) = theId.ToString
                ' An empty message cell in column 1 is read as an empty string.
                infoLine(1) = Convert.ToString(theLine.Cells(1).Value)
                infoLine(2) = ""
                theColor = Nothing

                ' Only displaying not existing message and empty row will be displayed
                If theMessages.ContainsKey(theId) Then
                    theCount += 1
                    infoLine(2) = matchMessage
                    If Len(theMessages(theId)) > 0 And Len(infoLine(1)) > 0 Or
                        Len(theMessages(theId)) <= 0 And Len(infoLine(1)) <= 0 Then
                        theColor = "LightGreen"
                    End If
                Else
                    ' An id missing from the other language is counted and marked Orange only when
                    ' its message is non-empty; a missing id with an empty message is not counted.
                    If Len(infoLine(1)) > 0 Then
                        theCount += 1
                        infoLine(2) = notMatchMessage
                        theColor = "Orange"
                    End If
                End If

                ' Add new line
                searchId = GridViewMgnt.AddRowColor(resultDialog.DataGVlist, infoLine, theColor, False)

                If theColor <> "Orange" Then selectedRow = searchId
            Next

            ' theCount is the number of rows present in both languages plus the non-empty rows
            ' missing from the other one, e.g. 38 matches + 2 Orange = "#40", shown against the
            ' dictionary size.
            resultDialog.LabelInfo.Text = CountryList.Text & " #" & theCount & " vs " & countryName & " #" & theMessages.Count

            ' Display using different color count is not (highlight not match)
            If theCount <> theMessages.Count Then
                resultDialog.LabelInfo.ForeColor = Color.Red
                resultDialog.LabelInfo.Font = New Font(resultDialog.LabelInfo.Font.Name, resultDialog.LabelInfo.Font.Size, FontStyle.Bold)
            End If

            If resultDialog.ShowDialog = Windows.Forms.DialogResult.OK AndAlso resultDialog.DataGVlist.SelectedRows.Count > 0 AndAlso
                resultDialog.DataGVlist.SelectedRows(0).Cells(0).Value IsNot Nothing Then
                ' The first column of the result list is the copied id column, so its value can be
                ' passed to SearchID to move to the same id in the source grid.
                Me.SearchID(theGrid, resultDialog.DataGVlist.SelectedRows(0).Cells(0).Value.ToString)
            End If

            theReturn = True

        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- comparing id Messages operation failed: " & CountryDisplay.Text & " vs " & countryName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The result dialog is disposed in Finally, so it is released even when the comparison
            ' raises.
            If resultDialog IsNot Nothing Then resultDialog.Dispose()
            resultDialog = Nothing
            BusyMgnt.NotBusy(False, False)
        End Try

SearchExit:
        Return theReturn
    End Function

End Class
