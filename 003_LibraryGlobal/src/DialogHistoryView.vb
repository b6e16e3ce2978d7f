Option Strict On
Option Explicit On
Option Infer Off

Imports System.Windows.Forms

''' <summary>
''' Dialog for answering a request with a date and a text entry; OK stays disabled in the designer
''' until text is typed.
''' </summary>
Public Class DialogHistoryView
    'label name in the resources file
    Private Const InfoLabel As String = "HistoryDlg"
    Private _logActivity As Boolean = False

    ''' <summary>
    ''' Only controls logIt; defaults to False so nothing is logged unless the caller asks.
    ''' </summary>
    Public Property logActivity As Boolean
        Get
            Return _logActivity
        End Get
        Set(value As Boolean)
            _logActivity = value
        End Set
    End Property

    ''' <summary>Tries to log the information in windows event logger.</summary>
    ''' <param name="theInformation">The information to log.</param>
    Private Sub logIt(theInformation As String)
        Try
            If logActivity = True Then
                WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ' A failed log write goes to the error list with the text that was being logged.
            AddError("HistoryDlg- adding log information operation failed: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#Region "Constructor"
    ''' <summary>Allows display the 'Dialog Date' indicating the reception and send date.</summary>
    ''' <param name="traceActivity">optional [FALSE during application launching]. Turn true after that the application is fully initialisazed</param>
    ''' <param name="forceLabels">optional [FALSE in general]. Reload Form's label from Language file and do a 'Form labels' updates</param>
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        ' Any failure here is sent to the error list, not thrown, so the caller still gets a form,
        ' possibly half initialised.
        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            DateInfo.Value = Now
            ' Set before the logIt calls below, since logIt checks it and logs nothing while it is
            ' False.
            logActivity = traceActivity
            'Done after that the application is fully initialized
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Name)
                'force current Form's labels loading
                If GetObjectForm(Me, components, Nothing, True, False) = False Then
                    logIt("Unable to force current Form's labels loading: " & Name)
                End If
            End If
            'Load all local tooltips
            If ReadLabelWindow(Me, components, Nothing, True, False) = False Then
                logIt("Unable to read labels' DateInfo dialog.")
            End If
        Catch ex As Exception
            AddError("HistoryDlg- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub
#End Region

#Region "DialogRest"
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' Setting DialogResult closes the modal dialog.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            AddError("HistoryDlg- validating selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            AddError("HistoryDlg- cancelling data operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DialogDateInfo_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Try
            If CheckDisplayLanguageKeyPress(Me, components, e, False, False) = False Then
                logIt("Unable to reload Windows' Labels: " & Name)
            End If
        Catch ex As Exception
            AddError("HistoryDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs after every key release, whether the label reload succeeded, failed or threw.
            NotBusy(False, False)
        End Try
    End Sub

    Private Sub DialogDateInfo_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub TextInfo_TextChanged(sender As Object, e As EventArgs) Handles TextInfo.TextChanged
        Try
            ' Text is not trimmed, so a single space enables OK; clearing the box disables it
            ' again.
            OK_Button.Enabled = (TextInfo.Text.Length > 0)
        Catch ex As Exception
            AddError("HistoryDlg- changing text content operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
#End Region
End Class
