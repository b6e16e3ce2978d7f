Imports System.ComponentModel
Imports System.Threading
''' <summary>
''' Always-on-top progress dialog whose Cancel button asks the given BackgroundWorker to stop.
''' Closing by the user is refused unless askCancelProgress is True.
''' </summary>
Public Class DialogProgress
    Private Const InfoLabel As String = "ProgressDlg"
    Private Property logActivity As Boolean = False
    Public askCancelProgress As Boolean = False
    Private aBackgroundWorker As BackgroundWorker = Nothing
    Public endProgressValue As Integer = 0
    Public Delegate Sub DisplayText(ByVal theValue As String)
    ''' <summary>
    ''' Pass this delegate to Invoke when updating from a worker thread, because the label must be
    ''' changed on the UI thread.
    ''' </summary>
    Public myDelegate As New DisplayText(AddressOf DisplaytheText)

    Public Sub DisplaytheText(ByVal theValue As String)
        Try
            Me.LabelProgressMsg.Text = theValue

        Catch ex As Exception
            ErrorListMgnt.AddError("ProgressDlg- setting process text to display operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub

    Private Sub logIt(ByVal theInformation As String)
        'Initialise cet appel pour tracer le démarrage/arret de l'application pour les problèmes internes.
        Try
            If logActivity Then WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("ProgressDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' ByRef only reads the caller's worker reference and never reassigns it. The worker may be
    ''' Nothing, and then Cancel only closes the dialog.
    ''' </summary>
    Public Sub New(ByVal theEndProgress As Integer, ByRef theBackgroundWorker As BackgroundWorker, Optional ByVal traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        ' Cet appel est requis par le concepteur.
        Try

            InitializeComponent()

            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent() .
            'Set windows Language
            logActivity = traceActivity

            If forceLabels Then
                Call logIt("Force loading Labels from Form: " & Me.Name)
                If LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True, False) = False Then
                    Call logIt("Unable to reload Windows' Labels: " & Me.Name)
                End If
            End If

            ' If label loading throws, the catch skips both assignments below, leaving no worker
            ' to cancel and endProgressValue at 0.
            If LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) = False Then
                Call logIt("Unable to read labels' Text dialog: " & Me.Name)
            End If

            ' Set the All background worker affected to the Progress Dlg, to stop it at canceled time.
            aBackgroundWorker = theBackgroundWorker

            ' Set the end progress value.
            endProgressValue = theEndProgress

        Catch ex As Exception
            ErrorListMgnt.AddError("ProgressDlg- allocating progress dialog operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    Private Sub ProgressDialog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Ferme le formulaire uniquement If it's needed.
        Try

            ' Close called from code also reports UserClosing, so askCancelProgress must be True
            ' before closing.
            If e.CloseReason = CloseReason.UserClosing And askCancelProgress = False And Me.DialogResult <> DialogResult.OK And Me.DialogResult <> DialogResult.Abort Then
                e.Cancel = True
            Else
                Call logIt("Ending progress dialog at: " & Now.ToString)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("ProgressDlg- closing window dialog operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub ProgressDialog_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Event de capture de la touche déclenchant le menu Langue de l'appli au niveau de la form dénommée ici.
        Try

            ' Rejoue le Read de toutes les labels.
            If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) = False Then
                Call logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("ProgressDlg- opening language window operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        Finally
            ' Tout est terminé, on peut relancer l'application.
            Call BusyMgnt.NotBusy(False, False)

        End Try

    End Sub

    Private Sub ProgressDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            ' Initialise tous les paramètres du Control.
            Call logIt("Starting progress dialog at: " & Now.ToString)
            ' Reset on each Load, so a True set before Show is discarded.
            askCancelProgress = False

        Catch ex As Exception
            ErrorListMgnt.AddError("ProgressDlg- loading to start progress work operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' This button is the form's CancelButton, so Esc runs this handler too. The flag is set first
    ''' so FormClosing allows the close.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

        Try
            Call logIt("Asking to cancel processing progress at: " & Now.ToString)

            ' On arrete le process de travail.
            Me.askCancelProgress = True
            ' Arrete le thread Backgroundworker
            If aBackgroundWorker IsNot Nothing Then
                ' CancelAsync throws when the worker does not support cancellation. The catch then
                ' skips the Sleep and the DialogResult, so the dialog stays open.
                aBackgroundWorker.CancelAsync()
            End If
            ' Blocks the UI thread for 300 ms. CancelAsync only sets CancellationPending, so the
            ' worker may still be running when the dialog closes.
            Thread.Sleep(300)
            Me.DialogResult = DialogResult.Cancel

        Catch ex As Exception
            ErrorListMgnt.AddError("ProgressDlg- stopping progress dialog work operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

End Class
