Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports LibraryGlobal
Imports Xunit

''' <summary>
''' MessagesEditor's main-window jobs (ME1-ME19), run through the main form's own menus, buttons
''' and handlers, with the dialogs they open answered by Modal.
''' </summary>
Public Class MessagesEditorTests

    ''' <summary>
    ''' Reaches private and public instance members alike, so the designer's controls and the form's
    ''' private handlers can be found by name; a control declared WithEvents is a property in Visual
    ''' Basic, which is why Part tries properties before fields.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ''' <summary>
    ''' Each call makes a new folder under the temp path, named with a GUID in "N" form (32 hex
    ''' digits, no hyphens), so files of different tests never meet; the folders are left in place.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim d = Path.Combine(Path.GetTempPath(), "me-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>A control or component of the form by its designer name.</summary>
    Private Shared Function Part(Of T)(f As Object, name As String) As T
        ' A WithEvents control is found here; a plain field falls through to the next lookup.
        Dim p = f.GetType().GetProperty(name, Flags)
        If p IsNot Nothing Then Return CType(p.GetValue(f), T)
        ' A name that is neither property nor field makes GetField return Nothing, so a misspelt
        ' name fails the test with an exception instead of yielding Nothing.
        Return CType(f.GetType().GetField(name, Flags).GetValue(f), T)
    End Function

    Private Shared Function Invoke(f As Object, name As String, ParamArray args As Object()) As Object
        ' The arguments go through as one array, so a handler is called as the form would call it,
        ' with sender and event args, and its result comes back boxed.
        Return f.GetType().GetMethod(name, Flags).Invoke(f, args)
    End Function

    ''' <summary>The main window as the program starts it: constructor, then shown (Load).</summary>
    Private Shared Function StartForm() As MessagesEditor.MessagesEditorForm
        ' The data folder is the runner's folder (the exe's folder), whatever another test stored.
        ' A start has no preferences object yet (another test may have left one on its own file).
        Dim dataDir = FileSystemLib.CheckPath(Application.StartupPath)
        PreferencesMgnt.StopPreferences()
        ' The preferences are written to the runner's folder before the form is constructed, so
        ' the start finds this main directory and the documents button switched off on disk.
        PreferencesMgnt.ChangePrefsDirectory(dataDir)
        PreferencesMgnt.SetPreferences("DefaultMainDirectory", dataDir)
        PreferencesMgnt.SetPreferences("ButtonStatusMyDocuments", False)
        PreferencesMgnt.SavPreferences(True)
        Dim f As New MessagesEditor.MessagesEditorForm()
        ' Show raises Load, and DoEvents runs the messages it queued, so the test meets the window
        ' as fully started.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub Finish(f As Form)
        ' A job such as exit (ME07) may already have disposed the form; DoEvents then drains the
        ' messages the disposal posted, so they do not reach the next test's dialogs.
        If Not f.IsDisposed Then f.Dispose()
        Application.DoEvents()
    End Sub

    ''' <summary>Answers a file dialog with a full file name.</summary>
    Private Shared Function FileName(theFile As String) As Func(Of Form, Boolean)
        Return Function(f)
                   ' The editable name box is taken to be the visible ComboBox with DropDown
                   ' style; when it is not there, False keeps this answer queued and Modal tries
                   ' again on a later tick.
                   Dim box = Modal.Controls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                   If box Is Nothing Then Return False
                   box.Text = theFile
                   f.AcceptButton.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Runs an action while Modal answers the dialogs it opens, and checks every answer acted.</summary>
    Private Shared Sub Answering(action As Action, ParamArray answers As Func(Of Form, Boolean)())
        ' Modal's timer starts before the action, so each dialog the action opens modally is
        ' answered from inside its own modal loop, and the action returns only once the last one
        ' has closed.
        Using m As New Modal(answers)
            action()
            ' Done is False when an answer is still queued: its dialog never showed, or its match
            ' kept returning False; Using then stops the timer so a leftover answer cannot act in
            ' a later test.
            Assert.True(m.Done, "a dialog was not answered")
        End Using
    End Sub

    ''' <summary>In the database editor: types the text into the first row of the generic messages grid, then records.</summary>
    Private Shared Function EditAndRecord(theText As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim grid = Part(Of DataGridView)(f, "DataGridApplication")
                   ' The last column of the first row holds the text under edit.
                   Dim cell = grid.Rows(0).Cells(grid.ColumnCount - 1)
                   cell.Value = theText
                   Part(Of ToolStripButton)(f, "ButtonApplyApplicationChange").PerformClick()
                   Dim record = Part(Of Button)(f, "ButtonRecord")
                   ' Record is clicked through BeginInvoke so this answer first returns True and
                   ' is dequeued; a direct click would open the record's own dialogs while this
                   ' answer still headed the queue, and a tick inside their loop would hand them
                   ' this answer again.
                   f.BeginInvoke(New Action(AddressOf record.PerformClick))
                   Return True
               End Function
    End Function

    ''' <summary>A database with a second language, one screen and one class, written by the library.</summary>
    Private Shared Function MakeDatabase(theFile As String) As String
        ' Deutsch is added beside the database's first language, read back as English in the next
        ' test; each step is asserted so a library refusal fails here rather than in the form.
        Dim db As New LanguageMgnt.Language(theFile, , False, , Path.GetDirectoryName(theFile))
        Assert.True(db.CheckCountry("Deutsch", True))
        Assert.True(db.SetFormMessage("ScreenA", 1, "Hallo", "Deutsch", True))
        Assert.True(db.SetClassMessage("ClassB", 2, "Welt", "Deutsch", True))
        Assert.True(db.WriteToFile(theFile, False, True))
        ' The writing object is disposed before the form or another Language opens the same file.
        db.Dispose()
        Return theFile
    End Function

    ''' <summary>Opens a database through File > Open and closes the editor that follows.</summary>
    Private Shared Sub OpenThroughMenu(f As Form, theFile As String)
        ' Answers go in order: the file dialog gets the name, then the editor that opening shows
        ' is closed by a button holding "Fermer" or "Close", whichever language the interface is
        ' in.
        Answering(Sub() Part(Of ToolStripMenuItem)(f, "MenuDatabaseOpen").PerformClick(), FileName(theFile), Modal.Click("Fermer", "Close"))
        Assert.Equal(theFile, Part(Of TextBox)(f, "DatabaseFileText").Text)
    End Sub

    <Fact>
    Public Sub DatabaseWithTwoLanguagesScreensAndClassesIsReadBack()
        Dim theFile = MakeDatabase(Path.Combine(NewFolder(), "Two.xml"))
        ' A separate Language object reads the file, so what is checked is what was written, not
        ' what one object held in memory.
        Dim back As New LanguageMgnt.Language(theFile, , False, , Path.GetDirectoryName(theFile))
        Assert.True(back.CheckCountry("Deutsch"))
        Assert.True(back.CheckCountry("English"))
        Assert.Equal("Hallo", back.GetFormMessage("ScreenA", 1, "Deutsch"))
        Assert.Equal("Welt", back.GetClassMessage("ClassB", 2, "Deutsch"))
        back.Dispose()
    End Sub

    <Fact>
    Public Sub ME03_OpenShowsTheDatabaseBoard()
        Dim theFile = MakeDatabase(Path.Combine(NewFolder(), "Open.xml"))
        Dim f = StartForm()
        Try
            OpenThroughMenu(f, theFile)
            Dim db As New LanguageMgnt.Language(theFile, , False, , Path.GetDirectoryName(theFile))
            ' The form's message count must match the library's own count for the same file.
            Assert.Equal(db.CountryAllLabelCount.ToString, Part(Of Label)(f, "LabelCountMsg").Text)
            ' The method is private and its Boolean comes back boxed, hence CBool.
            Assert.True(CBool(Invoke(f, "DisplayDatabaseBoard")))
            Assert.True(Part(Of ToolStripMenuItem)(f, "MenuDatabaseClose").Enabled)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub ME04_RecentFileReopensAndAMissingOneIsDropped()
        ' The two files sit in different folders and have different names, so the recent list
        ' holds two separate entries.
        Dim kept = MakeDatabase(Path.Combine(NewFolder(), "Kept.xml"))
        Dim gone = MakeDatabase(Path.Combine(NewFolder(), "Gone.xml"))
        Dim f = StartForm()
        Try
            OpenThroughMenu(f, gone)
            Part(Of ToolStripMenuItem)(f, "MenuDatabaseClose").PerformClick()
            ' Kept is opened last, so it becomes recent entry 1 and Gone entry 2.
            OpenThroughMenu(f, kept)
            Part(Of ToolStripMenuItem)(f, "MenuDatabaseClose").PerformClick()
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "FileMenuRecentFile1").PerformClick(), Modal.Click("Fermer", "Close"))
            Assert.Equal(kept, Part(Of TextBox)(f, "DatabaseFileText").Text)

            Part(Of ToolStripMenuItem)(f, "MenuDatabaseClose").PerformClick()
            File.Delete(gone)
            ' With Gone deleted, its recent entry brings a message closed by its default button,
            ' and no database opens.
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "FileMenuRecentFile2").PerformClick(), Modal.Click())
            Assert.Equal("", Part(Of TextBox)(f, "DatabaseFileText").Text)
            ' The saved preferences file must have dropped the missing file and kept the other.
            Assert.DoesNotContain("Gone.xml", File.ReadAllText(PreferencesMgnt.theAppPrefs.theXmlFile))
            Assert.Contains("Kept.xml", File.ReadAllText(PreferencesMgnt.theAppPrefs.theXmlFile))
        Finally
            Finish(f)
        End Try
    End Sub

    ''' <summary>In the database editor: types the text into the generic messages grid, then closes without recording.</summary>
    Private Shared Function EditAndClose(theText As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim grid = Part(Of DataGridView)(f, "DataGridApplication")
                   ' Same cell as EditAndRecord, but the change is not applied.
                   grid.Rows(0).Cells(grid.ColumnCount - 1).Value = theText
                   Dim close = Part(Of Button)(f, "ButtonCancel")
                   ' Cancel goes through BeginInvoke for the same reason as Record: the question
                   ' it raises must meet the next queued answer, not this one.
                   f.BeginInvoke(New Action(AddressOf close.PerformClick))
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub ME05_EditorOkWritesTheEditAndCancelReloads()
        Dim theFile = MakeDatabase(Path.Combine(NewFolder(), "Edit.xml"))
        Dim f = StartForm()
        Try
            ' Opening shows the editor, where the edit is recorded; the file on disk must then
            ' hold it.
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "MenuDatabaseOpen").PerformClick(), FileName(theFile), EditAndRecord("Kept edit"))
            Assert.Contains("Kept edit", File.ReadAllText(theFile))

            ' Reopened through Display, the edit is dropped by Cancel and a "No" to the question
            ' that follows, leaving the file unchanged and the database still open.
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "MenuDatabaseDisplay").PerformClick(), EditAndClose("Dropped edit"), Modal.Click("No", "Non"))
            Assert.DoesNotContain("Dropped edit", File.ReadAllText(theFile))
            Assert.Equal(theFile, Part(Of TextBox)(f, "DatabaseFileText").Text)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub ME06_CloseLeavesNoDatabaseOpen()
        Dim theFile = MakeDatabase(Path.Combine(NewFolder(), "Close.xml"))
        Dim f = StartForm()
        Try
            OpenThroughMenu(f, theFile)
            ' After Close, no file is shown and the menus are back to their no-database state:
            ' Open on, Close off.
            Part(Of ToolStripMenuItem)(f, "MenuDatabaseClose").PerformClick()
            Assert.Equal("", Part(Of TextBox)(f, "DatabaseFileText").Text)
            Assert.True(Part(Of ToolStripMenuItem)(f, "MenuDatabaseOpen").Enabled)
            Assert.False(Part(Of ToolStripMenuItem)(f, "MenuDatabaseClose").Enabled)
        Finally
            Finish(f)
        End Try
    End Sub

    ''' <summary>Answers a dialog of the given type: runs the step on it, the dialogs the step opens being answered by the inner answers.</summary>
    Private Shared Function Within(typeName As String, theStep As Action(Of Form), ParamArray inner As Func(Of Form, Boolean)()) As Func(Of Form, Boolean)
        Return Function(f)
                   ' Any other dialog gets False and stays unanswered; this also stops the answer,
                   ' still at the head of the outer queue while the step runs, from acting on the
                   ' step's own dialogs should the outer timer tick inside their loops.
                   If f.GetType().Name <> typeName Then Return False
                   ' The inner Modal marks every form open now as seen, this dialog included, so
                   ' its answers reach only dialogs the step opens.
                   Using m As New Modal(inner)
                       theStep(f)
                   End Using
                   ' True comes only after the step, which in ME13 closes the dialog itself with
                   ' Cancel.
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub ME07_QuitSavesTheWindowPlaceWhichTheNextStartRestores()
        Dim f = StartForm()
        ' A known place and size to look for after the restart; DoEvents lets the move take effect
        ' first.
        f.SetBounds(123, 134, 777, 444)
        Application.DoEvents()
        ' With an alert lit, an exit that is declined leaves the program running.
        Dim alert = Part(Of ToolStripItem)(f, "ButtonStatusAlert")
        ' With the alert lit, exit asks a question; "No" must leave the form alive and the current
        ' language still set.
        alert.Enabled = True
        Answering(Sub() Part(Of ToolStripMenuItem)(f, "MenuDatabaseExit").PerformClick(), Modal.Click("Non", "No"))
        Assert.False(f.IsDisposed)
        Assert.NotNull(LanguageMgnt.currentLanguage)
        alert.Enabled = False
        ' With the alert off, exit runs without a question and disposes the form.
        Part(Of ToolStripMenuItem)(f, "MenuDatabaseExit").PerformClick()
        Assert.True(f.IsDisposed)
        ' The new start reads the preferences exit saved, so its bounds must be the ones set above
        ' (123, 134, 777, 444).
        Dim g = StartForm()
        Try
            Assert.Equal(New Drawing.Rectangle(123, 134, 777, 444), g.Bounds)
        Finally
            Finish(g)
        End Try
    End Sub

    <Fact>
    Public Sub ME08_ToolbarAndStatusBarAreShownOrHidden()
        Dim f = StartForm()
        Try
            Dim toolBar = Part(Of ToolStrip)(f, "MainToolBar")
            Dim statusBar = Part(Of StatusStrip)(f, "StatusMain")
            ' The test is written against whatever state the shared preferences left, not against
            ' a fixed one.
            Dim wasShown = toolBar.Visible
            Part(Of ToolStripMenuItem)(f, "MenuDisplayToolBar").PerformClick()
            Part(Of ToolStripMenuItem)(f, "MenuDisplayStatusBar").PerformClick()
            Assert.NotEqual(wasShown, toolBar.Visible)
            ' The stored preference must follow the bar; wasShown is only the default if the key
            ' is missing.
            Assert.Equal(toolBar.Visible, PreferencesMgnt.GetPreferences("MenuDisplayToolBar", wasShown))
            ' Both bars are expected to start alike, so after one toggle each they must still
            ' match.
            Assert.Equal(toolBar.Visible, statusBar.Visible)
            ' Toggling back restores the shared preferences for the tests that follow.
            Part(Of ToolStripMenuItem)(f, "MenuDisplayToolBar").PerformClick()
            Part(Of ToolStripMenuItem)(f, "MenuDisplayStatusBar").PerformClick()
            Assert.Equal(wasShown, toolBar.Visible)
            Assert.Equal(wasShown, statusBar.Visible)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub ME09_InterfaceLanguageSwitchRelabelsTheWindow()
        ' Started fresh: the language file is made from the one the program ships.
        Dim beside = Shipped.FreshLanguage("001_MessagesEditor", Path.Combine(Application.StartupPath, "Language", "Language.xml"))
        Dim f = StartForm()
        Dim list = Part(Of ToolStripComboBox)(f, "MenuDisplayLanguageList")
        Dim open = Part(Of ToolStripMenuItem)(f, "MenuDatabaseOpen")
        Try
            ' The list's item texts are "France" and "English"; choosing one switches the
            ' interface language at once.
            list.SelectedItem = "France"
            ' The form's message 1 in French, to compare after the switches.
            Dim french = LanguageMgnt.GetFormMessage(f.Name, 1)
            Assert.Equal("&Ouvrir...", open.Text)
            list.SelectedItem = "English"
            Assert.Equal("English", LanguageMgnt.currentLanguage.currentCountry)
            ' The choice is stored in the preferences under "Language".
            Assert.Equal("English", PreferencesMgnt.GetPreferences("Language", ""))
            Assert.NotEqual(french, LanguageMgnt.GetFormMessage(f.Name, 1))
            Assert.Equal("&Open...", open.Text)
            list.SelectedItem = "France"
            ' Going back must give the same French text, so the switch reloads rather than
            ' accumulates.
            Assert.Equal(french, LanguageMgnt.GetFormMessage(f.Name, 1))
            Assert.Equal("&Ouvrir...", open.Text)
        Finally
            ' France is set again even on failure, so later starts find it stored, and the copied
            ' backup is removed.
            list.SelectedItem = "France"
            Finish(f)
            File.Delete(beside)
        End Try
    End Sub

    <Fact>
    Public Sub ME10_ProgramLabelsAreEditedAndWindowLabelsOpenWithCtrlAltL()
        Dim f = StartForm()
        ' The file behind the interface labels; its text is kept so the finally block can undo the
        ' edit for the other tests.
        Dim labels = LanguageMgnt.currentLanguage.dataFile
        Dim before = File.ReadAllText(labels)
        Try
            ' Program labels are edited in the same database editor as a database, answered by
            ' EditAndRecord, then a question answered "Yes" or "Oui".
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "MenuDisplayLanguage").PerformClick(), EditAndRecord("Libellé essayé"), Modal.Click("Yes", "Oui"))
            Assert.Contains("Libellé essayé", File.ReadAllText(labels))

            ' The KeyUp handler is called directly with Ctrl+Alt+L as its key data; the window it
            ' opens is closed with "Fermer" or "Close".
            Answering(Sub() Invoke(f, "MessagesEditorForm_KeyUp", f, New KeyEventArgs(Keys.L Or Keys.Control Or Keys.Alt)), Modal.Click("Fermer", "Close"))
        Finally
            Finish(f)
            File.WriteAllText(labels, before)
        End Try
    End Sub

    ''' <summary>A licence file in the program's own format whose keys are no keys.</summary>
    Private Shared Sub WriteBadLicence(bad As String)
        ' A DataSet named after the program with one "Licence" table of eight text columns and a
        ' single row whose two key columns hold "not a key".
        Dim keys As New Data.DataSet("MessagesEditor")
        Dim table = keys.Tables.Add("Licence")
        For Each c In {"Option", "App", "Label1", "Label2", "Key1", "Key2", "Id", "Public"} : table.Columns.Add(c) : Next
        table.Rows.Add("False", "MessagesEditor", "Someone", "Somewhere", "not a key", "not a key", "1", "")
        Using w As New StreamWriter(bad)
            ' The whole DataSet is written with XmlSerializer, so the file carries the table's
            ' schema along with its row.
            Dim x As New Xml.Serialization.XmlSerializer(GetType(Data.DataSet))
            x.Serialize(w, keys)
        End Using
    End Sub

    <Fact>
    Public Sub StartKeepsTheAdvertWithALicenceFileWithoutAValidKey()
        ' The licence goes into the runner's folder, the data folder StartForm sets, and is
        ' deleted afterwards whatever the result.
        Dim licence = Path.Combine(Application.StartupPath, "Licence.lic")
        WriteBadLicence(licence)
        Try
            Dim f = StartForm()
            ' The form is closed before the checks, so they read what the start left behind.
            Finish(f)
            Assert.True(LicenceKeyManagement.AdvertizingView)
            ' The licence label stays "Freeware" in the preferences' "Licence" section.
            Assert.Equal("Freeware", PreferencesMgnt.GetPreferences("Label2", "", "Licence"))
        Finally
            File.Delete(licence)
        End Try
    End Sub

    <Fact>
    Public Sub ME13_LicenceDialogRefusesAFileWithoutAValidKey()
        Dim bad = Path.Combine(NewFolder(), "Bad.lic")
        WriteBadLicence(bad)
        ' okEnabled starts True and chosen Nothing, so if the step never ran, the asserts below
        ' fail instead of passing by default.
        Dim okEnabled As Boolean = True
        Dim chosen As String = Nothing
        Dim f = StartForm()
        Try
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "MenuHelpLicence").PerformClick(),
                      Within("DialogLicence", Sub(d)
                                                  ' The Open button's file dialog and any message
                                                  ' after it are answered by the inner answers: the
                                                  ' bad file's name, then the default button.
                                                  Part(Of Button)(d, "ButtonOpenLicence").PerformClick()
                                                  ' Read while the dialog is still open; Cancel then
                                                  ' closes it without taking the licence.
                                                  okEnabled = Part(Of Button)(d, "OK_Button").Enabled
                                                  chosen = Part(Of Label)(d, "LabelLicenceFile").Text
                                                  Part(Of Button)(d, "Cancel_Button").PerformClick()
                                              End Sub, FileName(bad), Modal.Click()))
            Assert.Equal(bad, chosen)
            Assert.False(okEnabled)
            Assert.True(LicenceKeyManagement.AdvertizingView)
            ' The refused licence must not have been copied into the data folder shown in the
            ' status bar.
            Assert.False(File.Exists(Path.Combine(Part(Of ToolStripStatusLabel)(f, "LabelStatusDir").Text, "Licence.lic")))
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub ME14_ME15_SystemInformationAndAboutOpen()
        Dim f = StartForm()
        Try
            ' System information closes on its default button; About on a button holding "OK",
            ' "Fermer" or "Close".
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "MenuHelpSystemInfo").PerformClick(), Modal.Click())
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "MenuHelpAbout").PerformClick(), Modal.Click("OK", "Fermer", "Close"))
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub ME16_ErrorListAndAlertOpenFromTheStatusBar()
        Dim f = StartForm()
        Try
            ErrorListMgnt.AddError("ME16 test error")
            ' The timer's handler is called directly, so the error button is lit at once instead
            ' of after the timer fires.
            Invoke(f, "TimerStatusError_Tick", f, EventArgs.Empty)
            Dim errorButton = Part(Of ToolStripItem)(f, "ButtonStatusError")
            Assert.True(errorButton.Enabled)
            Answering(Sub() errorButton.PerformClick(), Modal.Click("Fermer", "Close", "OK"))
            ' The alert's handler is called directly; its dialog closes on its default button.
            Answering(Sub() Invoke(f, "ButtonStatusAlert_Click", f, EventArgs.Empty), Modal.Click())
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub ME17_TraceIsSwitchedAndItsWindowOpens()
        Dim f = StartForm()
        Dim trace = Part(Of ToolStripItem)(f, "ButtonStatusTraceActivate")
        Try
            Dim wasOn = f.logActivity
            trace.PerformClick()
            ' One click flips the trace; the display button and the stored preference must both
            ' follow the new state.
            Assert.NotEqual(wasOn, f.logActivity)
            Assert.Equal(f.logActivity, Part(Of ToolStripItem)(f, "ButtonStatusTraceDisplay").Enabled)
            Assert.Equal(f.logActivity, PreferencesMgnt.GetPreferences("ButtonStatusTraceActivate", wasOn))
            ' The trace is left on, so the display button is enabled and the log has rows to show.
            If Not f.logActivity Then trace.PerformClick()
            ' In the window, all domains unselected then selected again, with a domain selected in
            ' the list: each domain's rows come back once.
            Dim rows = 0, distinct = 0
            Answering(Sub() Part(Of ToolStripItem)(f, "ButtonStatusTraceDisplay").PerformClick(),
                      Function(d)
                          Dim grid = Part(Of DataGridView)(d, "DataGridLog")
                          ' A domain is selected in the list before select-all is toggled twice;
                          ' the grid must not show any domain's rows twice.
                          Part(Of CheckedListBox)(d, "CheckedListDomain").SelectedIndex = 0
                          Part(Of ToolStripItem)(d, "ButtonSelectUnselect").PerformClick()
                          Part(Of ToolStripItem)(d, "ButtonSelectUnselect").PerformClick()
                          rows = grid.RowCount
                          ' A row's cell values are joined with "|" as its key, so equal counts
                          ' mean no row appears twice.
                          distinct = grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).Distinct().Count()
                          ' Closing goes through Modal.Click, whose result is returned: if no
                          ' button is found, the answer stays queued and the whole step runs again
                          ' on a later tick.
                          Return Modal.Click("Fermer", "Close", "OK")(d)
                      End Function)
            Assert.NotEqual(0, rows)
            Assert.Equal(distinct, rows)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub ME18_FullStatusTextAndDocumentsFolder()
        Dim f = StartForm()
        Dim home = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "MessagesEditor")
        ' Whether the documents folder existed is noted, so the finally block deletes only a
        ' folder this test made.
        Dim homeWasThere = Directory.Exists(home)
        Try
            Dim status = Part(Of ToolStripStatusLabel)(f, "LabelStatusInfo")
            status.Text = "ME18 status"
            ' A double-click on the status text, as the status bar receives it (mouse down and up, two clicks).
            Dim strip = Part(Of StatusStrip)(f, "StatusMain")
            ' Two clicks at a point inside the status label, taken from its bounds within the
            ' strip.
            Dim twice As New MouseEventArgs(MouseButtons.Left, 2, status.Bounds.X + 2, status.Bounds.Y + 2, 0)
            Dim shown As String = Nothing
            Answering(Sub()
                          ' The protected mouse methods are reached through Invoke's flags; the
                          ' move comes first so the strip has the pointer over the label before
                          ' the press.
                          Invoke(strip, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, twice.X, twice.Y, 0))
                          Invoke(strip, "OnMouseDown", twice)
                          Invoke(strip, "OnMouseUp", twice)
                      End Sub, Function(d)
                                   ' The message is read before Modal.Click closes it.
                                   shown = Modal.Said(d)
                                   Return Modal.Click()(d)
                               End Function)
            Assert.Contains("ME18 status", shown)

            Dim dir = Part(Of ToolStripStatusLabel)(f, "LabelStatusDir")
            Dim first = dir.Text
            Dim documents = Part(Of ToolStripMenuItem)(f, "ButtonStatusMyDocuments")
            documents.PerformClick()
            Assert.True(documents.Checked)
            ' The documents choice switches the data folder to the MessagesEditor folder under
            ' Personal, shown with a trailing separator.
            Assert.Equal(home & Path.DirectorySeparatorChar, dir.Text)
            documents.PerformClick()
            Assert.Equal(first, dir.Text)
            Assert.True(File.Exists(PreferencesMgnt.theAppPrefs.theXmlFile))
            ' Switching back must move the preferences file back too; the separator is added
            ' because GetDirectoryName drops it.
            Assert.Equal(first, Path.GetDirectoryName(PreferencesMgnt.theAppPrefs.theXmlFile) & Path.DirectorySeparatorChar)
        Finally
            Finish(f)
            If Not homeWasThere AndAlso Directory.Exists(home) Then Directory.Delete(home, True)
        End Try
    End Sub

    <Fact>
    Public Sub ME19_EditorOpensOnTheChosenDatabaseLanguage()
        Dim theFile = MakeDatabase(Path.Combine(NewFolder(), "Choose.xml"))
        Dim f = StartForm()
        Dim shown As String = Nothing
        Try
            OpenThroughMenu(f, theFile)
            ' The language picked on the main form must be the one the editor opens on.
            Part(Of ComboBox)(f, "DBListLanguage").SelectedItem = "Deutsch"
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "MenuDatabaseDisplay").PerformClick(),
                      Function(d)
                          ' The editor's CountryDisplay is reached by reflection, and its Text is
                          ' read late-bound.
                          shown = CStr(d.GetType().GetProperty("CountryDisplay", Flags).GetValue(d).Text)
                          Return Modal.Click("Fermer", "Close")(d)
                      End Function)
            Assert.Equal("Deutsch", shown)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub SecondInstanceEndsAtOnce()
        ' The program runs as two real processes under mono, since a second instance can only be
        ' seen across processes.
        Dim exe = GetType(MessagesEditor.MessagesEditorForm).Assembly.Location
        Dim lockDir = NewFolder()
        Dim start = Function()
                        Dim info As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False}
                        ' TMPDIR points both processes at a fresh folder, so the test expects the
                        ' lock file there, away from any other running copy.
                        info.EnvironmentVariables("TMPDIR") = lockDir
                        info.EnvironmentVariables("MONO_IOMAP") = "all"
                        Return Process.Start(info)
                    End Function
        Dim first = start()
        Try
            Dim lockFile = Path.Combine(lockDir, "MessagesEditor-" & Environment.UserName & ".lock")
            ' The first instance is polled every 250 ms for up to 90 seconds until it holds the
            ' lock, stopping early if it has exited.
            Dim deadline = Now.AddSeconds(90)
            Do While Not IsLocked(lockFile) AndAlso Now < deadline AndAlso Not first.HasExited
                Threading.Thread.Sleep(250)
            Loop
            Assert.True(IsLocked(lockFile), "the first instance did not start")
            Using second = start()
                ' The second must end within 60 seconds while the first keeps running, so it ended
                ' by itself rather than replacing the first.
                Assert.True(second.WaitForExit(60000), "the second instance still runs")
            End Using
            Assert.False(first.HasExited)
        Finally
            ' The first instance is killed on every path, so no window outlives the test.
            If Not first.HasExited Then first.Kill()
            first.Dispose()
        End Try
    End Sub

    Private Shared Function IsLocked(lockFile As String) As Boolean
        If Not File.Exists(lockFile) Then Return False
        ' Read/write sharing lets the file open while another process holds it; only the byte lock
        ' tells whether it is held.
        Using s As New FileStream(lockFile, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
            Try
                ' Locking the first byte succeeds only when no other process holds it, and is
                ' released at once; an IOException means the lock is taken.
                s.Lock(0, 1)
                s.Unlock(0, 1)
                Return False
            Catch ex As IOException
                Return True
            End Try
        End Using
    End Function

    <Fact>
    Public Sub ME01_StartOpensTheMainWindowWithItsLabels()
        Dim f = StartForm()
        Try
            ' The data folder the status bar shows must hold Language/Language.xml and a Log
            ' folder after the start.
            Dim dir = Part(Of ToolStripStatusLabel)(f, "LabelStatusDir").Text
            Assert.True(File.Exists(Path.Combine(dir, "Language", "Language.xml")))
            Assert.True(Directory.Exists(Path.Combine(dir, "Log")))
            Assert.False(String.IsNullOrEmpty(Part(Of ToolStripMenuItem)(f, "MenuDatabaseMenu").Text))
            ' At least two interface languages are offered.
            Assert.True(Part(Of ToolStripComboBox)(f, "MenuDisplayLanguageList").Items.Count >= 2)
            ' With no licence file, the advert is shown.
            Assert.True(LicenceKeyManagement.AdvertizingView)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub ME02_NewDatabaseIsWrittenWithItsFirstLanguage()
        Dim theFile = Path.Combine(NewFolder(), "New.xml")
        Dim f = StartForm()
        Try
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "MenuDatabaseNew").PerformClick(),
                      FileName(theFile), Modal.Enter("Deutsch"), EditAndRecord("Hallo Welt"))
            Assert.True(File.Exists(theFile), "no file " & theFile)
            ' The new file must hold a Deutsch element and the recorded text.
            Assert.Contains("<Deutsch", File.ReadAllText(theFile))
            Assert.Contains("Hallo Welt", File.ReadAllText(theFile))
        Finally
            Finish(f)
        End Try
    End Sub

End Class
