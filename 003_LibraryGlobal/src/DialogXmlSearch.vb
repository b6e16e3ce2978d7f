''' <summary>
''' A modal dialog for entering a search text, with labels loaded through LanguageMgnt and an
''' optional activity trace. The constructor loads the labels, the Load event prefills the box from
''' DialogMgnt.SearchValueStored, and OK writes the text back there before closing. That shared
''' value is how the caller gets the result, and how the next opening shows the last search. Every
''' handler catches its own exceptions and reports them through ErrorListMgnt instead of throwing.
''' </summary>
Public Class DialogXmlSearch
    ''' <summary>
    ''' Source name handed to LogEventManagement.WriteTheLog for every trace entry this dialog
    ''' writes.
    ''' </summary>
    Private Const InfoLabel As String = "XmlSearchDlg"
    ''' <summary>
    ''' Trace des opérations
    ''' </summary>
    ''' <remarks></remarks>
    Property logActivity As Boolean = False
    ''' <summary>
    ''' Add the title for the Language
    ''' </summary>
    ''' <remarks></remarks>
    Property addTitleInfo As Boolean = False
    ''' <summary>
    ''' Initialisation de la classe
    ''' </summary>
    ''' <param name="traceActivity"></param>
    ''' <param name="forceLabels"></param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

        ' This call is required by the designer.
        Try
            InitializeComponent()
            ' The flag must be set before the logIt calls below, because logIt checks it and would
            ' write nothing while it is still False.
            logActivity = traceActivity
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                ' Runs only when the caller asks for it. A False result is only traced and does
                ' not stop the label read that follows.
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            If Not LanguageMgnt.ReadLabelWindow(Me,
                                                components, Nothing, True, False) Then
                logIt("Unable to read labels' Text dialog: " & Me.Name)
            End If
        Catch ex As Exception
            ' Any exception from building the form or loading labels lands here, so the form may
            ' still be created with its default texts.
            ErrorListMgnt.AddError("XmlSearchDlg- allocating window text dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Manage the activity trace
    ''' </summary>
    ''' <param name="theInformation"></param>
    ''' <remarks></remarks>
    Private Sub logIt(ByVal theInformation As String)
        Try
            ' With tracing off, nothing is written and the call costs only this test.
            If logActivity Then
                LogEventManagement.WriteTheLog(theInformation,
                        InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("XmlSearchDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
    ''' <summary>
    ''' Manage displaying window handler
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DialogXmlSearch_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Try
            ' Manage configuration Windows Panel
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("XmlSearchDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Runs after every key release, even when the language call throws.
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub
    ''' <summary>
    ''' Chargement des valeurs de configuration
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DialogXmlSearch_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Shows the value kept from the last confirmed search, so reopening the dialog repeats
            ' it.
            Me.TextInfoSearch.Text = DialogMgnt.SearchValueStored
        Catch ex As Exception
            ErrorListMgnt.AddError("XmlSearchDlg- loading dialog operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' Text made only of spaces fails this test, so the dialog stays open even though the
            ' OK button is enabled.
            If Len(Trim(Me.TextInfoSearch.Text)) > 0 Then
                ' The untrimmed text is stored, and this shared value is where the caller reads
                ' the search.
                DialogMgnt.SearchValueStored = Me.TextInfoSearch.Text
                ' With ShowDialog, setting DialogResult closes the form and returns OK.
                Me.DialogResult = DialogResult.OK
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("XmlSearchDlg- Ok button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Try
            ' Leaves SearchValueStored unchanged, so the earlier value stays.
            Me.DialogResult = DialogResult.Cancel
        Catch ex As Exception
            ErrorListMgnt.AddError("XmlSearchDlg- Cancel button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub TextInfoSearch_TextChanged(sender As Object, e As EventArgs) Handles TextInfoSearch.TextChanged
        Try
            ' The test does not trim, so any character, even a space, enables OK. An empty box
            ' disables it.
            Me.OK_Button.Enabled = Me.TextInfoSearch.Text.Length > 0
        Catch ex As Exception
            ErrorListMgnt.AddError("XmlSearchDlg- changing search text operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
End Class
