Option Explicit On
Option Strict On

Imports System.Windows.Forms

Partial Public Class DialogIcon
    Private Const InfoLabel = "IconDlg"

    ' Indicates if actity has to be logged
    Private _logActivity As Boolean = False

    ''' <summary>
    ''' To allow logging activity
    ''' </summary>
    ''' <returns></returns>
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal Value As Boolean)
            _logActivity = Value
        End Set
    End Property

    ' Indicates if window title's info need to be shown
    Private _addTitleInfo As Boolean = False

    ''' <summary>
    ''' To allow displaying title's info
    ''' </summary>
    ''' <returns></returns>
    Public Property addTitleInfo() As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(ByVal Value As Boolean)
            _addTitleInfo = Value
        End Set
    End Property

    ''' <summary>
    '''  To log some activityies
    ''' </summary>
    ''' <param name="theInformation">Inforamtion to be logged</param>
    Private Sub logIt(theInformation As String)
        Try
            ' Logging is skipped until the constructor has set logActivity, so earlier calls write
            ' nothing.
            If logActivity Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ' A failed log write is reported to the error list with the lost text and is never
            ' rethrown to the caller.
            ErrorListMgnt.AddError("IconDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New(
                Optional traceActivity As Boolean = False,
                Optional forceLabels As Boolean = False)

        ' The constructor never throws; any failure is only reported to the error list, and the
        ' dialog may be left partly set up.
        Try
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call    
            logActivity = traceActivity

            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' Forced loading runs before the normal label read below, so that read sees the
                ' labels loaded here.
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' We read labels from the current window and update controls accordingly
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read labels' Icon dialog: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("IconDlg- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Check that an icon is selected before closing
    ''' </summary>
    Private Sub ValidateSelection()

        ' When nothing is selected, DialogResult is left unset, so the modal dialog stays open;
        ' setting it to OK is what closes it.
        Try
            ' Check if an icon has been selected
            If ListIconView.SelectedItems.Count > 0 Then
                ' Close window
                DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("IconDlg- validating selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    '''  Handles the click event of the Ok button.
    ''' </summary>
    ''' <param name="sender"> The OK button.</param>
    ''' <param name="e"> </param>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Try
            ValidateSelection()
        Catch ex As Exception
            ErrorListMgnt.AddError("IconDlg- validating Ok selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    '''  Handles the click event of the Cancel button.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Try
            ' Cancel_Button also has DialogResult Cancel and is the form's CancelButton, so Escape
            ' closes the dialog the same way.
            DialogResult = DialogResult.Cancel
        Catch ex As Exception
            ErrorListMgnt.AddError("IconDlg- cancelling selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the Key Up Event
    ''' </summary>
    Private Sub DialogIcon_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Try
            ' KeyPreview is on, so this sees key releases from the list and buttons as well, not
            ' only from the form itself.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, True) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("IconDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' This runs after every key release, even when no language change happened, so it must
            ' stay cheap and harmless to repeat.
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Double click to select an icon and validate
    ''' </summary>
    Private Sub ListIconView_DoubleClick(sender As Object, e As EventArgs) Handles ListIconView.DoubleClick
        ' A double-click with no item selected does nothing, through the same check as the OK
        ' button.
        ValidateSelection()
    End Sub

    ''' <summary>
    '''  When an icon is selected, we enable the Ok button
    ''' </summary>
    Private Sub ListIconView_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListIconView.SelectedIndexChanged

        ' When an icon is selected, we enable the Ok button
        If ListIconView.SelectedItems.Count > 0 Then OK_Button.Enabled = True

    End Sub

    ''' <summary>
    ''' Do not sort the icon list
    ''' </summary>
    Private Sub CheckSortIconListNone_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSortIconListNone.CheckedChanged

        ' No sorting of the icon list
        ListIconView.Sorting = SortOrder.None

    End Sub

    ''' <summary>
    ''' Sort the icon list by descending order
    ''' </summary>
    Private Sub CheckSortIconListZA_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSortIconListZA.CheckedChanged

        ' Sort the icon list by descending order
        ListIconView.Sorting = SortOrder.Descending

    End Sub

    ''' <summary>
    ''' Sort the icon list by ascending order
    ''' </summary>
    Private Sub CheckSortIconListAZ_CheckedChanged(sender As Object, e As EventArgs) Handles CheckSortIconListAZ.CheckedChanged

        ' Sort the icon list by ascending order
        ListIconView.Sorting = SortOrder.Ascending

    End Sub
End Class
