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

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function NewFolder() As String
        Dim d = Path.Combine(Path.GetTempPath(), "mp2-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>Starts the main form as the program does, without the release check or the reopening of a former database.</summary>
    Private Shared Function StartForm() As MultiPassWordForm
        Dim main = FileSystemLib.CheckPath(FileSystemLib.CheckPath(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)) & My.Application.Info.Title)
        Directory.CreateDirectory(main)
        PreferencesMgnt.StopPreferences()
        PreferencesMgnt.ChangePrefsDirectory(main)
        PreferencesMgnt.SetPreferences("ButtonStatusCheckRelease", False, "Global")
        PreferencesMgnt.SetPreferences("ButtonStatusOpenLastFile", False, "Global")
        PreferencesMgnt.SetPreferences("LastDatabase", "", "Global")
        PreferencesMgnt.SetPreferences("FirstLaunch", False)
        PreferencesMgnt.SavPreferences(True)
        ErrorListMgnt.theErrorList.initErrorList()
        Dim f As New MultiPassWordForm()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>The errors the program recorded since the form started.</summary>
    Private Shared Function Errors() As String
        Dim theList = CType(GetType(ErrorListMgnt.ErrorMgnt).GetField("errorList", Any).GetValue(ErrorListMgnt.theErrorList), Microsoft.VisualBasic.Collection)
        Return String.Join(vbLf, theList.Cast(Of Object)().Select(Function(x) x.ToString()))
    End Function

    Private Shared Function [Call](o As Object, name As String, ParamArray args As Object()) As Object
        Dim m = o.GetType().GetMethods(Any).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(o, args)
    End Function

    Private Shared Function Ctl(Of T)(o As Object, name As String) As T
        Dim p = o.GetType().GetProperty(name, Any)
        If p IsNot Nothing Then Return CType(p.GetValue(o), T)
        Return CType(o.GetType().GetField(name, Any).GetValue(o), T)
    End Function

    Private Shared Sub Click(o As Object, name As String)
        Dim item = Ctl(Of Object)(o, name)
        If TypeOf item Is ToolStripSplitButton Then
            CType(item, ToolStripSplitButton).PerformButtonClick()
        ElseIf TypeOf item Is ToolStripItem Then
            CType(item, ToolStripItem).PerformClick()
        Else
            CType(item, Button).PerformClick()
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>Types the path into a file dialog and accepts it.</summary>
    Private Shared Function FileName(thePath As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim box = Modal.Controls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.Visible)
                   If box Is Nothing OrElse f.AcceptButton Is Nothing Then Return False
                   box.Text = thePath
                   f.AcceptButton.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Runs the action while the answers are given, and checks they were all used.</summary>
    Private Shared Sub Answering(action As Action, ParamArray answers As Func(Of Form, Boolean)())
        Using m As New Modal(answers)
            action()
            Application.DoEvents()
            Assert.True(m.Done, "not every dialog was answered")
        End Using
    End Sub

    ''' <summary>Creates a database through File > New, with its master password given twice.</summary>
    Private Shared Sub NewDatabase(f As Form, theFile As String)
        Answering(Sub() Click(f, "FileMenuItemNew"), FileName(theFile), Modal.Enter("master"), Modal.Enter("master"), Modal.Enter())
    End Sub

    Private Shared Function Tree(f As Form) As TreeView
        Return Ctl(Of TreeView)(f, "TreeViewData")
    End Function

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
        NewDatabase(f, Path.Combine(folder, "Data.pwd"))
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
            NewDatabase(f, Path.Combine(NewFolder(), "Timer.pwd"))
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

End Class
