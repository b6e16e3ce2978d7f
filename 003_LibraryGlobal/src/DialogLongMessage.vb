Public Class DialogLongMessage
    Inherits System.Windows.Forms.Form
#Region "Members"

    Private Const InfoLabel As String = "MessageDlg"

    Private _logActivity As Boolean = False          'To be logged if requested  ('InfoLabel' used as a label) 
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal theValue As Boolean)
            _logActivity = theValue
        End Set
    End Property

    Private _addTitleInfo As Boolean = False         'To add Title information values
    Public Property addTitleInfo() As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(ByVal theValue As Boolean)
            _addTitleInfo = theValue
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Log Dialog information for any activity of the caller
    ''' </summary>
    ''' <param name="theInformation">Information to be logged</param>
    Private Sub logIt(ByVal theInformation As String)
        Try
            ' Nothing is written unless logging was requested. A logging failure is reported and
            ' never rethrown.
            If (logActivity = True) Then WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            AddError("MessageDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' New window dialog
    ''' </summary>
    ''' <param name="traceActivity">when TRUE the dialog activity is logged</param>
    ''' <param name="forceLabels">when TRUE if the labels of the fields are not available it tries to load them</param>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, _
             Optional ByVal forceLabels As Boolean = False)
        ' Any failure is recorded and swallowed, so the caller may receive a partly initialised
        ' dialog.
        Try
            InitializeComponent()
            ' Set before any label loading so that the failures below can be logged.
            logActivity = traceActivity
            If (forceLabels = True) Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If (GetObjectForm(Me, components, Nothing, True, False) = False) Then logIt("Unable to force current Form's labels loading: " & Me.Name)
            End If
            ' Labels are always read, whether or not the forced load above ran or succeeded.
            If (ReadLabelWindow(Me, components, Nothing, True, False) = False) Then logIt("Unable to read labels' Text dialog: " & Me.Name)
        Catch ex As Exception
            AddError("MessageDlg- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' OK Dialog Result
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Setting DialogResult closes a dialog shown with ShowDialog.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            AddError("MessageDlg- Ok button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Release the busy state when the window gets activated
    ''' </summary>
    Private Sub DialogMessageLong_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Activated fires each time the dialog regains focus, not only when it first opens.
            NotBusy(False, False)
        Catch ex As Exception
            AddError("MessageDlg- activating window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Check the key pressed to display the language window and reload the labels
    ''' </summary>
    Private Sub DialogEnter_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' KeyPreview is set on the form, so this fires even while the text box has focus.
            If CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) = False Then logIt("Unable to reload Windows' Labels: " & Me.Name)
        Catch ex As Exception
            AddError("MessageDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Busy state is released after every key release, including keys that do not open the
            ' language window and failed reloads.
            NotBusy(False, False)
        End Try
    End Sub

    Private Sub DialogEnter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
End Class
