''' <summary>
''' Always-on-top busy dialog. The user cannot close it; code must set askCancelProgress to True
''' before closing it.
''' </summary>
Public Class DialogBusy

    Private Const InfoLabel As String = "BusyDlg"
    Private Property logActivity As Boolean = False
    ''' <summary>
    ''' The first timer step is 5. Once the bar reaches a bound, the step becomes -1 or +1.
    ''' </summary>
    Private progressCounter As Integer = 5 ' value for incrementing & decrementing the progress bar.
    Public askCancelProgress As Boolean = False
    Public Delegate Sub DisplayText(ByVal theValue As String)
    Public Delegate Sub DisplayCounter(ByVal theValue As Integer, ByVal theMax As Integer)
    ''' <summary>
    ''' Controls must be changed on the UI thread, so a worker thread should pass these delegates to
    ''' Invoke rather than call the methods directly.
    ''' </summary>
    Public textDelegate As New DisplayText(AddressOf DisplaytheText)
    Public counterDelegate As New DisplayCounter(AddressOf DisplayTheCounter)

    Public Sub DisplaytheText(ByVal theValue As String)
        Try
            ' Len of Nothing is 0, so an empty or Nothing text also clears the prefix stored in
            ' Tag.
            If Len(theValue) <= 0 Then
                Me.LabelInfoMsg.Tag = Nothing
            End If

            ' A Tag prefix is joined with a space. For example, Tag "Step" and "3/10" show "Step
            ' 3/10".
            If Me.LabelInfoMsg.Tag IsNot Nothing Then
                Me.LabelInfoMsg.Text = Me.LabelInfoMsg.Tag.ToString & " " & theValue
            Else
                Me.LabelInfoMsg.Text = theValue
            End If

            Call logIt(Me.LabelInfoMsg.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("BusyDlg- displaying progress text operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Public Sub DisplayTheCounter(ByVal theValue As Integer, ByVal theMax As Integer)
        Try
            ' Set progress information...
            Me.theProgressBar.Minimum = 1
            Me.theProgressBar.Maximum = theMax
            ' Clamps into range. With theMax 100, a value of 150 shows 100 and a value of 0 shows
            ' 1. A negative theMax throws and is only logged.
            Me.theProgressBar.Value = Math.Max(Me.theProgressBar.Minimum, Math.Min(theValue, Me.theProgressBar.Maximum))

            If Me.theProgressBar.Value >= Me.theProgressBar.Maximum Then
                Me.theProgressBar.Value = Me.theProgressBar.Maximum
            End If

            If Me.theProgressBar.Value <= Me.theProgressBar.Minimum Then
                Me.theProgressBar.Value = Me.theProgressBar.Minimum
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("BusyDlg- displaying progress counter operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        ' Cet appel est requis par le concepteur.
        Try

            InitializeComponent()

            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent() .
            'Set windows Language
            logActivity = traceActivity

            ' logActivity is set before this point so the messages below are written when tracing
            ' is on. Label failures are only logged, and the constructor never throws.
            If forceLabels Then
                Call logIt("Force loading Labels from Form: " & Me.Name)
                If LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True, False) = False Then
                    Call logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            If LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) = False Then
                Call logIt("Unable to read labels' Text dialog: " & Me.Name)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("BusyDlg- allocating window dialog operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

    Private Sub logIt(ByVal theInformation As String)
        'Initialise cet appel pour tracer le démarrage/arret de l'application pour les problèmes internes.
        Try
            ' Writes only when traceActivity was True. A logging failure goes to the error list
            ' and is not thrown.
            If logActivity Then WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("BusyDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DialogBusy_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'Ferme le formulaire uniquement If it's needed.
        Try
            ' Close called from code also reports UserClosing, so callers must set
            ' askCancelProgress first or the close is cancelled; a DialogResult of OK or Abort (which
            ' Mono also reports as UserClosing) ends the work and closes it.
            If e.CloseReason = CloseReason.UserClosing And askCancelProgress = False And Me.DialogResult <> DialogResult.OK And Me.DialogResult <> DialogResult.Abort Then
                e.Cancel = True
            Else
                Call logIt("Ending busy dialog at: " & Now.ToString)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("BusyDlg- closing busy dialog operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Every key release ends by calling BusyMgnt.NotBusy, whether or not the language key was
    ''' handled.
    ''' </summary>
    Private Sub BusyDialog_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Event de capture de la touche déclenchant le menu Langue de l'appli au niveau de la form dénommée ici.
        Try

            ' Rejoue le Read de toutes les labels.
            If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) = False Then
                Call logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("BusyDlg- opening language window operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        Finally
            ' Tout est terminé, on peut relancer l'application.
            Call BusyMgnt.NotBusy(False, False)

        End Try

    End Sub

    Private Sub DialogBusy_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            ' Initialise tous les paramètres du Control.
            Call logIt("Starting busy dialog at: " & Now.ToString)
            ' Reset on each Load, so a True set before Show is lost.
            Me.askCancelProgress = False

        Catch ex As Exception
            ErrorListMgnt.AddError("BusyDlg- loading to start progress work operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' When the timer is running, every 200 ms the value moves by the step and reverses at each
    ''' bound. With a range of 0 to 100 starting at 0, it goes 0, 5, and so on up to 100, then 99,
    ''' 98 down to 0, then up by 1.
    ''' </summary>
    Private Sub TimerProgressStatus_Tick(sender As Object, e As EventArgs) Handles TimerProgressStatus.Tick
        ' Event sur ecoulement du timer. ICi, on fait évoluer la TimerProgress de la dlg.
        Try
            ' On memorise dans le temps le valeur courante de monte/baisse.
            Me.theProgressBar.Value += Me.progressCounter

            If Me.theProgressBar.Value >= Me.theProgressBar.Maximum Then
                Me.progressCounter = -1
            End If
            If Me.theProgressBar.Value <= Me.theProgressBar.Minimum Then
                Me.progressCounter = +1
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("BusyDlg- processing timer operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try

    End Sub

End Class
