''' <summary>
''' A modal dialog that shows two list views and lets the user pick from either one, closing with OK
''' only when the list last touched has a selected item. The public chooseFirstList field records
''' that list as 1 or 2 (-1 before any touch), so a caller can read it after the dialog closes to
''' know where the selection came from. Selecting in a list enables OK, and a double-click or the OK
''' button runs ValidateSelection, which sets DialogResult and so closes the form. Labels are loaded
''' through LanguageMgnt at construction and reloaded on key release. Failures are recorded in the
''' error list or optional log instead of being thrown.
''' </summary>
Public Class DialogListDouble

#Region "Constantes"
    ' Informations pour le traçage des erreurs
    Private Const InfoLabel As String = "DoubleListDlg"
#End Region

#Region "Propriétés"

    ''' <summary>
    ''' Set only by the constructor; while False, logIt writes nothing.
    ''' </summary>
    Private Property logActivity As Boolean = False
    ''' <summary>
    ''' Passed to the language key-press check in the KeyUp handler.
    ''' </summary>
    Private Property addTitleInfo As Boolean = False
    ''' <summary>
    ''' Stays -1 until a list is selected or double-clicked. With -1, ValidateSelection always
    ''' returns Cancel.
    ''' </summary>
    Public Property chooseFirstList As Integer = -1
#End Region

#Region "Traçage des Erreurs"
    ''' <summary>
    ''' Any failure while writing the log is sent to the error list, so tracing never raises an
    ''' exception into the handlers that call it.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity Then
                Call LogEventManagement.WriteTheLog(theInformation, DialogListDouble.InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            Call ErrorListMgnt.AddError(DialogListDouble.InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
#End Region

#Region "Constucture"
    ''' <summary>
    ''' An exception during setup is recorded rather than rethrown, so the form is still returned to
    ''' the caller.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        ' Cet appel est requis par le concepteur.
        Try
            InitializeComponent()
            ' Set before any logIt call below, so the label-loading messages are traced when
            ' tracing is on.
            logActivity = traceActivity

            ' When forced, labels are fetched from the form itself before the usual translated
            ' labels are read.
            If forceLabels Then
                Call logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True, False) Then
                    Call logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            '''Cet appel est requis pour traduire correctement les libellés de la Fenêtre active
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                Call logIt("Unable to read labels' Icon dialog: " & Me.Name)
            End If

            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent(). 
        Catch ex As Exception
            Call ErrorListMgnt.AddError(DialogListDouble.InfoLabel & "- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
#End Region

#Region "Processus"

    ''' <summary>
    ''' Only the remembered list is checked: with chooseFirstList = 1, no item selected in the first
    ''' list and one selected in the second, the result is Cancel.
    ''' </summary>
    Private Sub ValidateSelection()
        Try
            ' Validate Data if at least one item is selected
            If (chooseFirstList = 1 And theListView1.SelectedItems.Count > 0) Or (chooseFirstList = 2 And theListView2.SelectedItems.Count > 0) Then
                ' Assigning DialogResult on a modal form closes it.
                DialogResult = DialogResult.OK
                Return
            End If
            ' A failed check also closes the dialog, with Cancel, rather than leaving it open.
            DialogResult = DialogResult.Cancel

        Catch ex As Exception
            Call ErrorListMgnt.AddError(DialogListDouble.InfoLabel & "- validating selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Try
            Call Me.ValidateSelection()
        Catch ex As Exception
            Call ErrorListMgnt.AddError(DialogListDouble.InfoLabel & "- validating Ok selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Try
            ' chooseFirstList keeps its last value, so DialogResult is what tells a cancel apart.
            DialogResult = DialogResult.Cancel
        Catch ex As Exception
            Call ErrorListMgnt.AddError(DialogListDouble.InfoLabel & "- cancelling selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub DialogListDouble_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Every key release is passed on; the language manager decides whether it is a key it
            ' handles.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, addTitleInfo, True) Then
                Call logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            Call ErrorListMgnt.AddError(DialogListDouble.InfoLabel & "- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs after each key release, even when the label reload fails.
            Call BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    Private Sub DialogListDouble_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub theListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles theListView1.MouseDoubleClick
        Try
            Me.chooseFirstList = 1
            'Validate Data
            Call Me.ValidateSelection()

        Catch ex As Exception
            Call ErrorListMgnt.AddError(DialogListDouble.InfoLabel & "- selecting item from first list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' SelectedIndexChanged also fires when a selection is cleared, so OK may be enabled with
    ''' nothing selected; ValidateSelection then returns Cancel.
    ''' </summary>
    Private Sub theListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles theListView1.SelectedIndexChanged
        Try
            Me.chooseFirstList = 1
            Me.OK_Button.Enabled = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError(DialogListDouble.InfoLabel & "- selecting item from first list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the first list with value 2: the list double-clicked becomes the one validated.
    ''' </summary>
    Private Sub theListView2_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles theListView2.MouseDoubleClick
        Try
            Me.chooseFirstList = 2
            'Validate Data
            Call Me.ValidateSelection()

        Catch ex As Exception
            Call ErrorListMgnt.AddError(DialogListDouble.InfoLabel & "- selecting item from second list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub theListView2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles theListView2.SelectedIndexChanged
        Try
            ' Last list touched wins: selecting here after the first list makes validation check
            ' only this list.
            Me.chooseFirstList = 2
            Me.OK_Button.Enabled = True

        Catch ex As Exception
            Call ErrorListMgnt.AddError(DialogListDouble.InfoLabel & "- selecting item from second list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
#End Region

End Class
