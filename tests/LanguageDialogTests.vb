Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports LibraryGlobal
Imports LibraryGlobal.LanguageMgnt
Imports Xunit

''' <summary>
''' The database editor's jobs (LanguageDialog, opened by MessagesEditor through Language.DisplayLabel)
''' on a small database of two languages with two screens and a class.
''' </summary>
Public Class LanguageDialogTests

    ''' <summary>Each test starts with the program's interface labels as a fresh default database and no errors.</summary>
    Public Sub New()
        ' xUnit builds a new instance of the test class for every Fact, so this constructor runs
        ' before each test and replaces the shared LanguageMgnt.currentLanguage. Labels that one
        ' test changed therefore cannot carry over into the next.
        LanguageMgnt.currentLanguage = New Language(Nothing, Nothing, False, False, Nothing, True, True)
        ' The error list is shared and may not exist yet, hence the Nothing check. When it exists,
        ' clearing it means that Errors() and the button states in LD13 reflect only what the
        ' current test adds.
        If ErrorListMgnt.theErrorList IsNot Nothing Then ErrorListMgnt.theErrorList.initErrorList()
    End Sub

    ''' <summary>
    ''' Each test gets its own folder under the temp directory. The folder is named with a GUID in
    ''' "N" form (32 hex digits, no dashes), so the database, its backups and every exported file
    ''' stay separate from other tests' files.
    ''' </summary>
    Private Shared Function NewFolder() As String
        Dim d = Path.Combine(Path.GetTempPath(), "ld-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' The fixture's gaps are deliberate. France holds generic labels 1001 to 1003, two screens
    ''' (MainForm, OtherForm) and two classes (Worker, Tools). English holds only 1001 and 1002,
    ''' MainForm and a Worker class with one label. Later checks depend on this: LD7 expects 1003 to
    ''' compare differently, and LD3 expects English 1002 to survive a merge that does not mention
    ''' it.
    ''' </summary>
    Private Const SmallXml As String =
"<?xml version=""1.0"" encoding=""utf-8""?>
<Root major=""1"" minor=""0"">
  <France>Français<Information>Langue française</Information>
    <Message><Label1001>Bonjour</Label1001><Label1002>Fichier</Label1002><Label1003>Ouvrir le fichier</Label1003></Message>
    <GUI>
      <MainForm Title=""Fenêtre principale""><Control><ButtonOk>Valider</ButtonOk><LabelName>Nom</LabelName></Control><Tip><ButtonOk>Valider la saisie</ButtonOk></Tip><Message><Label1>Enregistrer</Label1><Label2>Fermer</Label2></Message></MainForm>
      <OtherForm Title=""Autre""><Control><ButtonCancel>Annuler</ButtonCancel></Control><Message><Label1>Ouvrir</Label1></Message></OtherForm>
    </GUI>
    <CLASS><Worker Title=""Travail""><Message><Label1>Erreur de fichier</Label1><Label2>Bonjour</Label2></Message></Worker><Tools Title=""Outils""><Message><Label1>Outil</Label1></Message></Tools></CLASS>
  </France>
  <English>English<Information>English language</Information>
    <Message><Label1001>Hello</Label1001><Label1002>File</Label1002></Message>
    <GUI>
      <MainForm Title=""Main window""><Control><ButtonOk>OK</ButtonOk><LabelName>Name</LabelName></Control><Tip><ButtonOk>Accept the entry</ButtonOk></Tip><Message><Label1>Save</Label1><Label2>Close</Label2></Message></MainForm>
    </GUI>
    <CLASS><Worker Title=""Work""><Message><Label1>File error</Label1></Message></Worker></CLASS>
  </English>
</Root>"

    ''' <summary>The small database, written in its own folder and opened as MessagesEditor opens it.</summary>
    Private Shared Function SmallDb(folder As String) As Language
        ' The file name is fixed, but the folder is per test, so every test opens a fresh copy of
        ' the same text.
        Dim f = Path.Combine(folder, "Small.xml")
        File.WriteAllText(f, SmallXml)
        ' Backups go to a Backup subfolder of the same test folder. Tests reload the saved file
        ' with this same backup folder when checking what Record wrote.
        Return New Language(f, , False, , Path.Combine(folder, "Backup"))
    End Function

    ''' <summary>A control or tool strip item of the editor, by its name.</summary>
    Private Shared Function Item(Of T)(d As Object, name As String) As T
        ' Controls and tool strip items are fetched through reflection as instance properties,
        ' public or not, using the names the editor's designer gave them. A misspelt name makes
        ' GetProperty return Nothing, and the call then fails with a NullReferenceException
        ' instead of a clear assertion.
        Return CType(d.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(d), T)
    End Function

    ''' <summary>
    ''' Opens the editor on the database as MessagesEditor does (DisplayLabel, modal), runs the work
    ''' inside it, then presses Record (OK) unless the work closed it, and returns DisplayLabel's result.
    ''' </summary>
    Private Shared Function Editor(db As Language, work As Action(Of LanguageDialog), Optional country As String = "France", Optional allowAdd As Boolean = False) As DialogResult
        ' failure carries an exception out of the queued callback. An assertion that fails there
        ' would otherwise escape through the Windows Forms message loop instead of reaching the
        ' test.
        Dim failure As Exception = Nothing
        Dim result As DialogResult
        ' The answer is offered forms. Returning False for anything that is not a LanguageDialog
        ' leaves other windows to the answers that the work itself arms.
        Using m As New Modal(Function(f)
                                 Dim d = TryCast(f, LanguageDialog)
                                 If d Is Nothing Then Return False
                                 ' BeginInvoke queues the work onto the dialog's own message loop.
                                 ' It therefore runs only after DisplayLabel has shown the editor
                                 ' modally, with its lists and grids loaded.
                                 d.BeginInvoke(Sub()
                                                   Try
                                                       work(d)
                                                   Catch ex As Exception
                                                       failure = ex
                                                   End Try
                                                   ' Abort closes the modal editor without pressing
                                                   ' Record, so a failed test does not save a
                                                   ' half-edited database.
                                                   If failure IsNot Nothing Then
                                                       d.DialogResult = DialogResult.Abort
                                                   ElseIf d.Visible Then
                                                       Using m2 As New Modal(Modal.Click("Yes", "Oui"))
                                                           Item(Of Button)(d, "ButtonRecord").PerformClick()
                                                       End Using
                                                   End If
                                               End Sub)
                                 Return True
                             End Function)
            ' country chooses the language the editor opens on. allowAdd is passed to both the
            ' second and third parameters; LD5 sets it and then checks that the grid accepts new
            ' rows. The remaining flags are the same for every test.
            result = db.DisplayLabel(country, allowAdd, allowAdd, True, True, True, True, True)
        End Using
        ' The exception is rethrown only after the Using block has ended. The original is kept as
        ' the inner exception, so the report shows both the editor's message and its stack.
        If failure IsNot Nothing Then Throw New Exception("In the editor: " & failure.Message, failure)
        Return result
    End Function

    ''' <summary>
    ''' Answers a file dialog by finding the box for the file name. First choice is a visible,
    ''' editable combo box whose name contains "file" in any letter case; otherwise the last visible
    ''' editable combo box is used. A form with neither returns False and is left unanswered.
    ''' </summary>
    Private Shared Function FileAnswer(thePath As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim box = Modal.Controls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.Name.IndexOf("file", StringComparison.OrdinalIgnoreCase) >= 0)
                   If box Is Nothing Then box = Modal.Controls(f).OfType(Of ComboBox)().LastOrDefault(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                   If box Is Nothing Then Return False
                   box.Text = thePath
                   ' Any of Save, Open, Enregistrer or Ouvrir is clicked, so one answer serves
                   ' both export and import dialogs in either interface language.
                   Return Modal.Click("Save", "Open", "Enregistrer", "Ouvrir")(f)
               End Function
    End Function

    ''' <summary>Answers a list dialog: types the text into its combo box and presses its default button.</summary>
    Private Shared Function ComboAnswer(theText As String) As Func(Of Form, Boolean)
        ' The first visible combo box is used. On a drop-down list only an existing item can be
        ' chosen: FindStringExact returns -1 for a missing text, which clears the selection. An
        ' editable box takes the text as typed.
        Return Function(f)
                   Dim box = Modal.Controls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.Visible)
                   If box Is Nothing Then Return False
                   If box.DropDownStyle = ComboBoxStyle.DropDownList Then box.SelectedIndex = box.FindStringExact(theText) Else box.Text = theText
                   Return Modal.Click()(f)
               End Function
    End Function

    ''' <summary>A second database to merge: English changed and one more label, and a third language.</summary>
    Private Const OtherXml As String =
"<?xml version=""1.0"" encoding=""utf-8""?>
<Root major=""1"" minor=""1"">
  <English changed=""2030-01-01"">English<Information>English language</Information>
    <Message changed=""2030-01-01""><Label1001>Hi there</Label1001><Label1003>Open the file</Label1003></Message>
  </English>
  <Deutsch>Deutsch<Information>Deutsche Sprache</Information>
    <Message><Label1001>Hallo</Label1001></Message>
  </Deutsch>
</Root>"

    ''' <summary>The text of the row whose first cell is the id (or Nothing).</summary>
    Private Shared Function Cell(grid As DataGridView, id As String, Optional col As Integer = 1) As String
        ' The first cell is compared as a string, so ids are passed as text such as "1001". The
        ' new-row placeholder has Nothing there and never matches. Only the first matching row is
        ' read, and col defaults to 1, the text column.
        Dim row = grid.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CStr(r.Cells(0).Value) = id)
        Return If(row Is Nothing, Nothing, CStr(row.Cells(col).Value))
    End Function

    ''' <summary>Answers whatever the job asks: a file dialog gets the path, a question Yes, any other dialog its default button.</summary>
    Private Shared Function Auto(thePath As String) As Func(Of Form, Boolean)
        Return Function(f)
                   ' Common file dialogs are recognised by "CommonDialog" in the form's type name.
                   ' They get the path; every other form falls through.
                   If f.GetType().FullName.Contains("CommonDialog") Then Return FileAnswer(thePath)(f)
                   ' Any other form, such as a confirmation box, is answered with Yes or Oui.
                   Return Modal.Click("Yes", "Oui")(f)
               End Function
    End Function

    ''' <summary>Clicks the editor's button (a split button's own part) and answers its dialogs with Auto(thePath).</summary>
    Private Shared Sub Run(d As LanguageDialog, button As String, Optional thePath As String = Nothing)
        ' Three identical answers are armed, one for each dialog that a single job may open in
        ' sequence, for example a question followed by a file dialog.
        Using m As New Modal(Auto(thePath), Auto(thePath), Auto(thePath))
            Dim b = Item(Of ToolStripItem)(d, button)
            ' For a split button, PerformButtonClick raises only the click of its main part, not
            ' its drop-down. Plain items use PerformClick.
            If TypeOf b Is ToolStripSplitButton Then DirectCast(b, ToolStripSplitButton).PerformButtonClick() Else b.PerformClick()
            ' The message queue is pumped a few times so that work posted by the click runs while
            ' the answers are still armed.
            For i = 1 To 5 : Application.DoEvents() : Next
        End Using
    End Sub

    ''' <summary>
    ''' Reads the error manager's private errorList field, a Visual Basic Collection, through
    ''' reflection and joins each entry's text with " / ". Tests use it as an assertion message, so
    ''' a failure shows what the code logged. It returns "" when there is no error list.
    ''' </summary>
    Private Shared Function Errors() As String
        If ErrorListMgnt.theErrorList Is Nothing Then Return ""
        Dim c = CType(GetType(ErrorListMgnt.ErrorMgnt).GetField("errorList", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ErrorListMgnt.theErrorList), Microsoft.VisualBasic.Collection)
        Return String.Join(" / ", c.Cast(Of Object)().Select(Function(o) o.ToString()))
    End Function

    ''' <summary>
    ''' LD2 exports French to a file and imports that same file as a new language, whose name the
    ''' Enter answer supplies as Deutsch.
    ''' </summary>
    <Fact>
    Public Sub LD2_ExportAndImportOneLanguage()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim exported = Path.Combine(folder, "France-export.xml")
        ' countries is filled inside the editor; the saved file is reopened and checked after the
        ' editor has closed.
        Dim countries As String() = Nothing
        Dim r = Editor(db, Sub(d)
                               Using m As New Modal(FileAnswer(exported))
                                   Item(Of ToolStripItem)(d, "ButtonExportCountry").PerformClick()
                               End Using
                               ' The export must have written the file before the import reads it
                               ' back in the same session.
                               Assert.True(File.Exists(exported), "export: " & Errors())
                               ' Two answers are armed, one per dialog: the file dialog gets the
                               ' exported path and the name prompt gets Deutsch.
                               Using m As New Modal(FileAnswer(exported), Modal.Enter("Deutsch"))
                                   Item(Of ToolStripItem)(d, "ButtonImportCountry").PerformClick()
                               End Using
                               countries = Item(Of ToolStripComboBox)(d, "CountryList").Items.Cast(Of String)().ToArray()
                           End Sub)
        Assert.Contains("Deutsch", countries)
        ' Opening a new Language on the saved data file checks what Record actually wrote, not the
        ' editor's in-memory copy.
        Dim saved = New Language(db.dataFile, , False, , Path.Combine(folder, "Backup"), False)
        Assert.True(saved.CheckCountry("Deutsch"), Errors())
        ' Equal label counts show that the imported language carries every label that France had
        ' when it was exported.
        Assert.Equal(saved.CountryNbAllLabel("France"), saved.CountryNbAllLabel("Deutsch"))
    End Sub

    <Fact>
    Public Sub LD1_Languages()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim englishFirst As String = Nothing, screen As String = Nothing
        Dim r = Editor(db, Sub(d)
                               Dim list = Item(Of ToolStripComboBox)(d, "CountryList")
                               ' select
                               list.SelectedItem = "English"
                               ' Selecting through SelectedItem reloads the application grid. Cell
                               ' 1001 must already read "Hello" here, before any change.
                               englishFirst = Cell(Item(Of DataGridView)(d, "DataGridApplication"), "1001")
                               ' add a language by cloning the one shown
                               Using m As New Modal(ComboAnswer("Deutsch"), Modal.Click())
                                   Item(Of ToolStripItem)(d, "ButtonChangeCountry").PerformClick()
                               End Using
                               Assert.Equal("Deutsch", list.Text)
                               ' rename it
                               Using m As New Modal(Modal.Enter("Allemand"))
                                   Item(Of ToolStripItem)(d, "ButtonRenameCountry").PerformClick()
                               End Using
                               Assert.Equal("Allemand", list.Text)
                               ' make it the default language
                               Using m As New Modal(Modal.Click("Yes", "Oui"))
                                   ' After Yes, the database's currentCountry must name the
                                   ' renamed language, not Deutsch.
                                   Item(Of ToolStripItem)(d, "ButtonSetCountry").PerformClick()
                               End Using
                               Assert.Equal("Allemand", db.currentCountry)
                               ' delete English (leaving the renamed language asks first)
                               Using m As New Modal(Modal.Click("Yes", "Oui"))
                                   list.SelectedItem = "English"
                               End Using
                               Using m As New Modal(Modal.Click("Yes", "Oui"))
                                   Item(Of ToolStripItem)(d, "ButtonDeleteCountry").PerformClick()
                               End Using
                               ' add a language with the current screen only (the third choice)
                               screen = Item(Of ToolStripComboBox)(d, "WindowList").Text
                               Dim answers As New List(Of Func(Of Form, Boolean))
                               ' A question about pending changes comes first only when one of the
                               ' four change flags is set. Adding its answer conditionally keeps
                               ' the answers lined up with the dialogs that actually appear.
                               If d.dataLanguageChanged OrElse d.dataGridApplicationChanged OrElse d.dataGridWindowChanged OrElse d.dataGridClassChanged Then answers.Add(Modal.Click("Yes", "Oui"))
                               answers.Add(ComboAnswer("Espanol"))
                               ' The third dialog is the choice form. RadioButton_3 is checked
                               ' before its default button is pressed; First throws if no radio
                               ' button has that name.
                               answers.Add(Function(f)
                                               Modal.Controls(f).OfType(Of RadioButton)().First(Function(x) x.Name = "RadioButton_3").Checked = True
                                               Return Modal.Click()(f)
                                           End Function)
                               Using m As New Modal(answers.ToArray())
                                   Item(Of ToolStripItem)(d, "ButtonChangeCountry").PerformClick()
                               End Using
                           End Sub)
        ' Taken from the grid before any change, this shows that selecting English loaded its own
        ' texts.
        Assert.Equal("Hello", englishFirst)
        Dim saved = New Language(db.dataFile, , False, , Path.Combine(folder, "Backup"), False)
        ' Deutsch must be gone because it was renamed, and English because it was deleted. On
        ' failure the whole saved file is printed.
        Assert.True(saved.CheckCountry("Allemand", False), Errors())
        Assert.False(saved.CheckCountry("Deutsch", False), "Deutsch " & File.ReadAllText(db.dataFile))
        Assert.False(saved.CheckCountry("English", False), "English " & File.ReadAllText(db.dataFile))
        ' Allemand was cloned from English, so its 1001 reads "Hello" rather than the French
        ' "Bonjour".
        Assert.Equal("Hello", saved.GetMessage(1001, "Allemand"))
        ' the copy keeps the classes of the language it was made from
        Assert.Equal("File error", saved.GetClassMessage("Worker", 1, "Allemand"))
        Assert.True(saved.CheckCountry("Espanol", False), Errors())
        ' Espanol was created from the current screen only, so that screen must be among its
        ' forms.
        Assert.Contains(screen, saved.GetForms("Espanol").Cast(Of String)())
    End Sub

    <Fact>
    Public Sub LD3_MergeAnotherDatabase()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim other = Path.Combine(folder, "Other.xml")
        File.WriteAllText(other, OtherXml)
        Dim r = Editor(db, Sub(d)
                               ' The merge dialog is filled in directly: the other database's
                               ' path, the merge-all choice, then OK.
                               Using m As New Modal(Function(f)
                                                        Item(Of TextBox)(f, "DatabaseMergeFileText").Text = other
                                                        Item(Of RadioButton)(f, "CheckMergeAll").Checked = True
                                                        Return Modal.Click("OK")(f)
                                                    End Function)
                                   Item(Of ToolStripItem)(d, "ButtonMergeDatabase").PerformClick()
                               End Using
                           End Sub)
        ' After merge-all, Deutsch exists, English 1001 and 1003 take the other file's texts, and
        ' 1002 keeps "File" because the other file lacks it.
        Dim saved = New Language(db.dataFile, , False, , Path.Combine(folder, "Backup"), False)
        Assert.True(saved.CheckCountry("Deutsch", False), Errors())
        Assert.Equal("Hi there", saved.GetMessage(1001, "English"))
        Assert.Equal("Open the file", saved.GetMessage(1003, "English"))
        Assert.Equal("File", saved.GetMessage(1002, "English"))
    End Sub

    <Fact>
    Public Sub LD3_MergeRecentKeepsTheNewerText()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        ' The two merge files differ only in their change stamps. The older file's stamp is
        ' replaced by an earlier one, the newer file keeps the original stamp.
        Dim older = Path.Combine(folder, "Older.xml"), newer = Path.Combine(folder, "Newer.xml")
        ' Merging the older file first keeps the editor's text for 1001; merging the newer file
        ' afterwards replaces it.
        File.WriteAllText(older, OtherXml.Replace("2030-01-01", "2000-01-01"))
        File.WriteAllText(newer, OtherXml)
        Dim afterOlder As String = Nothing, added As String = Nothing
        Dim r = Editor(db, Sub(d)
                               ' "Only when more recent": a label both hold keeps the text of the newer message list.
                               For Each other In {older, newer}
                                   Using m As New Modal(Function(f)
                                                            Item(Of TextBox)(f, "DatabaseMergeFileText").Text = other
                                                            Item(Of RadioButton)(f, "CheckRecentMergeAll").Checked = True
                                                            Return Modal.Click("OK")(f)
                                                        End Function)
                                       Item(Of ToolStripItem)(d, "ButtonMergeDatabase").PerformClick()
                                   End Using
                                   ' The in-memory database is read between the two merges. After
                                   ' the older file, 1001 still says "Hello", while 1003, which
                                   ' English lacked, has been added anyway.
                                   If other = older Then afterOlder = db.GetMessage(1001, "English") : added = db.GetMessage(1003, "English")
                               Next
                           End Sub)
        Assert.Equal("Hello", afterOlder)
        Assert.Equal("Open the file", added)
        ' After the newer merge and Record, the saved file holds the newer text for 1001.
        Assert.Equal("Hi there", New Language(db.dataFile, , False, , Path.Combine(folder, "Backup"), False).GetMessage(1001, "English"))
    End Sub

    <Fact>
    Public Sub LD4_ScreensAndClasses()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim r = Editor(db, Sub(d)
                               Item(Of ToolStripComboBox)(d, "CountryList").SelectedItem = "English"
                               Dim windows = Item(Of ToolStripComboBox)(d, "WindowList")
                               ' NewForm is added, applied, renamed to RenamedForm, applied again,
                               ' then deleted. Neither name may remain in the saved file.
                               Using m As New Modal(Modal.Enter("NewForm"))
                                   Item(Of ToolStripItem)(d, "ButtonAddWindow").PerformClick()
                               End Using
                               Assert.Equal("NewForm", windows.Text)
                               ' Apply is pressed after each window change so the change is
                               ' committed before the next step.
                               Item(Of ToolStripItem)(d, "ButtonApplyWindow").PerformClick()
                               Using m As New Modal(Modal.Enter("RenamedForm"))
                                   Item(Of ToolStripItem)(d, "ButtonChangeWindow").PerformClick()
                               End Using
                               Assert.Equal("RenamedForm", windows.Text)
                               Item(Of ToolStripItem)(d, "ButtonApplyWindow").PerformClick()
                               Using m As New Modal(Modal.Click("Yes", "Oui"))
                                   ' The split button's main part deletes the current window; Yes
                                   ' confirms.
                                   Item(Of ToolStripSplitButton)(d, "ButtonDeleteWindow").PerformButtonClick()
                               End Using
                               Assert.DoesNotContain("RenamedForm", windows.Items.Cast(Of String)())
                               Dim answers As New List(Of Func(Of Form, Boolean))
                               ' A No answer comes first only when the window grid is still marked
                               ' changed. The next two answers then meet the language list, where
                               ' France is chosen, and the screen list, where OtherForm is chosen.
                               If d.dataGridWindowChanged Then answers.Add(Modal.Click("No", "Non"))
                               answers.Add(ComboAnswer("France")) : answers.Add(ComboAnswer("OtherForm"))
                               Using m As New Modal(answers.ToArray())
                                   Item(Of ToolStripItem)(d, "ButtonImportWindowLanguage").PerformClick()
                               End Using
                               ' OtherForm is copied from France into English, so the saved
                               ' English screen holds the French label "Annuler" for ButtonCancel.
                               Assert.Equal("OtherForm", windows.Text)
                               Item(Of ToolStripItem)(d, "ButtonApplyWindow").PerformClick()

                               Dim classes = Item(Of ToolStripComboBox)(d, "ClassList")
                               ' Classes go through the same add, apply, rename, delete and import
                               ' cycle: Helper and Helper2 must vanish and Tools must come from
                               ' France.
                               Using m As New Modal(Modal.Enter("Helper"))
                                   Item(Of ToolStripItem)(d, "ButtonAddClass").PerformClick()
                               End Using
                               Item(Of ToolStripItem)(d, "ButtonApplyClass").PerformClick()
                               Using m As New Modal(Modal.Enter("Helper2"))
                                   Item(Of ToolStripItem)(d, "ButtonChangeClass").PerformClick()
                               End Using
                               Assert.Equal("Helper2", classes.Text)
                               Item(Of ToolStripItem)(d, "ButtonApplyClass").PerformClick()
                               Using m As New Modal(Modal.Click("Yes", "Oui"))
                                   Item(Of ToolStripSplitButton)(d, "ButtonDeleteClass").PerformButtonClick()
                               End Using
                               Assert.DoesNotContain("Helper2", classes.Items.Cast(Of String)())
                               answers.Clear()
                               ' The same conditional No answer keeps the class import's answers
                               ' lined up when the class grid is marked changed.
                               If d.dataGridClassChanged Then answers.Add(Modal.Click("No", "Non"))
                               answers.Add(ComboAnswer("France")) : answers.Add(ComboAnswer("Tools"))
                               Using m As New Modal(answers.ToArray())
                                   Item(Of ToolStripItem)(d, "ButtonImportClassLanguage").PerformClick()
                               End Using
                               Assert.Equal("Tools", classes.Text)
                               Item(Of ToolStripItem)(d, "ButtonApplyClass").PerformClick()
                           End Sub, "English")
        Dim saved = New Language(db.dataFile, , False, , Path.Combine(folder, "Backup"), False)
        Dim forms = saved.GetForms("English").Cast(Of String)().ToList()
        Assert.Contains("OtherForm", forms) : Assert.DoesNotContain("NewForm", forms) : Assert.DoesNotContain("RenamedForm", forms)
        Dim savedClasses = saved.GetClasses("English").Cast(Of String)().ToList()
        ' Worker was already in English; the import adds Tools next to it and does not replace it.
        Assert.Contains("Tools", savedClasses) : Assert.Contains("Worker", savedClasses) : Assert.DoesNotContain("Helper", savedClasses) : Assert.DoesNotContain("Helper2", savedClasses)
        Assert.Equal("Annuler", saved.GetControlLabels("English", "OtherForm")("ButtonCancel"))
        ' The imported class keeps France's text "Outil" for its label 1.
        Assert.Equal("Outil", saved.GetClassMessage("Tools", 1, "English"))
    End Sub

    <Fact>
    Public Sub LD12_ExportAndImportGrids()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim missing As New List(Of String)
        Dim afterCsv As String = Nothing, afterIni As String = Nothing
        Dim r = Editor(db, Sub(d)
                               Item(Of ToolStripComboBox)(d, "WindowList").SelectedItem = "MainForm"
                               Item(Of ToolStripComboBox)(d, "ClassList").SelectedItem = "Worker"
                               ' Every export button is run with a path named after it. Any file
                               ' starting with that name counts, whatever its extension, and
                               ' buttons that wrote nothing are collected in missing.
                               For Each b In {"ButtonExportApplication", "ButtonExportApplicationHTML", "ButtonExportApplicationINI", "ButtonExportApplicationJSON", "ButtonExportApplicationRC",
                                              "ButtonExportMessage", "ButtonExportMessageHTML", "ButtonExportMessageINI", "ButtonExportMessageJSON", "ButtonExportMessageRC",
                                              "ButtonExportControl", "ButtonExportControlHTML", "ButtonExportControlINI", "ButtonExportControlJSON", "ButtonExportControlXSLT", "ButtonExportControlGreenshot", "ButtonExportControlPeaZip",
                                              "ButtonExportClass", "ButtonExportClassHTML", "ButtonExportClassINI", "ButtonExportClassJSON", "ButtonExportClassRC", "ButtonExportStatScreen"}
                                   Dim f = Path.Combine(folder, b & ".out")
                                   Run(d, b, f)
                                   ' Only the folder's contents are checked here, not the files'
                                   ' contents.
                                   If Not Directory.GetFiles(folder, b & ".*").Any() Then missing.Add(b)
                               Next
                               ' CSV round trip: a changed cell comes back from the exported file
                               Dim grid = Item(Of DataGridView)(d, "DataGridApplication")
                               ' A changed cell followed by an import of the exported application
                               ' file must show the file's text again: 1001 goes from "changed"
                               ' back to "Bonjour".
                               grid.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = "1001").Cells(1).Value = "changed"
                               Run(d, "ButtonImportApplication", Directory.GetFiles(folder, "ButtonExportApplication.*").First())
                               afterCsv = Cell(grid, "1001")
                               ' Apply commits the grid before the editor presses Record.
                               Run(d, "ButtonApplyApplicationChange")
                           End Sub)
        Assert.Empty(missing)
        Assert.Equal("Bonjour", afterCsv)
    End Sub

    <Fact>
    Public Sub LD5_EditCellsAndRows()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim r = Editor(db, Sub(d)
                               Dim grid = Item(Of DataGridView)(d, "DataGridApplication")
                               ' allowAdd:=True must show up as a grid that lets the user add
                               ' rows.
                               Assert.True(grid.AllowUserToAddRows)
                               ' Three edits at once: 1001 is changed, 1002 is removed and 1010 is
                               ' added, all committed by a single Apply.
                               grid.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = "1001").Cells(1).Value = "Salut"
                               grid.Rows.RemoveAt(grid.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = "1002").Index)
                               grid.Rows.Add("1010", "Nouveau")
                               Run(d, "ButtonApplyApplicationChange")
                               ' After Apply the button is disabled, showing that no change is
                               ' pending. Errors() explains a failure.
                               Assert.False(Item(Of ToolStripItem)(d, "ButtonApplyApplicationChange").Enabled, Errors())
                           End Sub, allowAdd:=True)
        Dim saved = New Language(db.dataFile, , False, , Path.Combine(folder, "Backup"), False)
        Assert.Equal("Salut", saved.GetMessage(1001, "France"))
        Assert.Equal("Nouveau", saved.GetMessage(1010, "France"))
        ' The removed row must be missing from the saved generic labels, not merely empty.
        Assert.False(saved.GetGenericLabels("France").ContainsKey(1002))
    End Sub

    <Fact>
    Public Sub LD12_IniRoundTrip()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim removed As Boolean, back As String = Nothing
        Dim r = Editor(db, Sub(d)
                               Item(Of ToolStripComboBox)(d, "WindowList").SelectedItem = "MainForm"
                               Dim grid = Item(Of DataGridView)(d, "DataGridControl")
                               ' The exported file is found by its MainForm prefix, because its
                               ' extension may differ from the one given.
                               Run(d, "ButtonExportControlINI", Path.Combine(folder, "MainForm.ini"))
                               Dim ini = Directory.GetFiles(folder, "MainForm*").First()
                               ' The INI import adds the labels missing (it keeps those present): a removed row comes back.
                               grid.Rows.RemoveAt(grid.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = "ButtonOk").Index)
                               ' Applying the removal makes the database lose ButtonOk, so removed
                               ' checks the database and not the grid.
                               Run(d, "ButtonApplyWindow")
                               removed = Not db.GetControlLabels("France", "MainForm").ContainsKey("ButtonOk")
                               ' Importing the INI file restores ButtonOk with its French text
                               ' "Valider".
                               Run(d, "ButtonImportControlINI", ini)
                               back = Cell(Item(Of DataGridView)(d, "DataGridControl"), "ButtonOk")
                           End Sub)
        Assert.True(removed)
        Assert.Equal("Valider", back)
    End Sub

    <Fact>
    Public Sub LD12_ControlGridImports()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim php = Path.Combine(folder, "Labels.php")
        ' A PHP file with one $_LANG entry, ButtonHelp set to "Aide", a control that MainForm does
        ' not yet have.
        File.WriteAllText(php, "<?php" & vbLf & "$_LANG['ButtonHelp'] = ""Aide"";" & vbLf & "?>")
        Dim back As New Dictionary(Of String, String)
        Dim title As String = Nothing
        Dim r = Editor(db, Sub(d)
                               Item(Of ToolStripComboBox)(d, "WindowList").SelectedItem = "MainForm"
                               Dim grid = Item(Of DataGridView)(d, "DataGridControl")
                               ' Round trip: export, change a row, import (replacing the rows): the row's text comes back.
                               ' (The HTML import reads the file through a WebBrowser, which never completes a page under Mono.)
                               For Each kind In {"XSLT", "Greenshot"}
                                   Run(d, "ButtonExportControl" & kind, Path.Combine(folder, kind & ".out"))
                                   Dim written = Directory.GetFiles(folder, kind & ".*").First()
                                   ' The row is changed after the export, so only an import that
                                   ' replaces rows brings "Valider" back.
                                   grid.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = "ButtonOk").Cells(1).Value = "changed"
                                   Run(d, "ButtonImportControl" & kind, written)
                                   back(kind) = Cell(grid, "ButtonOk")
                               Next
                               ' Read after the imports, this title must still be MainForm's
                               ' French title.
                               title = Item(Of ToolStripTextBox)(d, "WindowTitle").Text
                               Run(d, "ButtonImportControlPHP", php)
                               ' The PHP import adds ButtonHelp as a new row of the control grid.
                               back("PHP") = Cell(grid, "ButtonHelp")
                           End Sub)
        Assert.Equal("Valider", back("XSLT")) : Assert.Equal("Valider", back("Greenshot"))
        Assert.Equal("Fenêtre principale", title)
        Assert.Equal("Aide", back("PHP"))
    End Sub

    <Fact>
    Public Sub LD12_ClassGridImportFromLng()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim lng = Path.Combine(folder, "Import.lng")
        ' The LNG text has a comment line, a Worker section adding id 5, and an Imported section
        ' that names a class not yet in the database.
        File.WriteAllText(lng, "; comment" & vbLf & "[Worker]" & vbLf & "5=Nouveau" & vbLf & "[Imported]" & vbLf & "1=Autre")
        Dim added As String = Nothing, classes As String() = Nothing
        Dim r = Editor(db, Sub(d)
                               Item(Of ToolStripComboBox)(d, "ClassList").SelectedItem = "Worker"
                               Run(d, "ButtonImportClassLNG", lng)
                               ' Id 5 must appear in Worker's grid.
                               added = Cell(Item(Of DataGridView)(d, "DataGridClass"), "5")
                               ' The new class Imported must appear in the class list.
                               classes = Item(Of ToolStripComboBox)(d, "ClassList").Items.Cast(Of String)().ToArray()
                           End Sub)
        Assert.Equal("Nouveau", added)
        Assert.Contains("Imported", classes)
    End Sub

    <Fact>
    Public Sub LD7_CompareWithAnotherLanguage()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim status As New Dictionary(Of String, String), info As String = Nothing
        ' The language list is answered when shown; the result list hides its OK button (also its default button): the user reads it and closes it.
        Dim answer = Function(f As Form)
                         ' Forms other than the result list are taken to be the language list and
                         ' answered with English.
                         If TypeOf f IsNot GridViewDialog Then Return ComboAnswer("English")(f)
                         Dim list = Item(Of DataGridView)(f, "DataGVlist")
                         For Each x As DataGridViewRow In list.Rows
                             ' For each real row, the id's status is read from the last column.
                             If Not x.IsNewRow Then status(CStr(x.Cells(0).Value)) = CStr(x.Cells(list.ColumnCount - 1).Value)
                         Next
                         info = Item(Of Label)(f, "LabelInfo").Text
                         ' The result list's OK is hidden, so the answer closes it with Cancel.
                         f.DialogResult = DialogResult.Cancel
                         Return True
                     End Function
        Dim r = Editor(db, Sub(d)
                               Using m As New Modal(answer, answer)
                                   Item(Of ToolStripItem)(d, "ButtonCompareApplication").PerformClick()
                                   For i = 1 To 5 : Application.DoEvents() : Next
                               End Using
                           End Sub)
        ' 1001 and 1002 exist in both languages and share the status text of interface message 70.
        ' 1003, present only in France, gets message 71.
        Assert.Equal(LanguageMgnt.GetMessage(70, Nothing), status("1001"))
        Assert.Equal(LanguageMgnt.GetMessage(70, Nothing), status("1002"))
        Assert.Equal(LanguageMgnt.GetMessage(71, Nothing), status("1003"))
        ' Both languages also hold the program's own interface labels, one fewer in English.
        Assert.Equal("France #" & db.GetGenericLabels("France").Count & " vs English #" & db.GetGenericLabels("English").Count, info)
    End Sub

    <Fact>
    Public Sub LD6_Search()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim found As String = Nothing
        Dim r = Editor(db, Sub(d)
                               Dim grid = Item(Of DataGridView)(d, "DataGridApplication")
                               ' The selection is cleared first, so the row selected after the
                               ' search can only be the match.
                               grid.ClearSelection()
                               Using m As New Modal(Modal.Enter("Ouvrir le"))
                                   Item(Of ToolStripSplitButton)(d, "ButtonSearchApplication").PerformButtonClick()
                               End Using
                               ' 1003 holds "Ouvrir le fichier", the only text containing "Ouvrir
                               ' le".
                               found = CStr(grid.SelectedRows(0).Cells(0).Value)
                               Run(d, "ButtonApplyApplicationChange")
                           End Sub)
        Assert.Equal("1003", found)
    End Sub

    <Fact>
    Public Sub LD6_SearchAndReplace()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim replaced As String = Nothing
        Dim r = Editor(db, Sub(d)
                               Dim grid = Item(Of DataGridView)(d, "DataGridApplication")
                               grid.ClearSelection()
                               ' Only 1003's text cell is selected before the replace dialog
                               ' opens.
                               grid.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = "1003").Cells(1).Selected = True
                               Using m As New Modal(Function(f)
                                                        ' Replacing "fichier" with "document" turns "Ouvrir
                                                        ' le fichier" into "Ouvrir le document", which is
                                                        ' then applied and saved.
                                                        Item(Of TextBox)(f, "TextInfo1").Text = "fichier"
                                                        Item(Of TextBox)(f, "TextInfo2").Text = "document"
                                                        Return Modal.Click()(f)
                                                    End Function)
                                   Item(Of ToolStripItem)(d, "ButtonSearchReplaceApplication").PerformClick()
                               End Using
                               replaced = Cell(grid, "1003")
                               Run(d, "ButtonApplyApplicationChange")
                           End Sub)
        Assert.Equal("Ouvrir le document", replaced)
        Assert.Equal("Ouvrir le document", New Language(db.dataFile, , False, , Path.Combine(folder, "Backup"), False).GetMessage(1003, "France"))
    End Sub

    <Fact>
    Public Sub LD10_WordReferenceWritesTheCell()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim original As String = Nothing, written As String = Nothing
        Dim r = Editor(db, Sub(d)
                               Dim grid = Item(Of DataGridView)(d, "DataGridApplication")
                               grid.ClearSelection()
                               ' 1002's cell is selected, so the dialog must show its text
                               ' "Fichier" as the original.
                               grid.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = "1002").Cells(1).Selected = True
                               ' Its Translate button first pings www.wordreference.com (no host here): the translation is typed in.
                               Using m As New Modal(Function(f)
                                                        ' Any form other than the translation dialog is left
                                                        ' alone.
                                                        If TypeOf f IsNot WordReferenceDialog Then Return False
                                                        original = Item(Of TextBox)(f, "TextOriginalLanguage").Text
                                                        ' The typed translation is written back into the
                                                        ' selected cell when OK is pressed.
                                                        Item(Of TextBox)(f, "TextTranslatedLanguage").Text = "File"
                                                        Return Modal.Click("OK")(f)
                                                    End Function)
                                   Item(Of ToolStripItem)(d, "ButtonWRTranslateApplication").PerformClick()
                               End Using
                               written = Cell(grid, "1002")
                           End Sub)
        Assert.Equal("Fichier", original)
        Assert.Equal("File", written)
    End Sub

    <Fact>
    Public Sub LD8_CopyRowToClipboard()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim r = Editor(db, Sub(d)
                               Dim grid = Item(Of DataGridView)(d, "DataGridApplication")
                               grid.ClearSelection()
                               ' The whole row is selected, not a cell; the clipboard text must
                               ' contain 1003's text.
                               grid.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells(0).Value) = "1003").Selected = True
                               Item(Of ToolStripItem)(d, "ButtonCopyApplication").PerformClick()
                           End Sub)
        Assert.Contains("Ouvrir le fichier", Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub LD9_TranslateWithTheStandInService()
        Dim folder = NewFolder()
        ' Preferences are stored in the test folder. The configured address is saved there and
        ' read back after the editor has closed.
        PreferencesMgnt.StartPreferences(Path.Combine(folder, "Preferences_Test.xml"))
        Dim db = SmallDb(folder)
        Dim one As String = Nothing, selected As String = Nothing, all As String = Nothing, cancelKept As Boolean
        Dim r = Editor(db, Sub(d)
                               ' The entered address becomes the translation endpoint; the check
                               ' after the editor closes reads it back under the translator's
                               ' preference title.
                               Using m As New Modal(Modal.Enter("http://127.0.0.1:8089/translate_a/single"))
                                   Item(Of ToolStripSplitButton)(d, "ButtonGoogleConfigurationCountry").PerformButtonClick()
                               End Using
                               ' French is the source language and English the destination.
                               Using m As New Modal(ComboAnswer("French"))
                                   Item(Of ToolStripItem)(d, "ButtonGoogleConfigurationCountrySource").PerformClick()
                               End Using
                               Using m As New Modal(ComboAnswer("English"))
                                   Item(Of ToolStripItem)(d, "ButtonGoogleConfigurationCountryDestination").PerformClick()
                               End Using
                               Dim grid = Item(Of DataGridView)(d, "DataGridApplication")
                               ' pick selects the text cells of the given ids and nothing else.
                               Dim pick = Sub(ids As String())
                                              grid.ClearSelection()
                                              For Each x As DataGridViewRow In grid.Rows
                                                  If ids.Contains(CStr(x.Cells(0).Value)) Then x.Cells(1).Selected = True
                                              Next
                                          End Sub
                               ' One cell: its translator window translates on opening; OK writes the cell back.
                               pick({"1002"})
                               Dim deadline = Now.AddSeconds(20) ' a silent service fails the test instead of hanging it
                               ' The translator window is clicked only once its translated box has
                               ' text or the deadline has passed; until then the answer returns
                               ' False.
                               Using m As New Modal(Function(f) TypeOf f Is GoogleTranslator.GoogleTranslatorFrm AndAlso (Item(Of TextBox)(f, "TextTranslated").Text <> "" OrElse Now > deadline) AndAlso Modal.Click("OK")(f))
                                   Item(Of ToolStripSplitButton)(d, "ButtonGoogleTranslateApplication").PerformButtonClick()
                               End Using
                               ' 1001 was not selected, so it must still read "Bonjour".
                               one = Cell(grid, "1002") & "/" & Cell(grid, "1001")
                               ' Several cells: Cancel at the question leaves them, Yes translates them in place.
                               pick({"1002", "1003"})
                               Dim before = Cell(grid, "1003")
                               ' Cancel at the question about several cells must leave 1003 as it
                               ' was.
                               Using m As New Modal(Modal.Click("Annuler", "Cancel"))
                                   Item(Of ToolStripSplitButton)(d, "ButtonGoogleTranslateApplication").PerformButtonClick()
                               End Using
                               cancelKept = Cell(grid, "1003") = before
                               ' Run answers the question with Yes. The selected cells are
                               ' translated in place and 1001 stays untouched.
                               Run(d, "ButtonGoogleTranslateApplication")
                               selected = Cell(grid, "1003") & "/" & Cell(grid, "1001")
                               Run(d, "ButtonGoogleTranslateAllApplication")
                               ' Translating all cells also reaches 1001, which becomes "Hello".
                               all = Cell(grid, "1001")
                           End Sub)
        Assert.Equal("http://127.0.0.1:8089/translate_a/single", PreferencesMgnt.GetPreferences("ButtonGoogleConfigurationCountry", "", GoogleTranslator.TranslatorG.GoogleTitlePrefs))
        Assert.Equal("File/Bonjour", one)
        Assert.True(cancelKept)
        Assert.Equal("Open le file/Bonjour", selected)
        Assert.Equal("Hello", all)
    End Sub

    <Fact>
    Public Sub LD10_BingTranslatesTheWholeGridUpToItsRequest()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim before As String = Nothing, after As String = Nothing, asked As String = Nothing
        Dim r = Editor(db, Sub(d)
                               Dim grid = Item(Of DataGridView)(d, "DataGridApplication")
                               before = Cell(grid, "1001")
                               ' Bing's hosts are constants of the code: here its access token is asked for and not had.
                               Using m As New Modal(Function(f)
                                                        ' The first dialog's text is recorded and answered
                                                        ' Yes; two default-button answers follow for later
                                                        ' dialogs.
                                                        asked = Modal.Said(f)
                                                        Return Modal.Click("Yes", "Oui")(f)
                                                    End Function, Modal.Click(), Modal.Click())
                                   Item(Of ToolStripItem)(d, "ButtonBingTranslateAllApplication").PerformClick()
                               End Using
                               after = Cell(grid, "1001")
                           End Sub)
        Assert.Contains("Bing", asked)
        ' The failed token request is logged in the error list, and the grid stays as it was.
        Assert.Contains("getting access token operation failed", Errors())
        Assert.Equal(before, after)
    End Sub

    ''' <summary>The PDFs that the printer stand-in's queue wrote (stubs/printer: cups-pdf's "Out" folder).</summary>
    Private Shared Function PrintedFiles() As String()
        ' The last line of the configuration starting with "Out " gives the output folder;
        ' Substring(4) drops those four characters. Last throws if no such line exists, and a
        ' missing folder yields an empty array.
        Dim folder = File.ReadLines("/etc/cups/cups-pdf.conf").Last(Function(l) l.StartsWith("Out ")).Substring(4)
        Return If(Directory.Exists(folder), Directory.GetFiles(folder, "*.pdf"), {})
    End Function

    ''' <summary>A PDF's text, as poppler's pdftotext reads it.</summary>
    Private Shared Function PdfText(thePdf As String) As String
        ' The "-" output argument makes pdftotext write to standard output, and the path is quoted
        ' for spaces. The output is read to the end before WaitForExit so that a full pipe cannot
        ' block the process.
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", """" & thePdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    <Fact>
    Public Sub LD11_PrintPreviewAndPrint()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim rows As Integer, drawn As Integer, pages As Integer, inked As Integer, expected As String = Nothing
        ' The existing PDFs are noted first so that Except later keeps only files printed by this
        ' test.
        Dim before = PrintedFiles()
        ' The preview's pages, as Mono's PrintPreviewControl keeps them once drawn.
        Dim preview = Function(f As Form)
                          If TypeOf f IsNot PrintPreviewDialog Then Return False
                          Dim control = Modal.Controls(f).OfType(Of PrintPreviewControl)().First()
                          ' The private page_infos field stays Nothing until the preview has drawn
                          ' its pages, and the answer returns False until then.
                          Dim infos = CType(GetType(PrintPreviewControl).GetField("page_infos", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(control), Drawing.Printing.PreviewPageInfo())
                          If infos Is Nothing Then Return False
                          pages = infos.Length
                          Dim page = CType(infos(0).Image, Drawing.Bitmap)
                          ' Every second pixel in each direction is sampled, a quarter of the
                          ' page. A pixel with brightness below 0.5 counts as ink, so more than
                          ' 100 such pixels shows that the text was drawn.
                          For y = 0 To page.Height - 1 Step 2
                              For x = 0 To page.Width - 1 Step 2
                                  If page.GetPixel(x, y).GetBrightness() < 0.5 Then inked += 1
                              Next
                          Next
                          ' the rows the printer laid out on the pages
                          drawn = CInt(GetType(DataGridViewPrinter.GridView_Printer).GetField("nextRowIndex", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(GridViewMgnt.MyDataGridViewPrinter))
                          f.Close()
                          Return True
                      End Function
        Dim r = Editor(db, Sub(d)
                               Dim grid = Item(Of DataGridView)(d, "DataGridApplication")
                               rows = grid.Rows.Cast(Of DataGridViewRow)().Count(Function(x) Not x.IsNewRow)
                               expected = Cell(grid, "1001")
                               ' The options dialog gets its default button, then the preview is
                               ' inspected and closed.
                               Using m As New Modal(Modal.Click(), preview)
                                   Item(Of ToolStripItem)(d, "ButtonPreviewApplication").PerformClick()
                               End Using
                               ' printing: the options, then the printer dialog
                               Using m As New Modal(Modal.Click(), Modal.Click("Print", "Imprimer", "OK"))
                                   Item(Of ToolStripItem)(d, "ButtonPrintApplication").PerformClick()
                               End Using
                           End Sub)
        Assert.True(pages >= 1, Errors())
        Assert.Equal(rows, drawn)
        Assert.True(inked > 100, "ink: " & inked)
        ' the print: a new PDF in the queue's folder, whose text holds the grid's cells
        Dim printed = ""
        Dim t = Stopwatch.StartNew()
        ' The queue writes the PDF on its own schedule. Every 200 ms all new PDFs are read again,
        ' for up to 30 seconds, until one contains 1001's text.
        While Not printed.Contains(expected) AndAlso t.ElapsedMilliseconds < 30000
            Threading.Thread.Sleep(200)
            printed = String.Join(" ", PrintedFiles().Except(before).Select(AddressOf PdfText))
        End While
        Assert.Contains(expected, printed)
    End Sub

    <Fact>
    Public Sub LD13_DatabaseLinkAndErrorList()
        Dim folder = NewFolder()
        Dim db = SmallDb(folder)
        Dim link As String = Nothing, shown As String = Nothing, states As String = ""
        Dim r = Editor(db, Sub(d)
                               ' The link names the database file (clicking it hands the file to the shell).
                               link = Item(Of LinkLabel)(d, "LinkLanguageFile").Text
                               Dim b = Item(Of ToolStripItem)(d, "ButtonStatusError")
                               ' states records the button before the error, after the timer and
                               ' after Clear, giving "False/True/False".
                               states &= b.Enabled & "/"
                               ' The error's text has two parts split by "|". The error form shows
                               ' them in cells 2 and 3, and they are rejoined for the check.
                               ErrorListMgnt.AddError("LD13 probe|the detail")
                               ' The editor's timer (every 5 s) turns the error button on.
                               Dim t = Stopwatch.StartNew()
                               ' The wait of up to 8 s is longer than the 5 s timer period, and
                               ' DoEvents lets the timer fire while waiting.
                               While Not b.Enabled AndAlso t.ElapsedMilliseconds < 8000
                                   Application.DoEvents() : Threading.Thread.Sleep(50)
                               End While
                               states &= b.Enabled & "/"
                               ' Its click shows the error list; "Clear" empties it and turns the button off.
                               Using m As New Modal(Function(f)
                                                        If TypeOf f IsNot ErrorForm Then Return False
                                                        shown = String.Join(" ", Item(Of DataGridView)(f, "DataGridError").Rows.Cast(Of DataGridViewRow)().Select(Function(x) x.Cells(2).Value & "|" & x.Cells(3).Value))
                                                        ' Clear empties the list and turns the button off,
                                                        ' which gives the final False.
                                                        Item(Of Button)(f, "Clear_Button").PerformClick()
                                                        Return True
                                                    End Function)
                                   b.PerformClick()
                               End Using
                               states &= b.Enabled
                           End Sub)
        Assert.Equal(db.dataFile, link)
        Assert.Equal("LD13 probe|the detail", shown)
        Assert.Equal("False/True/False", states)
    End Sub

End Class
