''' <summary>
''' A dialog for editing a list of checkable text entries: the user can add, rename, delete,
''' reorder, check and uncheck them, then close with OK or Cancel, which only set DialogResult. Add
''' and rename get their text from DialogMgnt.DialogText and refuse case-insensitive duplicates.
''' SelectCheck recomputes which edit and move buttons are usable, and it runs after every selection
''' change, check change, move and delete. Errors never leave a handler; each is caught and reported
''' through ErrorListMgnt.AddError. Logging goes through logIt and is written only while logActivity
''' is True. The constructor sets that flag before its first log call.
''' </summary>
Public Class DialogListCheck

    ''' <summary>
    ''' Source label given to LogEventManagement.WriteTheLog for every message logIt writes.
    ''' </summary>
    Private Const InfoLabel As String = "CheckLstDlg"
    ''' <summary>
    ''' When False, logIt discards every message. The constructor sets it from its traceActivity
    ''' argument.
    ''' </summary>
    Private _logActivity As Boolean = False
    ''' <summary>
    ''' Passed to LanguageMgnt.CheckDisplayLanguageKeyPress on every key release of the form.
    ''' </summary>
    Private _addTitleInfo As Boolean = False

    'optional tracability function
    Public Property logActivity As Boolean
        Get
            Return _logActivity
        End Get
        Set(value As Boolean)
            _logActivity = value
        End Set
    End Property

    'add information level for title
    Public Property addTitleInfo As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(value As Boolean)
            _addTitleInfo = value
        End Set
    End Property

    ''' <summary>
    ''' log information optionally
    ''' </summary>
    ''' <param name="theInformation">information</param>

    Private Sub logIt(theInformation As String)
        ' A failure to log is not rethrown; it is recorded as an error that carries the text that
        ' could not be logged.
        Try
            If logActivity Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Allocate new form
    ''' </summary>
    ''' <param name="traceActivity">track info</param>
    ''' <param name="forceLabels">force actualization language</param>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        ' InitializeComponent runs first because both label loaders receive Me and Me.components.
        ' logActivity is set before any logIt call, otherwise the forceLabels messages would be
        ' dropped.
        Try
            'init
            InitializeComponent()
            'activate log tracability
            logActivity = traceActivity

            ' With forceLabels, GetObjectForm runs first and ReadLabelWindow still runs after it,
            ' so both loaders run. Without it, only ReadLabelWindow runs.
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If


            'set language
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                ' A failed label read is only logged, and the dialog still opens.
                logIt("Unable to read labels' List choice dialog: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Renames the selected entry by opening the text dialog prefilled with its current text. An
    ''' empty result, or Nothing, since Len(Nothing) is 0, leaves the list untouched. An accepted
    ''' name is removed and added again, so it moves to the end of the list, unchecked, and becomes
    ''' the selection.
    ''' </summary>
    Private Sub ChangeItem()
        Try
            If ListBoxChecked.SelectedItem IsNot Nothing Then
                Dim tmpString As String = ListBoxChecked.SelectedItem.ToString

                'load dialog box directly
                Dim info As String = DialogMgnt.DialogText(Nothing, Nothing, tmpString, False, Nothing, True, False, False)


                'make sure no change is done
                If Len(info) > 0 Then
                    ' The comparison ignores case, except for the entry being edited. A change of
                    ' case only ("abc" to "ABC") is kept; an unchanged text or any other name
                    ' already in the list is dropped.
                    For i As Integer = 0 To ListBoxChecked.Items.Count - 1
                        ' Example with list "abc","def" and "abc" selected: "DEF" matches at index
                        ' 1, which is not the selected index, so the rename stops. "ABC" matches
                        ' only index 0, the selected one, and differs in case, so it is applied.
                        If info.ToString.ToUpper = ListBoxChecked.Items(i).ToString.ToUpper AndAlso (i <> ListBoxChecked.SelectedIndex OrElse info = ListBoxChecked.Items(i).ToString) Then
                            'no duplicate value
                            Exit Sub
                        End If
                    Next

                    'update information
                    ListBoxChecked.Items.Remove(ListBoxChecked.SelectedItem)
                    ' Items.Add returns the new index, which is used to select the added entry.
                    ' This raises the selection events that rerun SelectCheck.
                    ListBoxChecked.SelectedItem = ListBoxChecked.Items(ListBoxChecked.Items.Add(info))
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- changing item operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' All six buttons are disabled first and then re-enabled from the current state. With fewer
    ''' than two entries they all stay disabled, including change and delete.
    ''' </summary>
    Private Sub SelectCheck()
        Try
            ButtonChange.Enabled = False

            ButtonDelete.Enabled = False

            ButtonUp.Enabled = False
            ButtonUpTop.Enabled = False

            ButtonDown.Enabled = False
            ButtonDownBottom.Enabled = False

            If ListBoxChecked.Items.Count > 1 Then
                If ListBoxChecked.SelectedItems.Count > 0 Then
                    ButtonChange.Enabled = True
                    ButtonDelete.Enabled = True
                End If
                ' Example with 3 entries: index 2 enables only up and top, index 0 only down and
                ' bottom, and index 1 all four move buttons. With no selection the index is -1,
                ' which matches no branch, so nothing is enabled.
                If ListBoxChecked.SelectedIndex = ListBoxChecked.Items.Count - 1 Then
                    ButtonUp.Enabled = True
                    ButtonUpTop.Enabled = True
                ElseIf ListBoxChecked.SelectedIndex() = 0 Then
                    ButtonDown.Enabled = True
                    ButtonDownBottom.Enabled = True
                Else
                    If ListBoxChecked.SelectedIndex() > 0 And ListBoxChecked.SelectedIndex() < ListBoxChecked.Items.Count - 1 Then
                        ButtonUp.Enabled = True
                        ButtonUpTop.Enabled = True

                        ButtonDown.Enabled = True
                        ButtonDownBottom.Enabled = True

                    End If

                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- checking selected items operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the selected entry with the one above it, moving both text and check state, then moves
    ''' the selection up. It returns True only when a swap happened, which ends the loop in
    ''' ButtonUpTop_Click at index 0. Entries are written back as their ToString text.
    ''' </summary>
    Private Function moveUp() As Boolean
        moveUp = False
        Try

            If ListBoxChecked.SelectedIndex > 0 Then
                Dim firstVal As String = ListBoxChecked.Items(ListBoxChecked.SelectedIndex).ToString
                Dim secondVal As String = ListBoxChecked.Items(ListBoxChecked.SelectedIndex - 1).ToString
                ' Both texts and both states are read before any write, because each write
                ' overwrites one of the two slots.
                Dim firstState As CheckState = ListBoxChecked.GetItemCheckState(ListBoxChecked.SelectedIndex)
                Dim secondState As CheckState = ListBoxChecked.GetItemCheckState(ListBoxChecked.SelectedIndex - 1)

                ListBoxChecked.Items(ListBoxChecked.SelectedIndex) = secondVal

                ListBoxChecked.Items(ListBoxChecked.SelectedIndex - 1) = firstVal
                ListBoxChecked.SetItemCheckState(ListBoxChecked.SelectedIndex, secondState)
                ListBoxChecked.SetItemCheckState(ListBoxChecked.SelectedIndex - 1, firstState)

                ' Moving the selection keeps it on the moved entry, so a repeated call keeps
                ' carrying the same entry upward.
                ListBoxChecked.SelectedIndex = ListBoxChecked.SelectedIndex - 1


                moveUp = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- moving up selected item operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Mirror of moveUp toward the end of the list. It returns False at the last index, which ends
    ''' the loop in ButtonDownBottom_Click.
    ''' </summary>
    Private Function moveDown() As Boolean
        moveDown = False
        Try

            If ListBoxChecked.SelectedIndex < ListBoxChecked.Items.Count - 1 Then
                Dim firstVal As String = ListBoxChecked.Items(ListBoxChecked.SelectedIndex).ToString
                Dim secondVal As String = ListBoxChecked.Items(ListBoxChecked.SelectedIndex + 1).ToString
                ' As in moveUp, all four values are captured before the two slots are overwritten.
                Dim firstState As CheckState = ListBoxChecked.GetItemCheckState(ListBoxChecked.SelectedIndex)
                Dim secondState As CheckState = ListBoxChecked.GetItemCheckState(ListBoxChecked.SelectedIndex + 1)

                ListBoxChecked.Items(ListBoxChecked.SelectedIndex) = secondVal

                ListBoxChecked.Items(ListBoxChecked.SelectedIndex + 1) = firstVal
                ListBoxChecked.SetItemCheckState(ListBoxChecked.SelectedIndex, secondState)
                ListBoxChecked.SetItemCheckState(ListBoxChecked.SelectedIndex + 1, firstState)

                ListBoxChecked.SelectedIndex = ListBoxChecked.SelectedIndex + 1

                moveDown = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- moving down selected item operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' The button's Tag holds the target passed to Process.Start. Without a Tag, the first click
    ''' disables the button and does nothing else.
    ''' </summary>
    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        Try
            'verify valid datas
            If ButtonHelp.Tag Is Nothing Then
                ButtonHelp.Enabled = False
                Exit Sub
            End If

            'show help
            System.Diagnostics.Process.Start(ButtonHelp.Tag.ToString)

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- accessing to help window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Only the result is set. When the form is shown modally, setting DialogResult closes it.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            'validate
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- validating dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            'set result
            Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- cancelling dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Every key release is passed to LanguageMgnt, which decides whether to redisplay the labels.
    ''' The Finally block calls BusyMgnt.NotBusy whether or not that succeeded.
    ''' </summary>
    Private Sub DialogListChoice_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If


        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            BusyMgnt.NotBusy(False, False)

        End Try
    End Sub

    ''' <summary>
    ''' Sets the initial button states from the entries the caller placed in the list before showing
    ''' the form.
    ''' </summary>
    Private Sub DialogListChoice_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            SelectCheck()

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- loading window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the new check state is applied, but SelectCheck reads only the
    ''' selection and the entry count, so the timing does not matter. It also fires during moves and
    ''' the check-all or uncheck-all loops.
    ''' </summary>
    Private Sub ListBoxChecked_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles ListBoxChecked.ItemCheck

        Try
            SelectCheck()

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- selecting check operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' The index and value change events both call SelectCheck. It only recomputes enabled states,
    ''' so calling it twice is harmless.
    ''' </summary>
    Private Sub ListBoxChecked_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListBoxChecked.SelectedIndexChanged
        Try
            SelectCheck()

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- selecting index operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ListBoxChecked_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles ListBoxChecked.SelectedValueChanged
        Try
            SelectCheck()

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- selecting value operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonUp_Click(sender As System.Object, e As System.EventArgs) Handles ButtonUp.Click

        Try
            ' The result is ignored; SelectCheck refreshes the buttons for the new position in
            ' either case.
            moveUp()
            SelectCheck()

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- Up button operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    Private Sub ButtonUpTop_Click(sender As System.Object, e As System.EventArgs) Handles ButtonUpTop.Click
        Try
            ' Repeats single steps until moveUp reports no swap. An entry at index 3 takes three
            ' swaps to reach the top.
            While moveUp()
            End While

            SelectCheck()

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- UpTo button operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonDown_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDown.Click

        Try
            moveDown()
            SelectCheck()

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- Down button operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    Private Sub ButtonDownBottom_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDownBottom.Click
        Try
            ' Repeats single steps until moveDown reports no swap at the last index, or an error
            ' makes it return False.
            While moveDown()
            End While

            SelectCheck()
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- Bottom button operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub


    Private Sub ButtonAllCheck_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAllCheck.Click
        Try
            ' Each SetItemChecked call raises ItemCheck, so SelectCheck runs once per entry.
            For i As Integer = 0 To ListBoxChecked.Items.Count - 1
                ListBoxChecked.SetItemChecked(i, True)
            Next

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- checking box items operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonAllUnCheck_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAllUnCheck.Click

        Try
            For i As Integer = 0 To ListBoxChecked.Items.Count - 1
                ListBoxChecked.SetItemChecked(i, False)
            Next

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- unchecking box items operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a new entry from an empty text dialog. The result is compared in upper case with every
    ''' existing entry, so "Abc" is refused when "abc" exists. An accepted entry is appended
    ''' unchecked and selected.
    ''' </summary>
    Private Sub ButtonAdd_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAdd.Click
        Try
            'load dialog box directly
            Dim info As String = DialogMgnt.DialogText(Nothing, Nothing, Nothing, False, Nothing, True, False, False)

            'make sure no change is done
            If Len(info) > 0 Then
                For i As Integer = 0 To ListBoxChecked.Items.Count - 1
                    If info.ToString.ToUpper = ListBoxChecked.Items(i).ToString.ToUpper Then
                        'no duplicate value
                        Exit Sub
                    End If
                Next

                'update information
                ListBoxChecked.SelectedItem = ListBoxChecked.Items(ListBoxChecked.Items.Add(info))
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- adding item operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonChange_Click(sender As System.Object, e As System.EventArgs) Handles ButtonChange.Click

        ' ChangeItem catches and reports its own errors, so this handler needs no Try block.
        ChangeItem()
    End Sub

    Private Sub ButtonDelete_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDelete.Click
        'add validation, cause all information could be delete
        Try
            If ListBoxChecked.SelectedItem IsNot Nothing Then
                ' The entry is removed only when the user confirms. The prompt is message 17 of
                ' the current language followed by the entry's text on a new line.
                If DialogMgnt.DialogTrueFalse(LanguageMgnt.currentLanguage.GetMessage(17, Nothing, False) & vbCrLf & ListBoxChecked.SelectedItem.ToString, Nothing) Then
                    ListBoxChecked.Items.Remove(ListBoxChecked.SelectedItem)
                    ' Called explicitly after removal so the buttons match the new count and
                    ' selection.
                    SelectCheck()
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- deleting items operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Checking this box first clears every check by calling the uncheck-all handler directly. It
    ''' then disables the list and the select and sort buttons. Unchecking it re-enables them but
    ''' does not restore the cleared checks.
    ''' </summary>
    Private Sub CheckBoxOther_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxOther.CheckedChanged
        Try

            'uncheck everything else if checked
            If CheckBoxOther.Checked Then
                ButtonAllUnCheck_Click(sender, e)
            End If

            ListBoxChecked.Enabled = Not (CheckBoxOther.Checked)
            ButtonSelect.Enabled = Not (CheckBoxOther.Checked)
            ButtonSort.Enabled = Not (CheckBoxOther.Checked)

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckLstDlg- setting other choice operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub


End Class
