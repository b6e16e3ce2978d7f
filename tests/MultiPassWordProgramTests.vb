Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports LibraryGlobal
Imports MultiPassWord
Imports Xunit

''' <summary>
''' MultiPassWord's program jobs (MP18, MP23 to MP27, MP29, MP30): import and export, timer, tray,
''' display, status-bar settings, about, licence and exit, run through the main form's own handlers,
''' the dialogs answered as a user would.
''' </summary>
Public Class MultiPassWordProgramTests

    Private Shared Function Main(f As Form) As TreeNode
        Return Tree(f).Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.ImageKey = "Main")
    End Function

    ''' <summary>The 12 column titles of the CSV file (messages 20 to 31 of the main form).</summary>
    Private Shared Function CsvHeaders() As String()
        Return Enumerable.Range(20, 12).Select(Function(i) LanguageMgnt.GetFormMessage("MultiPassWordForm", i, Nothing, False)).ToArray()
    End Function

    ''' <summary>Answers the CSV import dialog: the file, the automatic association of the columns, the result, OK.</summary>
    Private Shared Function ImportFile(thePath As String) As Func(Of Form, Boolean)
        Return Function(f)
                   If f.GetType().Name <> "ImportCSVDialog" Then Return False
                   Ctl(Of TextBox)(f, "TextSourceFile").Text = thePath
                   [Call](f, "ButtonReloadingFile_Click", f, EventArgs.Empty)
                   [Call](f, "ButtonNext_Click", f, EventArgs.Empty)
                   [Call](f, "ButtonAssociatedAuto_Click", f, EventArgs.Empty)
                   [Call](f, "ButtonNext_Click", f, EventArgs.Empty)
                   Click(f, "ButtonOK")
                   Return True
               End Function
    End Function

    ''' <summary>A database with the entries of a CSV file imported in its Main category.</summary>
    Private Shared Function DatabaseWithEntries(f As Form, folder As String) As TreeNode
        NewDatabase(f, Path.Combine(folder, "Data.pwd"), "master")
        Dim csv = Path.Combine(folder, "In.csv")
        File.WriteAllLines(csv, {
            String.Join(";", CsvHeaders()),
            "Bank / Cards;Visa;john;s3cret;;www.bank.example;;card notes;;;;",
            "Bank;Account;jane;pa55;;https://bank.example;;;;;;",
            ";Mail;me;m4il;;;;;;;;",
            "Bank;;nobody;;;;;;;;;"})
        Dim theMain = Main(f)
        Tree(f).SelectedNode = theMain
        Answering(Sub() Click(f, "ToolDataViewCategoryImport"), ImportFile(csv))
        Return theMain
    End Function

    ' ---- MP18 ------------------------------------------------------------------------------------

    <Fact>
    Public Sub MP18_CsvImportMakesSubCategoriesFromPaths()
        Dim f = StartForm()
        Try
            Dim theMain = DatabaseWithEntries(f, NewFolder())
            Dim bank = theMain.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Bank")
            Dim cards = bank.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "Cards")
            Assert.Contains(cards.Nodes.Cast(Of TreeNode)(), Function(n) n.Text = "Visa")
            Assert.Contains(bank.Nodes.Cast(Of TreeNode)(), Function(n) n.Text = "Account")
            Assert.Equal("", Errors())
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>Types the text into every text box of the dialog (a password and its retype) and accepts it.</summary>
    Private Shared Function EnterTwice(theText As String) As Func(Of Form, Boolean)
        Return Function(f)
                   For Each t In Modal.Controls(f).OfType(Of TextBoxBase)().Where(Function(x) x.Visible AndAlso x.Enabled)
                       t.Text = theText
                   Next
                   f.AcceptButton.PerformClick()
                   Return True
               End Function
    End Function

    Private Shared Function Child(theNode As TreeNode, theText As String) As TreeNode
        Return theNode.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = theText)
    End Function

    <Fact>
    Public Sub MP18_SQLiteExportWithPasswordOpensOnlyWithIt()
        Dim f = StartForm()
        Try
            Dim folder = NewFolder()
            Dim bank = Child(DatabaseWithEntries(f, folder), "Bank")
            Dim db = Path.Combine(folder, "Bank.db")
            Tree(f).SelectedNode = bank
            Answering(Sub() Click(f, "ToolDataViewCategoryExportSQLite"), FileName(db), EnterTwice("sqlpass"))
            Assert.Equal("", Errors())

            Using conn As New System.Data.SQLite.SQLiteConnection("Data Source=" & db)
                conn.SetPassword("sqlpass")
                conn.Open()
                Using cmd As New System.Data.SQLite.SQLiteCommand("SELECT title, login, passwordvalue, category FROM MultiPassWord ORDER BY title", conn)
                    Dim rows As New List(Of String)
                    Using r = cmd.ExecuteReader()
                        While r.Read()
                            rows.Add(String.Join("|", r(0), r(1), r(2), r(3)))
                        End While
                    End Using
                    Assert.Equal({"Account|jane|pa55|Bank", "Visa|john|s3cret|Cards"}, rows.ToArray())
                End Using
            End Using
            ' Without the password the file is no database.
            Using conn As New System.Data.SQLite.SQLiteConnection("Data Source=" & db)
                conn.Open()
                Using cmd As New System.Data.SQLite.SQLiteCommand("SELECT count(*) FROM MultiPassWord", conn)
                    Assert.ThrowsAny(Of Exception)(Function() cmd.ExecuteScalar())
                End Using
            End Using
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MP18_PassFileRoundTripWithAndWithoutPassphrase()
        Dim f = StartForm()
        Try
            Dim folder = NewFolder()
            Dim visa = Child(Child(DatabaseWithEntries(f, folder), "Bank"), "Cards").Nodes(0)
            Dim list = Ctl(Of ListView)(f, "ListMPWdata")
            For Each phrase In {"passphrase", ""}
                Dim pass = Path.Combine(folder, "Visa" & phrase.Length & ".pass")
                Tree(f).SelectedNode = visa
                Application.DoEvents()
                Assert.Equal("Visa", list.Items(0).Text)
                Answering(Sub() Click(f, "ToolMPWexport"), FileName(pass), If(phrase = "", Modal.Click("Annuler", "Cancel"), Modal.Enter(phrase)))
                Assert.Equal(phrase = "", File.ReadAllText(pass).StartsWith("<?xml"))
                Assert.DoesNotContain("s3cret", File.ReadAllText(pass))

                [Call](f, "InitPWD")
                Assert.NotEqual("Visa", list.Items(0).Text)
                If phrase = "" Then
                    Answering(Sub() Click(f, "ToolMPWimport"), FileName(pass))
                Else
                    Answering(Sub() Click(f, "ToolMPWimport"), FileName(pass), Modal.Enter(phrase))
                End If
                Assert.Equal("Visa", list.Items(0).Text)
                Assert.Equal("john", list.Items(1).Text)
                Assert.StartsWith("s3cret]|[", list.Items(2).SubItems(0).Tag.ToString())
            Next
            Assert.Equal("", Errors())
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MP18_CategoryExportShowsTheGridAndWritesCsv()
        Dim f = StartForm()
        Try
            Dim folder = NewFolder()
            Dim csv = Path.Combine(folder, "Out.csv")
            Tree(f).SelectedNode = Child(DatabaseWithEntries(f, folder), "Bank")
            Dim shown As New List(Of String)
            ' The grid dialog: its rows are read, then its own Export button writes the CSV file and it is closed.
            Dim grid = Function(g As Form)
                           If g.GetType().Name <> "GridViewDialog" Then Return False
                           Dim view = Ctl(Of DataGridView)(g, "DataGVlist")
                           shown.AddRange(view.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells("Title").Value.ToString()))
                           g.BeginInvoke(Sub()
                                             Click(g, "ToolDataGVlistExport")
                                             g.Close()
                                         End Sub)
                           Return True
                       End Function
            Answering(Sub() Click(f, "ToolDataViewCategoryExport"), grid, Modal.Click("Yes", "Oui"), FileName(csv))
            Assert.Equal({"Account", "Visa"}, shown.OrderBy(Function(x) x).ToArray())
            Dim lines = File.ReadAllLines(csv)
            Assert.Contains(lines, Function(l) l.Contains(";Bank;Account;jane;pa55;"))
            Assert.Contains(lines, Function(l) l.Contains(";Cards;Visa;john;s3cret;"))
            Assert.Equal("", Errors())
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>Pumps the messages until the condition holds or the seconds have passed.</summary>
    Private Shared Function WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim limit = Now.AddSeconds(seconds)
        While Not condition() AndAlso Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return condition()
    End Function

    ' ---- MP23 ------------------------------------------------------------------------------------

    <Fact>
    Public Sub MP23_AutoCloseTimerClosesTheDatabaseAfterTheSetTime()
        Dim f = StartForm()
        Try
            NewDatabase(f, Path.Combine(NewFolder(), "Timer.pwd"), "master")
            Tree(f).SelectedNode = Tree(f).Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.ImageKey = "Option")
            Ctl(Of CheckBox)(f, "CheckBoxDatabaseAutoClose").Checked = True
            Ctl(Of TrackBar)(f, "OptionDurationAutoClose").Value = 3
            Click(f, "ButtonOkOption")
            If Ctl(Of ToolStripItem)(f, "ButtonStatusAlert").Enabled Then Click(f, "FileMenuItemSave")

            ' The window loses the focus: the timer starts, one tick a minute (made short here).
            Dim timer = Ctl(Of Timer)(f, "TimerPWD")
            [Call](f, "MultiPassWordForm_Deactivate", f, EventArgs.Empty)
            Assert.True(timer.Enabled)
            timer.Interval = 100
            Dim started = Now
            Assert.True(WaitFor(Function() Tree(f).Nodes.Count = 0))
            Assert.True((Now - started).TotalMilliseconds >= 150, "closed before the set number of ticks")
            Assert.False(timer.Enabled)
            Assert.Equal("", Errors())
        Finally
            f.Dispose()
        End Try
    End Sub

    ' ---- MP24 ------------------------------------------------------------------------------------

    <Fact>
    Public Sub MP24_TrayHidesTheWindowAndItsMenuShowsOpensAndAbout()
        Dim f = StartForm()
        Try
            Dim theFile = Path.Combine(NewFolder(), "Tray.pwd")
            NewDatabase(f, theFile, "master")
            Click(f, "FileMenuItemClose")
            Dim tray = Ctl(Of ToolStripMenuItem)(f, "ButtonStatusIconTray")
            If Not tray.Checked Then Click(f, "ButtonStatusIconTray")
            Dim icon = Ctl(Of NotifyIcon)(f, "NotifyIconMPW")
            Assert.True(icon.Visible)
            Assert.Same(Ctl(Of ContextMenuStrip)(f, "ContextMenuTray"), icon.ContextMenuStrip)

            [Call](f, "ToIconProgram")
            Assert.False(f.Visible)
            Assert.True(Ctl(Of Timer)(f, "TimerPWD").Enabled)

            ' About from the tray menu: the program's About box with its name and version.
            Dim about As String = Nothing
            Answering(Sub() Click(f, "MenuTrayAbout"), Function(d)
                                                          about = String.Join("|", Modal.Controls(d).Select(Function(c) c.Text))
                                                          d.Close()
                                                          Return True
                                                      End Function)
            Assert.Contains("MultiPassWord", about)
            Assert.Contains("1.0.0", about)

            ' Open from the tray menu: the window comes back with the database opened.
            Answering(Sub() Click(f, "MenuTrayOpen"), FileName(theFile), Modal.Enter("master"))
            Assert.True(f.Visible)
            Assert.Contains(Tree(f).Nodes(0).Nodes.Cast(Of TreeNode)(), Function(n) n.ImageKey = "Main")

            [Call](f, "ToIconProgram")
            Click(f, "MenuTrayMPW")
            Assert.True(f.Visible)
            Click(f, "ButtonStatusIconTray")
            Assert.False(icon.Visible)
            Assert.Equal("", Errors())
        Finally
            f.Dispose()
        End Try
    End Sub

    ' ---- MP25 ------------------------------------------------------------------------------------

    <Fact>
    Public Sub MP25_DisplayToolbarsSimpleGuiLanguageEditorAndSplitter()
        Dim f = StartForm()
        Try
            NewDatabase(f, Path.Combine(NewFolder(), "Display.pwd"), "master")
            ' Toolbars: each menu item hides its bar and keeps the choice in the preferences.
            For Each pair In {({"DisplayMenuItemMainIcon", "ToolMain"}), ({"DisplayMenuItemCategoryIcon", "ToolDataView"})}
                Dim bar = Ctl(Of ToolStrip)(f, pair(1))
                Dim was = bar.Visible
                Click(f, pair(0))
                Assert.NotEqual(was, bar.Visible)
                Assert.Equal(bar.Visible, CBool(PreferencesMgnt.GetPreferences(pair(0), Not bar.Visible, "Global")))
                Click(f, pair(0))
                Assert.Equal(was, bar.Visible)
            Next

            ' Simple GUI: the tree gives way to the simple list, and back.
            Dim easy = Ctl(Of ListView)(f, "ListViewEasyPassword")
            Dim wasEasy = easy.Visible
            Click(f, "DisplayMenuItemSimplyGUI")
            Assert.NotEqual(wasEasy, easy.Visible)
            Click(f, "DisplayMenuItemSimplyGUI")
            Assert.Equal(wasEasy, easy.Visible)

            Dim firstTitle = LanguageMgnt.GetFormMessage("MultiPassWordForm", 21, Nothing, False)

            ' The labels editor opens on the program's language file; closing it unsaved reloads the file.
            Dim editor As String = Nothing
            Answering(Sub() Click(f, "DisplayMenuItemLanguage"), Function(d)
                                                                     editor = d.GetType().Name
                                                                     Return Modal.Click("Fermer", "Close")(d)
                                                                 End Function)
            Assert.Equal("LanguageDialog", editor)
            Assert.Equal(firstTitle, LanguageMgnt.GetFormMessage("MultiPassWordForm", 21, Nothing, False))

            ' Splitter images on or off, kept in the preferences.
            Dim splitter = Ctl(Of ToolStripMenuItem)(f, "ButtonStatusSeparator")
            Dim wasSplit = splitter.Checked
            Click(f, "ButtonStatusSeparator")
            Assert.Equal(Not wasSplit, CBool(PreferencesMgnt.GetPreferences("Splitter", wasSplit, "Global")))
            Click(f, "ButtonStatusSeparator")
            Assert.Equal("", Errors())
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MP25_InterfaceLanguageRelabelsTheWindow()
        ' Started fresh: the language file is made from the one the program ships.
        Dim beside = Shipped.FreshLanguage("002_MultiPassWord", Path.Combine(MainDir(), "Language", "Language.xml"))
        Dim f = StartForm()
        Try
            Dim list = Ctl(Of ToolStripComboBox)(f, "DisplayMenuItemListLanguage")
            Dim open = Ctl(Of ToolStripMenuItem)(f, "FileMenuItemOpen")
            Assert.Equal("France", list.Text)
            Assert.Equal("&Ouvrir...", open.Text)
            ' the status bar names the program's own data folder
            Assert.Equal(MainDir(), Ctl(Of ToolStripStatusLabel)(f, "LabelStatusDir").Text)
            Dim firstTitle = LanguageMgnt.GetFormMessage("MultiPassWordForm", 21, Nothing, False)
            list.SelectedItem = "English"
            Application.DoEvents()
            Assert.Equal("English", LanguageMgnt.currentLanguage.currentCountry)
            Assert.Equal("English", PreferencesMgnt.GetPreferences("Language", ""))
            Assert.NotEqual(firstTitle, LanguageMgnt.GetFormMessage("MultiPassWordForm", 21, Nothing, False))
            Assert.Equal("&Open...", open.Text)
            list.SelectedItem = "France"
            Application.DoEvents()
            Assert.Equal(firstTitle, LanguageMgnt.GetFormMessage("MultiPassWordForm", 21, Nothing, False))
            Assert.Equal("&Ouvrir...", open.Text)
            Assert.Equal("", Errors())
        Finally
            f.Dispose()
            File.Delete(beside)
        End Try
    End Sub

    <Fact>
    Public Sub MP25_RestoreTheDefaultLanguageFile()
        ' The shipped backup beside the program: under the tests that is the runner's folder.
        Dim language = Path.Combine(MainDir(), "Language", "Language.xml")
        Dim backup = Shipped.FreshLanguage("002_MultiPassWord", language)
        ' The program's language file with a damaged message 77 (the question of this job).
        Directory.CreateDirectory(Path.GetDirectoryName(language))
        File.WriteAllText(language, File.ReadAllText(backup).Replace("<Label77>", "<Label77>Damaged "))
        Dim f = StartForm()
        Try
            Assert.StartsWith("Damaged", LanguageMgnt.GetMessage(77))
            Answering(Sub() Click(f, "DisplayMenuItemLanguageInit"), Modal.Click("Yes", "Oui"))
            Assert.DoesNotContain("Damaged", File.ReadAllText(language))
            Assert.DoesNotContain("Damaged", LanguageMgnt.GetMessage(77))
            Assert.Equal("", Errors())
        Finally
            f.Dispose()
            File.Delete(backup)
        End Try
    End Sub

    ''' <summary>Closes the dialog, after reading its type name.</summary>
    Private Shared Function CloseIt(names As List(Of String)) As Func(Of Form, Boolean)
        Return Function(d)
                   names.Add(d.GetType().Name)
                   d.Close()
                   Return True
               End Function
    End Function

    ' ---- MP26 ------------------------------------------------------------------------------------

    <Fact>
    Public Sub MP26_StatusBarSettings()
        Dim f = StartForm()
        Dim theFile = Path.Combine(NewFolder(), "Status.pwd")
        Try
            NewDatabase(f, theFile, "master")
            ' Trace on/off: the trace window button follows, the choice is kept.
            Dim trace = Ctl(Of ToolStripMenuItem)(f, "ButtonStatusTraceActivate")
            If Not trace.Checked Then Click(f, "ButtonStatusTraceActivate")
            Click(f, "ButtonStatusTraceActivate")
            Assert.False(Ctl(Of ToolStripItem)(f, "ButtonStatusTraceDisplay").Enabled)
            Assert.False(CBool(PreferencesMgnt.GetPreferences("ButtonStatusTraceActivate", True, "Global")))
            Click(f, "ButtonStatusTraceActivate")
            Assert.True(Ctl(Of ToolStripItem)(f, "ButtonStatusTraceDisplay").Enabled)

            ' The trace window and the error list open and close.
            Dim shown As New List(Of String)
            Answering(Sub() Click(f, "ButtonStatusTraceDisplay"), CloseIt(shown))
            ErrorListMgnt.AddError("MP26 error shown in the list", False, False, False, False)
            Answering(Sub() Click(f, "ButtonStatusError"), CloseIt(shown))
            Assert.Equal(2, shown.Count)
            If ErrorListMgnt.theErrorList IsNot Nothing Then ErrorListMgnt.theErrorList.initErrorList()

            ' Browser program: unchecking the default browser asks for the program, kept in the preferences.
            Dim browser = Ctl(Of ToolStripMenuItem)(f, "ButtonStatusBrowser")
            If Not browser.Checked Then Click(f, "ButtonStatusBrowser")
            Dim program = Path.Combine(NewFolder(), "browser")
            File.WriteAllText(program, "")
            Answering(Sub() Click(f, "ButtonStatusBrowser"), FileName(program))
            Assert.False(browser.Checked)
            Assert.Equal(program, PreferencesMgnt.GetPreferences("DefaultBrowser", "", "Global"))
            Click(f, "ButtonStatusBrowser")
            Assert.Equal("", PreferencesMgnt.GetPreferences("DefaultBrowser", "x", "Global"))

            ' Loading the web page is for licensed users only: without a licence it does not change.
            Dim web = Ctl(Of ToolStripMenuItem)(f, "ButtonStatusLoadWeb")
            Dim wasWeb = web.Checked
            Click(f, "ButtonStatusLoadWeb")
            Assert.Equal(wasWeb, web.Checked)

            ' Check release: the choice and today's date are kept.
            Click(f, "ButtonStatusCheckRelease")
            Assert.True(CBool(PreferencesMgnt.GetPreferences("ButtonStatusCheckRelease", False, "Global")))
            Assert.True(IsDate(PreferencesMgnt.GetPreferences("LastCheckRelease", "", "Global")))
            Click(f, "ButtonStatusCheckRelease")
            Assert.Equal("", Errors())
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MP26_OpenLastFileReopensTheDatabaseAtTheNextStart()
        Dim f = StartForm()
        Dim g As MultiPassWordForm = Nothing
        Try
            NewDatabase(f, Path.Combine(NewFolder(), "Last.pwd"), "master")
            Click(f, "ButtonStatusOpenLastFile")
            Click(f, "FileMenuItemExit")
            Assert.True(f.IsDisposed)
            ' The exit ended the error list as the process end would.
            If ErrorListMgnt.theErrorList Is Nothing Then ErrorListMgnt.theErrorList = New ErrorListMgnt.ErrorMgnt()

            ' The next start asks the master password of that file (only its own dialog is answered) and opens it.
            Answering(Sub() g = StartForm(reopen:=True), Function(d) d.GetType().Name = "DialogEnter" AndAlso Modal.Enter("master")(d))
            Assert.Contains(Tree(g).Nodes(0).Nodes.Cast(Of TreeNode)(), Function(n) n.ImageKey = "Main")
            Assert.EndsWith("Last.pwd", g.Text)
            Assert.Equal("", Errors())
        Finally
            f.Dispose()
            If g IsNot Nothing Then g.Dispose()
            PreferencesMgnt.SetPreferences("ButtonStatusOpenLastFile", False, "Global")
            PreferencesMgnt.SavPreferences(True)
        End Try
    End Sub

    ' ---- MP29 ------------------------------------------------------------------------------------

    <Fact>
    Public Sub MP29_LicenceDialogRefusesAFileWithoutAValidKey()
        Dim f = StartForm()
        Try
            ' A licence file in the program's own form, whose keys were made by no one.
            Dim lic = Path.Combine(NewFolder(), "Forged.lic")
            Dim ds As New System.Data.DataSet("MultiPassWord")
            Dim t = ds.Tables.Add(LicenceKeyManagement.cXmlLicence)
            For Each c In {"Option", "App", "Label1", "Label2", "Key1", "Key2", "Id", "Public"}
                t.Columns.Add(c)
            Next
            t.Rows.Add("False", "MultiPassWord", "Customer", "Pro", Convert.ToBase64String(New Byte(31) {}), Convert.ToBase64String(New Byte(31) {}), "1", "")
            Using w As New StreamWriter(lic)
                Call New Xml.Serialization.XmlSerializer(GetType(System.Data.DataSet)).Serialize(w, ds)
            End Using

            Dim okEnabled As Boolean = True
            Dim licence = Function(d As Form)
                              If d.GetType().Name <> "DialogLicence" Then Return False
                              d.BeginInvoke(Sub()
                                                Click(d, "ButtonOpenLicence")
                                                okEnabled = Ctl(Of Button)(d, "OK_Button").Enabled
                                                Click(d, "Cancel_Button")
                                            End Sub)
                              Return True
                          End Function
            Dim refusal As String = Nothing
            Answering(Sub() Click(f, "HelpMenuItemInternetKey"), licence, FileName(lic), Function(d)
                                                                                             refusal = String.Join(" ", Modal.Controls(d).Select(Function(c) c.Text))
                                                                                             Return Modal.Click("OK")(d)
                                                                                         End Function)
            WaitFor(Function() Application.OpenForms.Count = 1)
            Assert.False(String.IsNullOrEmpty(refusal))
            Assert.False(okEnabled)
            Assert.True(LicenceKeyManagement.AdvertizingView)
            Assert.False(File.Exists(MainDir() & "Licence.lic"))
        Finally
            f.Dispose()
        End Try
    End Sub

    ' ---- MP30 ------------------------------------------------------------------------------------

    <Fact>
    Public Sub MP30_ExitSavesThePreferencesAndClearsTheClipboard()
        Dim f = StartForm()
        Try
            NewDatabase(f, Path.Combine(NewFolder(), "Exit.pwd"), "master")
            Dim clear = Ctl(Of ToolStripMenuItem)(f, "ButtonStatusClearClipboard")
            If Not clear.Checked Then Click(f, "ButtonStatusClearClipboard")
            Dim split = Ctl(Of SplitContainer)(f, "SplitMainForm")
            split.SplitterDistance = 321
            Clipboard.SetText("a copied password")
            Click(f, "FileMenuItemExit")
            Assert.True(f.IsDisposed)
            Assert.False(Clipboard.ContainsText())
            ' The preferences were written to the file: read back as the next start does.
            PreferencesMgnt.ChangePrefsDirectory(MainDir())
            Assert.Equal(321, CInt(PreferencesMgnt.GetPreferences("SplitMainForm", 0, "Global")))
            Assert.True(CBool(PreferencesMgnt.GetPreferences("ButtonStatusClearClipboard", False, "Global")))
        Finally
            f.Dispose()
            ' The exit ended the program's error list as the process end would: the next test starts as a new process does.
            If ErrorListMgnt.theErrorList Is Nothing Then ErrorListMgnt.theErrorList = New ErrorListMgnt.ErrorMgnt()
        End Try
    End Sub

End Class
