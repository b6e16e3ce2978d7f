''' <summary>
''' A modal Windows Forms dialog that lets the user pick a CSV or TSV source file to import, then
''' confirm or cancel. The constructor stores whether activity is traced, loads the form's labels
''' (optionally forcing them first), and logIt writes only while that flag is set. The OK button is
''' enabled only while the source path names an existing file. TextSourceFile_TextChanged rechecks
''' this on every edit, including the one made after a file is chosen with the browse button. The
''' format radio buttons show or hide the CSV value box, and the button, key and radio handlers
''' report their own exceptions through AddError instead of throwing.
''' </summary>
Public Class ImportOptionDialog
    Private Const InfoLabel As String = "ImportOptionDlg"
    ''' <summary>
    ''' Defaults to False, so nothing is written to the log unless the constructor or a caller turns
    ''' tracing on.
    ''' </summary>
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
            ' A failing log write is caught here and reported through AddError rather than thrown
            ' back to the calling handler.
            If logActivity Then WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As System.Exception
            AddError("ImportOptionDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        Try
            InitializeComponent()
            ' Set right after InitializeComponent so the logIt calls below already follow the
            ' tracing choice.
            logActivity = traceActivity

            ' loading language
            '-----------------
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' Forced loading runs before the normal ReadLabelWindow call; a failure is only
                ' logged and construction carries on.
                If Not GetObjectForm(Me, Me.components, Nothing, True, False) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If

            If Not ReadLabelWindow(Me, Me.components, Nothing, True, False) Then logIt("Unable to read Window's labels and messages: " & Me.Name)

        Catch exp As System.Exception
            AddError("ImportOptionDlg- allocating window dialog operation failed.|" & exp.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            ' Setting DialogResult on a modal form closes it and hands OK back to the ShowDialog
            ' caller.
            Me.DialogResult = DialogResult.OK
        Catch exp As System.Exception
            AddError("ImportOptionDlg- closing window operation failed.|" & exp.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Try
            ' Same closing path as OK, but the caller receives Cancel.
            Me.DialogResult = DialogResult.Cancel
        Catch exp As System.Exception
            AddError("ImportOptionDlg- cancelling window operation failed.|" & exp.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ImportOptionDialog_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Check for changing language display request
            '--------------------------------------------
            If Not CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) Then _
                logIt("Unable to reload Windows' Labels: " & Me.Name)

        Catch exp As System.Exception
            AddError("ImportOptionDlg- opening language window operation failed.|" & exp.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Placed in Finally so NotBusy runs after every key release, even when the language
            ' check fails or throws.
            NotBusy(False, False)
        End Try
    End Sub

    Private Sub ImportOptionDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    Private Sub ButtonSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectFile.Click
        logIt("Ask to select source file to import.")
        Try
            ' Starts from the current text if there is any; with an empty box it proposes
            ' Import.csv appended to the documents path.
            Dim theSourceFilename As String = If(Len(TextSourceFile.Text) > 0, TextSourceFile.Text, GetDocumentsPath(False, False) & "Import.csv")

            ' The checked format selects the title message and extension passed to DialogFileOpen;
            ' message 10 is shared by both calls.
            If RadioButtonCSV.Checked Then
                theSourceFilename = DialogFileOpen(currentLanguage.GetMessage(23, Nothing, False), "csv", theSourceFilename, currentLanguage.GetMessage(10, Nothing, False), Nothing, False, False, True, True)
            Else
                theSourceFilename = DialogFileOpen(currentLanguage.GetMessage(19, Nothing, False), "tsv", theSourceFilename, currentLanguage.GetMessage(10, Nothing, False), Nothing, False, False, True, True)
            End If

            ' An empty result leaves both the path box and the size label unchanged.
            If Len(theSourceFilename) > 0 Then
                ' Assigning the text raises TextSourceFile_TextChanged, which decides again
                ' whether OK is enabled.
                TextSourceFile.Text = theSourceFilename
                LabelFileSize.Text = FormatFileSize(GetFileSize(theSourceFilename), False, False)
            End If
        Catch exp As System.Exception : AddError("ImportOptionDlg- source file selection failed.|" & exp.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub RadioButtonTSV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTSV.CheckedChanged
        Try
            ' Hides the CSV value box for TSV; the CSV handler shows it again, so its visibility
            ' follows whichever format was last checked.
            TextCSVvalue.Visible = False
        Catch exp As System.Exception : AddError("ImportOptionDlg- unable to set false the TSV text aera.|" & exp.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub RadioButtonCSV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCSV.CheckedChanged
        Try
            TextCSVvalue.Visible = True
        Catch exp As System.Exception : AddError("ImportOptionDlg- unable to set true the CSV text aera.|" & exp.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub TextSourceFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextSourceFile.TextChanged
        Try
            ' Disabled first, so an empty path, a missing file or an exception from File.Exists
            ' all leave OK off.
            ButtonOK.Enabled = False
            If Len(TextSourceFile.Text) > 0 AndAlso System.IO.File.Exists(TextSourceFile.Text) Then
                ButtonOK.Enabled = True
            End If
        Catch exp As System.Exception : AddError("ImportOptionDlg- checking imported file operation failed.|" & exp.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
End Class
