''' <summary>
''' A dialog where the user picks CSV or TSV export, a CSV separator, a destination file and the
''' categories to export before confirming. The constructor builds the designer components, sets the
''' logging flag and loads labels from the language file. OK is enabled only while a destination is
''' set and at least one category is checked; the text-change and item-check handlers both recompute
''' this. Every handler catches its own exceptions and records them with AddError, and logIt writes
''' only when logActivity is true.
''' </summary>
Public Class ExportOptionDialog
    Const InfoLabel As String = "ExportOptionDlg"
    ''' <summary>
    ''' Defaults to False, so nothing is logged unless the constructor gets traceActivity True or
    ''' the property is set later.
    ''' </summary>
    Private _logActivity As Boolean = False
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(value As Boolean)
            _logActivity = value
        End Set
    End Property
    '*************************************************************************
    ' This function will log activity if activity logging is enabled
    '*************************************************************************
    Private Sub logIt(theInformation As String)
        Try
            ' A failure inside logging is recorded with AddError along with the message, so
            ' logging never throws back to the caller.
            If logActivity Then WriteTheLog(theInformation, InfoLabel)
        Catch ex As Exception
            AddError("ExportOptionDlg- unable to log information: " & theInformation & "|" & ex.Message)
        End Try
    End Sub
    '==================================================================================
    '       Called to allocate a new Export choice windows
    '       Input : traceActivity- boolean to trace activity when calling windows
    '                              default = false
    '               forceLabels   boolean to reload labels and infos from language file
    '                              default = false
    '       Output: none
    '==================================================================================
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)
        ' This call is required by the designer.
        ' Add any initialization after the InitializeComponent() call.

        'enable or disable activity log
        Try
            InitializeComponent()
            ' Set before the label loading below so that its logIt calls are recorded when tracing
            ' is on.
            logActivity = traceActivity
            If forceLabels Then
                ' Force language to load labels (because windows designer do not manage language reload)
                logIt("Force loading Labels from Form: " & Me.Name)
                ' A failed forced load is only logged and construction carries on.
                If Not GetObjectForm(Me, components) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If
            'set label and feed components[] always , feed messages[]&&controls[] only if forceLabels is true
            If Not ReadLabelWindow(Me, components, , True) Then logIt("Unable to read Window's labels and messages: " & Me.Name)
        Catch ex As Exception
            ' Any exception from InitializeComponent or label loading is recorded here, so none
            ' reaches the code that calls New.
            AddError("ExportOptionDlg- allocating export window dialog operation failed." + "|" & ex.Message)
        End Try

    End Sub

    Private Sub ButtonHelp_Click(sender As Object, e As EventArgs) Handles ButtonHelp.Click
        Try
            ' The colon puts both statements inside the single-line If, so the button is disabled
            ' and the handler exits only when no help target is stored in Tag.
            If ButtonHelp.Tag Is Nothing Then ButtonHelp.Enabled = False : Exit Sub
            ' The Tag text is handed to the shell, which opens it with whatever handler is
            ' associated with it.
            Process.Start(ButtonHelp.Tag.ToString)
        Catch ex As Exception
            AddError("ExportOptionDlg- accessing to help window operation failed." + "|" & ex.Message)
        End Try

    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Try
            ' An empty separator becomes ";" before the dialog returns, so the caller always reads
            ' a non-empty value, even when TSV was chosen.
            If Len(TextCSVvalue.Text) <= 0 Then TextCSVvalue.Text = ";"
            ' Finally close the Dialog's Window
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            AddError("ExportOptionDlg- closing window operation failed." + "|" & ex.Message)
        End Try

    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click

    End Sub

    Private Sub ExportOptionDialog_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            ' Every key released on the form is passed on for the language check, and a failure is
            ' only logged.
            If Not CheckDisplayLanguageKeyPress(Me, components, e) Then logIt("Unable to reload Windows' Labels: " & Me.Name)
            Exit Sub
        Catch ex As Exception
            AddError("ExportOptionDlg- opening language window operation failed." + "|" & ex.Message)
        Finally
            ' Runs even after the Exit Sub above, so NotBusy is called on every key release.
            Call NotBusy()
        End Try
    End Sub

    Private Sub ExportOptionDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub ButtonSelectFile_Click(sender As Object, e As EventArgs) Handles ButtonSelectFile.Click
        Dim theInitDestination As String
        logIt("Ask to select destination file to export")
        Try
            If Len(TextDestinationFile.Text) > 0 Then
                theInitDestination = TextDestinationFile.Text
            Else
                ' With no path typed yet, the suggested file is the documents path with
                ' "Export.csv" appended directly.
                theInitDestination = GetDocumentsPath() & "Export.csv"
            End If
            ' The format decides the dialog title (message 23 for CSV, 19 for TSV) and the
            ' extension, while message 26 is passed in both cases.
            If RadioButtonCSV.Checked Then
                theInitDestination = DialogFileSave(currentLanguage.GetMessage(23, Nothing, False), "csv", theInitDestination, currentLanguage.GetMessage(26, Nothing, False), , True)
            Else
                theInitDestination = DialogFileSave(currentLanguage.GetMessage(19, Nothing, False), "tsv", theInitDestination, currentLanguage.GetMessage(26, Nothing, False), , True)
            End If
            ' An empty result leaves the previous path untouched; a new path raises TextChanged,
            ' which re-evaluates OK.
            If Len(theInitDestination) > 0 Then TextDestinationFile.Text = theInitDestination
        Catch ex As Exception
            AddError("ExportOptionDlg- choosing destination file operation failed|" & ex.Message, True)
        End Try

    End Sub

    Private Sub RadioButtonTSV_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonTSV.CheckedChanged
        Try
            ' The separator box is only meaningful for CSV; switching radios fires both handlers,
            ' so visibility ends up matching the checked button.
            TextCSVvalue.Visible = False
        Catch ex As Exception
            AddError("ExportOptionDlg- unable to set false the TSV text aera." + "|" & ex.Message)
        End Try

    End Sub

    Private Sub RadioButtonCSV_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonCSV.CheckedChanged
        Try
            TextCSVvalue.Visible = True
        Catch ex As Exception
            AddError("ExportOptionDlg- unable to set true the CSV text aera." + "|" & ex.Message)
        End Try


    End Sub
    Private Sub TextDestinationFile_TextChanged(sender As Object, e As EventArgs) Handles TextDestinationFile.TextChanged
        Try
            ' OK is cleared first and turned back on only when both conditions hold.
            ButtonOK.Enabled = False
            ' OK is enabled only when a destination path is set and at least one category is
            ' checked. This is evaluated when the destination text or a category check changes.
            If Len(TextDestinationFile.Text) > 0 And ListCategories.CheckedItems.Count > 0 Then ButtonOK.Enabled = True
        Catch ex As Exception
            AddError("ExportOptionDlg- checking file value operation failed." + "|" & ex.Message)
        End Try


    End Sub

    Private Sub ListCategories_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListCategories.ItemCheck
        Try
            ' ItemCheck fires before the new state is applied, so the pending change is counted here.
            Dim checkedCount As Integer = ListCategories.CheckedItems.Count
            ' Example: with 2 items checked, checking a third still shows Count = 2 here, so the
            ' pending change makes it 3. Unchecking the last checked item goes from 1 to 0, which
            ' disables OK.
            If e.CurrentValue = CheckState.Unchecked And e.NewValue <> CheckState.Unchecked Then checkedCount += 1
            If e.CurrentValue <> CheckState.Unchecked And e.NewValue = CheckState.Unchecked Then checkedCount -= 1
            ButtonOK.Enabled = (Len(TextDestinationFile.Text) > 0 And checkedCount > 0)
        Catch ex As Exception
            AddError("ExportOptionDlg- checking category value operation failed." + "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonAllCheck_Click(sender As Object, e As EventArgs) Handles ButtonAllCheck.Click
        Try
            ' Each SetItemChecked goes through ItemCheck, so the OK state is kept up to date as
            ' items change; on an empty list the loop runs zero times.
            For i As Integer = 0 To ListCategories.Items.Count - 1
                ListCategories.SetItemChecked(i, True)
            Next
        Catch ex As Exception
            AddError("ExportOptionDlg- checking box items operation failed." + "|" & ex.Message)
        End Try
    End Sub

    Private Sub ButtonAllUnCheck_Click(sender As Object, e As EventArgs) Handles ButtonAllUnCheck.Click
        Try
            For i As Integer = 0 To ListCategories.Items.Count - 1
                ' Once every item is unchecked the count reaches 0, so OK ends up disabled through
                ' ItemCheck.
                ListCategories.SetItemChecked(i, False)
            Next
        Catch ex As Exception
            AddError("ExportOptionDlg- unchecking box items operation failed." + "|" & ex.Message)
        End Try
    End Sub
End Class
