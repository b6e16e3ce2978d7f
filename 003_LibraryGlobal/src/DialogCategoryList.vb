''' <summary>
''' A Windows Forms dialog for keeping a list of category labels in ListViewCategory, where the user
''' can add, rename and delete entries. New or renamed text is rejected when it matches another
''' entry, ignoring case. Buttons, double-clicks and label edits all lead to ChangeItem,
''' ButtonAdd_Click, ButtonDelete_Click or AfterLabelEdit, and each change or selection event then
''' calls CheckSelection. CheckSelection keeps the Change and Delete buttons enabled only while an
''' item is selected. The constructor sets logActivity, which controls whether logIt writes
''' anything, and then loads the form's labels. Each handler catches its own exceptions and reports
''' them through AddError.
''' </summary>
Public Class DialogCategoryList

    '----------------------------------------------------------------
    'PURPOSE:   Change a category item
    '
    'ACCEPTS:   [none]
    '
    'RETURNS:   [none]
    '
    'ASSUMES:   [nothing]
    '
    'MODIFIES:  [nothing]
    '
    'REMARKS:   [none]
    '
    '----------------------------------------------------------------
    Private Sub ChangeItem()

        Dim TextToAdd As String
        Dim Display As Boolean

        Try
            If ListViewCategory.SelectedItems.Count > 0 Then
                Dim TheCategoryLabel = ListViewCategory.SelectedItems(0).Text
                ' Display is reset to False before each prompt because it is passed into
                ' DialogText; its value is not read here afterwards.
                Display = False
                ' Trim strips surrounding spaces, so "  Food " becomes "Food" and a
                ' whitespace-only answer becomes empty.
                TextToAdd = Trim(DialogText(Nothing, Nothing, TheCategoryLabel, False, Nothing, True, False, Display))

                ' An empty result leaves the list unchanged, but CheckSelection still runs below.
                If Len(TextToAdd) > 0 Then
                    For Each TheText As ListViewItem In ListViewCategory.Items
                        ' The selected item itself is skipped, so a rename differing only in
                        ' case is kept. Exit Sub also skips CheckSelection.
                        If TheText IsNot ListViewCategory.SelectedItems(0) AndAlso TextToAdd.ToString().ToUpper = Trim(TheText.Text.ToString().ToUpper()) Then
                            Exit Sub
                        End If
                    Next
                    'Item is changed
                    ListViewCategory.SelectedItems(0).Text = TextToAdd
                End If
            End If

            ' Reached when nothing is selected, when the text is empty, or after a successful
            ' rename.
            CheckSelection()

        Catch ex As Exception
            ' The exception is reported here rather than raised, so a failed rename does not
            ' escape the click handler.
            AddError("CategoryLstDlg- changing item operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub
    '----------------------------------------------------------------
    'PURPOSE:   Check selection's item
    '
    'ACCEPTS:   [none]
    '
    'RETURNS:   [none]
    '
    'ASSUMES:   [nothing]
    '
    'MODIFIES:  [nothing]
    '
    'REMARKS:   [none]
    '
    '----------------------------------------------------------------
    Private Sub CheckSelection()
        Try
            ' Both buttons are disabled first and then re-enabled only when there is a selection.
            ' For example, after the last selected item is deleted, Count is 0 and both stay
            ' disabled.
            ButtonChange.Enabled = False
            ButtonDelete.Enabled = False

            If ListViewCategory.SelectedItems.Count > 0 Then
                ButtonChange.Enabled = True
                ButtonDelete.Enabled = True
            End If

        Catch ex As Exception
            AddError("CategoryLstDlg- checking selected items operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub
#Region "Constructor"

    ''' <summary>
    ''' Used as the source label when logIt passes entries to WriteTheLog.
    ''' </summary>
    Private Const InfoLabel As String = "CategoryLstDlg"

    ''' <summary>
    ''' Defaults to False, so nothing is traced unless the constructor or a caller turns it on.
    ''' </summary>
    Private _logActivity As Boolean = False

    Public Property logActivity As Boolean
        Get
            Return Me._logActivity
        End Get
        Set(value As Boolean)
            Me._logActivity = value
        End Set
    End Property

    ''' <summary>
    ''' Writes only while logActivity is True. A failure while logging is caught and sent to
    ''' AddError, so tracing cannot interrupt the dialog.
    ''' </summary>
    Private Sub logIt(theInformation As String)
        'Try to log if required
        Try
            If logActivity Then
                WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            Call AddError("CategoryLstDlg- unable to log information: " & theInformation & "|" & ex.Message,
                           False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' InitializeComponent must run before the label loading, because GetObjectForm and
    ''' ReadLabelWindow work on Me and Me.components. Label loading failures are only logged and do
    ''' not stop construction.
    ''' </summary>
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        MyBase.New()

        Try

            ' This call is required by the designer.
            Call InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Me.logActivity = traceActivity
            'Reload labels
            If forceLabels Then
                ' logActivity has already been set from traceActivity, so these trace calls follow
                ' the caller's choice.
                Call logIt("Force loading Labels from Form: " & Me.Name)
                If GetObjectForm(Me, Me.components, Nothing, True, False) = False Then
                    Call logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            'New labels
            If ReadLabelWindow(Me, Me.components, Nothing, True, False) = False Then
                Call logIt("Unable to read labels' List dialog")
            End If

        Catch ex As Exception
            AddError("CategoryLstDlg- allocating window dialog operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub
#End Region

    Private Sub ButtonHelp_Click(sender As Object, e As System.EventArgs) Handles ButtonHelp.Click
        Try
            ' The button's Tag holds the target passed to Process.Start. Without a Tag, the first
            ' click disables the button.
            If ButtonHelp.Tag Is Nothing Then
                ButtonHelp.Enabled = False
            Else
                Process.Start(ButtonHelp.Tag.ToString)
            End If
        Catch ex As Exception
            AddError("CategoryLstDlg- accessing to help window operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Setting DialogResult on a form shown modally closes it with that result.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            AddError("CategoryLstDlg- Ok window dialog operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            AddError("CategoryLstDlg- Cancel window dialog operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub CategoryListDialog_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try

            ' Every key release is passed to CheckDisplayLanguageKeyPress, which receives the key
            ' details in e. A False result is only traced.
            If CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) = False Then
                Call logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            AddError("CategoryLstDlg- opening language window operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs after success or failure, so NotBusy is always called once the key has been
            ' handled.
            NotBusy(False, False)
        End Try

    End Sub

    Private Sub CategoryListDialog_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Sets the button states to match whatever selection exists when the form first
            ' appears.
            CheckSelection()

        Catch ex As Exception
            AddError("CategoryLstDlg- loading window operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonAdd_Click(sender As System.Object, e As System.EventArgs) Handles ButtonAdd.Click
        Dim TextToAdd As String
        Dim Display As Boolean
        Try
            Display = False
            ' Unlike ChangeItem, no existing label is passed in, because this prompt is for a new
            ' entry.
            TextToAdd = Trim(DialogText(Nothing, Nothing, Nothing, False, Nothing, True, False, Display))

            If Len(TextToAdd) > 0 Then
                For Each TheText As ListViewItem In ListViewCategory.Items
                    ' Compared in upper case, so "food" is rejected when "Food" exists. Exit Sub
                    ' leaves the list and the button states untouched.
                    If TextToAdd.ToString().ToUpper = TheText.Text.ToString().ToUpper() Then
                        Exit Sub
                    End If
                Next
                'Item is added
                ListViewCategory.Items.Add(TextToAdd)
            End If

            CheckSelection()

        Catch ex As Exception
            AddError("CategoryLstDlg- adding item operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ButtonChange_Click(sender As System.Object, e As System.EventArgs) Handles ButtonChange.Click
        ChangeItem()
    End Sub

    Private Sub ButtonDelete_Click(sender As System.Object, e As System.EventArgs) Handles ButtonDelete.Click
        Dim Message As String

        Try
            If ListViewCategory.SelectedItems.Count > 0 Then
                ' Message 17 heads the confirmation, followed by the first selected label on a
                ' tab-indented line. With three items A, B and C selected, the prompt shows A,
                ' then B, then "...", so at most two names are listed.
                Message = GetMessage(17, Nothing) + vbCrLf + vbTab + ListViewCategory.SelectedItems(0).Text
                If ListViewCategory.SelectedItems.Count > 1 Then Message += (vbCrLf + vbTab + ListViewCategory.SelectedItems(1).Text + vbCrLf + vbTab + "...")

                ' Items are removed only when the user confirms, and the button states are
                ' refreshed only in that case.
                If DialogTrueFalse(Message, Nothing) Then
                    For Each ItemToRemove As ListViewItem In ListViewCategory.SelectedItems
                        ListViewCategory.Items.Remove(ItemToRemove)
                    Next
                    CheckSelection()
                End If
            End If

        Catch ex As Exception
            AddError("CategoryLstDlg- deleting items operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ListViewCategory_AfterLabelEdit(sender As Object, e As System.Windows.Forms.LabelEditEventArgs) Handles ListViewCategory.AfterLabelEdit
        Dim LstView As ListView

        Try
            ' WinForms passes Nothing as the label when the user cancels the edit, and then the
            ' item keeps its text without further checks.
            If e.Label IsNot Nothing Then
                ' A blank or whitespace-only label is refused, and CancelEdit keeps the previous
                ' text.
                If Len(Trim(e.Label.ToString())) <= 0 Then
                    e.CancelEdit = True
                    Exit Sub
                End If

                ' The list is taken from sender rather than from the ListViewCategory field.
                LstView = CTypeDynamic(Of ListView)(sender)
                If LstView IsNot Nothing Then
                    For Each TheText As ListViewItem In LstView.Items
                        ' During AfterLabelEdit the item still holds its old text, so the edited
                        ' item itself is skipped and editing only the case of a label is kept.
                        If TheText.Index <> e.Item AndAlso Trim(e.Label.ToString().ToUpper()) = Trim(TheText.Text.ToString().ToUpper()) Then
                            ' The first clash cancels the edit and stops the scan, so the old text
                            ' stays.
                            e.CancelEdit = True
                            Exit For
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            AddError("CategoryLstDlg- after label editing operation failed.|" + ex.Message,
                           True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ListViewCategory_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListViewCategory.MouseClick
        ' Together with SelectedIndexChanged, this refreshes the buttons whenever the user clicks
        ' in the list.
        CheckSelection()
    End Sub

    Private Sub ListViewCategory_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListViewCategory.MouseDoubleClick
        ' A double-click opens the same rename prompt as the Change button, for the first selected
        ' item.
        ChangeItem()
    End Sub

    Private Sub ListViewCategory_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListViewCategory.SelectedIndexChanged
        CheckSelection()

    End Sub

End Class
