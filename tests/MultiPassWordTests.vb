Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports LibraryGlobal
Imports MultiPassWord
Imports Xunit

''' <summary>
''' MultiPassWord's database and entry jobs (MP1 to MP17, MP19 to MP22), run through the main form's own
''' handlers and methods, the dialogs answered as a user would.
''' </summary>
Public Class MultiPassWordTests

    ''' <summary>Fills the entry dialog (PasswordEdit) and presses OK.</summary>
    Private Shared Function Entry(title As String, login As String, password As String, Optional note As String = "", Optional web As String = "", Optional expiry As Date = Nothing) As Func(Of Form, Boolean)
        Return Function(f)
                   If f.Name <> "PasswordEdit" Then Return False
                   Ctl(Of TextBox)(f, "TextPasswordWeb").Text = web
                   If expiry <> Nothing Then
                       Ctl(Of CheckBox)(f, "CheckPasswordDate").Checked = True
                       Ctl(Of DateTimePicker)(f, "TextPasswordDate").Value = expiry
                   End If
                   Ctl(Of TextBox)(f, "TextPasswordTitle").Text = title
                   Ctl(Of TextBox)(f, "TextPasswordLogin").Text = login
                   Ctl(Of TextBox)(f, "TextPasswordPassword").Text = password
                   Ctl(Of TextBox)(f, "TextPasswordNote").Text = note
                   Ctl(Of Button)(f, "OK_Button").PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Clicks a day in the date dialog's calendar and presses OK.</summary>
    Private Shared Function Day(theDay As Date) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim calendar = Modal.Controls(f).OfType(Of MonthCalendar)().FirstOrDefault()
                   If calendar Is Nothing Then Return False
                   calendar.SetDate(theDay)
                   GetType(MonthCalendar).GetMethod("OnDateSelected", Any).Invoke(calendar, {New DateRangeEventArgs(theDay, theDay)})
                   f.AcceptButton.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Fills the two text boxes of a double entry dialog and presses OK.</summary>
    Private Shared Function Texts(first As String, second As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Ctl(Of TextBox)(f, "TextInfo1").Text = first
                   Ctl(Of TextBox)(f, "TextInfo2").Text = second
                   f.AcceptButton.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>In the merge dialog: picks the option, then the file through its button (its dialogs answered next), then OK.</summary>
    Private Shared Function Merge(theOption As String) As Func(Of Form, Boolean)
        Return Function(f)
                   If f.Name <> "PasswordMerge" Then Return False
                   Ctl(Of RadioButton)(f, theOption).Checked = True
                   f.BeginInvoke(Sub()
                                     Ctl(Of Button)(f, "DatabaseMergeFileButton").PerformClick()
                                     Ctl(Of Button)(f, "OK_Button").PerformClick()
                                 End Sub)
                   Return True
               End Function
    End Function

    ''' <summary>A small picture file.</summary>
    Private Shared Function Picture(folder As String) As String
        Dim thePath = Path.Combine(folder, "face.png")
        Using b As New Drawing.Bitmap(8, 8)
            b.SetPixel(1, 1, Drawing.Color.Red)
            b.Save(thePath, Drawing.Imaging.ImageFormat.Png)
        End Using
        Return thePath
    End Function

    Private Shared Function Nodes(c As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return c.Cast(Of TreeNode)().SelectMany(Function(n) {n}.Concat(Nodes(n.Nodes)))
    End Function

    Private Shared Function Find(f As Form, text As String) As TreeNode
        Return Nodes(Tree(f).Nodes).FirstOrDefault(Function(n) n.Text = text AndAlso Not n.FullPath.Contains(ByIcon(f, "Option").FullPath))
    End Function

    ''' <summary>Selects the node with this text, as a click in the tree does.</summary>
    Private Shared Function [Select](f As Form, text As String) As TreeNode
        Dim found = Find(f, text)
        Tree(f).SelectedNode = found
        Application.DoEvents()
        Return found
    End Function

    Private Shared Function ByIcon(f As Form, key As String) As TreeNode
        Return Tree(f).Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.ImageKey = key)
    End Function

    ' ---- MP1, MP2 ----------------------------------------------------------------------------------

    <Fact>
    Public Sub MP1_StartAndNewDatabaseHoldsTheDefaultNodes()
        Dim f = StartForm()
        Try
            Dim theFile = Path.Combine(NewFolder(), "Start.pwd")
            NewDatabase(f, theFile, "")
            Dim root = Tree(f).Nodes(0)
            Assert.Equal({"Info", "Stat", "Option", "Trash", "Main"}, root.Nodes.Cast(Of TreeNode)().Select(Function(n) n.ImageKey).ToArray())
            ' a new database on that file, stopped at a wrong key confirmation, leaves the file as it was
            Dim before = File.ReadAllBytes(theFile)
            Click(f, "FileMenuItemClose")
            Answering(Sub() Click(f, "FileMenuItemNew"),
                      Function(d)
                          ' the save dialog's question on the existing file comes from its OK, so OK is pressed after this answer
                          Modal.Controls(d).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.Visible).Text = theFile
                          d.BeginInvoke(Sub() d.AcceptButton.PerformClick())
                          Return True
                      End Function,
                      Modal.Click("Yes", "Oui"), Modal.Enter("a1"), Modal.Enter("b2"), Modal.Click("OK", "Valider"))
            Assert.Equal(before, File.ReadAllBytes(theFile))
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>Adds an entry to a category, as the user does: select it, clear the fields, New, fill the dialog.</summary>
    Private Shared Sub AddEntry(f As Form, category As String, answer As Func(Of Form, Boolean))
        [Select](f, category)
        Click(f, "ToolMPWinit")
        Answering(Sub() Click(f, "ToolMPWnew"), answer)
    End Sub

    ''' <summary>MP19: each merge option, for an entry present in both databases (its note only in the open one):
    ''' Replace takes the other's entry whole, Erase overwrites the fields the other holds, the third fills the empty ones.</summary>
    <Theory>
    <InlineData("DatabaseMergeOptionReplace", "other", False)>
    <InlineData("DatabaseMergeOptionMergeEmpty", "jdoe", True)>
    <InlineData("DatabaseMergeOptionErase", "other", True)>
    Public Sub MP19_EachMergeOption(theOption As String, login As String, keepsNote As Boolean)
        Dim f = StartForm()
        Try
            Dim folder = NewFolder()
            Dim source = Path.Combine(folder, "Source.pwd")
            NewDatabase(f, source, "")
            AddEntry(f, "Banque", Entry("Account", "other", "s1", web:="https://bank.example"))
            AddEntry(f, "Banque", Entry("Loan", "l1", "s2"))
            Click(f, "FileMenuItemSave")
            Click(f, "FileMenuItemClose")
            NewDatabase(f, Path.Combine(folder, "Target.pwd"), "")
            AddEntry(f, "Banque", Entry("Account", "jdoe", "t1", "target note"))
            Answering(Sub() Click(f, "FileMenuItemMerge"), Merge(theOption), FileName(source))
            Dim account = Find(f, "Account")
            Assert.Equal(1, account.Parent.Nodes.Cast(Of TreeNode)().Count(Function(n) n.Text = "Account"))
            Assert.Equal(login, account.Nodes.Cast(Of TreeNode)().First(Function(n) n.ImageKey = "Login").Text)
            Assert.Equal(keepsNote, account.Nodes.Cast(Of TreeNode)().Any(Function(n) n.ImageKey = "Note"))
            Assert.Contains(account.Nodes.Cast(Of TreeNode)(), Function(n) n.ImageKey = "Web" AndAlso n.Text = "https://bank.example")
            Assert.Equal("Banque", Find(f, "Loan").Parent.Text)
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP17: the date search finds the entry expiring after the chosen day (today), the expired search the one that expired before it.</summary>
    <Fact>
    Public Sub MP17_SearchDatesAndExpiredEntries()
        Dim f = StartForm()
        Try
            NewDatabase(f, Path.Combine(NewFolder(), "Dates.pwd"), "")
            AddEntry(f, "Banque", Entry("Future", "a", "p", expiry:=Date.Today.AddDays(30)))
            AddEntry(f, "Internet", Entry("Old", "b", "p", expiry:=New Date(2024, 6, 1)))
            Tree(f).SelectedNode = ByIcon(f, "Main")
            Answering(Sub() Click(f, "ToolDataViewEndDate"), Day(Date.Today), Modal.Enter())
            Assert.Equal("Future", Tree(f).SelectedNode.Text)
            Tree(f).SelectedNode = ByIcon(f, "Main")
            ' "Nothing found" would be told in a message: it is closed and counted.
            Dim told = False
            Using m As New Modal(Function(d)
                                     told = True
                                     Return Modal.Click()(d)
                                 End Function)
                Click(f, "ToolDataViewEndDateList")
            End Using
            Assert.False(told)
            Assert.Equal("Old", Tree(f).SelectedNode.Text)
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP3: a recent database whose file is gone is named in the message and leaves the File menu and the preferences; the other stays.</summary>
    <Fact>
    Public Sub MP3_MissingRecentFileIsDropped()
        Dim f = StartForm()
        Try
            Dim folder = NewFolder()
            Dim gone = Path.Combine(folder, "Gone.pwd"), kept = Path.Combine(folder, "Kept.pwd")
            NewDatabase(f, gone, "")
            Click(f, "FileMenuItemClose")
            NewDatabase(f, kept, "")
            Click(f, "FileMenuItemClose")
            File.Delete(gone)
            Dim recent = Enumerable.Range(1, 5).Select(Function(i) Ctl(Of ToolStripMenuItem)(f, "FileMenuRecentFile" & i))
            Dim item = recent.First(Function(x) x.Available AndAlso x.Text.EndsWith("Gone.pwd"))
            Dim told As String = Nothing
            Answering(Sub() item.PerformClick(), Function(d)
                                                     told = Modal.Said(d)
                                                     Return Modal.Click()(d)
                                                 End Function)
            Assert.Contains("Gone.pwd", told)
            Assert.DoesNotContain(recent, Function(x) x.Available AndAlso x.Text.EndsWith("Gone.pwd"))
            Assert.Contains(recent, Function(x) x.Available AndAlso x.Text.EndsWith("Kept.pwd"))
            Dim prefs = File.ReadAllText(PreferencesMgnt.theAppPrefs.theXmlFile)
            Assert.DoesNotContain("Gone.pwd", prefs)
            Assert.Contains("Kept.pwd", prefs)
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP11: a note of two lines keeps them, no more, when its entry is saved again and when it is duplicated.</summary>
    <Fact>
    Public Sub MP11_NoteKeepsItsLinesThroughSaveAndDuplicate()
        Dim f = StartForm()
        Try
            NewDatabase(f, Path.Combine(NewFolder(), "Note.pwd"), "")
            Dim twoLines = "first" & vbCrLf & "second"
            AddEntry(f, "Banque", Entry("Account", "jdoe", "pw", twoLines))
            AddEntry(f, "Banque", Entry("Other", "jd", "pw2"))
            Dim note = Ctl(Of TextBox)(f, "TextMPWnote")
            [Select](f, "Account")
            Assert.Equal(twoLines, note.Text)
            Click(f, "ToolMPWchange")
            [Select](f, "Other")
            [Select](f, "Account")
            Assert.Equal(twoLines, note.Text)
            Click(f, "ToolMPWduplicate")
            [Select](f, "Account DOUBLE")
            Assert.Equal(twoLines, note.Text)
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP3: opening a database makes the rotating backups (kept to the chosen count) and the month's copy, in the backup folder of its options.</summary>
    <Fact>
    Public Sub MP3_OpeningMakesTheBackups()
        Dim f = StartForm()
        Try
            Dim folder = NewFolder()
            Dim backups = Path.Combine(folder, "Backup")
            Directory.CreateDirectory(backups)
            Dim theFile = Path.Combine(folder, "Kept.pwd")
            NewDatabase(f, theFile, "")
            Tree(f).SelectedNode = ByIcon(f, "Option")
            Ctl(Of CheckBox)(f, "CheckBoxDatabaseAutoBackup").Checked = True
            Ctl(Of CheckBox)(f, "CheckBoxDatabaseAutoBackupMonth").Checked = True
            Ctl(Of TrackBar)(f, "OptionNumberAutoBackup").Value = 2
            Ctl(Of TextBox)(f, "DatabaseBackupFolderText").Text = backups
            Click(f, "ButtonOkOption")
            For i = 1 To 3
                Click(f, "FileMenuItemClose")
                Answering(Sub() Click(f, "FileMenuItemOpen"), FileName(theFile))
                Assert.NotEqual(0, Tree(f).Nodes.Count)
            Next
            Dim made = Directory.GetFiles(backups).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x).ToArray()
            Assert.Equal({"1_Kept_bak.pwd", "2_Kept_bak.pwd", "Kept_bak_" & Now.ToString("MM") & ".pwd"}, made)
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP6, MP7, MP13: an entry added through its dialog keeps its password; shown again, it is copied to the clipboard.</summary>
    <Fact>
    Public Sub MP6_EntryKeepsItsPasswordAndCopiesIt()
        Dim f = StartForm()
        Try
            NewDatabase(f, Path.Combine(NewFolder(), "Entry.pwd"), "")
            AddEntry(f, "Banque", Entry("Account", "jdoe", "pa55word"))
            [Select](f, "Banque")
            Click(f, "ToolMPWinit")
            [Select](f, "Account")
            Dim list = Ctl(Of ListView)(f, "ListMPWdata")
            Assert.Equal("jdoe", list.Items(1).Text)
            list.Items(2).Selected = True
            Click(f, "ToolMPWdataCopy")
            Assert.Equal("pa55word", Clipboard.GetText())
            ' an edit of the entry's title by a double-click is kept: leaving the entry asks first
            list.SelectedItems.Clear()
            list.Items.Cast(Of ListViewItem)().First(Function(i) i.ImageKey = "Main").Selected = True
            Answering(Sub() [Call](f, "ListMPWdata_MouseDoubleClick", list, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)), Modal.Enter("Account2"))
            Answering(Sub() [Select](f, "Banque"), Modal.Click("Annuler", "Cancel"))
            Assert.Equal("Account", Tree(f).SelectedNode.Text)
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP5: a new master password in the properties is the key the file is saved under; the old one is then refused.</summary>
    <Fact>
    Public Sub MP5_NewMasterPasswordReplacesTheOld()
        Dim f = StartForm()
        Try
            Dim theFile = Path.Combine(NewFolder(), "Key.pwd")
            NewDatabase(f, theFile, "old1")
            Click(f, "FileMenuItemProperties")
            Ctl(Of TextBox)(f, "TextPropertyPassword").Text = "new2"
            Ctl(Of TextBox)(f, "TextPropertyConfirm").Text = "new2"
            Assert.NotNull(Ctl(Of PictureBox)(f, "PicturePasswordStrength").Image)
            Answering(Sub() Click(f, "ButtonOkProperty"), Modal.Enter())
            Click(f, "FileMenuItemClose")
            Answering(Sub() Click(f, "FileMenuItemOpen"), FileName(theFile), Modal.Enter("old1"), Modal.Enter())
            Assert.Equal(0, Tree(f).Nodes.Count)
            Answering(Sub() Click(f, "FileMenuItemOpen"), FileName(theFile), Modal.Enter("new2"))
            Assert.NotEqual(0, Tree(f).Nodes.Count)
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP15: a category renamed, then deleted (it is empty), then all deleted.</summary>
    <Fact>
    Public Sub MP15_CategoriesRenamedAndDeleted()
        Dim f = StartForm()
        Try
            NewDatabase(f, Path.Combine(NewFolder(), "Cat.pwd"), "")
            [Select](f, "Banque")
            Answering(Sub() Click(f, "ToolDataViewCategoryChange"), Modal.Enter("Money"))
            Assert.Null(Find(f, "Banque"))
            ' the name of a sibling is refused with a message
            [Select](f, "Money")
            Answering(Sub() Click(f, "ToolDataViewCategoryChange"), Modal.Enter("Internet"), Modal.Click("OK", "Valider"))
            Assert.NotNull(Find(f, "Money"))
            [Select](f, "Money")
            Answering(Sub() Click(f, "ToolDataViewCategoryDelete"), Modal.Click("Oui", "Yes", "OK", "Valider"))
            Assert.Equal("Trash", Find(f, "Money").Parent.ImageKey)
            Tree(f).SelectedNode = ByIcon(f, "Main")
            Answering(Sub() Click(f, "ToolDataViewAllCategoryDelete"), Modal.Click("Oui", "Yes", "OK", "Valider"))
            Assert.Equal(0, ByIcon(f, "Main").Nodes.Count)
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP21: the statistics count the entries.</summary>
    <Fact>
    Public Sub MP21_StatisticsCountTheEntries()
        Dim f = StartForm()
        Try
            NewDatabase(f, Path.Combine(NewFolder(), "Stat.pwd"), "")
            AddEntry(f, "Banque", Entry("One", "a", "p"))
            AddEntry(f, "Banque", Entry("Two", "b", "p"))
            Tree(f).SelectedNode = ByIcon(f, "Stat")
            Application.DoEvents()
            Dim stats = Ctl(Of ListView)(f, "ListViewStatistic")
            Assert.Equal("2", stats.Items.Cast(Of ListViewItem)().First(Function(i) i.ImageKey = "Key").SubItems(1).Text)
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP8, MP12: a generated password, accepted in its dialog, changes the stored entry.</summary>
    <Fact>
    Public Sub MP12_GeneratedPasswordChangesTheEntry()
        Dim f = StartForm()
        Try
            NewDatabase(f, Path.Combine(NewFolder(), "Gen.pwd"), "")
            AddEntry(f, "Banque", Entry("Account", "jdoe", "old"))
            [Select](f, "Account")
            Dim list = Ctl(Of ListView)(f, "ListMPWdata")
            list.Items(2).Selected = True
            Answering(Sub() Click(f, "ToolMPWdataGenerate"), Modal.Enter())
            Click(f, "ToolMPWchange")
            Dim stored = Split(Find(f, "Account").Nodes.Cast(Of TreeNode)().First(Function(n) n.ImageKey = "Key").Tag.ToString(), "]|[")(0)
            Assert.NotEqual("old", stored)
            Assert.True(stored.Length >= 6, stored)
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP9: an entry duplicated beside itself.</summary>
    <Fact>
    Public Sub MP9_DuplicateEntry()
        Dim f = StartForm()
        Try
            NewDatabase(f, Path.Combine(NewFolder(), "Dup.pwd"), "")
            AddEntry(f, "Banque", Entry("Account", "jdoe", "pw"))
            [Select](f, "Account")
            Click(f, "ToolMPWduplicate")
            Dim copy = Find(f, "Account DOUBLE")
            Assert.Equal("Banque", copy.Parent.Text)
            Assert.Equal("jdoe", copy.Nodes(0).Text)
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP14: an entry's link is handed to the browser program chosen in the settings.</summary>
    <Fact>
    Public Sub MP14_LinkGoesToTheBrowserProgram()
        Dim f = StartForm()
        Try
            Dim folder = NewFolder()
            Dim program = Path.Combine(folder, "browser.sh")
            Dim received = Path.Combine(folder, "received.txt")
            File.WriteAllText(program, "#!/bin/sh" & vbLf & "echo ""$1"" > " & received & vbLf)
            Process.Start("chmod", "+x " & program).WaitForExit()
            NewDatabase(f, Path.Combine(folder, "Link.pwd"), "")
            AddEntry(f, "Banque", Entry("Site", "jdoe", "pw", web:="https://bank.example/login"))
            [Select](f, "Site")
            Ctl(Of ToolStripMenuItem)(f, "ButtonStatusBrowser").Checked = False
            Ctl(Of ToolStripMenuItem)(f, "ButtonStatusBrowser").Tag = program
            Ctl(Of ListView)(f, "ListMPWdata").Items(4).Selected = True
            Click(f, "ToolMPWdataOpen")
            Dim waited = 0
            While Not File.Exists(received) AndAlso waited < 50
                Threading.Thread.Sleep(100) : waited += 1
            End While
            Assert.Equal("https://bank.example/login", File.ReadAllText(received).Trim())
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP16, MP22: a default category added in the options, the phone program and the large font are kept in the database and found again after reopening; the new default category is then added.</summary>
    <Fact>
    Public Sub MP22_OptionsRoundTrip()
        Dim f = StartForm()
        Try
            Dim theFile = Path.Combine(NewFolder(), "Options.pwd")
            NewDatabase(f, theFile, "k")
            Tree(f).SelectedNode = ByIcon(f, "Option")
            Answering(Sub() Click(f, "ToolDefaultCategoryAdd"), Modal.Enter("Games"))
            Ctl(Of TextBox)(f, "TextPhoneProgram").Text = "/usr/bin/phone"
            Ctl(Of RadioButton)(f, "RadioDatabaseFontLarge").Checked = True
            Click(f, "ButtonOkOption")
            Click(f, "FileMenuItemClose")
            Answering(Sub() Click(f, "FileMenuItemOpen"), FileName(theFile), Modal.Enter("k"))
            Assert.Equal("/usr/bin/phone", Ctl(Of TextBox)(f, "TextPhoneProgram").Text)
            Assert.True(Ctl(Of RadioButton)(f, "RadioDatabaseFontLarge").Checked)
            Assert.Contains(Ctl(Of ListView)(f, "ListDefaultCategory").Items.Cast(Of ListViewItem)(), Function(i) i.Text = "Games")
            Tree(f).SelectedNode = ByIcon(f, "Main")
            Click(f, "ToolDataViewCategoryNewDefault")
            Assert.Equal("Main", Find(f, "Games").Parent.ImageKey)
            NoErrors()
        Finally
            f.Dispose()
        End Try
    End Sub

    ''' <summary>MP2, MP4, MP9, MP10, MP11, MP15, MP17, MP20: a database with a master password, new categories and entries,
    ''' saved and reopened; an entry moved, deleted to the trash that is emptied, found by text; an entry with a custom field and a picture.</summary>
    <Fact>
    Public Sub Scenario()
        Dim f = StartForm()
        Try
            Dim folder = NewFolder()
            Dim theFile = Path.Combine(folder, "First.pwd")
            NewDatabase(f, theFile, "master1")
            Assert.True(File.Exists(theFile))
            Assert.DoesNotContain("Option", File.ReadAllText(theFile))
            NoErrors()
            Tree(f).SelectedNode = ByIcon(f, "Main")
            Answering(Sub() Click(f, "ToolDataViewCategoryNew"), Modal.Enter("Travel"))
            Tree(f).SelectedNode = ByIcon(f, "Main")
            Answering(Sub() Click(f, "ToolDataViewCategoryNew"), Modal.Enter("Shop"))
            NoErrors()
            [Select](f, "Travel")
            Answering(Sub() Click(f, "ToolMPWnew"), Entry("Account", "jdoe", "pa55word", "a note"))
            NoErrors()
            Dim account = Find(f, "Account")
            Assert.Equal("Travel", account.Parent.Text)
            [Select](f, "Shop")
            Click(f, "ToolMPWinit")
            Answering(Sub() Click(f, "ToolMPWnew"), Entry("Mailbox", "jd", "x1"))
            [Select](f, "Shop")
            Click(f, "ToolMPWinit")
            Answering(Sub() Click(f, "ToolMPWnew"), Entry("Market", "jd2", "x2"))
            Click(f, "FileMenuItemSave")
            NoErrors()
            Answering(Sub() Click(f, "FileMenuItemClose"))
            Assert.Equal(0, Tree(f).Nodes.Count)
            Answering(Sub() Click(f, "FileMenuItemOpen"), FileName(theFile), Modal.Enter("master1"))
            Assert.NotNull(Find(f, "Mailbox"))
            NoErrors()
            ' move
            [Select](f, "Account")
            Answering(Sub() Click(f, "ToolMPWmove"), FileName("Shop"))
            Assert.Equal("Shop", Find(f, "Account").Parent.Text)
            ' delete to the trash, empty it
            [Select](f, "Market")
            Answering(Sub() Click(f, "ToolMPWdelete"), Modal.Click("Oui", "Yes"))
            Assert.Equal("Trash", Find(f, "Market").Parent.ImageKey)
            Tree(f).SelectedNode = ByIcon(f, "Trash")
            Answering(Sub() Click(f, "ButtonEmptyTrash"), Modal.Click("Oui", "Yes"))
            Assert.Null(Find(f, "Market"))
            ' search
            Tree(f).SelectedNode = ByIcon(f, "Main")
            Answering(Sub() Click(f, "ToolDataViewSearch"), Modal.Enter("Mailbox"))
            Assert.Equal("Mailbox", Tree(f).SelectedNode.Text)
            NoErrors()
            ' an entry with a custom field, a note and a picture
            [Select](f, "Travel")
            Click(f, "ToolMPWinit")
            Answering(Sub() Click(f, "ToolMPWdataCustomAdd"), Texts("Pin", "1234"))
            Answering(Sub() Click(f, "ToolMPWimageFile"), FileName(Picture(folder)))
            Answering(Sub() Click(f, "ToolMPWnew"), Entry("Card", "jdoe", "c4rd", "blue card"))
            NoErrors()
            Dim card = Find(f, "Card")
            Assert.Equal({"Login", "Key", "FolderCustom", "Note", "Photo"}, card.Nodes.Cast(Of TreeNode)().Select(Function(n) n.ImageKey).ToArray())
            Assert.Equal("Pin:1234", card.Nodes(2).Nodes(0).Text)
        Finally
            f.Dispose()
        End Try
    End Sub

End Class
