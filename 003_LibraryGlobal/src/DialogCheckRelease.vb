Imports System.Management
Imports System.Drawing

''' <summary>
''' Classe : Formulaire de proposition de nouvelle version:
''' - Vérification du test de version sur la page Web de téléchargement,
''' </summary>
''' <remarks></remarks>
Public Class DialogCheckRelease
#Region "PRIVATE class general variables"
    ' msg systems
    Private Const InfoLabel As String = "CheckReleaseDlg"
    '
    ' logs activity
    Private _logActivity As Boolean = False
    '
    ' Web Access
    Dim theWebAccess As Net.WebClient = Nothing
    ''' <summary>
    ''' An empty URL disables the check button in the constructor.
    ''' </summary>
    Dim theCheckURL As String = Nothing
    Dim OKmsg As String = Nothing
    Dim NOKmsg As String = Nothing
#End Region

#Region "PUBLIC class general variables"
    '
    ''' <summary>
    ''' Private property and getter and setter associated to the variable <c>logActivity</c>.
    ''' </summary>
    ''' <remarks></remarks>
    Private Property logActivity As Boolean
        Get
            Return _logActivity
        End Get
        Set(value As Boolean)
            _logActivity = value
        End Set
    End Property

#End Region

#Region "PUBLIC class General functions/method"
    ''' <summary>
    ''' Load the presentation, check if a new version is available.
    ''' </summary>
    ''' <param name="theURL">the URL to reach to check a new release.</param>
    ''' <param name="newReleaseMsg">the message to displayed when a new release is available.</param>
    ''' <param name="unNewReleaseMsg">the message to displayed when no new release is available.</param>
    ''' <param name="defaultMsg">the message to displayed by default at the begening of the process.</param>
    ''' <param name="traceActivity">Does this dialog need to trace its activity into the LogCat.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal theURL As String, ByVal newReleaseMsg As String, _
                   ByVal unNewReleaseMsg As String, Optional ByVal defaultMsg As String = Nothing, Optional ByVal traceActivity As Boolean = False, _
                   Optional forceLabels As Boolean = False)
        ' This call is required by the designer.
        Try
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.

            ' get log parms
            logActivity = traceActivity
            ' Set check release page URL
            theCheckURL = theURL
            ' OKmsg is shown with the fetched version when a newer release exists, and NOKmsg when
            ' the check says there is none.
            OKmsg = newReleaseMsg
            NOKmsg = unNewReleaseMsg
            ' get default labels here
            If forceLabels Then
                ' log that the labels are force
                logIt("Force loading Labels from Form: " & Me.Name)
                ' if a force load is ask to reinitialize them to default language
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) Then logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
            ' get labels here ENG as default language
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then logIt("Unable to read labels' Text dialog: " & Me.Name)

            ' if nothing to check
            If Len(theCheckURL) <= 0 Then CheckRelease_Button.Enabled = False

            ' set default Msg
            LabelInfoMsg.Text = defaultMsg
            If Len(LabelInfoMsg.Text) <= 0 Then LabelInfoMsg.Text = Application.ProductName & String.Format(" Version {0}.{1:00}.{2}.{3}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)
        Catch ex As Exception
            ' The flags mean: not from monitoring, no on-screen display, forced, and written to
            ' the log as an error. Every handler below uses the same pattern.
            ErrorListMgnt.AddError("CheckReleaseDlg- allocating check release dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
#End Region

#Region "PRIVATE class WORK routines"
    ''' <summary>
    ''' Informe l'activité vers le journal.
    ''' </summary>
    ''' <param name="theInformation">Information à journaliser.</param>
    ''' <remarks></remarks>
    Private Sub logIt(ByVal theInformation As String)
        ' Nothing is written unless tracing was requested in the constructor. A logging failure is
        ' routed to the error list instead.
        Try
            ' log it only ir activated by parms
            If logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckReleaseDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Closing the Screen's dialog.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckReleaseDialog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            logIt("Ending progress dialog at: " & Now.ToString)
            ' The WebClient is released on close as well, since the dialog can be closed while a
            ' check is still running.
            If theWebAccess IsNot Nothing Then theWebAccess.Dispose()
            theWebAccess = Nothing
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckReleaseDlg- closing window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Switch DisplayLanguage.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CheckReleaseDialog_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' Every key release is passed to the language switch. A failure only reaches the trace
            ' log.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then logIt("Unable to reload Windows' Labels: " & Me.Name)
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckReleaseDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' This runs even when the language switch fails.
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' initialize the screen's dialog variables here on screen's load.
    ''' </summary>
    ''' <param name="sender">The sccreen.</param>
    ''' <param name="e">The parameters passed to the screen</param>
    ''' <remarks></remarks>
    Private Sub CheckReleaseDialog_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            logIt("Starting check release dialog at: " & Now.ToString)

        Catch ex As Exception
            ErrorListMgnt.AddError("CheckReleaseDlg- loading to start check release work operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' <summary>
    ''' Cancel all processes.
    ''' </summary>
    ''' <param name="sender">The button action.</param>
    ''' <param name="e">The parameters passed to the button.</param>
    ''' <remarks>Releases the web access and closes the dialog.</remarks>
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' start cancel
            If theWebAccess IsNot Nothing Then theWebAccess.Dispose()
            ' The WebClient is released before DialogResult is set, and setting DialogResult
            ' closes the modal dialog.
            theWebAccess = Nothing
            ' return to the sender
            Me.DialogResult = DialogResult.Cancel
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckReleaseDlg- stopping release operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Routine de recherche de la nouvelle version.
    ''' </summary>
    ''' <param name="sender">Le bouton à l'origine du demande.</param>
    ''' <param name="e">Les variables passées par le bouton.</param>
    ''' <remarks></remarks>
    Private Async Sub CheckRelease_Button_Click(sender As System.Object, e As System.EventArgs) Handles CheckRelease_Button.Click
        Try
            ' The button stays disabled until Finally re-enables it, so a second click cannot
            ' start an overlapping check.
            CheckRelease_Button.Enabled = False
            ' set default Msg
            LabelInfoMsg.Text = LanguageMgnt.GetMessage(47, Nothing)
            ' update ProgressBar display
            theProgressBar.Style = ProgressBarStyle.Marquee

            ' Prepare Web pages
            theWebAccess = New Net.WebClient

            ' let's Go!
            ' Vérification
            If theWebAccess IsNot Nothing Then
                ' The download is awaited, so the UI thread keeps running and the marquee animates
                ' meanwhile.
                Dim WebData As String = Await RetrieveString(theCheckURL)
                ' for each kind of answer of web
                LabelInfoMsg.Tag = 0
                ' Retry shows the fetched text itself and Abort shows message 68. Any other result
                ' leaves message 47 on screen.
                Select Case AppMgnt.CheckVersionProgram(WebData)
                    Case MsgBoxResult.Yes
                        ' Tag is 1 only when a newer release was found, and 0 for every other
                        ' outcome.
                        LabelInfoMsg.Tag = 1
                        ' The fetched text is shown after "v" on a second line.
                        LabelInfoMsg.Text = OKmsg & vbCrLf & "v" & WebData
                    Case MsgBoxResult.No
                        LabelInfoMsg.Text = NOKmsg
                    Case MsgBoxResult.Retry
                        LabelInfoMsg.Text = WebData
                    Case MsgBoxResult.Abort
                        LabelInfoMsg.Text = LanguageMgnt.GetMessage(68, Nothing)
                End Select
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckReleaseDlg- starting check release operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' reset ProgressBar display
            theProgressBar.Style = ProgressBarStyle.Blocks
            CheckRelease_Button.Enabled = True
            ' A fresh WebClient is created on each click and released here whatever the outcome.
            If theWebAccess IsNot Nothing Then theWebAccess.Dispose()
            theWebAccess = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Get String from Internet.
    ''' </summary>
    ''' <param name="theUrl">The URL to call.</param>
    ''' <returns>The string retrieved.</returns>
    ''' <remarks></remarks>
    Private Async Function RetrieveString(ByVal theUrl As String) As Task(Of String)
        ' This stays Nothing when both methods fail, and the caller receives Nothing.
        Dim resultString As String = Nothing
        ' A reply starting with "<!", such as an HTML DOCTYPE, is not taken as the version text.
        ' It falls through to the HtmlTable parser below, as does any download failure.
        Try
            ' get the result using the classic method with the string
            resultString = Await theWebAccess.DownloadStringTaskAsync(theUrl)
            ' is this a valid web page
            If Strings.Left(resultString, 2) <> "<!" Then
                ' return the received data
                Return resultString
            End If
            resultString = Nothing
        Catch ex As Exception
            ' This is recorded only when activity tracing is on. The second method is tried next
            ' either way.
            logIt("CheckReleaseDlg- checking release with classic mode operation failed: " & ex.Message)
        End Try
        ' if classic method doesn't work
        Dim TheDocument As HtmlDataMgnt.HtmlTable = Nothing
        Try
            ' The parser takes the dialog's tracing setting.
            TheDocument = New HtmlDataMgnt.HtmlTable(logActivity)
            If TheDocument IsNot Nothing Then
                If Not TheDocument.LoadHtmlUrl(theUrl, HtmlDataMgnt.HtmlDataProcess.VersionData) Then
                    logIt("CheckReleaseDlg- unable to load the web page to check the software version with other method.")
                Else
                    ' This polls with DoEvents until the page is loaded or has failed, 30 seconds at
                    ' most (a WebBrowser never completes under Mono). Clicks and key presses on this
                    ' dialog, including Close, are processed during the wait.
                    Dim theLimit As Date = Now.AddSeconds(30)
                    Do While Not TheDocument.isLoaded And Not TheDocument.isError And Now < theLimit
                        System.Windows.Forms.Application.DoEvents()
                    Loop
                    ' if something is wrong get out
                    If Len(TheDocument.theContent) <= 0 Or TheDocument.theContent = "ERROR" Or TheDocument.isError Then
                        ' Empty content, the literal "ERROR" or the error flag all mean no version
                        ' was read, and resultString stays Nothing.
                        logIt("CheckReleaseDlg- unable to check application version web: " & TheDocument.GetContent())
                    Else
                        ' convert our only Csv variable to a string variable for result
                        resultString = TheDocument.GetContent()
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckReleaseDlg- checking release with second mode operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            TheDocument = Nothing
        End Try
        ' and returns value
        Return resultString
    End Function
#End Region

End Class
