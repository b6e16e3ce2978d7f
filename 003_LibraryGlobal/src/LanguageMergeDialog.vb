Imports System.IO

''' <summary>
''' This handles merging operation with another database file of Labels and Messages in doing comparaison
''' Whether to overwrite or keep the current one.
''' </summary>
Public Class LanguageMergeDialog

    'Information Label for LogEvent Management
    Private Const InfoLabel As String = "LanguageMergeDlg"

    Public Property logActivity As Boolean = False     'Trace or not the activity
    Public Property addTitleInfo As Boolean = False   'Need to add the language title to the replaced value and descriptions
    Public Property defaultMainDir As String = vbNullString 'Default main directory where to start the search to merge
    ''' <summary>
    ''' Compared with the chosen file to refuse merging a database into itself.
    ''' </summary>
    Public Property currentFile As String = vbNullString    'Current database file

    '==================================================================================================================
    '
    ' Log information if necessary
    '
    '==================================================================================================================
    Private Sub logIt(theInformation As String)
        Try
            If logActivity Then
                ' Writes only when logActivity is on; the caller can switch it after construction.
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ' A failed log write is sent to the error list and not raised, so logging never
            ' interrupts the dialog.
            ErrorListMgnt.AddError("LanguageMergeDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '==================================================================================================================
    '
    ' Constructor - initialize the Language merge Form
    '
    '==================================================================================================================
    Public Sub New(ByVal directorySrc As String, Optional ByVal currentDBfile As String = vbNullString, Optional ByVal traceActivity As Boolean = False)

        ' This call is required by the designer.
        Try
            InitializeComponent()

            logActivity = traceActivity ' Set to trace activity or not
            defaultMainDir = directorySrc   ' Main directory where to start
            currentFile = currentDBfile     ' Current file
            ' Must follow InitializeComponent, since it works on the controls and components
            ' created there.
            If LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) = False Then
                logIt("Unable to read Window's labels and messages: " & Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageMergeDlg- unable to build new dialog." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' This form leaves defaultMainDir and currentFile at vbNullString unless the caller sets them,
    ''' so the self-merge check cannot match.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        ' This call is required by the designer.
        Try
            InitializeComponent()
            logActivity = traceActivity
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' With forceLabels, the Form's own labels are gathered first, then read back below
                ' like in the other constructor.
                If LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) = False Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            If LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) = False Then
                logIt("Unable to read Window's labels and messages: " & Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageMergeDlg- unable to build new dialog." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '===========================================================================================================================
    '
    ' Check if shortcut is pressed to load default Language (Primary with Label Code set to 1)
    '
    '===========================================================================================================================
    Private Sub PasswordFusion_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Try
            ' KeyPreview is on, so this sees keys before the focused control. addTitleInfo is
            ' passed through to decide whether language titles are added.
            If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) = False Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageMergeDlg- opening language window operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally

            ' Clear the busy cursor. created when the LanguageMgnt declaration was done
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    Private Sub LanguageMerge_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    '===========================================================================================================================
    '
    ' OK -> Validate information and return OK
    '
    '===========================================================================================================================
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' Closes the modal dialog with OK. Enter does the same because OK is the AcceptButton,
            ' but only while it is enabled.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageMergeDlg- validating Form operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '===========================================================================================================================
    '
    ' Cancel -> nothing is done -> Close windows
    '
    '===========================================================================================================================
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Try
            ' Cancel_Button already carries DialogResult.Cancel, and Escape reaches it as the
            ' CancelButton.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageMergeDlg- cancelling Form operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub


    '=================================================================================================================================
    '
    ' Check merging filename change and do some verification
    '
    '=================================================================================================================================
    Private Sub DisplayDatabaseToLoad(theFile As String)
        Dim languageToMerge As LanguageMgnt.Language = Nothing  ' Language to merge
        Try

            ' Default
            If Len(theFile) <= 0 Then
                ' No file chosen yet, e.g. ticking the count box before picking a file: nothing is
                ' loaded and the display is left as it was.
                Exit Sub
            End If

            ' Loading message
            BusyMgnt.Busy(Nothing, False, False)

            ' Check if candidat merging language database
            If CheckBoxCountLabel.Checked Then
                ' This longer form is used only when the total label count is asked for, since the
                ' tooltip warns that counting is slow.
                languageToMerge = New LanguageMgnt.Language(theFile, Nothing, logActivity, False, Nothing, False, False)
            Else
                languageToMerge = New LanguageMgnt.Language(theFile, logActivity)
            End If

            ' Cannot allocate object
            If IsNothing(languageToMerge) Then
                ErrorListMgnt.AddError("LanguageMergeDlg- unable to allocate language database." & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Sub
            End If

            ' Set Country and Labels count
            LabelCountCountryValue.Text = languageToMerge.CountryCount.ToString
            ' Always written, but only seen while CheckBoxCountLabel is checked; otherwise the
            ' label stays hidden and keeps the last value.
            LabelCountAllValue.Text = languageToMerge.CountryAllLabelCount.ToString
            ' Shown as major then minor, e.g. 2 and 5 give "2.5".
            LabelVersionNumber.Text = languageToMerge.Major & "." & languageToMerge.Minor
            ' Long date text follows the current culture.
            LabelDateChanged.Text = languageToMerge.Changed.ToLongDateString
            ' Assigning the path raises TextChanged, which enables OK whenever the file exists, so
            ' the count check below must come after this line to be able to disable it again.
            DatabaseMergeFileText.Text = theFile
            ' Check if can load language
            If languageToMerge.CountryCount <= 0 Then
                logIt("Unable to check candidate merging language database: " & theFile)
                ' A file with no languages still shows its values and path, but OK stays disabled
                ' until another file is picked.
                OK_Button.Enabled = False
                Exit Sub
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageMergeDlg- selecting file operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Clear the busy cursor
            BusyMgnt.NotBusy(False, False)
            languageToMerge = Nothing  ' Language to merge    
        End Try
    End Sub

    '===========================================================================================================================
    '
    ' Enable validation only if the file to merge exists
    '
    '===========================================================================================================================
    Private Sub DatabaseMergeFileText_TextChanged(sender As Object, e As EventArgs) Handles DatabaseMergeFileText.TextChanged
        Try

            OK_Button.Enabled = False
            ' The text box is read-only, so only code sets it. OK becomes available only for an
            ' existing file, and an empty path counts as not existing.
            If System.IO.File.Exists(DatabaseMergeFileText.Text) Then  ' Check if file exists
                OK_Button.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageMergeDlg- editing label operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '=================================================================================================================================
    '
    ' Select the database file to merge
    '
    '=================================================================================================================================
    Private Sub DatabaseMergeFileButton_Click(sender As Object, e As EventArgs) Handles DatabaseMergeFileButton.Click
        Dim mergeDatabaseFile As String = vbNullString     ' Database file to merge
        Try

            ' Default filename to merge
            mergeDatabaseFile = DialogMgnt.DialogFileOpen(My.Application.Info.Title & " (*.xml)|*.xml", "xml", defaultMainDir, My.Application.Info.Title, Nothing, False, False, True, True)
            ' An empty name ends here, and the file shown before stays in place.
            If Len(mergeDatabaseFile) <= 0 Then
                logIt("Unable to merge empty database filename.")
                Exit Sub
            End If

            ' Check if file exists
            If System.IO.File.Exists(mergeDatabaseFile) = False Then
                ErrorListMgnt.AddError("LanguageMergeDlg- merging this database operation failed. File does not exist." & "|" & mergeDatabaseFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Sub
            End If

            ' Cannot merge current file itself
            If currentFile = mergeDatabaseFile Then
                ErrorListMgnt.AddError("LanguageMergeDlg- unable to merge current database itselft." & "|" & mergeDatabaseFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Sub
            End If

            ' Get information from database
            DisplayDatabaseToLoad(mergeDatabaseFile)
        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageMergeDlg- selecting file operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '===========================================================================================================================
    '
    ' Check to display the number of Labels stored in the database
    '
    '===========================================================================================================================
    Private Sub CheckBoxCountLabel_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxCountLabel.CheckedChanged
        Try
            If CheckBoxCountLabel.Checked Then
                ' Ticking reloads the selected file with the full count; unticking only hides the
                ' value and does not reload.
                DisplayDatabaseToLoad(DatabaseMergeFileText.Text)
            End If
            LabelCountAllValue.Visible = CheckBoxCountLabel.Checked

        Catch ex As Exception
            ErrorListMgnt.AddError("LanguageMergeDlg- selecting option to display labels count operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
End Class
