Imports System.IO
Imports System.Windows.Forms
Imports LibraryGlobal
Imports Xunit

''' <summary>
''' The library's rules that the jobs of both programs rest on.
''' </summary>
Public Class LibraryTests

    Private Shared Function NewFolder() As String
        Dim d = Path.Combine(Path.GetTempPath(), "lg-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact>
    Public Sub PreferencesAreSavedAndReadBack()
        Dim theFile = Path.Combine(NewFolder(), "Preferences_Test.xml")
        Assert.True(PreferencesMgnt.StartPreferences(theFile))
        PreferencesMgnt.SetPreferences("Colour", "Blue", "Display")
        PreferencesMgnt.SetPreferences("Count", 7)
        PreferencesMgnt.SetPreferences("Shown", True)
        Assert.True(PreferencesMgnt.SavPreferences(True))

        Assert.True(PreferencesMgnt.StartPreferences(theFile))
        Assert.Equal("Blue", PreferencesMgnt.GetPreferences("Colour", "none", "Display"))
        Assert.Equal("none", PreferencesMgnt.GetPreferences("Colour", "none"))
        Assert.Equal(7, PreferencesMgnt.GetPreferences("Count", 0))
        Assert.True(PreferencesMgnt.GetPreferences("Shown", False))
    End Sub

    ''' <summary>A tree saved with a key is read back with it (a collapsed node stays collapsed, a tag of any type as its text), refused with another, and stored unreadable.</summary>
    <Fact>
    Public Sub TreeSavedWithKeyOpensOnlyWithThatKey()
        Dim theFile = Path.Combine(NewFolder(), "Tree.pwd")
        Dim source As New TreeView
        source.Nodes.Add("Bank").Nodes.Add("Account 1")
        source.Nodes(0).Tag = New Version(1, 2)
        Dim writer As New TreeViewXmlMgnt.TreeXmlMgnt(theFile, source)
        Assert.True(writer.SaveUnderFile(theFile, True, False, "secret key"))
        Assert.False(File.ReadAllText(theFile).Contains("Bank"))

        Dim refused As New TreeView
        Assert.False(New TreeViewXmlMgnt.TreeXmlMgnt(refused).LoadTheFileToTree(theFile, False, "wrong key"))
        Assert.Equal(0, refused.Nodes.Count)

        Dim target As New TreeView
        Assert.True(New TreeViewXmlMgnt.TreeXmlMgnt(target).LoadTheFileToTree(theFile, False, "secret key"))
        Assert.Equal("Account 1", target.Nodes(0).Nodes(0).Text)
        Assert.Equal("1.2", target.Nodes(0).Tag)
        Assert.False(target.Nodes(0).IsExpanded)
    End Sub

    ''' <summary>Each save with backups keeps the former versions, the newest first, up to the rotation count.</summary>
    <Fact>
    Public Sub SavingRotatesTheBackups()
        Dim folder = NewFolder()
        Dim theFile = Path.Combine(folder, "Data.xml")
        Dim store As New XmlDataMgnt.XmlMgnt(theFile, True, Nothing, "Root", False, Nothing, True, folder, False)
        store.backupRotation = 2
        For version = 1 To 4
            store.SetAttribute("/Root/Item", "Version", CStr(version))
            Assert.True(store.SaveIt(True))
        Next
        Dim backups = Directory.GetFiles(folder, "*.bak").OrderBy(Function(f) f).ToArray()
        Assert.Equal(2, backups.Length)
        Assert.Contains("Version=""3""", File.ReadAllText(backups(0)))
        Assert.Contains("Version=""2""", File.ReadAllText(backups(1)))
    End Sub

End Class
