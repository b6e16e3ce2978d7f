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

    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    Private Shared Function NewFolder() As String
        Dim d = Path.Combine(Path.GetTempPath(), "me-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>A control or component of the form by its designer name.</summary>
    Private Shared Function Part(Of T)(f As Object, name As String) As T
        Dim p = f.GetType().GetProperty(name, Flags)
        If p IsNot Nothing Then Return CType(p.GetValue(f), T)
        Return CType(f.GetType().GetField(name, Flags).GetValue(f), T)
    End Function

    Private Shared Function Invoke(f As Object, name As String, ParamArray args As Object()) As Object
        Return f.GetType().GetMethod(name, Flags).Invoke(f, args)
    End Function

    ''' <summary>The main window as the program starts it: constructor, then shown (Load).</summary>
    Private Shared Function StartForm() As MessagesEditor.MessagesEditorForm
        Dim f As New MessagesEditor.MessagesEditorForm()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub Finish(f As Form)
        If Not f.IsDisposed Then f.Dispose()
        Application.DoEvents()
    End Sub

    ''' <summary>Answers a file dialog with a full file name.</summary>
    Private Shared Function FileName(theFile As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim box = Modal.Controls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                   If box Is Nothing Then Return False
                   box.Text = theFile
                   f.AcceptButton.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Runs an action while Modal answers the dialogs it opens, and checks every answer acted.</summary>
    Private Shared Sub Answering(action As Action, ParamArray answers As Func(Of Form, Boolean)())
        Dim traced = answers.Select(Function(a) New Func(Of Form, Boolean)(Function(x)
                                                                               Console.WriteLine("DIALOG " & x.GetType().FullName & " [" & x.Text & "]")
                                                                               Return a(x)
                                                                           End Function)).ToArray()
        Using m As New Modal(traced)
            action()
            Assert.True(m.Done, "a dialog was not answered")
        End Using
    End Sub

    ''' <summary>In the database editor: types the text into the first row of the generic messages grid, then records.</summary>
    Private Shared Function EditAndRecord(theText As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim grid = Part(Of DataGridView)(f, "DataGridApplication")
                   Dim cell = grid.Rows(0).Cells(grid.ColumnCount - 1)
                   Console.WriteLine("EDIT " & grid.ColumnCount & " cols, row 0 was [" & String.Join("|", grid.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value))) & "]")
                   cell.Value = theText
                   Part(Of ToolStripButton)(f, "ButtonApplyApplicationChange").PerformClick()
                   Dim record = Part(Of Button)(f, "ButtonRecord")
                   f.BeginInvoke(New Action(AddressOf record.PerformClick))
                   Return True
               End Function
    End Function

    ''' <summary>A database with a second language, one screen and one class, written by the library.</summary>
    Private Shared Function MakeDatabase(theFile As String) As String
        Dim db As New LanguageMgnt.Language(theFile, , False, , Path.GetDirectoryName(theFile))
        Assert.True(db.CheckCountry("Deutsch", True))
        Assert.True(db.SetFormMessage("ScreenA", 1, "Hallo", "Deutsch", True))
        Assert.True(db.SetClassMessage("ClassB", 2, "Welt", "Deutsch", True))
        Assert.True(db.WriteToFile(theFile, False, True))
        db.Dispose()
        Return theFile
    End Function

    ''' <summary>Opens a database through File > Open and closes the editor that follows.</summary>
    Private Shared Sub OpenThroughMenu(f As Form, theFile As String)
        Answering(Sub() Part(Of ToolStripMenuItem)(f, "MenuDatabaseOpen").PerformClick(), FileName(theFile), Modal.Click("Fermer", "Close"))
        Assert.Equal(theFile, Part(Of TextBox)(f, "DatabaseFileText").Text)
    End Sub

    <Fact>
    Public Sub DatabaseWithTwoLanguagesScreensAndClassesIsReadBack()
        Dim theFile = MakeDatabase(Path.Combine(NewFolder(), "Two.xml"))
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
            Assert.Equal(db.CountryAllLabelCount.ToString, Part(Of Label)(f, "LabelCountMsg").Text)
            Assert.True(CBool(Invoke(f, "DisplayDatabaseBoard")))
            Assert.True(Part(Of ToolStripMenuItem)(f, "MenuDatabaseClose").Enabled)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub ME04_RecentFileReopensAndAMissingOneIsDropped()
        Dim kept = MakeDatabase(Path.Combine(NewFolder(), "Kept.xml"))
        Dim gone = MakeDatabase(Path.Combine(NewFolder(), "Gone.xml"))
        Dim f = StartForm()
        Try
            OpenThroughMenu(f, gone)
            Part(Of ToolStripMenuItem)(f, "MenuDatabaseClose").PerformClick()
            OpenThroughMenu(f, kept)
            Part(Of ToolStripMenuItem)(f, "MenuDatabaseClose").PerformClick()
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "FileMenuRecentFile1").PerformClick(), Modal.Click("Fermer", "Close"))
            Assert.Equal(kept, Part(Of TextBox)(f, "DatabaseFileText").Text)

            Part(Of ToolStripMenuItem)(f, "MenuDatabaseClose").PerformClick()
            File.Delete(gone)
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "FileMenuRecentFile2").PerformClick(), Modal.Click())
            Assert.Equal("", Part(Of TextBox)(f, "DatabaseFileText").Text)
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
                   grid.Rows(0).Cells(grid.ColumnCount - 1).Value = theText
                   Dim close = Part(Of Button)(f, "ButtonCancel")
                   f.BeginInvoke(New Action(AddressOf close.PerformClick))
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub ME05_EditorOkWritesTheEditAndCancelReloads()
        Dim theFile = MakeDatabase(Path.Combine(NewFolder(), "Edit.xml"))
        Dim f = StartForm()
        Try
            Answering(Sub() Part(Of ToolStripMenuItem)(f, "MenuDatabaseOpen").PerformClick(), FileName(theFile), EditAndRecord("Kept edit"))
            Assert.Contains("Kept edit", File.ReadAllText(theFile))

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
            Part(Of ToolStripMenuItem)(f, "MenuDatabaseClose").PerformClick()
            Assert.Equal("", Part(Of TextBox)(f, "DatabaseFileText").Text)
            Assert.True(Part(Of ToolStripMenuItem)(f, "MenuDatabaseOpen").Enabled)
            Assert.False(Part(Of ToolStripMenuItem)(f, "MenuDatabaseClose").Enabled)
        Finally
            Finish(f)
        End Try
    End Sub

    <Fact>
    Public Sub ME01_StartOpensTheMainWindowWithItsLabels()
        Dim f = StartForm()
        Try
            Dim dir = Part(Of ToolStripStatusLabel)(f, "LabelStatusDir").Text
            Assert.True(File.Exists(Path.Combine(dir, "Language", "Language.xml")))
            Assert.True(Directory.Exists(Path.Combine(dir, "Log")))
            Assert.False(String.IsNullOrEmpty(Part(Of ToolStripMenuItem)(f, "MenuDatabaseMenu").Text))
            Assert.True(Part(Of ToolStripComboBox)(f, "MenuDisplayLanguageList").Items.Count >= 2)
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
            Assert.Contains("<Deutsch", File.ReadAllText(theFile))
            Assert.Contains("Hallo Welt", File.ReadAllText(theFile))
        Finally
            Finish(f)
        End Try
    End Sub

End Class
