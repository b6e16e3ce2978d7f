Imports System.IO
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

End Class
