Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports LibraryGlobal
Imports Xunit

''' <summary>
''' The jobs that reach outside hosts, run against the stand-ins of stubs/ (started by .ci/run, see
''' README): the product web site (release checks) and the SMTP server (log mail, opinion mail).
''' </summary>
Public Class OutsideHostTests

    ''' <summary>The stand-in web site, as message 100 names it.</summary>
    Private Shared ReadOnly WebSite As String = "127.0.0.1:" & If(Environment.GetEnvironmentVariable("WEBSITE_PORT"), "8443")
    Private Shared ReadOnly SmtpPort As String = If(Environment.GetEnvironmentVariable("SMTP_PORT"), "2525")
    Private Shared ReadOnly MailDir As String = If(Environment.GetEnvironmentVariable("SMTP_MAIL_DIR"), "/tmp/stubs-smtp/mail")

    ''' <summary>
    ''' Awaits in the forms (the release dialog's check) go back to the UI thread, as under
    ''' Application.Run; xunit's own context would send them to the thread pool.
    ''' </summary>
    Private Shared Sub UiContext()
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
    End Sub

    ''' <summary>A control or menu item of a form, by its designer name.</summary>
    Private Shared Function Part(Of T)(owner As Object, name As String) As T
        Return CType(owner.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(owner), T)
    End Function

    Private Shared Function Box(f As Form, name As String) As TextBoxBase
        Return Modal.Controls(f).OfType(Of TextBoxBase)().First(Function(x) x.Name = name)
    End Function

    ''' <summary>Presses the mail dialog's Send button, or Cancel when Send stays disabled.</summary>
    Private Shared Function Send(f As Form) As Boolean
        Dim ok = Modal.Controls(f).OfType(Of Button)().First(Function(x) x.Name = "OK_Button")
        If ok.Enabled Then ok.PerformClick() Else f.CancelButton.PerformClick()
        Return True
    End Function

    ''' <summary>
    ''' Points message 100 of every language of the interface file at the host, as the labels editor
    ''' does, runs the job, and puts the former values back.
    ''' </summary>
    Private Shared Sub WithWebSite(theHost As String, job As Action)
        Dim before = LanguageMgnt.currentLanguage.GetCountries().Cast(Of String)().ToDictionary(Function(c) c, Function(c) LanguageMgnt.currentLanguage.GetMessage(100, c))
        Try
            For Each c In before.Keys : LanguageMgnt.currentLanguage.SetMessage(100, theHost, c, True) : Next
            Assert.True(LanguageMgnt.WriteLanguageToFile())
            job()
        Finally
            For Each c In before : LanguageMgnt.currentLanguage.SetMessage(100, c.Value, c.Key, True) : Next
            LanguageMgnt.WriteLanguageToFile()
        End Try
    End Sub

    ''' <summary>
    ''' Answers DialogCheckRelease as a user does: presses its check button, waits for the answer,
    ''' keeps the label and closes the dialog.
    ''' </summary>
    Private Shared Function CheckRelease(answer As Label) As Func(Of Form, Boolean)
        Dim started = False
        Dim deadline = Now.AddSeconds(30)
        Return Function(d)
                   Dim check = Modal.Controls(d).OfType(Of Button)().First(Function(x) x.Name = "CheckRelease_Button")
                   If Not started Then
                       started = True
                       check.PerformClick()
                   End If
                   ' The button is disabled while the check runs.
                   If Not check.Enabled And Now < deadline Then Return False
                   Dim info = Modal.Controls(d).OfType(Of Label)().First(Function(x) x.Name = "LabelInfoMsg")
                   answer.Text = info.Text
                   answer.Tag = info.Tag
                   d.CancelButton.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' A copy of the stand-in web site whose release.html pages hold the given version, served by
    ''' its own nginx (stubs/website/start.sh) on a free port; stopped on Dispose.
    ''' </summary>
    Private NotInheritable Class TempSite
        Implements IDisposable
        Private ReadOnly root As String
        Public ReadOnly Host As String

        Public Sub New(theVersion As String)
            Dim stubs = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(TempSite).Assembly.Location), "..", "..", "..", "stubs"))
            root = Path.Combine(Path.GetTempPath(), "site-" & Guid.NewGuid().ToString("N"))
            For Each f In Directory.GetFiles(Path.Combine(stubs, "website"), "*", SearchOption.AllDirectories)
                Dim target = Path.Combine(root, "website", f.Substring(Path.Combine(stubs, "website").Length + 1))
                Directory.CreateDirectory(Path.GetDirectoryName(target))
                File.Copy(f, target)
            Next
            File.Copy(Path.Combine(stubs, "cert.sh"), Path.Combine(root, "cert.sh"))
            For Each release In Directory.GetFiles(Path.Combine(root, "website"), "release.html", SearchOption.AllDirectories)
                File.WriteAllText(release, theVersion)
            Next
            Dim l As New TcpListener(Net.IPAddress.Loopback, 0)
            l.Start()
            Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
            l.Stop()
            Host = "127.0.0.1:" & port
            Run("start.sh", port)
        End Sub

        Private Sub Run(script As String, port As Integer)
            Dim p As New ProcessStartInfo("bash", Path.Combine(root, "website", script)) With {.UseShellExecute = False}
            p.EnvironmentVariables("WEBSITE_PORT") = port.ToString()
            p.EnvironmentVariables("WEBSITE_RUN_DIR") = Path.Combine(root, "run")
            Using proc = Process.Start(p)
                proc.WaitForExit()
                Assert.Equal(0, proc.ExitCode)
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Run("stop.sh", 0)
        End Sub
    End Class

    ''' <summary>The mail the SMTP stand-in received from this sender.</summary>
    Private Shared Function ReceivedMail(theSender As String) As String
        Return Directory.GetFiles(MailDir, "*.eml").Select(Function(f) File.ReadAllText(f)).
            Single(Function(m) m.Contains("X-Stub-Mail-From: " & theSender & vbCr))
    End Function

    ''' <summary>The parts of a received mail: each part's header block and its decoded body.</summary>
    Private Shared Function MailParts(theMail As String) As List(Of KeyValuePair(Of String, String))
        Dim result As New List(Of KeyValuePair(Of String, String))
        theMail = theMail.Replace(vbCrLf, vbLf)
        Dim boundary = Regex.Match(theMail, "boundary=""?([^""\n]+)")
        Dim chunks = If(boundary.Success, theMail.Split({"--" & boundary.Groups(1).Value}, StringSplitOptions.None).Skip(1), {theMail})
        For Each chunk In chunks
            Dim cut = chunk.IndexOf(vbLf & vbLf)
            If cut < 0 Then Continue For
            Dim head = chunk.Substring(0, cut)
            Dim body = chunk.Substring(cut + 2)
            If head.IndexOf("base64", StringComparison.OrdinalIgnoreCase) >= 0 Then
                body = Text.Encoding.UTF8.GetString(Convert.FromBase64String(Regex.Replace(body, "\s", "")))
            End If
            result.Add(New KeyValuePair(Of String, String)(head, body))
        Next
        Return result
    End Function

    ' ME11: Help ▸ check for a new version, against the stand-in site's release.html (1.1.0).
    <Fact>
    Public Sub MessagesEditorReleaseCheckReportsTheNewerVersion()
        UiContext()
        Dim f As New MessagesEditor.MessagesEditorForm
        Try
            f.Show()
            Dim answer As New Label
            WithWebSite(WebSite, Sub()
                                     Using m As New Modal(CheckRelease(answer))
                                         Part(Of ToolStripItem)(f, "MenuHelpCheckVersion").PerformClick()
                                         Assert.True(m.Done)
                                     End Using
                                 End Sub)
            Assert.Equal(1, CInt(answer.Tag))
            Assert.Equal(LanguageMgnt.GetMessage(84) & vbCrLf & "v1.1.0", answer.Text)
        Finally
            f.Close()
        End Try
    End Sub

    ' MP28 at start: the release check runs when the last one is more than 5 days old.
    <Fact>
    Public Sub MultiPassWordReportsTheNewerVersionAtStart()
        UiContext()
        Dim f As New MultiPassWord.MultiPassWordForm
        Dim checkAtStart = Part(Of ToolStripMenuItem)(f, "ButtonStatusCheckRelease")
        If Not checkAtStart.Checked Then checkAtStart.PerformClick()
        PreferencesMgnt.SetPreferences("LastCheckRelease", "2000-01-01", "Global")
        Assert.True(PreferencesMgnt.SavPreferences(True))
        f.Close()
        Try
            WithWebSite(WebSite, Sub()
                                     Dim started As New MultiPassWord.MultiPassWordForm
                                     Try
                                         ' A newer release found: LabelNewRelease is set visible (its own flag: Visible
                                         ' reads False while the window is not shown), and the date of the check is not
                                         ' kept, so the next start reports it again.
                                         Dim label = Part(Of Label)(started, "LabelNewRelease")
                                         Assert.True(CBool(GetType(Control).GetField("is_visible", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(label)))
                                         Assert.Equal("2000-01-01", PreferencesMgnt.GetPreferences("LastCheckRelease", "", "Global"))
                                     Finally
                                         started.Close()
                                     End Try
                                 End Sub)
        Finally
            ' The next start checks again in 5 days only, as after a check that finds nothing.
            PreferencesMgnt.SetPreferences("LastCheckRelease", Format(Now, "yyyy-MM-dd"), "Global")
            PreferencesMgnt.SavPreferences(True)
        End Try
    End Sub

    ' MP28 on demand: Help ▸ Internet ▸ version, against a site that holds the program's own version.
    <Fact>
    Public Sub MultiPassWordReleaseCheckAnswersUpToDateForItsOwnVersion()
        Dim own = GetType(MultiPassWord.MultiPassWordForm).Assembly.GetName().Version
        UiContext()
        Dim f As New MultiPassWord.MultiPassWordForm
        Try
            f.Show()
            Dim answer As New Label
            Using site As New TempSite(own.ToString(3))
                WithWebSite(site.Host, Sub()
                                           Using m As New Modal(CheckRelease(answer))
                                               Part(Of ToolStripItem)(f, "HelpMenuItemInternetVersion").PerformClick()
                                               Assert.True(m.Done)
                                           End Using
                                       End Sub)
            End Using
            Assert.Equal(0, CInt(answer.Tag))
            Assert.StartsWith(LanguageMgnt.GetFormMessage("MultiPassWordForm", 41), answer.Text)
            Assert.False(Part(Of Label)(f, "LabelNewRelease").Visible)
        Finally
            f.Close()
        End Try
    End Sub

    ' ME17: the trace window mails the log through the SMTP server typed in DialogEmail.
    <Fact>
    Public Sub MessagesEditorMailsTheLogFromTheTraceWindow()
        Dim sender = "log." & Guid.NewGuid().ToString("N") & "@example.org"
        Dim sendableWithoutLogin As Boolean
        UiContext()
        Dim f As New MessagesEditor.MessagesEditorForm
        Try
            f.Show()
            Using m As New Modal(Function(logWindow)
                                     ' The mail dialog is modal: opened after this answer returns.
                                     logWindow.BeginInvoke(New Action(Sub()
                                                                          Part(Of ToolStripItem)(logWindow, "ButtonMailLog").PerformClick()
                                                                          logWindow.CancelButton.PerformClick()
                                                                      End Sub))
                                     Return True
                                 End Function,
                                 Function(mail)
                                     Box(mail, "TextFrom").Text = sender
                                     Box(mail, "TextSMTP").Text = "127.0.0.1"
                                     Box(mail, "TextPort").Text = SmtpPort
                                     ' a server without login: OK with authentication unchecked and no account
                                     Dim authentication = Modal.Controls(mail).OfType(Of CheckBox)().First(Function(x) x.Name = "CheckAuthentication")
                                     authentication.Checked = False
                                     sendableWithoutLogin = Modal.Controls(mail).OfType(Of Button)().First(Function(x) x.Name = "OK_Button").Enabled
                                     authentication.Checked = True
                                     Box(mail, "TextLogin").Text = "tester"
                                     Box(mail, "TextPassword").Text = "secret"
                                     Return Send(mail)
                                 End Function)
                ' The trace window opens while the trace is on.
                If Not Part(Of ToolStripItem)(f, "ButtonStatusTraceDisplay").Enabled Then Part(Of ToolStripItem)(f, "ButtonStatusTraceActivate").PerformClick()
                Part(Of ToolStripItem)(f, "ButtonStatusTraceDisplay").PerformClick()
                Assert.True(m.Done)
            End Using
        Finally
            f.Close()
        End Try
        Assert.True(sendableWithoutLogin)
        Dim received = ReceivedMail(sender)
        Assert.Contains("X-Stub-Rcpt-To: contact@vendor.example", received)
        Dim parts = MailParts(received)
        Assert.Contains(parts, Function(p) p.Key.Contains("text/plain") AndAlso p.Value.Contains("OS FullName"))
        Assert.Contains(parts, Function(p) Regex.IsMatch(p.Key, "filename=""?Logs_.*\.xml") AndAlso p.Value.Contains("Ask to display log window"))
    End Sub

    ' MP27: Help ▸ opinion, sent through the SMTP server typed in DialogOpinion, the account filled last.
    <Fact>
    Public Sub MultiPassWordSendsAnOpinionByMail()
        Dim sender = "opinion." & Guid.NewGuid().ToString("N") & "@example.org"
        UiContext()
        Dim f As New MultiPassWord.MultiPassWordForm
        Try
            f.Show()
            Using m As New Modal(Function(opinion)
                                     Box(opinion, "TextUseful").Text = "the generator"
                                     Box(opinion, "TextMissing").Text = "nothing"
                                     Box(opinion, "TextFrom").Text = sender
                                     Box(opinion, "TextSMTP").Text = "127.0.0.1"
                                     Box(opinion, "TextPort").Text = SmtpPort
                                     Box(opinion, "TextLogin").Text = "tester"
                                     Box(opinion, "TextPassword").Text = "secret"
                                     Return Send(opinion)
                                 End Function)
                Part(Of ToolStripItem)(f, "HelpMenuOpinion").PerformClick()
                Assert.True(m.Done)
            End Using
        Finally
            f.Close()
        End Try
        Dim received = ReceivedMail(sender)
        Assert.Contains("X-Stub-Rcpt-To: contact@feedback.example", received)
        Dim body = MailParts(received).Single().Value
        Assert.Contains("1) the generator", body)
        Assert.Contains("3) nothing", body)
    End Sub

    ' The trace (ME17): entries held while an entry is being written are written once, saving on.
    <Fact>
    Public Sub HeldTraceEntriesAreWrittenOnce()
        Dim theFile = Path.Combine(Path.GetTempPath(), "log-" & Guid.NewGuid().ToString("N") & ".xml")
        ErrorListMgnt.theErrorList = New ErrorListMgnt.ErrorMgnt(False)
        Dim theLog As New LogEventManagement.LogMgnt(theFile, False)
        theLog.StartLogCollect = False
        theLog.WriteLog("held one")
        theLog.WriteLog("held two")
        theLog.StartLogCollect = True
        Assert.True(theLog.WriteLog("written now", "Global"))
        Dim written = File.ReadAllText(theFile)
        Assert.Equal(1, Regex.Matches(written, ">held one<").Count)
        Assert.Contains(">held two<", written)
        Assert.Contains(">written now<", written)
        Assert.False(ErrorListMgnt.theErrorList.stateErrorList())
    End Sub

    ' The rules of the release checks: newer, same or older, unreadable and broken answers.
    <Fact>
    Public Sub VersionOfTheWebSiteIsComparedWithTheProgram()
        Dim v = GetType(AppMgnt).Assembly.GetName().Version
        Assert.Equal(MsgBoxResult.Yes, AppMgnt.CheckVersionProgram((v.Major + 1) & ".0"))
        Assert.Equal(MsgBoxResult.Yes, AppMgnt.CheckVersionProgram(v.Major & "." & v.Minor & "." & (v.Build + 1)))
        Assert.Equal(MsgBoxResult.No, AppMgnt.CheckVersionProgram(v.ToString(3)))
        Assert.Equal(MsgBoxResult.No, AppMgnt.CheckVersionProgram(v.Major & "." & v.Minor))
        Assert.Equal(MsgBoxResult.No, AppMgnt.CheckVersionProgram((v.Major + 1).ToString()))
        Assert.Equal(MsgBoxResult.Retry, AppMgnt.CheckVersionProgram("<html>.x"))
        ' A broken fourth part is an error, shown to the user.
        Using m As New Modal(Modal.Click("OK"))
            Assert.Equal(MsgBoxResult.Abort, AppMgnt.CheckVersionProgram(v.ToString(3) & ".beta"))
            Assert.True(m.Done)
        End Using
    End Sub

    ' The mail dialogs send only to an address IsEmail accepts, their fixed recipients included.
    <Fact>
    Public Sub MailAddressesAreCheckedBeforeSending()
        Assert.True(EmailMgnt.IsEmail("contact@vendor.example"))
        Assert.True(EmailMgnt.IsEmail("momo.bobo@bla.museum;other@bla.fr"))
        Assert.False(EmailMgnt.IsEmail("contact@vendor"))
        Assert.False(EmailMgnt.IsEmail("contact.vendor.example"))
        Assert.False(EmailMgnt.IsEmail(" "))
    End Sub

End Class
