Imports System.Windows.Forms

''' <summary>
''' Answers the modal dialogs that a job opens, as a user would: each answer gets the newest
''' visible form that was not open before, on the UI thread, and returns True once it has acted.
''' </summary>
Public NotInheritable Class Modal
    Implements IDisposable

    Private ReadOnly answers As New Queue(Of Func(Of Form, Boolean))
    Private ReadOnly seen As New HashSet(Of Form)
    Private WithEvents ticker As New Timer With {.Interval = 150}

    Public Sub New(ParamArray theAnswers As Func(Of Form, Boolean)())
        ' A program that ended in an earlier test (AppMgnt.CloseProgram) left Application.Exit's quit
        ' pending in this one process: it would end the next modal loop at once, so it is taken first.
        Application.DoEvents()
        For Each f As Form In Application.OpenForms : seen.Add(f) : Next
        For Each a In theAnswers : answers.Enqueue(a) : Next
        ticker.Start()
    End Sub

    ''' <summary>True when every answer has acted.</summary>
    Public ReadOnly Property Done As Boolean
        Get
            Return answers.Count = 0
        End Get
    End Property

    Private Sub ticker_Tick(sender As Object, e As EventArgs) Handles ticker.Tick
        If answers.Count = 0 Then Return
        Dim top = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso Not seen.Contains(f))
        If top IsNot Nothing AndAlso answers.Peek()(top) Then
            answers.Dequeue()
            seen.Add(top)
        End If
    End Sub

    ''' <summary>Types the text into the dialog's first text box (when given) and presses its default button.</summary>
    Public Shared Function Enter(Optional theText As String = Nothing) As Func(Of Form, Boolean)
        Return Function(f)
                   If theText IsNot Nothing Then Controls(f).OfType(Of TextBoxBase)().First(Function(t) t.Visible AndAlso t.Enabled).Text = theText
                   Return Press(f, Nothing)
               End Function
    End Function

    ''' <summary>Presses the dialog's button whose text holds one of the words, or its default button.</summary>
    Public Shared Function Click(ParamArray words As String()) As Func(Of Form, Boolean)
        Return Function(f) Press(f, words)
    End Function

    Private Shared Function Press(f As Form, words As String()) As Boolean
        Dim b As IButtonControl = Nothing
        If words IsNot Nothing AndAlso words.Length > 0 Then
            b = Controls(f).OfType(Of Button)().FirstOrDefault(Function(x) words.Any(Function(w) x.Text.Replace("&", "").IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0))
        End If
        If b Is Nothing Then b = f.AcceptButton
        If b Is Nothing Then Return False
        b.PerformClick()
        Return True
    End Function

    ''' <summary>What a dialog says: a message box's text (Mono draws it, from its field msgbox_text), else its controls' texts.</summary>
    Public Shared Function Said(f As Form) As String
        Dim box = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If box IsNot Nothing Then Return CStr(box.GetValue(f))
        Return String.Join(" ", Controls(f).Select(Function(c) c.Text))
    End Function

    ''' <summary>Every control of the form, nested ones included.</summary>
    Public Shared Function Controls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Controls(x)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ticker.Dispose()
    End Sub

End Class

''' <summary>What a program ships beside its exe.</summary>
Friend Module Shipped

    ''' <summary>The program's Language-backup.xml, as its build puts it beside its exe (the part's folder, e.g. "001_MessagesEditor").</summary>
    Friend Function LanguageBackup(part As String) As String
        Dim d = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not IO.Directory.Exists(IO.Path.Combine(d.FullName, part))
            d = d.Parent
        End While
        Return IO.Path.Combine(d.FullName, part, "src", "bin", "Debug", "Language-backup.xml")
    End Function

    ''' <summary>A new user's start: no language file yet, the shipped one beside the program (under the tests, the runner's folder). Returns where it was put.</summary>
    Friend Function FreshLanguage(part As String, languageFile As String) As String
        Dim beside = IO.Path.Combine(Application.StartupPath, "Language-backup.xml")
        IO.File.Copy(LanguageBackup(part), beside, True)
        IO.File.Delete(languageFile)
        Return beside
    End Function

End Module
