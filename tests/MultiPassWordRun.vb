Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports LibraryGlobal
Imports MultiPassWord
Imports Xunit

''' <summary>
''' What the MultiPassWord tests share: the program's start, its main folder and errors, its controls
''' and menus by name, the file and entry dialogs answered as a user would.
''' </summary>
Friend Module MultiPassWordRun

    Friend Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Friend Function NewFolder() As String
        Dim d = Path.Combine(Path.GetTempPath(), "mpw-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>The program's main folder: its preferences, log, language file and licence.</summary>
    Friend Function MainDir() As String
        Return FileSystemLib.CheckPath(FileSystemLib.CheckPath(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)) & GetType(MultiPassWordForm).Assembly.GetName().Name)
    End Function

    ''' <summary>Starts the main form as a new process of the program does, without the release check;
    ''' the former database is reopened only when asked for (then its saved settings stay).</summary>
    Friend Function StartForm(Optional reopen As Boolean = False) As MultiPassWordForm
        Dim main = MainDir()
        Directory.CreateDirectory(main)
        PreferencesMgnt.StopPreferences()
        PreferencesMgnt.ChangePrefsDirectory(main)
        PreferencesMgnt.SetPreferences("ButtonStatusCheckRelease", False, "Global")
        If Not reopen Then
            PreferencesMgnt.SetPreferences("ButtonStatusOpenLastFile", False, "Global")
            PreferencesMgnt.SetPreferences("LastDatabase", "", "Global")
        End If
        PreferencesMgnt.SetPreferences("FirstLaunch", False)
        PreferencesMgnt.SavPreferences(True)
        PreferencesMgnt.FormIsLoading = True
        If ErrorListMgnt.theErrorList IsNot Nothing Then ErrorListMgnt.theErrorList.initErrorList()
        Dim f As New MultiPassWordForm()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>The errors the program recorded since the form started.</summary>
    Friend Function Errors() As String
        If ErrorListMgnt.theErrorList Is Nothing Then Return ""
        Dim theList = CType(GetType(ErrorListMgnt.ErrorMgnt).GetField("errorList", Any).GetValue(ErrorListMgnt.theErrorList), Microsoft.VisualBasic.Collection)
        Return String.Join(vbLf, theList.Cast(Of Object)().Select(Function(x) x.ToString()))
    End Function

    Friend Sub NoErrors()
        Dim found = Errors()
        Assert.True(found = "", found)
    End Sub

    Friend Function [Call](o As Object, name As String, ParamArray args As Object()) As Object
        Dim m = o.GetType().GetMethods(Any).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(o, args)
    End Function

    Friend Function Ctl(Of T)(o As Object, name As String) As T
        Dim p = o.GetType().GetProperty(name, Any)
        If p IsNot Nothing Then Return CType(p.GetValue(o), T)
        Return CType(o.GetType().GetField(name, Any).GetValue(o), T)
    End Function

    Friend Sub Click(o As Object, name As String)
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
    Friend Function FileName(thePath As String) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim box = Modal.Controls(f).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.Visible)
                   If box Is Nothing OrElse f.AcceptButton Is Nothing Then Return False
                   box.Text = thePath
                   f.AcceptButton.PerformClick()
                   Return True
               End Function
    End Function

    Private calls As Integer

    ''' <summary>Runs the action while the answers are given, and checks they were all used.</summary>
    Friend Sub Answering(action As Action, ParamArray answers As Func(Of Form, Boolean)())
        calls += 1
        Using m As New Modal(answers)
            action()
            Application.DoEvents()
            Assert.True(m.Done, "not every dialog was answered, call " & calls & ": " & String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(x) x.Name & "/" & x.Text)))
        End Using
    End Sub

    ''' <summary>Creates a database through File > New, with the master password given twice.</summary>
    Friend Sub NewDatabase(f As Form, theFile As String, thePassword As String)
        If thePassword = "" Then
            Answering(Sub() Click(f, "FileMenuItemNew"), FileName(theFile), Modal.Click("Annuler", "Cancel"))
        Else
            Answering(Sub() Click(f, "FileMenuItemNew"), FileName(theFile), Modal.Enter(thePassword), Modal.Enter(thePassword), Modal.Enter())
        End If
    End Sub

    Friend Function Tree(f As Form) As TreeView
        Return Ctl(Of TreeView)(f, "TreeViewData")
    End Function

End Module
