''' <summary>
''' A modal search dialog where the user types a search text and checks one or more entries in a
''' checked list, and OK is allowed only when both are present. The constructor loads the form's
''' language labels, optionally storing them first, and can replace the info label with a caller's
''' title. Every text or list change re-runs EnableOrNotOkButton. Accepting OK puts the text in
''' DialogMgnt.SearchValueStored and copies the checked items into selectedList, which the caller
''' reads once DialogResult is OK. Entries reach the log only while logActivity is true.
''' </summary>
Public Class DialogSearch

    ''' <summary>
    ''' Passed as the label of each entry that logIt writes.
    ''' </summary>
    Private Const InfoLabel As String = "SearchDlg"

    Private _logActivity As Boolean = False

    ''' <summary>
    ''' Set or get flag for logging activity
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property logActivity As Boolean
        Get
            Return _logActivity
        End Get

        Set(value As Boolean)
            _logActivity = value
        End Set
    End Property

    ''' <summary>
    ''' Log the given information if the log activity is on
    ''' </summary>
    ''' <param name="theInformation"></param>
    ''' <remarks></remarks>
    Private Sub logIt(ByVal theInformation As String)
        ' A failure to write the log is reported through AddError instead of being thrown to the
        ' caller.
        Try
            If logActivity Then
                WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If

        Catch ex As Exception
            AddError("SearchDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Class constructor
    ''' </summary>
    ''' <param name="aTitle"></param>
    ''' <param name="traceActivity"></param>
    ''' <param name="forceLabels"></param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal aTitle As String = Nothing, Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        Try
            InitializeComponent()

            ' Set before the label loading below, so the logIt calls there already follow the
            ' trace flag.
            logActivity = traceActivity

            ' Forcing runs before ReadLabelWindow, so labels stored by GetObjectForm can be read
            ' back in the same construction.
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                'Loading the form language labels in database
                If Not GetObjectForm(Me, components, Nothing, True, False) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If

            'Reading labels
            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then logIt("Unable to read labels' Search dialog.")

            ' Len of Nothing is 0, so a missing or empty title keeps the designer's label text.
            If Len(aTitle) > 0 Then
                LabelGlobalInfo.Text = aTitle
            End If

        Catch ex As Exception
            ' Errors here are caught, so the dialog is still created, possibly without its labels
            ' or title.
            AddError("SearchDlg- allocating window dialog operation failed: " & aTitle & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Stays Nothing until OK is accepted, so after Cancel the caller has no selection to read.
    ''' </summary>
    Public selectedList As List(Of String) = Nothing

    Private Sub EnableOrNotOkButton()
        Try
            ' Both conditions must hold: text "abc" with no checked item leaves OK disabled, and
            ' so does an empty text with three checked items.
            OK_Button.Enabled = TextInfo.Text.Length > 0

            If ListIncludedSearch.CheckedItems.Count <= 0 Then OK_Button.Enabled = False

        Catch ex As Exception
            AddError("SearchDlg- checking OK button access operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            'Checking all situations
            EnableOrNotOkButton()
            ' The state is re-evaluated from the current controls, so a stale enabled state cannot
            ' accept an empty text or an empty selection.
            If OK_Button.Enabled = False Then Exit Sub

            ' Stored in the shared DialogMgnt value, where it is visible outside this dialog.
            DialogMgnt.SearchValueStored = TextInfo.Text

            'List of selected data
            selectedList = New List(Of String)
            If selectedList Is Nothing Then Exit Sub
            ' Each checked item is kept as its ToString text, in the list's checked order.
            For Each item As Object In ListIncludedSearch.CheckedItems
                selectedList.Add(item.ToString)
            Next

            ' Setting DialogResult closes the modal dialog; if anything above throws, the dialog
            ' stays open.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Catch ex As Exception
            AddError("SearchDlg- Ok button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' Cancel leaves selectedList and DialogMgnt.SearchValueStored as they were.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Catch ex As Exception
            AddError("SearchDlg- Cancel button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    'GET SHORTKEY
    Private Sub DialogSearchForm_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            ' Every key release goes to the language shortcut check, which may reload the window's
            ' labels.
            If Not CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then logIt("Unable to reload Windows' Labels: " & Me.Name)

        Catch ex As Exception
            AddError("SearchDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        Finally
            ' Runs in Finally, so NotBusy is called after every key release, even when the check
            ' failed.
            NotBusy(False, False)
        End Try
    End Sub

    Private Sub DialogSearchForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub TextInfo_TextChanged(sender As Object, e As EventArgs) Handles TextInfo.TextChanged
        Try
            EnableOrNotOkButton()

        Catch ex As Exception
            AddError("SearchDlg- changing text operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ListIncludedSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListIncludedSearch.SelectedIndexChanged
        Try
            EnableOrNotOkButton()

        Catch ex As Exception
            AddError("SearchDlg- selecting item operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub ListIncludedSearch_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ListIncludedSearch.ItemCheck
        Try
            ' ItemCheck fires before CheckedItems changes, so this baseline still reflects the old
            ' state and the next lines correct it for the pending change.
            EnableOrNotOkButton()

            'The checked items are not yet updated: use the new state of the item
            If e.NewValue <> CheckState.Unchecked AndAlso TextInfo.Text.Length > 0 Then OK_Button.Enabled = True
            ' While an item is being unchecked, the count still includes it, so a count of 1 means
            ' it is the last checked item: one checked item being unchecked gives a count of 1,
            ' and OK is disabled.
            If e.NewValue = CheckState.Unchecked AndAlso e.CurrentValue <> CheckState.Unchecked AndAlso ListIncludedSearch.CheckedItems.Count <= 1 Then OK_Button.Enabled = False

        Catch ex As Exception
            AddError("SearchDlg- setting check item operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' The selection events do not change checked items, but they re-run the check to keep the OK
    ''' button in step.
    ''' </summary>
    Private Sub ListIncludedSearch_SelectedValueChanged(sender As Object, e As EventArgs) Handles ListIncludedSearch.SelectedValueChanged
        Try
            EnableOrNotOkButton()

        Catch ex As Exception
            AddError("SearchDlg- changing selected item operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

End Class
