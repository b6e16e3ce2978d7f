' Event handlers for the Class tab of LanguageDialog. They fill DataGridClass from a CSV file, an
' LNG file or another country's labels; export it to CSV, HTML, INI, JSON or RC; translate cells
' through Google or Bing; print it; and track edits. The state they share is the
' dataGridClassChanged flag, together with enabling ButtonApplyClass and ButtonRecord, which marks
' the grid as holding unrecorded changes. Most file names are built as "Class-<class>-<country>"
' from ClassList and CountryList. The import paths that need a class first call
' ButtonAddClass_Click when no class name is selected. Handlers catch their exceptions and report
' them through ErrorListMgnt.AddError, with the context and the exception message joined by "|".
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.Win32

Partial Public Class LanguageDialog
    Inherits System.Windows.Forms.Form



    '*****************************BUTTONS FUNCTION FOR CLASS LABELS*****************************************
#Region "CLASS TAB MANAGEMENT"

#Region "CLASS BUTTONS DATA MANIPULATION"

#Region "CLASS IMPORT BUTTONS"

    ''' <summary>
    ''' Imports the grid from a ";"-separated CSV file whose base name is built from the class and
    ''' country, e.g. class "Main" with country "FR" gives "Class-Main-FR". The answer to the yes/no
    ''' question (message 13) is passed in as an argument. Only a True result marks the grid changed
    ''' and enables ButtonRecord; ButtonApplyClass is left as it was, unlike the other import paths.
    ''' </summary>
    Private Sub ButtonImportClass_ButtonClick(sender As Object, e As EventArgs) Handles ButtonImportClass.ButtonClick
        Try
            Dim theSuccess As Boolean = GridViewMgnt.ImportGridFromCSV(DataGridClass, "Class" & "-" & ClassList.Text & "-" & CountryList.Text, DialogMgnt.DialogTrueFalse(LanguageMgnt.GetMessage(13, vbNullString), Nothing), ";", False, True, True, False)
            If theSuccess = True Then
                Me.dataGridClassChanged = True
                Me.ButtonRecord.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- importing Class data operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#Region "LNG Import"

    ''' <summary>
    ''' Imports labels from a user-chosen .lng file into theLanguageDB, then refreshes the class
    ''' list for the class that was selected.
    ''' </summary>
    Private Sub ButtonImportClassLNG_Click(sender As Object, e As EventArgs) Handles ButtonImportClassLNG.Click
        Try
            ' With no class selected, the add-class handler runs first with the same sender and
            ' arguments. The length is tested again on the next line, so nothing is imported if
            ' the name is still empty afterwards.
            If Len(ClassList.Text) <= 0 Then ButtonAddClass_Click(sender, e)
            If Len(ClassList.Text) > 0 Then
                ' Captured before the import, so the name passed to UpdateClassList is the one
                ' that was selected when the import began.
                Dim theClassName As String = ClassList.Text
                Dim theLanguageFic As String = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(65, vbNullString), "lng", "ImportLNG.lng",
                                                                LanguageMgnt.GetMessage(10, vbNullString), vbNullString, False, False, True, True)
                ' A False result is only logged. The class list is still refreshed and the grid
                ' still marked changed after a failed or cancelled import.
                If theLanguageDB.ImportLabelFromLNG(theLanguageFic, False, Nothing) = False Then logIt("Data LNG import is cancelled or failed: " & theLanguageFic, False, False)

                UpdateClassList(theClassName)
                Me.dataGridClassChanged = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- importing LNG labels operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub


#End Region

#Region "IMPORT FROM OTHER LANGUAGES"

    ''' <summary>
    ''' Copies the current class's labels from another country into this window, after the user
    ''' picks the source country.
    ''' </summary>
    Private Sub ButtonImportClassOtherLanguage_Click(sender As Object, e As EventArgs) Handles ButtonImportClassOtherLanguage.Click
        Try
            ' Returns when CountryList holds one entry or none.
            If CountryList.Items.Count <= 1 Then Exit Sub

            If Len(ClassList.Text) <= 0 Then ButtonAddClass_Click(sender, e)
            If Len(ClassList.Text) > 0 Then
                ' The chosen code comes from theLanguageDB.GetCountries(), with
                ' CountryDisplay.Text preselected. An empty result means no country was picked,
                ' and nothing further happens.
                Dim desiredCountryCode As String = DialogMgnt.DialogList(LanguageMgnt.GetFormMessage(Me.Name, 2, Nothing, False), theLanguageDB.GetCountries(), vbNullString, vbNullString,
                                                                         System.Windows.Forms.ComboBoxStyle.DropDownList, CountryDisplay.Text)
                If Len(desiredCountryCode) > 0 Then
                    ' The overwrite question (message 12, with the class name appended after the
                    ' "[BR][BR][TAB]" markup) is asked only when the grid already has rows.
                    ' Answering No leaves before anything changes.
                    If DataGridClass.RowCount > 0 Then
                        If DialogMgnt.DialogTrueFalse(LanguageMgnt.GetMessage(12, vbNullString) & "[BR][BR][TAB]" & ClassList.Text, Nothing) = False Then Exit Sub
                    End If
                    ' Labels are pushed into the window, and the grid is marked changed, only when
                    ' CheckCountryAndForm accepts the chosen country and class.
                    If theLanguageDB.CheckCountryAndForm(desiredCountryCode, ClassList.Text, False, False) = True Then
                        theLanguageDB.PushLabelsClassToWindow(Me, desiredCountryCode, ClassList.Text, True, False)
                        Me.dataGridClassChanged = True
                        Me.ButtonApplyClass.Enabled = True
                        Me.ButtonRecord.Enabled = True
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- importing other language Class labels operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#End Region

#End Region

#Region "CLASS BUTTON EXPORT"

    ''' <summary>
    ''' Exports the grid to CSV under the same "Class-&lt;class&gt;-&lt;country&gt;" name the CSV
    ''' import reads. The answer to message 11 is passed as an argument.
    ''' </summary>
    Private Sub ButtonExportClass_ButtonClick(sender As Object, e As EventArgs) Handles ButtonExportClass.ButtonClick
        Try
            GridViewMgnt.ExportGridToCSV(DataGridClass, "Class" & "-" & ClassList.Text & "-" & CountryList.Text,
                                         DialogMgnt.DialogTrueFalse(LanguageMgnt.GetMessage(11, vbNullString), Nothing), False)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- exporting Class data to CSV operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' HTML export uses the same base name and message 11 question as the CSV export, with "Export"
    ''' as an extra text argument and -1 as the last argument.
    ''' </summary>
    Private Sub ButtonExportClassHTML_Click(sender As Object, e As EventArgs) Handles ButtonExportClassHTML.Click
        Try
            GridViewMgnt.ExportGridToHTML(DataGridClass, "Class" & "-" & ClassList.Text & "-" & CountryList.Text,
                                           "Export", DialogMgnt.DialogTrueFalse(LanguageMgnt.GetMessage(11, vbNullString), Nothing), False, Nothing, Nothing, Nothing, -1)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- exporting Class data to HTML operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' INI export passes ClassTitle.Text plus the values 0 and 1, the same trailing arguments the
    ''' RC export uses.
    ''' </summary>
    Private Sub ButtonExportClassINI_Click(sender As Object, e As EventArgs) Handles ButtonExportClassINI.Click
        Try
            GridViewMgnt.ExportGridToINI(DataGridClass, "Class" & "-" & ClassList.Text & "-" & CountryList.Text, ClassTitle.Text, 0, 1)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- exporting Class data to Ini operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other exports, the first name here leaves out the country, and the second name
    ''' uses CountryDisplay.Text rather than CountryList.Text.
    ''' </summary>
    Private Sub ButtonExportClassJSON_Click(sender As Object, e As EventArgs) Handles ButtonExportClassJSON.Click
        Try
            GridViewMgnt.ExportGridToJSON(DataGridClass, "Class" & "-" & ClassList.Text, "Class-" & ClassList.Text & "-" & CountryDisplay.Text, ClassTitle.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- exporting JSON Application " & " " & "Class data operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonExportClassRC_Click(sender As Object, e As EventArgs) Handles ButtonExportClassRC.Click
        Try
            GridViewMgnt.ExportGridToRC(DataGridClass, "Class" & "-" & ClassList.Text & "-" & CountryList.Text, ClassTitle.Text, 0, 1)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- exporting Class data to RC operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonExportClassXML_Click(sender As Object, e As EventArgs) Handles ButtonExportClassXML.Click

    End Sub

#End Region

#Region "GOOGLE TRANSLATE"

    ''' <summary>
    ''' Translates through the Google translator dialog. One selected cell opens the dialog on that
    ''' cell, several selected cells go to GoogleTranslateSelectedCells, and no selection shows
    ''' message 27.
    ''' </summary>
    Private Sub ButtonGoogleTranslateClass_ButtonClick(sender As Object, e As EventArgs) Handles ButtonGoogleTranslateClass.ButtonClick
        Dim dialogTranslator As GoogleTranslator.GoogleTranslatorFrm = Nothing

        Try
            BusyMgnt.Busy(Nothing, False, False)

            Dim theStartValue As String = Nothing
            ' Column 1 and row 0 are only starting values; SelectedCellGrid supplies the real
            ' value, column and row when it returns True.
            Dim theColumnNumber As Integer = 1
            Dim theRowNumber As Integer = 0

            Dim theSelectedCellsNb As Integer = DataGridClass.SelectedCells.Count

            If theSelectedCellsNb = 1 Then
                If SelectedCellGrid(theStartValue, theColumnNumber, theRowNumber, DataGridClass, False) = True Then
                    ' "&" characters are stripped from the text sent. The source and destination
                    ' codes are the text after ":" on the configuration buttons, with "..."
                    ' removed and trimmed, e.g. "Source: en..." gives "en". The service URL and
                    ' title come from preferences, with the TranslatorG values as defaults.
                    dialogTranslator = New GoogleTranslator.GoogleTranslatorFrm(theStartValue.Replace("&", ""),
                                                      StringMgnt.StrAfter(ButtonGoogleConfigurationCountrySource.Text, ":").Replace("...", "").Trim, StringMgnt.StrAfter(ButtonGoogleConfigurationCountryDestination.Text, ":").Replace("...", "").Trim,
                                                      PreferencesMgnt.GetPreferences(ButtonGoogleConfigurationCountry.Name, GoogleTranslator.TranslatorG.GoogleUrlService, GoogleTranslator.TranslatorG.GoogleTitlePrefs))
                    ' The busy state is cleared before the modal dialog opens; Finally clears it
                    ' again for the other branches.
                    BusyMgnt.NotBusy(False, False)
                    If dialogTranslator.ShowDialog() = DialogResult.OK Then
                        ' The cell is overwritten only on OK with a non-empty translation, so an
                        ' empty result leaves the original text in place.
                        If Len(dialogTranslator.translatedText) > 0 Then DataGridClass.Rows(theRowNumber).Cells(theColumnNumber).Value = dialogTranslator.translatedText
                    End If
                Else
                    logIt("Unable to get Class value and send it to Google translator: " & theStartValue, False, False)
                    DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(Me.Name, 27, Nothing, False), Me.TabPageClass.Text)
                End If
            ElseIf theSelectedCellsNb > 1 Then
                If GoogleTranslateSelectedCells(DataGridClass) = False Then
                    logIt("Unable to translate Class values from Google translator.", False, False)
                End If
            Else
                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(Me.Name, 27, Nothing, False), Me.TabPageClass.Text)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- opening Google Translator dialog to translate Class labels operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Disposing in Finally releases the dialog form on the error path too.
            If dialogTranslator IsNot Nothing Then dialogTranslator.Dispose()
            dialogTranslator = Nothing

            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    Private Sub ButtonGoogleTranslateAllClass_Click(sender As Object, e As EventArgs) Handles ButtonGoogleTranslateAllClass.Click
        Try
            GoogleTranslateGrid(DataGridClass)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- translating all Class labels from Google operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#End Region

#Region "BING TRANSLATE"

    ''' <summary>
    ''' Bing translation of a single selected cell. The result is written straight into the cell,
    ''' with no dialog.
    ''' </summary>
    Private Sub ButtonBingTranslateClass_ButtonClick(sender As Object, e As EventArgs) Handles ButtonBingTranslateClass.ButtonClick
        Try
            BusyMgnt.Busy(Nothing, False, False)
            Dim theStartValue As String = Nothing
            Dim theColumnNumber As Integer = 1
            Dim theRowNumber As Integer = 0

            Dim theSelectedCellsNb As Integer = DataGridClass.SelectedCells.Count

            If theSelectedCellsNb = 1 Then
                If SelectedCellGrid(theStartValue, theColumnNumber, theRowNumber, DataGridClass, False) = True Then
                    ' Preferences are reloaded before each call, so the ID, secret and default
                    ' source and destination languages used below are the current ones.
                    BingMgnt.GetBingPreferences()
                    DataGridClass.Rows(theRowNumber).Cells(theColumnNumber).Value = New BingMgnt.TranslatorBing(BingMgnt.BingID, BingMgnt.BingSECRET, logActivity).TranslateText(theStartValue, BingMgnt.BingDefaultSource, BingMgnt.BingDefaultDestination)

                End If
            Else

            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- Bing translating Class operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            BusyMgnt.NotBusy(False, False)
        End Try

    End Sub

    ''' <summary>
    ''' Bulk Bing translation of the whole grid goes through BingTranslateGrid.
    ''' </summary>
    Private Sub ButtonBingTranslateAllClass_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateAllClass.Click

        Try
            BingTranslateGrid(DataGridClass)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- translating all Class labels from Bing operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonBingTranslateCountClass_Click(sender As Object, e As EventArgs) Handles ButtonBingTranslateCountClass.Click

    End Sub


#End Region

#Region "CLASS BUTTONS FILE MANAGEMENT"

    ''' <summary>
    ''' The print preview and the printout both use ToolLabelClass.Text as their title.
    ''' </summary>
    Private Sub ButtonPreviewClass_Click(sender As Object, e As EventArgs) Handles ButtonPreviewClass.Click
        Try
            GridViewMgnt.PrintPreviewTheGrid(DataGridClass, ToolLabelClass.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- preview printing Class data operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonPrintClass_Click(sender As Object, e As EventArgs) Handles ButtonPrintClass.Click
        Try
            GridViewMgnt.PrintTheGrid(DataGridClass, ToolLabelClass.Text, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- printing Class data operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#End Region

#Region "CLASS TAB GRID MANAGEMENT"
    Private Sub DataGridClass_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridClass.CellContentClick

    End Sub

    ''' <summary>
    ''' CellValueChanged also fires when code writes a cell, such as the translation handlers above,
    ''' so translated values mark the grid as changed too.
    ''' </summary>
    Private Sub DataGridClass_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridClass.CellValueChanged
        Try
            Me.dataGridClassChanged = True
            Me.ButtonApplyClass.Enabled = True
            Me.ButtonRecord.Enabled = True
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- changing Class-Label row by user failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Grid data errors are handed to GridViewMgnt.DataErrorDGV for handling.
    ''' </summary>
    Private Sub DataGridClass_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridClass.DataError
        Try
            GridViewMgnt.DataErrorDGV(sender, e)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- Class table operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' The grid takes focus on hover when it can and doesn't already have it, so keyboard and
    ''' mouse-wheel input go to it without a click.
    ''' </summary>
    Private Sub DataGridClass_MouseHover(sender As Object, e As EventArgs) Handles DataGridClass.MouseHover
        Try
            If Me.DataGridClass.Focused = False And Me.DataGridClass.CanFocus = True Then Me.DataGridClass.Focus()
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- Class grid focus operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridClass_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridClass.RowsAdded
        Try
            ' Subtracts one for the empty new-row line at the bottom of the grid, e.g. 5 data rows
            ' plus that line give RowCount 6 and show 5. The same count is kept on removal below.
            ToolClassMessageNb.Text = (Me.DataGridClass.RowCount - 1).ToString
            CheckEnableClassGrid()
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- updating count value from adding row Class-Label failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridClass_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridClass.RowsRemoved
        Try
            ToolClassMessageNb.Text = (Me.DataGridClass.RowCount - 1).ToString
            CheckEnableClassGrid()
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- updating count value from removing row Class-Label failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridClass_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridClass.UserAddedRow
        Try
            ' The grid is marked changed only when AddIdRowByUser returns True for the new row.
            If GridViewMgnt.AddIdRowByUser(DataGridClass, e, Me.Name) = True Then
                Me.dataGridClassChanged = True
                Me.ButtonApplyClass.Enabled = True
                Me.ButtonRecord.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- adding Class-Label row by user failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Deleting a row marks the grid changed in the same way as editing a cell.
    ''' </summary>
    Private Sub DataGridClass_UserDeletedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridClass.UserDeletedRow
        Try
            Me.dataGridClassChanged = True
            Me.ButtonApplyClass.Enabled = True
            Me.ButtonRecord.Enabled = True
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- deleting Class-Label row by user failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#End Region

#End Region


#End Region

    ''' <summary>
    ''' Polls the shared error list on each tick and enables ButtonStatusError according to
    ''' stateErrorList. Nothing happens while the list is Nothing.
    ''' </summary>
    Private Sub TimerStatusError_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerStatusError.Tick
        Try
            If ErrorListMgnt.theErrorList IsNot Nothing Then Me.ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- executing timer process operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

End Class
