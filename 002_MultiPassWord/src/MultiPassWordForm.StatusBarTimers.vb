' Event handlers behind the form's info buttons, status-bar toggles, timers, embedded web browsers
' and split containers. Most status toggles flip their own Checked state and save it with
' PreferencesMgnt under the control's name in the "Global" section, so a later load can restore
' them. Several handlers share form-level state: the paint handlers read the "Splitter" preference
' written by the separator toggle, and the error-list handler raises stopTimer while the list is
' shown. The three DocumentCompleted handlers use each browser's Tag as a one-shot flag so a
' failed remote page is replaced by a local text file only once. Every handler wraps its body in
' Try/Catch and hands failures to ErrorListMgnt.AddError as "context|exception message" instead of
' letting them escape the UI event.
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports LibraryGlobal
Imports LibraryTool

Partial Public Class MultiPassWordForm
    Inherits Form

    Private Sub ButtonInfoDonation_Click(sender As Object, e As EventArgs) Handles ButtonInfoDonation.Click
        Try
            ' A local Donate.htm next to the executable takes priority; only when it is absent is
            ' the remote page loaded, with the host taken from message 100 and the page chosen by
            ' whether the French language is active.
            Dim targetFile As String = FileSystemLib.CheckPath(My.Application.Info.DirectoryPath, False, Nothing) & "Donate.htm"
            If System.IO.File.Exists(targetFile) Then
                WebBrowserInfo.Navigate(targetFile)
            Else
                If LanguageMgnt.isFrenchLanguage(False) Then
                    WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100, Nothing) & "/MultiPassWord/version.html#donate")
                Else
                    WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100, Nothing) & "/MultiPassWord/version-EN.html#donate")
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- display info web page operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonInfoInfo_Click(sender As Object, e As EventArgs) Handles ButtonInfoInfo.Click
        Try
            ' DisplayWebInfo does the actual navigation; this handler only adds error logging
            ' around it.
            DisplayWebInfo()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- accessing info web page operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonInfoVersion_Click(sender As Object, e As EventArgs) Handles ButtonInfoVersion.Click
        Try
            ' Same local-first rule as the donation button: History.htm in the program folder
            ' wins, otherwise DisplayProgramHistory builds the history view.
            Dim targetFile As String = FileSystemLib.CheckPath(My.Application.Info.DirectoryPath, False, Nothing) & "History.htm"
            If System.IO.File.Exists(targetFile) Then
                WebBrowserInfo.Navigate(targetFile)
            Else
                DisplayProgramHistory()
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- display version web page operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonStatusAlert_Click(sender As Object, e As EventArgs) Handles ButtonStatusAlert.Click
        Try
            ' Shows message 8 of this form's language table in a dialog.
            DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 8, Nothing, False), Nothing)
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- status alert displaying operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonStatusError_Click(sender As Object, e As EventArgs) Handles ButtonStatusError.Click
        Try
            'suppress timer tick status timer to allow display error list
            stopTimer = True
            If ErrorListMgnt.theErrorList IsNot Nothing Then
                ErrorListMgnt.theErrorList.Display()
                ' After the user has seen the list, the button stays enabled only if
                ' stateErrorList still reports something to show; with no list object at all it is
                ' disabled.
                ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
            Else
                ButtonStatusError.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- displaying status Error operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        Finally
            stopTimer = False
        End Try
    End Sub

    Private Sub ButtonStatusClearClipboard_Click(sender As Object, e As EventArgs) Handles ButtonStatusClearClipboard.Click
        Try
            ' The button acts as a checkbox: its state is flipped by hand and the new value is
            ' saved under the button's own name.
            ButtonStatusClearClipboard.Checked = Not ButtonStatusClearClipboard.Checked
            PreferencesMgnt.SetPreferences(ButtonStatusClearClipboard.Name.ToString, ButtonStatusClearClipboard.Checked, "Global")
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting clear clipboard operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonStatusTraceActivate_Click(sender As Object, e As EventArgs) Handles ButtonStatusTraceActivate.Click
        Try
            ButtonStatusTraceActivate.Checked = Not ButtonStatusTraceActivate.Checked
            ' logActivity is the form-wide trace flag; it is passed to the folder dialog in the
            ' MyDocuments handler and also enables the trace display button.
            logActivity = ButtonStatusTraceActivate.Checked
            ButtonStatusTraceDisplay.Enabled = logActivity
            ' StartOrStopLog receives the negation of the new state, so turning tracing on passes
            ' False and turning it off passes True.
            LogEventManagement.StartOrStopLog(Not logActivity)
            PreferencesMgnt.SetPreferences(ButtonStatusTraceActivate.Name.ToString, ButtonStatusTraceActivate.Checked, "Global")
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting trace activity operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonStatusTraceDisplay_Click(sender As Object, e As EventArgs) Handles ButtonStatusTraceDisplay.Click
        Try
            ' The log is displayed relative to the folder currently typed in the database backup
            ' box.
            LogEventManagement.DisplayLog(False, DatabaseBackupFolderText.Text)
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- display log status operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonStatusOpenLastFile_Click(sender As Object, e As EventArgs) Handles ButtonStatusOpenLastFile.Click
        Try
            ' Besides the toggle itself, the database to reopen is stored under "LastDatabase" on
            ' every click, whether the option was just turned on or off.
            ButtonStatusOpenLastFile.Checked = Not ButtonStatusOpenLastFile.Checked
            PreferencesMgnt.SetPreferences(ButtonStatusOpenLastFile.Name.ToString, ButtonStatusOpenLastFile.Checked, "Global")
            ' A non-empty defaultDatabase wins; otherwise the first recent-file menu entry is used
            ' with its first three characters removed. Entry text shorter than three characters
            ' makes Substring throw, which the Catch below logs.
            PreferencesMgnt.SetPreferences("LastDatabase", If(Len(defaultDatabase) > 0,
                                                              defaultDatabase,
                                                              PreferencesMgnt.GetRecentFile(FileMenuRecentFile1.Text.Substring(3), True, -1)), "Global")
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting open last password file operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonStatusMyDocuments_Click(sender As Object, e As EventArgs) Handles ButtonStatusMyDocuments.Click
        Try
            ' The branch depends on the state before this click, because the toggle happens
            ' further down. Checked lets the user pick a folder; unchecked resets to the
            ' application's folder under MyDocuments.
            If ButtonStatusMyDocuments.Checked Then
                Dim Result As String = LabelStatusDir.Text
                'default directory could change if defaultDatabase is set
                If Len(defaultDatabase) > 0 Then Result = System.IO.Path.GetDirectoryName(defaultDatabase)
                Result = DialogMgnt.DialogFolderSelect(Nothing, Environment.SpecialFolder.Desktop, Result, True, logActivity)
                ' An empty result, as when the dialog is cancelled, leaves the directory, the
                ' toggle and the preferences unchanged.
                If Len(Result) <= 0 Then Exit Sub
                defaultMainDir = Result
            Else
                defaultMainDir = FileSystemLib.CheckPath(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), False, Nothing) & My.Application.Info.Title
            End If
            ' Both branches pass through CheckPath before use, and the log directory is then moved
            ' to a "Log" subfolder of the new main directory.
            defaultMainDir = FileSystemLib.CheckPath(defaultMainDir, False, Nothing)
            LogEventManagement.ChangeLogDirectory(defaultMainDir & "Log", False, Nothing, Nothing)
            ' The toggle, the preference and the label are updated only after a directory has been
            ' settled, so they stay consistent with defaultMainDir.
            ButtonStatusMyDocuments.Checked = Not ButtonStatusMyDocuments.Checked
            PreferencesMgnt.SetPreferences(ButtonStatusMyDocuments.Name.ToString, ButtonStatusMyDocuments.Checked, "Global")
            PreferencesMgnt.SetPreferences("DefaultMainDirectory", defaultMainDir, "Global")
            LabelStatusDir.Text = defaultMainDir
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting MyDocuments operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonStatusIconTray_Click(sender As Object, e As EventArgs) Handles ButtonStatusIconTray.Click
        Try
            ButtonStatusIconTray.Checked = Not ButtonStatusIconTray.Checked
            ' The tray icon, the file-menu tray item and the toolbar tray button all follow the
            ' same checked state.
            NotifyIconMPW.Visible = ButtonStatusIconTray.Checked
            PreferencesMgnt.SetPreferences(ButtonStatusIconTray.Name.ToString, ButtonStatusIconTray.Checked, "Global")
            NotifyIconMPW.Visible = ButtonStatusIconTray.Checked
            FileMenuItemTray.Visible = ButtonStatusIconTray.Checked
            ToolMainTray.Visible = ButtonStatusIconTray.Checked
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting IconTray operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonStatusBrowser_Click(sender As Object, e As EventArgs) Handles ButtonStatusBrowser.Click
        Try
            Dim targetInternet As String = ""
            ' The new state is decided first. Checked means no custom browser, so Tag is cleared.
            ' Unchecked means a browser program must be chosen.
            ButtonStatusBrowser.Checked = Not ButtonStatusBrowser.Checked
            If Not ButtonStatusBrowser.Checked Then
                Dim title As String = LanguageMgnt.GetMessage(25, Nothing)
                ' The previously stored browser path, if any, becomes the dialog's starting file.
                If ButtonStatusBrowser.Tag IsNot Nothing Then targetInternet = ButtonStatusBrowser.Tag.ToString
                'open file dialog to search internet browser
                targetInternet = DialogMgnt.DialogFileOpen(If(Len(title) > 0, title, "Internet Application (*.*)|*.*"),
                                                           ".*", targetInternet,
                                                           LanguageMgnt.GetMessage(10, Nothing), Nothing, False, False, True, True)
                ' If no existing file comes back, for example because the dialog was cancelled,
                ' the toggle reverts to checked and the path is cleared. The saved pair is then
                ' always either checked with an empty path or unchecked with a real file.
                If Not IO.File.Exists(targetInternet) Then
                    ButtonStatusBrowser.Checked = True
                    targetInternet = ""
                End If
            End If
            ButtonStatusBrowser.Tag = targetInternet
            PreferencesMgnt.SetPreferences(ButtonStatusBrowser.Name.ToString, ButtonStatusBrowser.Checked, "Global")
            ' Tag is never Nothing here because it was assigned just above, so ToString is safe to
            ' call.
            PreferencesMgnt.SetPreferences("DefaultBrowser", ButtonStatusBrowser.Tag.ToString, "Global")
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting default browser operation failed: " & ButtonStatusBrowser.Checked & "|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonStatusLoadWeb_Click(sender As Object, e As EventArgs) Handles ButtonStatusLoadWeb.Click
        Try
            ' While AdvertizingView is true the click changes nothing, so the load-web-at-startup
            ' option stays at its current value.
            If Not LicenceKeyManagement.AdvertizingView Then
                ButtonStatusLoadWeb.Checked = Not ButtonStatusLoadWeb.Checked
                PreferencesMgnt.SetPreferences(ButtonStatusLoadWeb.Name.ToString, ButtonStatusLoadWeb.Checked, "Global")
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting load web page on startup operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonStatusCheckRelease_Click(sender As Object, e As EventArgs) Handles ButtonStatusCheckRelease.Click
        Try
            ButtonStatusCheckRelease.Checked = Not ButtonStatusCheckRelease.Checked
            PreferencesMgnt.SetPreferences(ButtonStatusCheckRelease.Name.ToString, ButtonStatusCheckRelease.Checked, "Global")
            ' Each change of the option also stamps today's date as the last release check, in
            ' year/month/day form.
            PreferencesMgnt.SetPreferences("LastCheckRelease", Format(Date.Now, "yyyy/MM/dd"), "Global")
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting automatic release check operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub ButtonStatusSeparator_Click(sender As Object, e As EventArgs) Handles ButtonStatusSeparator.Click
        Try
            ButtonStatusSeparator.Checked = Not ButtonStatusSeparator.Checked
            ' "Splitter" is the key both splitter paint handlers read; Refresh repaints the form
            ' so the grip image appears or disappears at once.
            PreferencesMgnt.SetPreferences("Splitter", ButtonStatusSeparator.Checked, "Global")
            Refresh()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting image in separator operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub LabelStatusInfo_DoubleClick(sender As Object, e As EventArgs) Handles LabelStatusInfo.DoubleClick
        Try
            ' Double-clicking shows the full status text, such as the URL the info browser last
            ' loaded, which may be too long for the status bar.
            If Len(LabelStatusInfo.Text) > 0 Then DialogMgnt.DialogMessage(LabelStatusInfo.Text, Nothing)
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- displaying label status operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub LabelStatusDir_Click(sender As Object, e As EventArgs) Handles LabelStatusDir.Click
        Try
            ' The label holds a directory path; it is opened through the shell only when that
            ' directory still exists.
            If System.IO.Directory.Exists(LabelStatusDir.Text) Then
                Process.Start(LabelStatusDir.Text)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- opening default folder link operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub TimerPWD_Tick(sender As Object, e As EventArgs) Handles TimerPWD.Tick
        Try
            ' Each tick counts as one unit of inactivity: the Tag holds the tick count, and CInt
            ' of an unset Tag is 0, so the first tick stores 1.
            logIt("Timer checking: " & Now.Hour & ":" & Now.Minute & ":" & Now.Second, False)
            'timer used too to close file after a long period over time
            TimerPWD.Tag = CInt(TimerPWD.Tag) + 1
            'if Over time
            If CheckBoxDatabaseAutoClose.Checked AndAlso CInt(TimerPWD.Tag) >= OptionDurationAutoClose.Value Then
                ' On closing, the timer is disabled and the counter is set back to 1, so counting
                ' does not continue while no database is open. An optional system sound is played,
                ' the database is closed, and a release check runs if that option is on.
                logIt("Database autoclosing due over time program inactivation: " & TimerPWD.Tag.ToString, False)
                ' stop chrono
                TimerPWD.Enabled = False
                ' reset counter
                TimerPWD.Tag = 1
                ' just in case
                If CheckBoxDatabaseAutoCloseSound.Checked Then My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
                ' close database
                CloseDataBase()
                If ButtonStatusCheckRelease.Checked Then CheckNewRelease()
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- checking time status operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub TimerNewVersion_Tick(sender As Object, e As EventArgs) Handles TimerNewVersion.Tick
        Try
            ' Static locals keep the fade state between ticks. R climbs by 15 from 0 to 225 and
            ' then falls back by 15 to 0, where go is cleared and the climb restarts.
            Static go As Boolean = False
            Static R As Integer = 0
            Static MyColor As Color
            ' Trace of the turn: at R=210 it rises to 225. On the next tick, 225 fails the test,
            ' so go is set and the same tick lowers R to 210. At R=15, go lowers it to 0 and the
            ' check below clears go.
            If R < 220 And Not go Then
                R += 15
            Else
                go = True
            End If
            If go Then R -= 15
            If R <= 10 Then go = False
            ' R is used as the alpha and as the green and blue channels while red stays at 250, so
            ' the text fades between a transparent red and a pale, nearly opaque tint. Alpha stays
            ' between 0 and 225, inside the allowed 0–255.
            MyColor = Color.FromArgb(R, 250, R, R)
            LabelNewRelease.ForeColor = MyColor
            ' The text scrolls by moving its first character to the end on each tick, e.g. "ABC"
            ' becomes "BCA". Empty text makes Mid receive a length of -1 and throw, which is
            ' logged below.
            LabelNewRelease.Text = Mid(LabelNewRelease.Text, 2, LabelNewRelease.Text.Length - 1) &
                Mid(LabelNewRelease.Text, 1, 1)
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- dispalying new version timer operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub WebCopyright_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebCopyright.DocumentCompleted
        Try
            logIt("Copyright URL completed: " & WebCopyright.Url.AbsoluteUri, False)
            ' A document containing "ErrorPageTemplate.css" is treated as the browser's own error
            ' page. Tag 1 marks that the fallback has already been tried, so the local page's own
            ' DocumentCompleted event does not trigger it again.
            If InStr(WebCopyright.DocumentText, "ErrorPageTemplate.css") > 0 And Val(WebCopyright.Tag) <> 1 Then
                'Load error
                logIt("Error remote copyright page loading", False)
                Dim targetFile As String = FileSystemLib.CheckPath(System.Windows.Forms.Application.StartupPath, False, Nothing) & "ReadMe.txt"
                If System.IO.File.Exists(targetFile) Then WebCopyright.Navigate(New Uri(targetFile))
                ' Tag is set even when ReadMe.txt is missing, so a failed remote load is handled
                ' only once.
                WebCopyright.Tag = 1
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- navigating copyright document operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub WebAbout_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebAbout.DocumentCompleted
        Try
            logIt("About URL completed: " & WebAbout.Url.AbsoluteUri, False)
            If InStr(WebAbout.DocumentText, "ErrorPageTemplate.css") > 0 And Val(WebAbout.Tag) <> 1 Then
                'Load error
                logIt("Error remote About page loading", False)
                Dim targetFile As String = FileSystemLib.CheckPath(System.Windows.Forms.Application.StartupPath, False, Nothing) & "Installation.txt"
                If System.IO.File.Exists(targetFile) Then
                    WebAbout.Navigate(New Uri(targetFile))
                Else
                    targetFile = FileSystemLib.CheckPath(System.Windows.Forms.Application.StartupPath, False, Nothing) & "Copyright.txt"
                    If System.IO.File.Exists(targetFile) Then WebAbout.Navigate(New Uri(targetFile))
                End If
                ' Marks the fallback as done whether or not either local file existed.
                WebAbout.Tag = 1
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- navigating About document operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub WebBrowserInfo_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowserInfo.DocumentCompleted
        Try
            logIt("Info URL completed: " & WebBrowserInfo.Url.AbsoluteUri, False)
            ' Same detection and one-shot rule, falling back to Installation.txt and then
            ' ReadMe.txt.
            If InStr(WebBrowserInfo.DocumentText, "ErrorPageTemplate.css") > 0 And Val(WebBrowserInfo.Tag) <> 1 Then
                'Load error
                logIt("Error remote Info page loading", False)
                Dim targetFile As String = FileSystemLib.CheckPath(System.Windows.Forms.Application.StartupPath, False, Nothing) & "Installation.txt"
                If System.IO.File.Exists(targetFile) Then
                    WebBrowserInfo.Navigate(New Uri(targetFile))
                Else
                    targetFile = FileSystemLib.CheckPath(System.Windows.Forms.Application.StartupPath, False, Nothing) & "ReadMe.txt"
                    If System.IO.File.Exists(targetFile) Then WebBrowserInfo.Navigate(New Uri(targetFile))
                End If
                WebBrowserInfo.Tag = 1
            End If
            ' This runs for every completed document, including the fallback, so the status label
            ' shows whichever address was loaded last.
            LabelStatusInfo.Text = WebBrowserInfo.Url.AbsoluteUri
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- navigating Info document operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub SplitMainForm_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitMainForm.SplitterMoved
        Try
            ' Moving the splitter changes the list's available width, so the main column is
            ' resized to fit.
            ResizeMainColumnOfEasyList()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- moving main splitter operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub SplitMainForm_Paint(sender As Object, e As PaintEventArgs) Handles SplitMainForm.Paint
        Try
            Dim SplitterContainer As SplitContainer = CType(sender, SplitContainer)
            ' The width is forced back to 9 on each paint, giving room for the grip image whatever
            ' the designer or the user's dragging set.
            If SplitterContainer.SplitterWidth <> 9 Then SplitterContainer.SplitterWidth = 9
            ' The preference defaults to True, so the image is drawn until the separator toggle
            ' turns it off.
            If PreferencesMgnt.GetPreferences("Splitter", True, "Global") Then
                'draw an image in this splitter, cannot click on splitter on a other control when draw an other method...
                Using theImage As Image = My.Resources.SplitVertical
                Dim thePoint As Point = SplitterContainer.SplitterRectangle.Location
                ' The image is centred vertically in the splitter bar. For example, a
                ' 400-pixel-high bar and a 40-pixel image give an offset of (400-40)/2 = 180; an
                ' odd difference such as 181 gives 90.5, which CInt rounds to the even 90.
                thePoint.Y = CInt(thePoint.Y + (SplitterContainer.SplitterRectangle.Height - theImage.Height) / 2)
                Dim r As New Rectangle With {
                    .Location = thePoint,
                    .Size = theImage.Size
                }
                ' The image is drawn at its natural size at the computed point, and Using disposes
                ' it once the paint is done.
                e.Graphics.DrawImage(theImage, r, 0, 0, theImage.Width, theImage.Height, GraphicsUnit.Pixel)
                End Using
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- painting vertical splitter content operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    Private Sub SplitMainForm_Resize(sender As Object, e As EventArgs) Handles SplitMainForm.Resize
        Try
            ' Repainting after a resize recentres the grip image for the new splitter height.
            SplitMainForm.Refresh()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- refreshing vertical splitter operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves both SplitAbout and SplitPWD, so it works on the sender and never on a
    ''' named control.
    ''' </summary>
    Private Sub SplitAbout_Paint(sender As Object, e As PaintEventArgs) Handles SplitAbout.Paint, SplitPWD.Paint
        Try
            Dim SplitterContainer As SplitContainer = CType(sender, SplitContainer)
            If SplitterContainer.SplitterWidth <> 9 Then SplitterContainer.SplitterWidth = 9
            If PreferencesMgnt.GetPreferences("Splitter", True, "Global") Then
                'draw an image in this splitter, cannot click on splitter on a other control when draw an other method...
                Using theImage As Image = My.Resources.SplitHorizontal
                Dim thePoint As Point = SplitterContainer.SplitterRectangle.Location
                ' The horizontal-bar version centres along X, using the bar's width and the
                ' image's width in the same way as the vertical handler does with heights.
                thePoint.X = CInt(thePoint.X + (SplitterContainer.SplitterRectangle.Width - theImage.Width) / 2)
                Dim r As New Rectangle With {
                    .Location = thePoint,
                    .Size = theImage.Size
                }
                ' As in the vertical handler, the image is drawn at natural size and disposed when
                ' the Using block ends.
                e.Graphics.DrawImage(theImage, r, 0, 0, theImage.Width, theImage.Height, GraphicsUnit.Pixel)
                End Using
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- painting horizontal splitter content operation failed.|" &
                                   ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Trace)
        End Try
    End Sub

End Class
