' A modal dialog that collects a search string. The constructor sets the logging flag and loads
' translated labels for its controls. OK stores non-blank text in DialogMgnt.SearchValueStored and
' closes with an OK result, while Cancel closes with a Cancel result. Each handler catches its own
' exceptions and passes them to ErrorListMgnt.AddError instead of throwing them. Key releases go
' to the language manager, and the busy indicator is cleared afterwards.
Imports System.Windows.Forms

Public Class DialogTreeSearch


#Region "Constante"


    ''' <summary>
    ''' Source label attached to every entry that logIt writes.
    ''' </summary>
    Private Const InfoLabel As String = "TreeSearch"

#End Region

#Region "Properties"

    ''' <summary>
    ''' Starts as False, so nothing is logged until the constructor copies in traceActivity.
    ''' </summary>
    Private _logActivity As Boolean = False
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property

#End Region

#Region "Log Activity"
    ''' <summary>
    ''' Writes only while logActivity is True. A failure inside the logger is recorded in the error
    ''' list rather than propagated, so logging cannot interrupt the dialog.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False,
                                               EventLogEntryType.Information, False)
            End If
        Catch ex As Exception

            ErrorListMgnt.AddError("TreeSearch- unable to log information: " & theInformation &
                "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        End Try
    End Sub
#End Region

#Region "New"
    ''' <summary>
    ''' New instance with Language Handled or not
    ''' </summary>
    ''' <param name="forceLabels">Load all components' Form from Database (regardless of the button Click status)</param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal traceActivity As Boolean = False,
                   Optional ByVal forceLabels As Boolean = False)

        Try

            ' This call is required by the designer.
            Me.InitializeComponent()

            ' INITIALISATIONS SUPPLEMENTAIRES : Add any initialization after the InitializeComponent() call.
            logActivity = traceActivity
            ' GetObjectForm runs before ReadLabelWindow, so the forced load comes first. A False
            ' return is only logged.
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)

                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If

            End If

            ' Runs on every construction, whether or not forceLabels is set. A False result is
            ' only logged.
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                logIt("Unable to read labels' Search dialog.")
            End If
        Catch ex As Exception

            ' Any exception during setup, including one from InitializeComponent, is recorded, and
            ' the constructor still returns.
            ErrorListMgnt.AddError("TreeSearch- allocating window dialog operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
#End Region

#Region "Click"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click


        Try
            ' Trim makes whitespace-only input count as empty: "   " has a trimmed length of 0, so
            ' the dialog stays open and nothing is stored. Other text is stored untrimmed, so "
            ' abc " keeps its spaces.
            If Len(Trim(Me.TextInfo.Text)) > 0 Then
                DialogMgnt.SearchValueStored = Me.TextInfo.Text
                ' Setting DialogResult on a modally shown form closes it.
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Else
                ' do nothing
            End If
        Catch ex As Exception

            ErrorListMgnt.AddError("TreeSearch- Ok button operation failed.|" &
                                   ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try

            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch ex As Exception

            ErrorListMgnt.AddError("TreeSearch- Cancel button operation failed.|" &
                                   ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
#End Region

#Region "Key"
    Private Sub TreeSearchForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Every key release on the form is handed to the language manager together with the
            ' key event. A False return is only logged.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception

            ErrorListMgnt.AddError("TreeSearch- opening language window operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        Finally
            ' Sits in Finally, so the busy state is cleared even when the language call throws.
            BusyMgnt.NotBusy(False, False)
        End Try

    End Sub
#End Region

#Region "Shown"
    Private Sub TreeSearchForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' can be inserted code before the dialog window is open
    End Sub
#End Region

#Region "TextInfo"
    Private Sub TextInfo_TextChanged(sender As Object, e As EventArgs) Handles TextInfo.TextChanged
        Try
            ' Tests the raw length, not the trimmed one. For example, "  " enables OK, but the OK
            ' handler then ignores that text.
            Me.OK_Button.Enabled = (TextInfo.Text.Length > 0)
        Catch ex As Exception
            ErrorListMgnt.AddError("TreeSearch- changing text operation failed.|" &
                                   ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
#End Region

End Class
