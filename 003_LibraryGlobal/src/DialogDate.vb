' Provides a modal date-picking dialog with localized labels. The constructor builds the controls,
' stores the logging flag, optionally forces label loading and then reads the window's language
' labels. A key release can switch the display language. Picking a date in the calendar enables
' OK, and OK or Cancel sets DialogResult to close the dialog. Every handler catches its own
' exceptions and reports them through AddError rather than passing them to the caller.
#Region "Imports directives"
Imports System

Imports System.Windows.Forms
Imports System.Drawing
Imports GlobalResources
#End Region

Public Class DialogDate


    '---------------------------------------------------------------------------------------
    ' Declaration and definition
    '---------------------------------------------------------------------------------------
#Region "Declarations"
    ''' <summary>
    ''' Label attached to every log entry written by logIt, so entries from this dialog can be
    ''' grouped.
    ''' </summary>
    Const InfoLabel As String = "DateDlg"
    ''' <summary>
    ''' Set only by the constructor; while False, logIt writes nothing.
    ''' </summary>
    Private Property logActivity As Boolean = False
    ''' <summary>
    ''' Passed to the language key check; nothing in this class changes it, so it stays False.
    ''' </summary>
    Private Property addTitleInfo As Boolean = False


    ''' <summary>
    ''' Information logging 
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)

        ' A failure while logging is caught and sent to AddError, so logging never throws into the
        ' calling handler.
        Try

            If (logActivity = True) Then
                WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If

        Catch ex As Exception
            AddError("DateDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub
#End Region


    '---------------------------------------------------------------------------------------
    ' Implementation
    '---------------------------------------------------------------------------------------
#Region "Initialization"


    ''' <summary>
    ''' Build new dialog to enter Date
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        Try
            ' Must run first, because the label routines below work on the controls and components
            ' it creates.
            Me.InitializeComponent()

            ' Stored before any logIt call below, so messages about forced label loading obey the
            ' caller's tracing choice.
            logActivity = traceActivity
            If (forceLabels = True) Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' A failure here or in the language read is only logged; construction still
                ' completes with whatever labels were applied.
                If (GetObjectForm(Me, Me.components, Nothing, True, False) = False) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' load accordingly language 
            If (ReadLabelWindow(Me, components, Nothing, True, False) = False) Then
                logIt("Unable to read Window's labels and messages: " & Me.Name)
            End If

        Catch ex As Exception
            AddError("DateDlg- unable to build new dialog." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Every key released on the form is passed to the language check, which decides whether that
    ''' key triggers a reload.
    ''' </summary>
    Private Sub DialogDate_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp

        Try

            ' see if display has to be changed
            If (CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) = False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            AddError("DateDlg- opening language window operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        Finally
            ' Placed in Finally so the busy state is cleared whether the check succeeds, fails or
            ' throws.
            NotBusy(False, False)
        End Try
    End Sub

    Private Sub DialogDate_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub
#End Region


    '---------------------------------------------------------------------------------------
    ' User interface
    '---------------------------------------------------------------------------------------
#Region "Date selection"

    ''' <summary>
    ''' Only a date selection enables OK; no handler here disables it again.
    ''' </summary>
    Private Sub theCalendar_DateSelected(sender As Object, e As DateRangeEventArgs) Handles theCalendar.DateSelected

        Try
            ' activate selection
            OK_Button.Enabled = True

        Catch ex As Exception
            AddError("DateDlg- selecting date operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub
#End Region


    ''' <summary>
    ''' Accept date returned
    ''' </summary>
#Region "Validation button"
    ''' <summary>
    ''' Setting DialogResult on a form shown with ShowDialog closes it and returns OK to the caller.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Try
            ' ok to return date
            DialogResult = System.Windows.Forms.DialogResult.OK


        Catch ex As Exception
            AddError("DateDlg- validating date selection operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub
#End Region


    ''' <summary>
    ''' Cancel Date selection
    ''' </summary>
#Region "Cancel command"
    ''' <summary>
    ''' Closes a modally shown dialog with Cancel, telling the caller that no date was accepted.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Try
            ' No Selection
            DialogResult = System.Windows.Forms.DialogResult.Cancel


        Catch ex As Exception
            AddError("DateDlg- canceling date selection operation failed." & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub
#End Region

End Class
