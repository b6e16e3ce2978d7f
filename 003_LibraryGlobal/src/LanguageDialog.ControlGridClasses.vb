' Handles the control-label grid and the class tab of the language dialog. The grid events keep
' dataGridWindowChanged and the Record/Apply buttons in step with user edits, row counts and
' read-only rows. The class handlers add, rename, import, delete, load and store classes through
' theLanguageDB. They share several pieces of state: ClassList.Tag names the class currently
' loaded in DataGridClass, dataGridClassChanged marks unsaved edits, and ButtonApplyClass.Enabled
' is reset again and again to mirror that flag. Changing the selected class first offers to store
' pending edits through StoreClassLabel, then loads the new class and records it in Tag. Handler
' work runs inside Try blocks that report failures through ErrorListMgnt.AddError instead of
' letting them escape to the form.
Imports System.ComponentModel
Imports System.Web
Imports System.Linq.Expressions


Partial Public Class LanguageDialog
    Inherits Form

#Region "Designer"

    '************************************************************************************************
    ' DATA GRID EVENTS
    '************************************************************************************************
    Private Sub DataGridControl_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridControl.CellMouseClick
        Try
            ' DataGridView reports -1 for clicks on column or row headers, so only real cells are
            ' checked. Both sides of the non-short-circuit And are plain comparisons, so
            ' evaluating both does no harm.
            If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then
                If DataGridControl.Item(e.ColumnIndex, e.RowIndex).ReadOnly Then
                    ' Flattens the form message for the one-line status label. The literal
                    ' two-character sequences \r\n and \n are replaced, since VB strings do not
                    ' treat backslash as an escape, and so are the [BR] and [TAB] markers. The
                    ' \r\n sequence is replaced before \n; the other order would turn "\r\n" into
                    ' "\r " and leave a stray \r behind.
                    LabelStatusInfo.Text = Replace(Replace(Replace(Replace(LanguageMgnt.GetFormMessage(Name, 22), "\r\n", " "), "\n", " "), "[BR]", " "), "[TAB]", " ")
                Else
                    ' Clicking an editable cell clears any read-only notice left by an earlier
                    ' click.
                    LabelStatusInfo.Text = Nothing
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- editing Control-Label Form cell operation failed: " & e.ColumnIndex & "/" & e.RowIndex & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridControl_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridControl.CellValueChanged
        Try
            ' CellValueChanged also fires when code assigns a cell value, as the double-click and
            ' added-row handlers do. Those paths therefore mark the window as changed as well.
            dataGridWindowChanged = True
            ButtonRecord.Enabled = True
            ' Apply mirrors the flag, which was set to True just above, so it is enabled here.
            ButtonApplyWindow.Enabled = dataGridWindowChanged
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- changing Control-Label Form cell by user failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridControl_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridControl.DataError
        Try
            ' Grid data errors go to the shared GridViewMgnt.DataErrorDGV handler; only a failure
            ' inside that handler is logged here.
            GridViewMgnt.DataErrorDGV(sender, e)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- Control-Label table operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridControl_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DataGridControl.MouseDoubleClick
        Try
            ' Control Form row values
            If DataGridControl.SelectedRows.Count > 0 And Not CheckReadOnlyRow Then
                ' Opens a text dialog titled with the tab name and prefilled with the first cell
                ' of the first selected row, so the user edits the existing name.
                Dim theValue As String = DialogMgnt.DialogText("", TabPageControl.Text, DataGridControl.SelectedRows(0).Cells(0).Value.ToString, False, ": " & DataGridControl.Columns(0).HeaderText)
                ' Len(Nothing) is 0 in VB, so an empty or cancelled dialog leaves the cell as it
                ' was. A value rejected by IsExistInColumn for column 0 is also not written.
                If Len(theValue) > 0 And Not GridViewMgnt.IsExistInColumn(theValue, DataGridControl, 0, True) Then
                    DataGridControl.SelectedRows(0).Cells(0).Value = theValue
                    dataGridWindowChanged = True
                    ButtonRecord.Enabled = True
                    ButtonApplyWindow.Enabled = dataGridWindowChanged
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- double-clicking Control-Label Form cell operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridControl_MouseHover(sender As Object, e As EventArgs) Handles DataGridControl.MouseHover
        Try
            ' Gives the grid focus while the pointer rests on it, but only when it is not already
            ' focused and is able to take focus.
            If Not DataGridControl.Focused And DataGridControl.CanFocus Then DataGridControl.Focus()
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- Control-Label grid focus operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridControl_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles DataGridControl.RowsAdded
        Try
            ' The count subtracts one for the trailing new-row line. For example, four data rows
            ' plus the new-row line give RowCount 5, and the label shows 4.
            ToolControlNb.Text = (DataGridControl.RowCount - 1).ToString
            dataGridWindowChanged = True
            ButtonRecord.Enabled = True
            ButtonApplyWindow.Enabled = dataGridWindowChanged
            ' Refreshes the control-tab buttons after the row count changes.
            CheckEnableControlGrid()
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- updating count value from adding row Control-Label failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridControl_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridControl.RowsRemoved
        Try
            ' The count uses the same minus-one rule as RowsAdded, so both events leave the label
            ' consistent.
            ToolControlNb.Text = (DataGridControl.RowCount - 1).ToString
            ' any row removed? =>
            dataGridWindowChanged = True
            ButtonRecord.Enabled = True
            ButtonApplyWindow.Enabled = dataGridWindowChanged
            CheckEnableControlGrid()
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- updating count value from removing row Control-Label failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridControl_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DataGridControl.UserAddedRow
        Try
            ' The code treats the row at e.Row.Index - 1 as the one the user just started. If its
            ' first cell already holds text, no name prompt is needed.
            If DataGridControl.Rows(e.Row.Index - 1).Cells(0).Value IsNot Nothing AndAlso Len(DataGridControl.Rows(e.Row.Index - 1).Cells(0).Value.ToString) > 0 Then Exit Sub

            ' The prompt starts empty because the row has no name yet.
            Dim theValue As String = DialogMgnt.DialogText("", TabPageControl.Text, Nothing, False, " : " & DataGridControl.Columns(0).HeaderText)
            ' The row is kept only when a non-empty name is given and IsExistInColumn returns
            ' False for it.
            If Len(theValue) > 0 And Not GridViewMgnt.IsExistInColumn(theValue, DataGridControl, 0, True, True) Then
                DataGridControl.Rows(e.Row.Index - 1).Cells(0).Value = theValue
                dataGridWindowChanged = True
                ButtonRecord.Enabled = True
                ButtonApplyWindow.Enabled = dataGridWindowChanged
            Else
                ' An empty, cancelled or duplicate name removes the new row again. That removal
                ' raises RowsRemoved, which recounts the rows and still marks the window as
                ' changed.
                DataGridControl.Rows.Remove(DataGridControl.Rows(e.Row.Index - 1))
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- adding Control-Value row by user failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DataGridControl_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles DataGridControl.UserDeletingRow
        Try
            ' Read-only rows cannot be deleted. The user sees message 22, the same text the status
            ' label shows when such a row is clicked, and the delete is cancelled.
            If e.Row.ReadOnly Then
                DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(Name, 22))
                e.Cancel = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- deleteting Control-Label Form row by user failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ' *******************************************
    ' CLASS TAB
    ' *******************************************

    Private Function StoreClassLabel(Optional ByVal askingFileStore As Boolean = True) As Boolean
        ' The result stays False unless the store succeeds.
        StoreClassLabel = False

        Try
            ' Tag holds the class that was last loaded into the grid, and this line only fills it
            ' from the combo text when it was never set. Storing under Tag rather than Text means
            ' edits go to the class the grid came from, even after the combo has already moved to
            ' another item.
            If ClassList.Tag Is Nothing Then ClassList.Tag = ClassList.Text

            ' An empty class name stores nothing and returns False. The Finally block still runs.
            If Len(ClassList.Tag.ToString) > 0 Then
                ' Busy is paired with NotBusy in the Finally block, so the busy state is cleared
                ' on every exit path.
                BusyMgnt.Busy()

                logIt("Recording Class-Label from [" & ClassList.Tag.ToString & "]")

                ' StoreLabelsClass takes the form itself, so the labels are read from the window's
                ' current content.
                If theLanguageDB.StoreLabelsClass(Me, CountryDisplay.Text, ClassList.Tag.ToString) Then
                    ' AndAlso skips the file prompt when askingFileStore is False.
                    ' ButtonApplyClass passes False, while the selection and import handlers use
                    ' the default True.
                    If askingFileStore AndAlso DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Name, 9)) = MsgBoxResult.Yes Then
                        BusyMgnt.Busy("Writing language database to Source file...")
                        ' DisableMainButton receives the negation of WriteToFile's result, so a
                        ' successful write passes False.
                        DisableMainButton(Not theLanguageDB.WriteToFile(Nothing))
                    End If
                Else
                    ErrorListMgnt.AddError("LanguageDialog- storing Label's Class operation failed.|" & ClassList.Tag.ToString, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    ' Exit Function inside Try still runs the Finally block. That block sets the
                    ' Apply button from the flag, which this path leaves unchanged.
                    Exit Function
                End If
                ' Refreshes the class count shown for the country selected in CountryList.
                LabelNbClass.Text = theLanguageDB.CountryClassCount(CountryList.Text).ToString

                ' This is reached only when StoreLabelsClass returned True. A failed store or an
                ' exception skips it, and then the Finally leaves Apply enabled for another try.
                dataGridClassChanged = False

                ' True means the database accepted the class. The result is False when there is
                ' no class name, the store failed or an exception occurred.
                StoreClassLabel = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- storing Class-Label operation failed: " & ClassList.Tag.ToString & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Apply ends up enabled only while unsaved class edits remain. After a successful
            ' store it is False; on any failure path it keeps its previous value.
            ButtonApplyClass.Enabled = dataGridClassChanged
            BusyMgnt.NotBusy()
        End Try
    End Function

    ' Delete an class
    '
    Private Sub DeleteThisClass(ByVal theClass As String)
        Try
            ' An empty name is ignored, which matters when ClassList has no text.
            If Len(theClass) <= 0 Then Exit Sub

            ' The class must be present in ClassList before anything is deleted.
            If Not VbGUImgnt.ComboBoxCheckValue(ClassList, theClass) Then
                logIt("Class value does not exist, unable to deleting it: " & theClass, True)
                Exit Sub
            End If

            ' Delete from classLabel Table
            If Not theLanguageDB.DeleteClass(CountryDisplay.Text, theClass) Then
                logIt("Deleting Class-Label operation failed: " & theClass, True)
                Exit Sub
            End If

            ' Delete also from the window
            ClassList.Items.Remove(theClass)
            ' Refreshes the total label count, the per-country class count and the combo item
            ' count after the removal.
            LabelNbTotal.Text = theLanguageDB.CountryNbAllLabel(CountryDisplay.Text).ToString
            LabelNbClass.Text = theLanguageDB.CountryClassCount(CountryList.Text).ToString
            ClassNameLabelCount.Text = ClassList.Items.Count.ToString

            ' Nothing is pending for a deleted class, so Apply is switched off.
            ButtonApplyClass.Enabled = False

            ' Setting SelectedIndex raises ClassList_SelectedIndexChanged when the index changes,
            ' and that handler loads the newly selected class into the grid. An empty list leaves
            ' no selection.
            If ClassList.Items.Count > 0 Then ClassList.SelectedIndex = 0

            ' Marks a language-level change, separate from the per-grid flags.
            dataLanguageChanged = True
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- deleting Class-Label language operation failed: " & theClass & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ' Delete unwanted Classes
    '
    Private Sub ButtonDeleteClass_ButtonClick(sender As Object, e As EventArgs) Handles ButtonDeleteClass.ButtonClick
        Try
            ' Asks for confirmation with message 13, followed by the class name in upper case
            ' after the [BR] and [TAB] markers.
            If DialogMgnt.DialogTrueFalse(LanguageMgnt.GetFormMessage(Name, 13) & "[BR][BR][TAB]" & ClassList.Text.ToUpper) Then
                BusyMgnt.Busy(ButtonDeleteClass.Text)
                ' The grid is cleared before the delete, so its rows are gone even if
                ' DeleteThisClass then refuses or fails.
                DataGridClass.Rows.Clear()

                DeleteThisClass(ClassList.Text)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- unable to delete Class-Label language: " & ClassList.Text & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' NotBusy runs on every exit, including when the user declined and Busy was never
            ' called.
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub ButtonDeleteClassSelect_Click(sender As Object, e As EventArgs) Handles ButtonDeleteClassSelect.Click
        Dim classCategoryGroup As ClassCategoryMgnt.ClassCategory = Nothing
        Try
            ' The ClassCategory helper is built from the activity log and the current class name.
            classCategoryGroup = New ClassCategoryMgnt.ClassCategory(logActivity, ClassList.Text)
            If classCategoryGroup IsNot Nothing Then
                ' AndAlso means DisplayAll runs only after SetSelectedFromStripCombo succeeds, and
                ' the delete step needs both to return True.
                If classCategoryGroup.SetSelectedFromStripCombo(ClassList) AndAlso
                    classCategoryGroup.DisplayAll(False, Nothing, LanguageMgnt.GetFormMessage(Name, 23), TabPageClass.Text, False) Then
                    ' No selection ends the handler. The Finally block still clears the helper and
                    ' the busy state.
                    If classCategoryGroup.CategorySelected.Count <= 0 Then Exit Sub
                    ' The confirmation lists every selected class in upper case, joined by
                    ' [BR][TAB] markers so each one appears on its own line.
                    If DialogMgnt.DialogTrueFalse(LanguageMgnt.GetFormMessage(Name, 24) & "[BR][BR][TAB]" & UCase(ListMgnt.ListToString(classCategoryGroup.CategorySelected, "[BR][TAB]"))) Then
                        BusyMgnt.Busy(ButtonDeleteClassSelect.Text)
                        For Each Category As String In classCategoryGroup.CategorySelected
                            ' DeleteThisClass catches and logs its own exceptions, so a failure on
                            ' one class does not stop the loop. Each call does its own checks and
                            ' refreshes the counts and selection.
                            DeleteThisClass(Category)
                        Next
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- deleting several Label Class operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            classCategoryGroup = Nothing
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub ButtonChangeClass_Click(sender As Object, e As EventArgs) Handles ButtonChangeClass.Click
        Try
            ' The rename dialog is prefilled with the current class name.
            Dim theClass As String = DialogMgnt.DialogText(LanguageMgnt.GetFormMessage(Name, 14), Nothing, ClassList.Text)
            ' An empty answer or the unchanged name does nothing.
            If Len(theClass) > 0 And theClass <> ClassList.Text Then
                ' The database rename must succeed before the combo is touched.
                If theLanguageDB.ChangeClassName(CountryDisplay.Text, ClassList.Text, theClass) Then
                    ' The old entry is removed and the new name is appended, so a renamed class
                    ' moves to the end of the list.
                    ClassList.Items.Remove(ClassList.SelectedItem)
                    ClassList.Items.Add(theClass)
                    ClassList.Text = theClass

                    ' The rename counts as a pending class change, so Apply is enabled.
                    dataGridClassChanged = True
                    ButtonApplyClass.Enabled = True
                    ClassNameLabelCount.Text = ClassList.Items.Count.ToString
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- unable to change of Class-Label label: " & ClassList.Text & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonAddClass_Click(sender As Object, e As EventArgs) Handles ButtonAddClass.Click
        Try
            ' Unlike the rename dialog, this prompt starts with no default text.
            Dim theClass As String = DialogMgnt.DialogText(LanguageMgnt.GetFormMessage(Name, 14))
            If Len(theClass) > 0 Then
                ' CheckCountryAndClass must return True for the current country before the class
                ' appears in the list.
                If Not theLanguageDB.CheckCountryAndClass(CountryDisplay.Text, theClass, True) Then
                    logIt("Adding Class operation failed: " & theClass, True)
                    Exit Sub
                End If

                ' The list and title are enabled because they may have been disabled while no
                ' class existed.
                ClassList.Enabled = True
                ClassTitle.Enabled = True
                ClassList.Items.Add(theClass)
                ClassList.Text = theClass

                ' The title defaults to the class name. Setting it raises ClassTitle_TextChanged,
                ' which enables Record and Apply because the text is not empty.
                ClassTitle.Text = theClass

                dataGridClassChanged = True
                ButtonApplyClass.Enabled = True
                ClassNameLabelCount.Text = ClassList.Items.Count.ToString
                ' Focus moves to the title so the user can edit it right away.
                ClassTitle.Focus()
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- unable to add of Class-Label label: " & ClassList.Text & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ' When the user wants to download the full Class from another Country/language
    '
    Private Sub ButtonImportClassLanguage_Click(sender As Object, e As EventArgs) Handles ButtonImportClassLanguage.Click
        Try
            ' Saving the actual one before?
            If dataGridClassChanged Then
                ' Unsaved class edits must be dealt with first. Yes stores them with the file
                ' prompt, No discards the flag, and Cancel aborts the import.
                Select Case DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Name, 7) & vbCrLf & vbCrLf & vbTab & CountryDisplay.Text & " / " & ClassList.Tag.ToString)
                    Case MsgBoxResult.Yes
                        StoreClassLabel()
                    Case MsgBoxResult.No
                        dataGridClassChanged = False
                    Case MsgBoxResult.Cancel
                        Exit Sub
                End Select
            End If

            ' Choose name/language of new message
            Dim theCountry As String = DialogMgnt.DialogList(LanguageMgnt.GetFormMessage(Name, 2), theLanguageDB.GetCountries, , , , CountryDisplay.Text)
            If Len(theCountry) > 0 Then
                ' A country with no class collection ends the import here.
                Dim theLabelClasses As Collection = theLanguageDB.GetClasses(theCountry)
                If theLabelClasses IsNot Nothing Then
                    Dim theClass As String = DialogMgnt.DialogList(ClassNameLabel.Text, theLabelClasses, VbGUImgnt.GetCollFromCombo(ClassList))
                    ' The class must pass CheckCountryAndClass for the source country with False,
                    ' then for the current country with True. AndAlso skips the second check when
                    ' the first fails.
                    If theLanguageDB.CheckCountryAndClass(theCountry, theClass, False) AndAlso theLanguageDB.CheckCountryAndClass(CountryDisplay.Text, theClass, True) Then
                        ' Items.Add returns the new index, and assigning it selects the new class.
                        ' The selection handler then sets Tag to that class, so the imported
                        ' labels are later stored under it in the current country.
                        ClassList.SelectedIndex = ClassList.Items.Add(theClass)
                        ' Read from the new one the Class Messages
                        theLanguageDB.PushLabelsClassToWindow(Me, theCountry, theClass)

                        ' The imported content is not yet stored, so it is marked as changed and
                        ' both Apply and Record are enabled.
                        dataGridClassChanged = True
                        ButtonApplyClass.Enabled = True
                        ButtonRecord.Enabled = True
                        ClassNameLabelCount.Text = ClassList.Items.Count.ToString
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- importing full Class Messages operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ' Record the current classLabel
    '
    Private Sub ButtonApplyClass_Click(sender As Object, e As EventArgs) Handles ButtonApplyClass.Click
        Try
            ' False skips the question about writing the language database to file.
            StoreClassLabel(False)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- unable to apply change of Class-Label language: " & ClassList.Text & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ClassList_Click(sender As Object, e As EventArgs) Handles ClassList.Click
    End Sub

    Private Sub ClassList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ClassList.SelectedIndexChanged
        ' Mono raises this event when the selected item is removed from the list (.NET does not).
        If ClassList.SelectedItem Is Nothing Then Return
        Try
            ' These buttons and row adding stay disabled until the new class has loaded. Any exit
            ' before that point leaves them off.
            ButtonDeleteClass.Enabled = False
            ButtonChangeClass.Enabled = False
            ButtonImportClass.Enabled = False
            DataGridClass.AllowUserToAddRows = False

            If ClassList.Items.Count > 0 Then
                If dataGridClassChanged Then
                    ' Tag still names the previously loaded class here, so the prompt and the
                    ' store both refer to it.
                    Select Case DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Name, 7) & vbCrLf & vbCrLf & vbTab & CountryDisplay.Text & " / " & ClassList.Tag.ToString)
                        Case MsgBoxResult.Yes
                            ' If the store fails, the handler stops. The grid still holds the
                            ' previous class, Tag still names it, and the Finally block keeps
                            ' Apply enabled so the store can be retried.
                            If Not StoreClassLabel() Then Exit Sub
                        Case MsgBoxResult.No
                            dataGridClassChanged = False
                        Case MsgBoxResult.Cancel
                            Exit Sub
                    End Select
                End If

                BusyMgnt.Busy("Loading Class-Label from [" & CountryDisplay.Text & "/" & ClassList.SelectedItem.ToString & "]")

                ' Loads the selected class for the displayed country into the window.
                theLanguageDB.PushLabelsClassToWindow(Me, CountryDisplay.Text, ClassList.SelectedItem.ToString)
                ' Tag is updated only after loading, so a later StoreClassLabel writes to the
                ' class now shown in the grid.
                ClassList.Tag = ClassList.SelectedItem.ToString

                ButtonDeleteClass.Enabled = True
                ButtonChangeClass.Enabled = True
                ButtonImportClass.Enabled = True
                ' Adding rows is allowed only when deleting rows is allowed.
                DataGridClass.AllowUserToAddRows = DataGridClass.AllowUserToDeleteRows

                ' The flag is cleared after loading so the freshly loaded content does not count
                ' as a user edit.
                dataGridClassChanged = False
                DataGridClass.Focus()
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- unable to update Class-Labels list.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Apply mirrors whatever state the flag ends in, whichever path was taken.
            ButtonApplyClass.Enabled = dataGridClassChanged
            BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub ClassTitle_Click(sender As Object, e As EventArgs) Handles ClassTitle.Click
    End Sub

    Private Sub ClassTitle_TextChanged(sender As Object, e As EventArgs) Handles ClassTitle.TextChanged
        Try
            ' An empty title disables both Record and Apply, and a non-empty one enables both.
            ' This happens even when dataGridClassChanged is False.
            ButtonRecord.Enabled = True
            If Len(ClassTitle.Text) <= 0 Then
                ButtonRecord.Enabled = False
            End If
            ButtonApplyClass.Enabled = ButtonRecord.Enabled
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- changing Class-Label title operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub CheckEnableClassGrid()
        Try
            ' Every action button is switched off first and switched back on only when data rows
            ' exist. Import stays enabled either way, so an empty class can still be filled.
            ButtonCopyClass.Enabled = False
            ButtonSearchClass.Enabled = False
            ButtonCompareClass.Enabled = False
            ButtonWRTranslateClass.Enabled = False
            ButtonGoogleTranslateClass.Enabled = False
            ButtonBingTranslateClass.Enabled = False
            ButtonPreviewClass.Enabled = False
            ButtonPrintClass.Enabled = False
            ButtonExportClass.Enabled = False
            ButtonImportClass.Enabled = True

            ' RowCount minus the new-row line gives the data rows. RowCount 1 gives 0, so the
            ' buttons stay off; RowCount 3 gives 2, so they are enabled.
            If (DataGridClass.RowCount - 1) <= 0 Then Exit Sub

            ButtonCopyClass.Enabled = True
            ButtonSearchClass.Enabled = True
            ButtonCompareClass.Enabled = True
            ButtonWRTranslateClass.Enabled = True
            ButtonGoogleTranslateClass.Enabled = True
            ButtonBingTranslateClass.Enabled = True
            ButtonPreviewClass.Enabled = True
            ButtonPrintClass.Enabled = True
            ButtonExportClass.Enabled = True
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- enabling Class Buttons operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonCopyClass_Click(sender As Object, e As EventArgs) Handles ButtonCopyClass.Click
        Try
            ' Copies from the class grid, passing vbCrLf as the separator argument.
            Call GridViewMgnt.RowToClipboard(DataGridClass, vbCrLf)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- copying data row Class content operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonSearchClass_ButtonClick(sender As Object, e As EventArgs) Handles ButtonSearchClass.ButtonClick
        Try
            ' Simple, advanced and replace searches all work on DataGridClass and use the class
            ' tab title as their caption.
            SimpleSearch(DataGridClass, -1, TabPageClass.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- searching Class label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonSearchAdvanceClass_Click(sender As Object, e As EventArgs) Handles ButtonSearchAdvanceClass.Click
        Try
            AdvancedSearch(DataGridClass, TabPageClass.Text, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- advanced searching Class label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonSearchReplaceClass_Click(sender As Object, e As EventArgs) Handles ButtonSearchReplaceClass.Click
        Try
            ReplaceSearch(DataGridClass, -1, TabPageClass.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- replacing Class label operation failed: " & CountryDisplay.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonCompareClass_Click(sender As Object, e As EventArgs) Handles ButtonCompareClass.Click
        Dim compareLanguage As String = Nothing
        Try
            ' Nothing is compared while no language database is loaded.
            If theLanguageDB Is Nothing Then Exit Sub
            ' The country list defaults to the currently displayed country.
            compareLanguage = DialogMgnt.DialogList(LanguageMgnt.GetFormMessage(Name, 2), theLanguageDB.GetCountries, , , , CountryDisplay.Text)
            ' An empty or cancelled choice ends the comparison.
            If Len(compareLanguage) <= 0 Then Exit Sub
            ' The current class's labels from the chosen country are passed for comparison against
            ' the grid. The class is identified by ClassList.Text.
            MessagesListComparison(DataGridClass, theLanguageDB.GetClassLabels(compareLanguage, ClassList.Text), compareLanguage, ButtonCompareClass.ToolTipText, ClassList.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- comparing class Messages operation failed: " & CountryDisplay.Text & " vs " & compareLanguage & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonWRTranslateClass_Click(sender As Object, e As EventArgs) Handles ButtonWRTranslateClass.Click
        Try
            ' The column and row start at 1 and 0 before SelectedCellGrid is consulted with them.
            Dim WRTranslation As String = Nothing, theColumn As Integer = 1, theRow As Integer = 0

            ' Nothing happens unless SelectedCellGrid returns True and produces non-empty text.
            ' OrElse skips the length test when it returns False.
            If Not SelectedCellGrid(WRTranslation, theColumn, theRow, DataGridClass) OrElse Len(WRTranslation) <= 0 Then Exit Sub
            WRTranslation = WordReferenceMgnt.DisplayTranslatorWR(WRTranslation)

            ' The text returned by DisplayTranslatorWR is written back to the same cell that
            ' supplied the source text.
            DataGridClass.Rows(theRow).Cells(theColumn).Value = WRTranslation
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageDialog- opening Class Translator Class dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#End Region

End Class
