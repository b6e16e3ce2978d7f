Imports LibraryTool
Imports System.Windows.Forms
Imports System.ComponentModel
Imports GoogleTranslator
Imports System.IO

''' <summary>
''' Class GridViewDialog
''' Common tool for managing a Dialog/DataGridView into in a Dialog window to select ONE row.
''' Return Yes or No if a row is selected or not. The selected row can be retrieved by DataGVlist control.
''' REQUIRE: resources My.Resources.Resources.[Image]
''' OPTION: call the dialog
''' Dim theResultDialog As New GridViewDialog(traceActivity, forceLabels)
''' If theResultDialog.ShowDialog() = DialogResult.OK Then
'''    Dim newCurrentSelectedRow as DataRowView = CType(theResultDialog.DataGVlist.CurrentRow.DataBoundItem, DataRowView)
''' End If
''' </summary>
''' <remarks></remarks>
Public Class GridViewDialog

#Region "Log"
    ''' <summary>
    ''' Tag attached to every log entry written by this dialog.
    ''' </summary>
    Private Const InfoLabel As String = "DialogDGV"

    ' Events management for watching
    Private _logActivity As Boolean = False

    ''' <summary>
    ''' Enable or Disable trace activity on information and detail for the current class, such as the log file, have to be called before any external call.
    ''' </summary>
    ''' <value>TRUE to log information, FALSE without log</value>
    ''' <returns>TRUE if enabled for information and detail</returns>
    ''' <remarks></remarks>
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property
    ''' <summary>
    ''' Log string into various device: File Log, Windows log, error list
    ''' </summary>
    ''' <param name="theInformation">String with information</param>
    ''' <remarks></remarks>
    Private Sub logIt(ByVal theInformation As String)
        ' A logging failure is passed to AddError and never thrown to the caller.
        Try
            ' Nothing is written unless logActivity is TRUE.
            If logActivity Then
                WriteTheLog(theInformation, InfoLabel)
            End If
        Catch ex As Exception
            AddError("DialogDGV- unable to log information: " & theInformation & "|" & ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>   
    ''' Initializes a DialogDGV    
    ''' </summary>    
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        ' Constructor failures are recorded, not rethrown. The caller still receives the form,
        ' possibly with labels not loaded.
        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            'Manage app language AFTER compoements inialization 
            logActivity = traceActivity
            ' retry to reload the language, if need to set internal language
            If forceLabels Then
                ' logActivity is assigned just before this line, so these constructor messages
                ' already follow traceActivity.
                logIt("Force loading Labels from Form: " & Me.Name)
                ' The forced label load runs before ReadLabelWindow, so the read that follows sees
                ' any labels it set.
                If Not GetObjectForm(Me, Me.components) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If
            ' reloaded the language to see if there are modifications
            If Not ReadLabelWindow(Me, Me.components) Then logIt("Unable to read Window's labels and messages: " & Me.Name)
        Catch ex As Exception
            AddError("DialogDGV- allocating window dialog operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>   
    ''' Validate choices and send result to DialogResult    
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub ValidateSelection()
        Try
            ' Setting DialogResult on a modal form closes it. The OK button has no DialogResult of
            ' its own, so this is its only way to return OK.
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            AddError("DialogDGV- validation operation failed.|" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>   
    ''' Click OK button    
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ValidateSelection()
        Catch ex As Exception
            AddError("DialogDGV- Ok button operation failed.|" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>   
    ''' Click Cancel button    
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            AddError("DialogDGV- Cancel button operation failed.|" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>   
    ''' Closing Window    
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub GridViewDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Size and position are saved on every close, whether the result is OK, Cancel or the
        ' window's own close.
        Try
            ' Save Windows form's sizes and pos
            SaveFormSizePrefs(Me)
        Catch ex As Exception
            AddError("DialogDGV- closing Form operation failed.|" & ex.Message, True)
        End Try
    End Sub

#Region "Languages"

    ''' <summary>   
    ''' Manage Key press to start language window    
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub GridViewDialog_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            If Not CheckDisplayLanguageKeyPress(Me, Me.components, e) Then logIt("Unable to reload Windows' Labels: " & Me.Name)
        Catch ex As Exception
            AddError("DialogDGV- opening language window operation failed.|" & ex.Message)
        Finally
            ' NotBusy runs after every key release, whether or not the language window was opened.
            NotBusy()
        End Try
    End Sub
#End Region

#Region "Files"
    ''' <summary>
    ''' Loading window with sizes and pos
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>WARNING: initialize GridView control here to use control values</remarks>
    Private Sub GridViewDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Saved size and position are restored first, and then the grid style is applied to the
        ' resized control.
        Try
            ' Allocate window. Load sizes and pos
            LoadFormSizePrefs(Me)
            ' Set DataGridView display
            SetGridViewStyle(DataGVlist)
        Catch ex As Exception
            AddError("DialogDGV- loading window operation failed.|" & ex.Message)
        End Try
    End Sub
#End Region

#Region "Grids"
    ''' <summary>   
    ''' Click print button    
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub ToolDataGVlistPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolDataGVlistPrint.Click
        Try
            PrintTheGrid(DataGVlist, Me.Text)
        Catch ex As Exception
            AddError("DialogDGV- printing data of table operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>   
    ''' Import data coming from an external CSV file to the GridView
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub ToolDataGVlistImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolDataGVlistImport.Click
        Try
            ' The import follows this dialog's logging setting.
            DialogImportCSVtoGrid(DataGVlist, logActivity)
        Catch ex As Exception
            AddError("DialogDGV- importing data to table operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>   
    ''' Export list from GridView to an external CSV file, inform format
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub ToolDataGVlistExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolDataGVlistExport.Click
        Try
            ' The user answers message 13 before each export, and that answer is passed on to
            ' ExportGridToCSV.
            ExportGridToCSV(DataGVlist, "Export", DialogTrueFalse(GetMessage(13, Nothing), Nothing), False)
        Catch ex As Exception
            AddError("DialogDGV- exporting data of table operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>   
    ''' Click Search icons to find a row by information into a column and select the current row found
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub ToolDataGVlistSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolDataGVlistSearch.Click
        Dim theSearchDialog As GridViewSearchDialog = Nothing
        Try
            ' Search needs an "id" column to map a result back to a row here. Without it the
            ' button does nothing and shows no message.
            If Not DataGVlist.Columns.Contains("id") Then Exit Sub
            theSearchDialog = New GridViewSearchDialog(logActivity)
            If theSearchDialog IsNot Nothing Then
                ' De-allocated in closing
                ' Refresh data of GridView
                theSearchDialog.theGrid = DataGVlist
                theSearchDialog.theIdCol = "id"
                If theSearchDialog.ShowDialog() = DialogResult.OK Then
                    ' A negative selectIndex, or a result grid without "id", leaves the current
                    ' selection unchanged.
                    If theSearchDialog.selectIndex >= 0 AndAlso theSearchDialog.DataGVresult.Columns.Contains("id") Then
                        ' selected row from result
                        Dim selectedRowId As String = theSearchDialog.DataGVresult.Rows.Item(theSearchDialog.selectIndex).Cells("id").Value.ToString
                        logIt("Selected row from search result: [" & selectedRowId & "] " & theSearchDialog.selectIndex)
                        ' unselect all rwows before the sort
                        UnselectedRowsToFalse(DataGVlist)
                        'search in main GridView for the row to select
                        For Each searchGridViewRow As DataGridViewRow In DataGVlist.Rows
                            ' Rows are matched on the text form of their "id" value. The search
                            ' result must therefore carry the same "id" values as this grid.
                            If searchGridViewRow.Cells("id").Value.ToString = selectedRowId Then
                                searchGridViewRow.Selected = True
                                ' Scrolling the grid to a hidden row is not allowed, so the row is
                                ' made visible before FirstDisplayedScrollingRowIndex is set
                                ' below.
                                searchGridViewRow.Visible = True
                                ' The found row also becomes the current row, so CurrentRow returns it.
                                Dim firstVisibleColumn As DataGridViewColumn = DataGVlist.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
                                If firstVisibleColumn IsNot Nothing Then DataGVlist.CurrentCell = searchGridViewRow.Cells(firstVisibleColumn.Index)
                                searchGridViewRow.Selected = True
                                If Not searchGridViewRow.Displayed Then
                                    ' The grid scrolls only when the row is off screen, so a row
                                    ' already in view does not make the view jump.
                                    DataGVlist.FirstDisplayedScrollingRowIndex = searchGridViewRow.Index
                                End If
                                ' Only the first matching row is selected. If "id" values repeat,
                                ' later rows with that value are never reached.
                                Exit For
                            End If
                        Next searchGridViewRow
                    End If
                End If
            End If
        Catch ex As Exception
            AddError("DialogDGV- searching in table operation failed.|" & ex.Message, True)
        Finally
            ' A form shown with ShowDialog is not disposed when it closes. It is released here so
            ' that cancel and error paths free it too.
            If theSearchDialog IsNot Nothing Then theSearchDialog.Dispose()
            theSearchDialog = Nothing
        End Try
    End Sub

    ''' <summary>   
    ''' Click header data grid    
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub DataGVlist_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGVlist.ColumnHeaderMouseClick
        Try
            'this is the first visible row after user action
            If DataGVlist.SelectedRows.Count > 0 AndAlso Not DataGVlist.SelectedRows.Item(0).Displayed Then
                DataGVlist.FirstDisplayedScrollingRowIndex = DataGVlist.SelectedRows.Item(0).Index
            End If
        Catch ex As Exception
            AddError("DialogDGV- clicking header data grid operation failed: " & e.RowIndex & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>   
    ''' Any data error of GridView    
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub DataGVlist_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGVlist.DataError
        Try
            ' Handling DataError stops the grid from showing its default error dialog. Any error
            ' inside DataErrorDGV is recorded and not rethrown.
            DataErrorDGV(CType(sender, DataGridView), e)
        Catch ex As Exception
            AddError("DialogDGV- dialog table operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>   
    ''' Click DoubleClick on Grid    
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub DataGVlist_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGVlist.MouseDoubleClick
        Try
            If DataGVlist.SelectedRows.Count > 0 Then
                ' the row has just been selectionned
                OK_Button.Enabled = True
                ValidateSelection()
            End If
        Catch ex As Exception
            AddError("DialogDGV- contact double click row operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>   
    ''' Adding row to GridView   
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub DataGVlist_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGVlist.RowsAdded
        Try
            ' AllowUserToAddRows is False, so RowCount holds no new-row placeholder. For example,
            ' 12 bound records show "12".
            RowCountLabel.Text = DataGVlist.RowCount.ToString
        Catch ex As Exception
            AddError("DialogDGV- adding row operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>   
    ''' Deleting row from GridView   
    ''' </summary>    
    ''' <remarks>REQUIRE: AllowUserToDeleteRows defined at TRUE for the current GridView</remarks>
    Private Sub DataGVlist_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGVlist.RowsRemoved
        Try
            RowCountLabel.Text = DataGVlist.RowCount.ToString
        Catch ex As Exception
            AddError("DialogDGV- deleting row operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>   
    ''' Changing row by clicking row in grid    
    ''' </summary>    
    ''' <remarks></remarks>
    Private Sub DataGVlist_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGVlist.SelectionChanged
        Try
            ' OK stays disabled (its designer state) until exactly one full row is selected.
            ' MultiSelect is off and FullRowSelect is set, so there is never more than one.
            OK_Button.Enabled = False
            If DataGVlist.SelectedRows.Count > 0 Then OK_Button.Enabled = True
        Catch ex As Exception
            AddError("DialogDGV- row selecting table operation failed.|" & ex.Message, False, False)
        End Try
    End Sub

    Private Sub DataGVlist_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGVlist.CellContentClick
    End Sub
#End Region

End Class
