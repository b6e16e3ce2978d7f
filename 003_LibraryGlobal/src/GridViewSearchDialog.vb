Imports System.Windows.Forms
''' <summary>
''' Search dialog FORM component and source handling
''' </summary>
''' <remarks></remarks>
Public Class GridViewSearchDialog
    ''' <summary>
    ''' Window Label for logActivity
    ''' </summary>
    ''' <remarks></remarks>
    Const InfoLabel = "SearchDGV"

    ''' <summary>
    ''' Object being search
    ''' </summary>
    ''' <remarks></remarks>
    Private theTarget As DataGridView

    ''' <summary>
    ''' Source DGV being searched
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property theGrid(Optional ByVal exportUnvisible As Boolean = False) As DataGridView
        Get
            Return theTarget
        End Get
        Set(ByVal value As DataGridView)
            theTarget = value

            ' The value must not be Nothing, because the columns are read straight away. Each set
            ' appends to chkColumnsList without clearing it first.
            For Each col As DataGridViewColumn In theTarget.Columns
                ' Hidden columns are listed only when the property is set with exportUnvisible =
                ' True. The getter ignores that argument.
                If col.Visible Or exportUnvisible Then             'if it is visible or we are exporting all column
                    ' The Id column will be add at the end    
                    If Not theTarget.Columns.Contains(theIdCol) OrElse theTarget.Columns(col.HeaderCell.ColumnIndex).Name() <> theIdCol Then
                        ' The checklist holds header texts, not column names. A column whose
                        ' header differs from its name appears here under its header.
                        chkColumnsList.Items.Add(col.HeaderText)
                    End If
                End If
            Next
        End Set
    End Property

    Private _theIdCol As String = "id"
    ''' <summary>
    ''' Check if  table contains column Id and not print this column in list for security and clarity for user
    ''' Raw ID col without DGV name like "id"
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property theIdCol() As String
        Get
            Return _theIdCol
        End Get
        Set(ByVal value As String)
            _theIdCol = value
        End Set
    End Property

    Private _selectIndex As Integer = -1
    Public Property selectIndex() As Integer
        Get
            Return _selectIndex
        End Get
        Set(ByVal value As Integer)
            _selectIndex = value
        End Set
    End Property

    Private _logActivity As Boolean = False

    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property

    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity Then
                ' Writes only when tracing was requested in the constructor. A logging failure
                ' goes to AddError and is never raised to the caller.
                WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            AddError("SearchDGV- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Search dialog instance
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        ' Ce bloc d'appel est requis par le concepteur.
        Try
            InitializeComponent()
            ' Ajoutez les instructions init. suivant l'appel InitializeComponent()
            logActivity = traceActivity

            ' Default titles and messages are registered before ReadLabelWindow, so messages 1 and
            ' 2 exist when a search needs them.
            setDefaultMessage()

            ' Labels are loaded from the form first, then read again below.
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Name)
                If Not GetObjectForm(Me, components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Name)
                End If
            End If

            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read Window's labels and messages: " & Name)
            End If

        Catch ex As Exception
            ' Errors are caught and logged here, so the dialog may be shown only partly
            ' initialised instead of failing to open.
            AddError("SearchDGV- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Default Name of Variables default configuration
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setDefaultMessage()
        Try
            ' Nothing is registered when no language object exists. Messages 1 and 2 are defined
            ' for both languages under the same ids.
            If currentLanguage IsNot Nothing Then
                Dim languageLabel = "France"
                currentLanguage.SetFormTitle(Name, "Rechercher dans les colonnes du Tableau", languageLabel, True, False)
                currentLanguage.SetFormMessage(Name, 1, "Vous devez sélectionner au moins une colonne d'affichage pour lancer la recherche.", languageLabel, True, False)
                currentLanguage.SetFormMessage(Name, 2, "Impossible de trouver le texte spécifé : ", languageLabel, True, False)

                languageLabel = "English"
                currentLanguage.SetFormTitle(Name, "Search in the table's columns", languageLabel, True, False)
                currentLanguage.SetFormMessage(Name, 1, "You must select one or more column to launch search.", languageLabel, True, False)
                currentLanguage.SetFormMessage(Name, 2, "Unable to find the specified value: ", languageLabel, True, False)
            End If
        Catch ex As Exception
            AddError("SearchDGV- default message operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Check all items in columns list
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckAllItems()
        Try
            For i As Integer = 0 To chkColumnsList.Items.Count - 1
                chkColumnsList.SetItemCheckState(i, CheckState.Checked)
            Next
            ' Enabled even when the list is empty. Clicking OK then shows message 1.
            OK_Button.Enabled = True
        Catch ex As Exception
            AddError("SearchDGV- check all failed|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Clear all Items in columns list
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UnCheckAllItems()
        Try
            For i As Integer = 0 To chkColumnsList.Items.Count - 1
                chkColumnsList.SetItemCheckState(i, CheckState.Unchecked)
            Next
            ' With nothing checked a search cannot run.
            OK_Button.Enabled = False
        Catch ex As Exception
            AddError("SearchDGV- uncheck all failed|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' OK Button launching search
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Dim theSelectedCol As List(Of String)
            Dim theRowsFound As New List(Of Integer)

            ' Reset the result grid and disable print, export and the grid before every search. A
            ' failed or empty search then leaves no stale rows that could be printed, exported or
            ' double-clicked.
            DataGVresult.Rows.Clear()                                   'delete all content
            DataGVresult.Columns.Clear()                                'Delete all headers
            ToolResultPrint.Enabled = False
            ToolResultExport.Enabled = False
            DataGVresult.Enabled = False
            SetGridViewStyle(DataGVresult)

            ' Get columns to search

            If chkColumnsList.CheckedItems.Count > 0 Then
                'Get the list of all selected columns
                theSelectedCol = GetSelectedColumns(chkColumnsList)
                'Add the id column
                If Len(theIdCol) > 0 Then theSelectedCol.Add(theIdCol)
                ' Search only in selected cells

                If SearchInColumns(TextBoxSearched.Text, theTarget, theSelectedCol, theRowsFound, CheckStrict.Checked, CheckBoxUcase.Checked, False, False, -1, False) Then

                    'Add rows found
                    If theRowsFound.Count > 0 Then
                        ' Result columns follow the checked order, with the id column last. The
                        ' third argument is False only for the id column.
                        For Each col As String In theSelectedCol
                            AddColumn(DataGVresult, col, col, col <> theIdCol, False, DataGridViewContentAlignment.MiddleLeft, False)
                        Next
                        'copy rows from The Grid now
                        If Not CopyRows(theTarget, DataGVresult, theRowsFound) Then
                            logIt("Unable to push search result from DGV")

                        Else
                            ' Print and export become available only after the rows were copied
                            ' successfully.
                            ToolResultPrint.Enabled = True
                            ToolResultExport.Enabled = True
                            DataGVresult.Enabled = True
                        End If
                    Else
                        ' The search succeeded with zero rows. The grid stays empty and disabled,
                        ' and no message is shown.
                        logIt("Result from search is empty but return is right")
                    End If
                Else
                    ' SearchInColumns returned False. Message 2 is shown, followed by the searched
                    ' text on its own line.
                    DialogMessage(GetFormMessage(Name, 2, Nothing, False) & vbCrLf & vbCrLf & TextBoxSearched.Text, Nothing)
                End If
            Else
                ' This branch runs when OK was enabled with nothing checked. One case is an empty
                ' checklist, since CheckAllItems still enables OK.
                DialogMessage(GetFormMessage(Name, 1, Nothing, False), Nothing)
            End If
        Catch ex As Exception
            AddError("SearchDGV- searching launch operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Finally
            ' Runs on every exit path, including the early message branches and exceptions.
            NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Close button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' Saved on close, like on double-click, so the text survives a cancel.
            SearchValueStored = TextBoxSearched.Text
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            AddError("SearchDGV- canceling search dialog operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Display language display window
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GridViewSearchForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            If Not CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then
                logIt("Unable to reload Windows' Labels: " & Name)
            End If
        Catch ex As Exception
            AddError("SearchDGV- opening language window operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        Finally
            NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Default values if needed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GridViewSearchForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            ' Every column starts checked, which also enables OK.
            CheckAllItems() ' Set default value
            ' Restores the text from the previous dialog.
            TextBoxSearched.Text = SearchValueStored

        Catch ex As Exception
            AddError("SearchDGV- loading window operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Clear all selection
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearAll.Click
        Try
            UnCheckAllItems()
        Catch ex As Exception
            AddError("SearchDGV- clear all button failed|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Check all buttons
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectAll.Click
        Try
            CheckAllItems()
        Catch ex As Exception
            AddError("SearchDGV- check all button failed|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Display error in value selected
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chklst_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkColumnsList.SelectedValueChanged
        Try
            If chkColumnsList.CheckedItems.Count > 0 Then
                ButtonClearAll.Enabled = True
                OK_Button.Enabled = True
            Else
                OK_Button.Enabled = False
            End If
        Catch ex As Exception
            AddError("SearchDGV- check selected value failed|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub chkColumnsList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkColumnsList.SelectedIndexChanged
        Try
            ' Keeps OK in step with the checked count after each change of selection.
            OK_Button.Enabled = chkColumnsList.CheckedItems.Count > 0
        Catch ex As Exception
            AddError("SearchDGV- Changing selected Index operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Printing tool handler
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolResultPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolResultPrint.Click
        Try
            ' The printout is titled with the dialog's caption.
            PrintTheGrid(DataGVresult, Text, False)
        Catch ex As Exception
            AddError("SearchDGV- printing restult operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Export tool handler
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolResultExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolResultExport.Click
        Try
            ' The answer to the yes/no prompt is passed to the export as its third argument.
            ExportGridToCSV(DataGVresult, "ResultExport", DialogTrueFalse(GetMessage(11, Nothing), Nothing), False)
        Catch ex As Exception
            AddError("SearchDGV- exporting restult operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Handle double click to send value and close window
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGVresult_CellMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DataGVresult.CellMouseDoubleClick
        Try
            ' Kept so the next dialog opens with the same search text (see the Load handler).
            SearchValueStored = TextBoxSearched.Text
            ' This index points into DataGVresult, not into the searched grid. It stays -1 if the
            ' dialog closes any other way. A double-click on a column header gives a RowIndex of
            ' -1 and still closes with OK, so callers must check for -1.
            selectIndex = e.RowIndex
            ' Setting DialogResult on a modal dialog closes it. The grid is disabled until a
            ' search succeeds, so this can only fire over a result that was actually found.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            AddError("SearchDGV- table double click operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Management of click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGVresult_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGVresult.CellContentClick
    End Sub

    ''' <summary>
    ''' If Value's type is wrong
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGVresult_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGVresult.DataError
        Try
            ' Type mismatches in result cells are passed to the shared handler instead of raising
            ' the grid's default error dialog.
            DataErrorDGV(CType(sender, DataGridView), e)
        Catch ex As Exception
            AddError("SearchDGV- search table operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
        End Try
    End Sub


End Class
