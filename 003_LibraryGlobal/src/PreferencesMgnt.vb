Imports System.Windows.Forms
Imports LibraryTool
Imports System.IO
Imports System.Xml
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Librairie de gestion des préferences d'un logiciel
''' </summary>
''' <remarks></remarks>
Public Module PreferencesMgnt

    'ID de type de log pour les erreurs sur cette librairie
    Const InfoLabel As String = "Preferences"
    'Name of the root of a default value list set in an option value
    Public Const XmlMainDirPrefs As String = "DefaultMainDirectory"
    'Name of the main category preferences.
    Public Const XmlGlobal As String = "Global"
    'Name of the category in preferences where is set lastly loaded / saved files
    Public Const XmlRecentFile As String = "RecentFiles"
    'Name of the category in preferences where is set lastly loaded / saved files
    Public Const XmlFile As String = "File"
    'Name of the category in preferences where Lib:ControlTabLess is set to the form Preference Form
    Public Const XmlSplitter As String = "Splitter"
    'Name of the category in preferences where each logo of the application is stored
    Public Const XmlPicture As String = "Picture"
    'Name of the category in preferences where each loaded object is stored
    Public Const XmlSecurity As String = "Security"
    'Name of the last category access in preferences where Lib:ControlTabLess is set to the form Preference Form
    Public Const XmlAccess As String = "Access"
    'Name of the category in preferences where Icon Notification object is stored
    Public Const XmlIconNotification As String = "IconNotification"
    'Name of the category in preferences where SplashScreen object is stored
    Public Const XmlSplashScreen As String = "SplashScreen"
    'Name of the category in preferences where last access web page and complementary information is stored
    Public Const XmlBrowser As String = "DefaultBrowser"
    'Name of the category in preferences where last verification for new release time is stored (last numeric id)
    Public Const XmlCheckRelease As String = "LastCheckRelease"
    'Name of the category in preferences where automatic verification for new release status is stored
    Public Const XmlAutomaticCheckRelease As String = "AutomaticLastCheckRelease"
    'Name of the category in preferences where communication protocol is set for visio through Skype
    Public Const XmlCheckSkype As String = "SkypeCallMode"
    'Name of the last category communication information used during Windows session
    Public Const XmlTelehone As String = "Telephone"
    'Name of the last category communication information used during Windows session
    Public Const XmlPhone As String = "Phone"
    'Name of the last category communication information used during Windows session
    Public Const XmlPhoneApp As String = "PhoneProgram"
    ''' <summary>
    ''' Name of the category in preferences where last database access is stored
    ''' </summary>
    Public Const XmlLastDatabase As String = "LastDatabase"
    ''' <summary>
    ''' Name of the category in preferences where automatic open database in memory is set with option
    ''' </summary>
    Public Const XmlAutomaticOpenDatabase As String = "AutomaticOpenLastDatabase"
    ''' <summary>
    ''' Name of the category in preferences where automatic close database in memory is activated
    ''' </summary>
    Public Const XmlAutomaticCloseDatabase As String = "AutomaticClose"
    ''' <summary>
    ''' Name of the category in preferences option where automatic close database in memory time duration is activated
    ''' </summary>
    Public Const XmlAutomaticCloseDuration As String = "AutomaticCloseDuration"

    'Traitement d'une liste de 5 derniers fichiers utilisés
    Dim recentFiles() As String = {"", "", "", "", ""} '5 fichiers récents enregistrés

    'Fin d'exécution du programme pour sauvegarder les valeurs
    Public Property FormIsLoading As Boolean = True

    'Fichier Xml qui enregistre toutes les préférences de l'utilisateur
    Public theAppPrefs As ClassPreferences = Nothing

    ''' <summary>
    ''' Extends XmlMgnt with option accessors that map an option name under a category path to an
    ''' XML element, turning Booleans and Integers into text and lists into numbered sibling
    ''' elements. The getters write a supplied default back when the element is missing, so reading
    ''' a preference also seeds the document with it.
    ''' </summary>
    Public Class ClassPreferences
        Inherits XmlDataMgnt.XmlMgnt

        ''' <summary>
        ''' Default-location constructor: the file name is built from the documents path, the
        ''' "Preferences" label and the sanitised application title. Automatic saving is turned off,
        ''' which leaves writing to disk to SavPreferences or explicit SaveIt calls.
        ''' </summary>
        Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal backupFileBefore As Boolean = False, Optional ByVal backupFolder As String = Nothing)
            MyBase.New()
            Try
                Me.logActivity = traceActivity
                Me.InfoLabel = PreferencesMgnt.InfoLabel
                Me.AutoFileLoading = True 'Won't change the file xml path
                Me.AutoFileSaving = False 'Manual saving to optimize through performance
                Me.backupBeforeSaving = backupFileBefore
                Me.backupFolderTarget = backupFolder
                ' InfoLabel must already hold "Preferences" at this point because it becomes part
                ' of the name: documents path & "Preferences_" & sanitised title & ".xml".
                Me.theXmlFile = AppMgnt.GetDocumentsPath & Me.InfoLabel & "_" & StringMgnt.ReplaceExtraChar(My.Application.Info.Title, "_") & ".xml"
                ' A failed root creation is only logged; the object is still returned to the
                ' caller.
                If Not Me.CreateDefaultRoot Then
                    Me.logIt("Unable to create default Preference Xml root.")
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- building object operation failed." & "|" & ex.Message, False, True)
            End Try
        End Sub
        ''' <summary>
        ''' Explicit-file constructor; fileLoading goes straight to AutoFileLoading and is False
        ''' unless the caller asks for it, unlike the default-location constructor. An existing file
        ''' may be backed up and gets a "created" attribute on its root when it has none; a missing
        ''' file gets a default root instead.
        ''' </summary>
        Public Sub New(ByVal theFile As String, Optional ByVal traceActivity As Boolean = False, Optional ByVal backupFileBefore As Boolean = False, Optional ByVal backupFolder As String = Nothing, Optional ByVal fileLoading As Boolean = False)
            MyBase.New()
            Try
                Me.logActivity = traceActivity
                Me.InfoLabel = PreferencesMgnt.InfoLabel
                Me.AutoFileLoading = fileLoading 'Won't change the file xml path
                Me.AutoFileSaving = False 'Manual saving to optimize through performance
                Me.theXmlFile = theFile
                Me.backupBeforeSaving = backupFileBefore
                Me.backupFolderTarget = backupFolder

                If File.Exists(theFile) Then
                    ' The backup runs only when the flag is set and a folder is given; the flag
                    ' alone copies nothing. The "sav" argument is handed to
                    ' FileSystemLib.BackupFile as is.
                    If backupFileBefore And Len(Me.backupFolderTarget) > 0 Then
                        FileSystemLib.BackupFile(theFile, "sav", True, False, Me.backupFolderTarget)
                    End If
                    ' The creation stamp is added only when the root's "created" attribute is
                    ' empty or absent, so an existing stamp survives every reopening of the file.
                    If Len(Me.GetAttributePath("/Root/", "created")) <= 0 Then
                        Me.SetAttribute("/Root/", "created", Me.Created.ToString)
                    End If
                Else
                    If Not Me.CreateDefaultRoot Then
                        Me.logIt("Unable to create default Preference Xml root in file.")
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- building object operation failed: " & ex.Message & "|" & theFile, False, True)
            End Try
        End Sub
        ''' <summary>
        ''' Core writer that the Boolean, Integer and list overloads all funnel into. isPathExist is
        ''' called on the category with True before the element is added, and a negative result ends
        ''' the call with False. Only the option name goes through ReplaceExtraChar; the category is
        ''' used verbatim, so callers that build "Main/Sub" paths keep their separators.
        ''' </summary>
        Public Function SetOption(ByVal theOption As String, ByVal theValue As String, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
            SetOption = False
            Dim pathModified As Integer
            Try
                ' Empty option or category names are rejected up front and return False without
                ' touching the document.
                If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function
                pathModified = Me.isPathExist(theCategory, True)
                If pathModified < 0 Then Exit Function
                SetOption = Me.AddElement(theCategory, StringMgnt.ReplaceExtraChar(theOption, "_"), theValue, True)
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function
        ''' <summary>
        ''' Booleans are stored as Boolean.ToString text, "True" or "False", which GetOptionCheck
        ''' turns back into a Boolean with CBool.
        ''' </summary>
        Public Function SetOption(ByVal theOption As String, ByVal theValue As Boolean, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
            SetOption = False
            Try
                SetOption = SetOption(theOption, theValue.ToString, theCategory)
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting boolean option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function
        ''' <summary>
        ''' Integers are stored as their ToString text, e.g. 250 becomes "250", which GetOptionValue
        ''' parses back as long as IsNumeric accepts it.
        ''' </summary>
        Public Function SetOption(ByVal theOption As String, ByVal theValue As Integer, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
            SetOption = False
            Try
                SetOption = SetOption(theOption, theValue.ToString, theCategory)
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting integer option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function
        ''' <summary>
        ''' Writes a list as sibling elements named theOption plus a 1-based counter that only
        ''' advances on written items. With theOption "Col", {"a", " ", "b"} gives Col1="a",
        ''' Col2="b", while addEmpty gives Col1="a", Col2=" ", Col3="b". Elements numbered beyond
        ''' the new count are not removed here, which is why the collection setters delete the
        ''' parent first. Individual write results are ignored; the function returns True unless an
        ''' exception occurs.
        ''' </summary>
        Public Function SetOption(ByVal theOption As String, ByVal theList As List(Of String), Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal, Optional ByVal addEmpty As Boolean = False) As Boolean
            SetOption = False
            Dim Idx As Integer
            Try
                Idx = 1
                For Each Item As String In theList
                    If (Len(Trim(Item)) <= 0 And Not addEmpty) Then Continue For
                    Me.SetOption(theOption & Idx, Item, theCategory)
                    Idx += 1
                Next
                SetOption = True
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- setting list option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function
        ''' <summary>
        ''' Looks up the element at CheckPath(category) plus the option name and returns its inner
        ''' text. When it is missing and a non-empty default is given, the default is written back
        ''' and returned, or Nothing is returned if that write fails. A missing element with an
        ''' empty or Nothing default just returns that default and writes nothing.
        ''' </summary>
        Public Function GetOption(ByVal theOption As String, Optional ByVal theValue As String = Nothing, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As String
            GetOption = theValue
            Try
                If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function
                Dim theNode As XmlNode = Me.GetNode(FileSystemLib.CheckPath(theCategory) & theOption)
                If Not theNode Is Nothing Then
                    GetOption = theNode.InnerText
                ElseIf Len(theValue) > 0 Then
                    If Not Me.SetOption(theOption, theValue, theCategory) Then GetOption = Nothing
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- getting option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function
        ''' <summary>
        ''' Integer reader in which -1001 is the "no default" sentinel. Stored text is used only
        ''' when IsNumeric accepts it; otherwise the default is returned and, unless it is -1001,
        ''' written back. Example: a missing "Width" read with default 800 stores "800" and returns
        ''' 800, while a read with no default returns -1001 and stores nothing.
        ''' </summary>
        Public Function GetOptionValue(ByVal theOption As String, Optional ByVal theValue As Integer = -1001, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Integer
            GetOptionValue = theValue
            Try
                If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function
                Dim theNode As XmlNode = Me.GetNode(FileSystemLib.CheckPath(theCategory) & theOption)
                If Not theNode Is Nothing AndAlso IsNumeric(theNode.InnerText) Then
                    ' CInt rounds numeric text half to even, so "12.5" gives 12; text too large
                    ' for an Integer throws, and the catch leaves the default as the result.
                    GetOptionValue = CInt(theNode.InnerText.ToString)
                Else
                    If theValue <> -1001 Then Me.SetOption(theOption, theValue, theCategory)
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- getting value option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function
        ''' <summary>
        ''' Boolean reader: non-empty stored text goes through CBool, and text CBool cannot convert
        ''' throws and ends in the catch with False. When the element is missing or empty, the
        ''' default is written as text and returned only if that write succeeds; otherwise the
        ''' result is False rather than the default.
        ''' </summary>
        Public Function GetOptionCheck(ByVal theOption As String, Optional ByVal theValue As Boolean = False, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
            GetOptionCheck = False
            Try
                If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function
                Dim theNode As XmlNode = Me.GetNode(FileSystemLib.CheckPath(theCategory) & theOption)
                If Not theNode Is Nothing AndAlso Len(theNode.InnerText) > 0 Then
                    GetOptionCheck = CBool(theNode.InnerText)
                Else
                    If Me.SetOption(theOption, theValue.ToString, theCategory) Then GetOptionCheck = theValue
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- getting check option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function
        ''' <summary>
        ''' List reader that pairs with the list SetOption: it walks Option1, Option2 and so on
        ''' while the path exists, appending each text, and stops at the first missing index.
        ''' theList is created only when the first element is found, so it stays Nothing when none
        ''' exists even though the function returns True; the collection reader relies on that to
        ''' find the end.
        ''' </summary>
        Public Function GetOption(ByVal theOption As String, ByRef theList As List(Of String), Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
            GetOption = False
            Dim Idx As Integer
            Dim inValue As String = Nothing
            Dim thePart As String
            Try
                If Len(theOption) <= 0 Then Exit Function
                Idx = 1
                thePart = FileSystemLib.CheckPath(theCategory)
                ' isPathExist is called here without the True argument that SetOption passes, and
                ' its result ends the loop.
                Do While Me.isPathExist(thePart & theOption & Idx)
                    ' The empty default means reading an element here never writes anything back.
                    inValue = Me.GetOption(theOption & Idx, "", theCategory)
                    If theList Is Nothing Then theList = New List(Of String)
                    theList.Add(inValue)
                    inValue = Nothing
                    Idx += 1
                Loop
                GetOption = True
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- getting list option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function
        ''' <summary>
        ''' Removes the option element under the category through DeleteElement. The option name is
        ''' passed without ReplaceExtraChar, so the collection and checkbox setters sanitise it
        ''' themselves before deleting.
        ''' </summary>
        Public Function DeleteOption(ByVal theOption As String, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
            DeleteOption = False
            Try
                If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function
                DeleteOption = Me.DeleteElement(theCategory, theOption)
            Catch ex As Exception
                ErrorListMgnt.AddError(Me.InfoLabel & "- deleting option operation failed: " & theOption & "|" & ex.Message, False, True)
            End Try
        End Function

    End Class
    ''' <summary>
    ''' Module-level log helper used by the module functions, distinct from the instance's own
    ''' logIt. It writes Information entries under the "Preferences" label, and a logging failure
    ''' goes to the error list instead of reaching the caller.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String, Optional ByVal forceIt As Boolean = False)
        Try
            LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- writing log value operation failed: " & theInformation & "|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' forceSaving is passed on to SaveIt; without an instance the result is False.
    ''' </summary>
    Public Function SavPreferences(Optional ByVal forceSaving As Boolean = False) As Boolean
        SavPreferences = False
        Try
            If theAppPrefs IsNot Nothing Then
                SavPreferences = theAppPrefs.SaveIt(forceSaving)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- saving preferences data operation failed: " & CStr(forceSaving) & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Thin wrapper over DeleteOption. It returns False both when nothing was deleted and when no
    ''' instance exists, and the list setters treat that only as a log message.
    ''' </summary>
    Public Function DelPreferences(ByVal theOption As String, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        DelPreferences = False
        Try
            If theAppPrefs IsNot Nothing Then
                DelPreferences = theAppPrefs.DeleteOption(theOption, theCategory)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- deleting preferences value operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Stores each column width of a ListView as an integer option named "Column" + column Name +
    ''' ListView Name, e.g. column "colSize" in "lvFiles" becomes "ColumncolSizelvFiles". Returns
    ''' True once all columns are visited, whatever the individual writes returned.
    ''' GetPreferencesSize reads the same keys.
    ''' </summary>
    Public Function SetPreferencesSize(ByVal theList As ListView, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        SetPreferencesSize = False
        Try
            If theList Is Nothing OrElse theList.Columns Is Nothing OrElse theList.Columns.Count <= 0 Then Exit Function
            For i As Integer = 0 To theList.Columns.Count - 1
                Call SetPreferences("Column" & theList.Columns(i).Name.ToString & theList.Name, theList.Columns(i).Width, theCategory)
            Next
            SetPreferencesSize = True
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- saving Preferences LSV size operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' The typed SetPreferences wrappers forward to the matching SetOption overload of the shared
    ''' instance; none of them saves to disk.
    ''' </summary>
    Public Function SetPreferences(ByVal theOption As String, ByVal theValue As Boolean, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        SetPreferences = False
        Try
            If theAppPrefs IsNot Nothing Then
                SetPreferences = theAppPrefs.SetOption(theOption, theValue, theCategory)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting preferences boolean value operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    Public Function SetPreferences(ByVal theOption As String, ByVal theValue As Integer, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        SetPreferences = False
        Try
            If theAppPrefs IsNot Nothing Then
                SetPreferences = theAppPrefs.SetOption(theOption, theValue, theCategory)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting preferences integer value operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    Public Function SetPreferences(ByVal theOption As String, Optional ByVal theValue As String = Nothing, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        SetPreferences = False
        Try
            If theAppPrefs IsNot Nothing Then
                SetPreferences = theAppPrefs.SetOption(theOption, theValue, theCategory)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting preferences string value operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Stores a ListView's contents under mainCategory/sanitised subCategory. The old subtree is
    ''' deleted first so that no stale rows survive, the path is then recreated, and ListViewStore
    ''' writes the data under a "ListViewStoreList" element, the name the ListView reader looks for.
    ''' Nothing is saved to disk here.
    ''' </summary>
    Public Function SetPreferences(ByVal mainCategory As String, ByVal subCategory As String, ByVal theList As ListView) As Boolean
        SetPreferences = False
        Try
            If (Len(mainCategory) <= 0 Or Len(subCategory) <= 0) Then Exit Function
            If theList Is Nothing Then Exit Function
            If theAppPrefs IsNot Nothing Then
                Dim theStored As ListViewMgnt.ListViewStore = New ListViewMgnt.ListViewStore(theList, subCategory, theAppPrefs.logActivity)
                If theStored Is Nothing Then
                    Call logIt("Unable to get listV content to store it: " & subCategory)
                    Exit Function
                End If
                If Not DelPreferences(subCategory, mainCategory) Then
                    Call logIt("Unable to delete option listV before to update it. May be it does not exist: " & mainCategory & "/" & subCategory)
                End If
                Dim theRootPath As String = mainCategory & "/" & StringMgnt.ReplaceExtraChar(subCategory, "_")
                theAppPrefs.isPathExist(theRootPath, True)
                SetPreferences = theStored.PushToXml(theAppPrefs, theAppPrefs.GetNode(theRootPath), theRootPath, "ListViewStoreList")
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting preferences all listV values operation failed: " & subCategory & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Stores a PictureBox picture as base64 text in a "Logo" element under mainCategory/sanitised
    ''' subCategory, then forces a save. The previous Logo is deleted before the Image check, so a
    ''' call with an empty PictureBox clears the stored logo and returns False.
    ''' </summary>
    Public Function SetPreferences(ByVal mainCategory As String, ByVal theImage As PictureBox, Optional ByVal subCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        SetPreferences = False
        Try
            If (Len(mainCategory) <= 0 Or Len(subCategory) <= 0) Then Exit Function
            If theImage Is Nothing Then Exit Function
            If theAppPrefs IsNot Nothing Then
                Dim theContents() As Byte = Nothing 'Les fichiers textes sont traités comme du binaire !
                Dim theCompleteRootPath As String = mainCategory & "/" & StringMgnt.ReplaceExtraChar(subCategory, "_")
                If Not DelPreferences("Logo", theCompleteRootPath) Then
                    Call logIt("Unable to delete option Logo before to update it. May be it does not exist: " & theCompleteRootPath & "/Logo")
                End If
                If theImage.Image Is Nothing Then Exit Function
                Try
                    ' The bytes come from the file at ImageLocation when it exists, otherwise from
                    ' Tag read as a base64 string. The Image object itself is never encoded, so a
                    ' picture with neither source stores nothing. A read or decode failure is
                    ' logged here and leaves theContents Nothing.
                    If File.Exists(theImage.ImageLocation) Then
                        theContents = FileMgnt.GetFileContent(theImage.ImageLocation)
                    Else
                        If theImage.Tag IsNot Nothing Then theContents = Convert.FromBase64String(theImage.Tag.ToString)
                    End If
                Catch ex As Exception
                    ErrorListMgnt.AddError("Preferences- getting preference Logo operation failed." & "|" & ex.Message)
                End Try
                If theContents IsNot Nothing Then
                    theAppPrefs.isPathExist(theCompleteRootPath, True)
                    ' Calls the base-class AddElement overload on the node found through
                    ' CheckRootPath. The result is True only when the element is added and the
                    ' forced save succeeds.
                    If CType(theAppPrefs, XmlDataMgnt.XmlMgnt).AddElement(theAppPrefs.GetNode(theAppPrefs.CheckRootPath(theCompleteRootPath)), _
                                              "Logo", Convert.ToBase64String(theContents, 0, theContents.Length), Nothing, "id") Then
                        SetPreferences = theAppPrefs.SaveIt(True)
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting preferences all listV values operation failed: " & subCategory & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Stores the values that ListViewMgnt.GetListVColumns returns for column 1 of a checkbox
    ''' ListView as Item1..ItemN under category/sanitised option, after deleting the previous
    ''' subtree, and records N in a "value" attribute. A failed item write is logged and does not
    ''' use up its index, so three values with the second failing give Item1, Item2 and value="2".
    ''' Unlike the collection setters, this one does not save to disk.
    ''' </summary>
    Public Function SetPreferencesCheck(ByVal theOption As String, ByVal theCheckBoxesList As ListView, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal, Optional ByVal addSelectedValue As Boolean = True) As Boolean
        SetPreferencesCheck = False
        Try
            ' A ListView without CheckBoxes is rejected before anything is deleted.
            If (Len(theOption) <= 0 Or Len(theCategory) <= 0) OrElse (theCheckBoxesList Is Nothing OrElse Not theCheckBoxesList.CheckBoxes) Then Exit Function
            If theAppPrefs IsNot Nothing Then
                Dim theArray As List(Of String) = Nothing
                Dim Idx As Integer

                If ListViewMgnt.GetListVColumns(theArray, theCheckBoxesList, 1, addSelectedValue) Then
                    If Not DelPreferences(StringMgnt.ReplaceExtraChar(theOption, "_"), theCategory) Then
                        Call logIt("Unable to delete option listV before to update it: " & theOption)
                    End If
                    Idx = 1 'Première valeur cochée !
                    Dim theFullPath As String = theCategory & "/" & StringMgnt.ReplaceExtraChar(theOption, "_")
                    For Each theItem As String In theArray
                        If Not theAppPrefs.SetOption("Item" & Idx, theItem, theFullPath) Then
                            Call logIt("Unable to set option listV: " & Idx & "/" & theItem & " - " & theFullPath)
                        Else
                            Idx += 1
                        End If
                    Next
                    ' GetPreferencesCheck and GetPreferencesColl read this count attribute to know
                    ' how many Item elements to fetch.
                    SetPreferencesCheck = theAppPrefs.AddAttribute(theFullPath, "value", (Idx - 1).ToString)
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting preferences listV value operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Collection writer using the same Item1..ItemN plus "value" layout as SetPreferencesCheck, so
    ''' GetPreferencesColl can read it back. Empty strings are skipped without using an index: {"x",
    ''' "", "y"} stores Item1="x", Item2="y" and value="2". Each element is read as a String, and
    ''' the document is saved at once; the result is the outcome of that save.
    ''' </summary>
    Public Function SetPreferences(ByVal theOption As String, ByVal theCategoryList As VB.Collection, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        SetPreferences = False
        Try
            If (Len(theOption) <= 0 Or Len(theCategory) <= 0) OrElse theCategoryList Is Nothing Then Exit Function
            If theAppPrefs IsNot Nothing Then
                If Not DelPreferences(StringMgnt.ReplaceExtraChar(theOption, "_"), theCategory) Then
                    Call logIt("Unable to delete option Colelction before to update it: " & theOption)
                End If
                Dim Idx As Integer = 1 'Première valeur cochée !
                Dim thePathKey As String = theCategory & "/" & StringMgnt.ReplaceExtraChar(theOption, "_")
                For Each valueItem As String In theCategoryList
                    If Len(valueItem) > 0 Then
                        If Not theAppPrefs.SetOption("Item" & Idx, valueItem, thePathKey) Then
                            Call logIt("Unable to set option collection: " & Idx & "/" & valueItem & " - " & thePathKey)
                        Else
                            Idx += 1
                        End If
                    End If
                Next

                theAppPrefs.AddAttribute(thePathKey, "value", (Idx - 1).ToString)
                SetPreferences = theAppPrefs.SaveIt(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting preferences collection value operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Stores a Collection of List(Of String) as nested numbered lists: list k goes to elements
    ''' named "Item" &amp; k &amp; "_" &amp; j, so the second list's third string is Item2_3.
    ''' addEmpty is True here, so blank strings keep their positions. Nothing entries are skipped
    ''' without using up k; the "value" attribute records the list count, and the document is saved
    ''' at once.
    ''' </summary>
    Public Function SetPreferencesCollList(ByVal theOption As String, ByVal theCategoryList As VB.Collection, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        SetPreferencesCollList = False
        Try
            If (Len(theOption) <= 0 Or Len(theCategory) <= 0) OrElse theCategoryList Is Nothing Then Exit Function
            If theAppPrefs IsNot Nothing Then
                Dim Idx As Integer = 1 'Première valeur cochée !
                Dim thePathKey As String = theCategory & "/" & StringMgnt.ReplaceExtraChar(theOption, "_")
                If Not DelPreferences(theOption, theCategory) Then
                    Call logIt("Unable to delete option Collection of string() before to update it: " & thePathKey)
                End If
                For Each theItemList As List(Of String) In theCategoryList
                    If theItemList IsNot Nothing Then 'List(of String)
                        If Not theAppPrefs.SetOption("Item" & Idx & "_", theItemList, thePathKey, True) Then
                            Call logIt("Unable to set option collection-list: " & Idx & " - " & thePathKey)
                        Else
                            Idx += 1
                        End If
                    End If
                Next
                theAppPrefs.AddAttribute(thePathKey, "value", (Idx - 1).ToString)
                SetPreferencesCollList = theAppPrefs.SaveIt(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting preferences collection of string() operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Returns the default unchanged when no instance exists; otherwise GetOptionValue's write-back
    ''' of non-sentinel defaults applies.
    ''' </summary>
    Public Function GetPreferences(ByVal theOption As String, Optional ByVal theValue As Integer = -1001, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Integer
        GetPreferences = theValue
        Try
            If theAppPrefs IsNot Nothing Then
                GetPreferences = theAppPrefs.GetOptionValue(theOption, theValue, theCategory)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- getting preferences Integer value operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Reads back what SetPreferencesCollList wrote: for k = 1, 2 and so on it asks for the list
    ''' "Item" &amp; k &amp; "_" and stops at the first k whose list comes back Nothing, that is
    ''' when Item{k}_1 does not exist. Lists are appended in k order. A Nothing collection argument
    ''' is replaced by a new one, so the caller receives a collection whenever the option name and
    ''' category are non-empty.
    ''' </summary>
    Public Function GetPreferences(ByVal theOption As String, ByRef theCategoryList As VB.Collection, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        GetPreferences = False
        Try
            If Len(theOption) <= 0 Or Len(theCategory) <= 0 Then Exit Function
            If theCategoryList Is Nothing Then theCategoryList = New VB.Collection
            If theCategoryList Is Nothing Then Exit Function
            If theAppPrefs IsNot Nothing Then
                Dim thePathKey As String = theCategory & "/" & StringMgnt.ReplaceExtraChar(theOption, "_")
                Dim theItemList As List(Of String) = Nothing
                Dim Idx As Integer = 1

                Do While theAppPrefs.GetOption("Item" & Idx & "_", theItemList, thePathKey) AndAlso theItemList IsNot Nothing
                    theCategoryList.Add(theItemList)
                    Idx += 1
                    ' The reset is needed because GetOption only allocates when the list is
                    ' Nothing and otherwise appends; without it each list would also collect the
                    ' items of the following lists.
                    theItemList = Nothing
                Loop
                GetPreferences = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- getting preferences list value operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Returns theValue when no instance exists; otherwise GetOption's rules apply, including a
    ''' Nothing result when writing back a non-empty default fails.
    ''' </summary>
    Public Function GetPreferences(ByVal theOption As String, ByVal theValue As String, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As String
        GetPreferences = theValue
        Try
            If theAppPrefs IsNot Nothing Then
                GetPreferences = theAppPrefs.GetOption(theOption, theValue, theCategory)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- getting preferences string value operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Restores the column widths saved by SetPreferencesSize, using each current width as the
    ''' default. A missing key is seeded with the present width, and that column keeps its size.
    ''' </summary>
    Public Function GetPreferencesSize(ByVal theList As ListView, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        GetPreferencesSize = False
        Try
            If theList Is Nothing OrElse theList.Columns Is Nothing OrElse theList.Columns.Count <= 0 Then Exit Function
            For i As Integer = 0 To theList.Columns.Count - 1
                theList.Columns(i).Width = GetPreferences("Column" & theList.Columns(i).Name.ToString & theList.Name, theList.Columns(i).Width, theCategory)
            Next
            GetPreferencesSize = True
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- saving Preferences LSV size operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' With an instance, a missing value whose write-back fails gives False even when theValue is
    ''' True.
    ''' </summary>
    Public Function GetPreferences(ByVal theOption As String, ByVal theValue As Boolean, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        GetPreferences = theValue
        Try
            If theAppPrefs IsNot Nothing Then
                GetPreferences = theAppPrefs.GetOptionCheck(theOption, theValue, theCategory)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- getting preferences boolean value operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds a Collection from the Item1..ItemN layout by reading N from the "value" attribute
    ''' and fetching items from N down to 1, so the result comes in reverse storage order: value="3"
    ''' yields Item3, Item2, Item1. Empty items are skipped, and a count of 0 gives an empty
    ''' collection. Returns Nothing when a name is empty or no instance exists.
    ''' </summary>
    Public Function GetPreferencesColl(ByVal theOption As String, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As VB.Collection
        GetPreferencesColl = Nothing
        Try
            If (Len(theOption) <= 0 Or Len(theCategory) <= 0) Then Exit Function
            If theAppPrefs IsNot Nothing Then
                GetPreferencesColl = New VB.Collection
                Dim thePathKey As String = theCategory & "/" & StringMgnt.ReplaceExtraChar(theOption, "_")
                Dim theValues As Integer = theAppPrefs.GetAttributeInt(thePathKey, "value")
                Do Until theValues = 0
                    ' The vbNullString default keeps GetOption from writing anything back for
                    ' missing items.
                    Dim theItemValue As String = theAppPrefs.GetOption("Item" & theValues, vbNullString, thePathKey)
                    If Len(theItemValue) > 0 Then GetPreferencesColl.Add(theItemValue)
                    theValues -= 1
                Loop
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- getting preferences collection operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Checks the ListView items whose text ListViewMgnt.GetExistItemString matches with a stored
    ''' Item value, counting down from the "value" attribute. Items are only ever set to Checked,
    ''' never cleared, so checks already present stay, and stored values with no matching item are
    ''' ignored.
    ''' </summary>
    Public Function GetPreferencesCheck(ByVal theOption As String, ByVal theCheckBoxesList As ListView, Optional ByVal theCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        GetPreferencesCheck = False
        Try
            If (Len(theOption) <= 0 Or Len(theCategory) <= 0) OrElse theCheckBoxesList Is Nothing OrElse Not theCheckBoxesList.CheckBoxes OrElse theCheckBoxesList.Items.Count <= 0 Then Exit Function

            If theAppPrefs IsNot Nothing Then
                Dim thePathKey As String = theCategory & "/" & StringMgnt.ReplaceExtraChar(theOption, "_")
                Dim theValues As Integer = theAppPrefs.GetAttributeInt(thePathKey, "value")

                Do Until theValues = 0
                    Dim theItemValue As String = theAppPrefs.GetOption("Item" & theValues, vbNullString, thePathKey)
                    If Len(theItemValue) > 0 Then
                        Dim theSelectedItem As ListViewItem = ListViewMgnt.GetExistItemString(theCheckBoxesList, theItemValue)
                        If theSelectedItem IsNot Nothing Then
                            theSelectedItem.Checked = True
                        End If
                    End If
                    theValues -= 1
                Loop
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- getting preferences ListV value operation failed: " & theOption & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Restores a ListView from mainCategory/sanitised subCategory/ListViewStoreList: the stored
    ''' node is loaded into a ListViewStore and then applied with SetTo. If any level of that path
    ''' is missing, the function returns False without touching the ListView.
    ''' </summary>
    Public Function GetPreferences(ByVal mainCategory As String, ByVal subCategory As String, ByVal theList As ListView) As Boolean
        GetPreferences = False
        Try
            If (Len(mainCategory) <= 0 Or Len(subCategory) <= 0) Then Exit Function
            If theList Is Nothing Then Exit Function
            If theAppPrefs IsNot Nothing Then
                Dim theStored As ListViewMgnt.ListViewStore = New ListViewMgnt.ListViewStore(theAppPrefs.logActivity)
                If theStored Is Nothing Then
                    Call logIt("Unable to allocate listV content to store it: " & mainCategory & "/" & subCategory)
                    Exit Function
                End If
                Dim theRootPath As String = mainCategory & "/" & StringMgnt.ReplaceExtraChar(subCategory, "_")
                Dim theStoredNode As XmlNode = theAppPrefs.GetNode(theRootPath)
                If theStoredNode Is Nothing Then Exit Function
                theStoredNode = theStoredNode.SelectSingleNode("ListViewStoreList")
                If theStoredNode Is Nothing Then Exit Function
                If theStored.SetFromXmlNode(theAppPrefs, theStoredNode) Then
                    GetPreferences = theStored.SetTo(theList)
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting preferences all listV values operation failed: " & subCategory & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Loads a picture stored by the PictureBox setter. The parameter order differs from the
    ''' setter: the sub-category comes first and the main category is the optional one, defaulting
    ''' to Global. The Logo text is base64-decoded and handed to GraphicsMgnt.SetImageFromByte;
    ''' invalid base64 throws and ends as False.
    ''' </summary>
    Public Function GetPreferences(ByVal subCategory As String, ByVal theImage As PictureBox, Optional ByVal mainCategory As String = PreferencesMgnt.XmlGlobal) As Boolean
        GetPreferences = False
        Try
            If (Len(mainCategory) <= 0 Or Len(subCategory) <= 0) Then Exit Function
            If theImage Is Nothing Then Exit Function
            If theAppPrefs IsNot Nothing Then
                Dim theCompleteRootPath As String = mainCategory & "/" & StringMgnt.ReplaceExtraChar(subCategory, "_")
                Dim theNameNode As XmlNode = theAppPrefs.GetNode(theCompleteRootPath)
                If theNameNode Is Nothing Then Exit Function
                theNameNode = theNameNode.SelectSingleNode("Logo")
                If theNameNode Is Nothing Then Exit Function
                Dim theContents() As Byte = System.Convert.FromBase64String(theNameNode.InnerText)
                GetPreferences = GraphicsMgnt.SetImageFromByte(theImage, theContents)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- getting preferences Picture content operation failed: " & mainCategory & "/" & subCategory & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Creates the shared instance at the default documents location. When theFile is given, only
    ''' theXmlFile is replaced afterwards, so the constructor's default-root step has already run
    ''' for the default path. Any previous instance is replaced without being saved.
    ''' </summary>
    Public Function StartPreferences(Optional ByVal traceActivity As Boolean = False, Optional ByVal theFile As String = Nothing) As Boolean
        StartPreferences = False
        Try
            theAppPrefs = New ClassPreferences(traceActivity)
            If theAppPrefs Is Nothing Then Exit Function
            If Len(theFile) > 0 Then
                theAppPrefs.theXmlFile = theFile
            End If
            Call logIt("Allocating object to manage Preferences of program values.")
            StartPreferences = True
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- starting preferences object operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Creates the shared instance on an explicit file through the file constructor. No backup flag
    ''' is passed, so no backup is made, and AutoFileLoading stays False.
    ''' </summary>
    Public Function StartPreferences(ByVal theFile As String, Optional ByVal traceActivity As Boolean = False) As Boolean
        StartPreferences = False
        Try
            theAppPrefs = New ClassPreferences(theFile, traceActivity)
            If theAppPrefs Is Nothing Then Exit Function
            Call logIt("Allocating object to manage Preferences in file:" & theFile)
            StartPreferences = True
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- starting preferences object in file operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Drops the shared reference without saving, so SavPreferences has to run first if pending
    ''' changes must reach the file. Returns False when there was no instance.
    ''' </summary>
    Public Function StopPreferences() As Boolean
        StopPreferences = False
        Try
            If theAppPrefs IsNot Nothing Then
                Call logIt("Stopping Preferences object.")
                theAppPrefs = Nothing
                StopPreferences = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- stoping Preferences object operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Points the preferences at a new file path, creating its directory first. With no instance,
    ''' it starts one on that file. Otherwise, when the path differs, any existing file at the new
    ''' path is deleted and the in-memory document is saved there, so the current preferences
    ''' replace that file's contents instead of merging with them. The same path returns True
    ''' without saving.
    ''' </summary>
    Public Function ChangePrefsFile(ByVal theFile As String, Optional ByVal traceActivity As Boolean = False) As Boolean
        ChangePrefsFile = False
        Try
            If Len(theFile) <= 0 Then Exit Function
            Dim thepath As String = IO.Path.GetDirectoryName(theFile)
            If Not Directory.Exists(thepath) Then Directory.CreateDirectory(thepath)

            If theAppPrefs Is Nothing Then
                ChangePrefsFile = StartPreferences(theFile, traceActivity)
                Exit Function
            End If
            If theAppPrefs.theXmlFile <> theFile Then
                theAppPrefs.logIt("Change Preferences file: " & theFile)
                ' Deleting first means the save below writes the file from memory alone; the file
                ' at the previous path is left where it is.
                If File.Exists(theFile) Then File.Delete(theFile)
                theAppPrefs.theXmlFile = theFile
                ChangePrefsFile = SavPreferences(False)
            Else
                ChangePrefsFile = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- changing Preferences file operation failed: " & theFile & "|" & ex.Message, False, True)
        End Try
    End Function
    ''' <summary>
    ''' Moves the preferences file into another directory, defaulting to the application startup
    ''' path. A supplied directory is concatenated as given, so it must already end with a
    ''' separator. With no instance, the name is "Preferences_" + sanitised title + ".xml", and a
    ''' file in that directory with the same stem ending in "_for_Windows.xml" is renamed to it
    ''' first; with an instance, the current file name is kept. ChangePrefsFile then makes the
    ''' switch.
    ''' </summary>
    Public Function ChangePrefsDirectory(ByVal theDir As String, Optional ByVal traceActivity As Boolean = False) As Boolean
        ChangePrefsDirectory = False
        Try
            Dim theModifDir As String = theDir
            Dim theNewFile As String = Nothing
            If Len(theModifDir) <= 0 Then
                theModifDir = Application.StartupPath
                theModifDir = FileSystemLib.CheckPath(theModifDir)
            End If
            If theAppPrefs Is Nothing Then 'Définition du traitement du fichier par la fonction StartPreferences()
                theNewFile = theModifDir & "Preferences_" & StringMgnt.ReplaceExtraChar(My.Application.Info.Title, "_") & ".xml"
                If File.Exists(theModifDir & "Preferences_" & StringMgnt.ReplaceExtraChar(My.Application.Info.Title, "_") & "_for_Windows.xml") Then
                    FileSystemLib.RenameFile(theModifDir & "Preferences_" & StringMgnt.ReplaceExtraChar(My.Application.Info.Title, "_") & "_for_Windows.xml", theNewFile)
                End If
            Else
                theNewFile = theModifDir & IO.Path.GetFileName(theAppPrefs.theXmlFile)
            End If
            ChangePrefsDirectory = ChangePrefsFile(theNewFile, traceActivity)

        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- changing Preferences directory operation failed: " & theDir & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Clears a 1-based slot from 1 to 5, then saves and refreshes the menu. Because
    ''' SaveRecentFiles compacts the array, removing slot 2 from {"a","b","c","d","e"} leaves
    ''' {"a","c","d","e",""}. Out-of-range positions change nothing but still return True.
    ''' </summary>
    Public Function RemoveRecentFile(ByVal positionRemoved As Integer, Optional ByVal theForm As Form = Nothing) As Boolean
        RemoveRecentFile = False
        Try
            If positionRemoved > 0 And positionRemoved <= recentFiles.Length Then
                recentFiles(positionRemoved - 1) = ""
                SaveRecentFiles()
                RecentFilesToMenuForm(theForm) 'Lancement de la mise à jour du menu par le traitement spécifique
            End If
            RemoveRecentFile = True
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- removing recent file position operation failed: " & CStr(positionRemoved) & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Clears the 0-based slot that ExistRecentFile matches, optionally preferring getRecentPos,
    ''' then saves and refreshes the menu. No match still returns True.
    ''' </summary>
    Public Function RemoveRecentFile(ByVal theFileRemoved As String, Optional ByVal theForm As Form = Nothing, Optional ByVal getRecentPos As Integer = -1) As Boolean
        RemoveRecentFile = False
        Try
            Dim ExistPos As Integer = ExistRecentFile(theFileRemoved, , getRecentPos)
            If ExistPos <> -1 Then
                recentFiles(ExistPos) = ""
                SaveRecentFiles()
                RecentFilesToMenuForm(theForm) 'Lancement de la mise à jour du menu par le traitement spécifique
            End If
            RemoveRecentFile = True
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- removing recent file operation failed: " & theFileRemoved & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Returns the stored path of the entry that ExistRecentFile matches. When checkExit is on and
    ''' that path is gone, the entry is looked up by its last name under the executable's folder and
    ''' then under the documents path, and the slot is rewritten on success; if nothing is found,
    ''' Nothing is returned. A rewritten slot stays in memory only until the next save.
    ''' </summary>
    Public Function GetRecentFile(ByVal theFile As String, Optional ByVal checkExit As Boolean = True, Optional ByVal getRecentPos As Integer = -1) As String
        GetRecentFile = Nothing
        Try
            Dim ExistPos As Integer = ExistRecentFile(theFile, , getRecentPos)
            If ExistPos = -1 Then Exit Function
            If checkExit AndAlso Not File.Exists(recentFiles(ExistPos)) Then
                Dim oldDir As String = FileSystemLib.CheckPath(IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath))
                ' A stored path with no file name, such as "C:\Data\", is handled as a directory:
                ' it is returned as is if it exists, otherwise its last folder name is searched
                ' for under the two base folders.
                If Len(IO.Path.GetFileName(recentFiles(ExistPos))) <= 0 Then
                    If Directory.Exists(recentFiles(ExistPos)) Then
                        GetRecentFile = recentFiles(ExistPos)
                        Exit Function
                    End If
                    Dim oldLastDir As String = IO.Path.GetDirectoryName(recentFiles(ExistPos))
                    Dim newLastDir As String = StringMgnt.StrLast(oldLastDir, IO.Path.DirectorySeparatorChar.ToString)
                    If Not Directory.Exists(oldDir & newLastDir) Then
                        oldDir = AppMgnt.GetDocumentsPath()
                        If Not Directory.Exists(oldDir & newLastDir) Then
                            Call logIt("Unable to find recent dir from path: [" & oldDir & "]")
                            Exit Function 'File does not exist in document
                        End If
                    End If
                    recentFiles(ExistPos) = oldDir & newLastDir
                Else
                    ' For a file, only its name is kept and tried under the executable's folder
                    ' and then under the documents path; e.g. "D:\Old\a.txt" becomes the documents
                    ' path & "a.txt" when only that copy exists.
                    If Not File.Exists(oldDir & IO.Path.GetFileName(recentFiles(ExistPos))) Then
                        oldDir = AppMgnt.GetDocumentsPath()
                        If Not File.Exists(oldDir & IO.Path.GetFileName(recentFiles(ExistPos))) AndAlso Not Directory.Exists(recentFiles(ExistPos)) Then
                            Call logIt("Unable to find recent file from path: [" & oldDir & "]")
                            Exit Function 'File does not exist in document
                        End If
                    End If
                    recentFiles(ExistPos) = oldDir & IO.Path.GetFileName(recentFiles(ExistPos))
                End If
            End If
            GetRecentFile = recentFiles(ExistPos)
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- getting recent file/dir operation failed: " & theFile & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Puts a new entry on top, shifting slots 0 to 3 down one and dropping slot 4:
    ''' {"a","b","c","d","e"} plus "x" gives {"x","a","b","c","d"}. Duplicates are not checked here;
    ''' SaveRecentFiles clears later copies that exist on disk, so adding an existing "b" ends as
    ''' {"b","a","c","d",""}.
    ''' </summary>
    Public Function AddRecentFile(ByVal theFile As String, Optional ByVal theForm As Form = Nothing) As Boolean
        AddRecentFile = False
        Try
            'Traitement du rangement des fichiers récemments utilisés
            For i As Integer = recentFiles.Length - 1 To 1 Step -1
                recentFiles(i) = recentFiles(i - 1)
            Next
            recentFiles(0) = theFile
            Call SaveRecentFiles()
            Call RecentFilesToMenuForm(theForm) 'Lancement de la mise à jour du menu par le traitement spécifique
            AddRecentFile = True
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- adding recent file operation failed: " & theFile & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Set a recent file value to a menu in code process
    ''' </summary>
    ''' <param name="itemMenu">Menu reference to set</param>
    ''' <returns>Boolean of operation</returns>
    ''' <remarks></remarks>
    Private Function SetObjectMenu(ByRef itemMenu As Windows.Forms.Control) As Boolean
        SetObjectMenu = False
        Try
            ' The slot comes from the last character of the name, so names ending in 1 to 5 map to
            ' slots 0 to 4, while 0 and 6 to 9 fail the range test. A directory entry shows its
            ' GetDirectoryName, so "C:\Data\" appears as "C:\Data", and a file shows only its
            ' name; the "&" before the number makes it the access key. This method only ever shows
            ' an item, and hiding is left to the caller.
            If IsNumeric(Right(itemMenu.Name, 1)) Then 'Fichier récent dans le menu Windows
                Dim fileValue As Integer = CInt(Right(itemMenu.Name, 1)) '1ere valeur
                If fileValue > 0 And fileValue <= recentFiles.Length AndAlso Len(recentFiles(fileValue - 1)) > 0 Then
                    If Directory.Exists(recentFiles(fileValue - 1)) Then
                        itemMenu.Visible = True
                        itemMenu.Text = "&" & fileValue & " " & IO.Path.GetDirectoryName(recentFiles(fileValue - 1))
                        SetObjectMenu = True
                        Exit Function
                    ElseIf File.Exists(recentFiles(fileValue - 1)) Then
                        itemMenu.Visible = True
                        itemMenu.Text = "&" & fileValue & " " & IO.Path.GetFileName(recentFiles(fileValue - 1))
                        SetObjectMenu = True
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting recent value to menu operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Set a recent file value to a menu in code process
    ''' </summary>
    ''' <param name="itemMenu">Menu reference to set</param>
    ''' <returns>Boolean of operation</returns>
    ''' <remarks></remarks>
    Private Function SetObjectMenu(ByRef itemMenu As Windows.Forms.ToolStripItem) As Boolean
        SetObjectMenu = False
        Try
            ' Same slot mapping as the Control overload; for files the tooltip also receives the
            ' containing folder, since the text shows only the file name.
            If IsNumeric(Right(itemMenu.Name, 1)) Then 'Fichier récent dans le menu Windows
                Dim fileValue As Integer = CInt(Right(itemMenu.Name, 1)) '1ere valeur
                If fileValue > 0 And fileValue <= recentFiles.Length AndAlso Len(recentFiles(fileValue - 1)) > 0 Then
                    If Directory.Exists(recentFiles(fileValue - 1)) Then
                        itemMenu.Visible = True
                        itemMenu.Text = "&" & fileValue & " " & IO.Path.GetDirectoryName(recentFiles(fileValue - 1))
                        SetObjectMenu = True
                        Exit Function
                    ElseIf File.Exists(recentFiles(fileValue - 1)) Then
                        itemMenu.Visible = True
                        itemMenu.Text = "&" & fileValue & " " & IO.Path.GetFileName(recentFiles(fileValue - 1))
                        itemMenu.ToolTipText = IO.Path.GetDirectoryName(recentFiles(CInt(Right(itemMenu.Name, 1)) - 1))
                        SetObjectMenu = True
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting recent value to menu operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Set the recent files list to the items of a menu
    ''' </summary>
    ''' <param name="theMenu">Reference of the menu</param>
    ''' <param name="itemMenuName">Name of the menu item to set</param>
    ''' <param name="sepMenuName">Menu name of the separator</param>
    ''' <returns>Boolean of the operation</returns>
    ''' <remarks></remarks>
    Private Function SetToMenuForm(ByRef theMenu As Windows.Forms.MenuStrip, Optional ByVal itemMenuName As String = "FileMenuRecentFile", Optional ByVal sepMenuName As String = "FileMenuSepRecentFile") As Boolean
        ' Walks each top-level menu's drop-down items, hiding the separator named sepMenuName and
        ' every item whose name contains itemMenuName, then showing again those that SetObjectMenu
        ' can fill. Each top-level item is converted with CTypeDynamic to reach DropDownItems. The
        ' walk stops after the first top-level menu where any item was shown, and the separator
        ' ends up visible only if something was shown.
        SetToMenuForm = False
        Try
            If theMenu Is Nothing Then Exit Function
            Dim separatorMenuItem As Windows.Forms.ToolStripItem = Nothing
            For Each objMenu As Windows.Forms.ToolStripItem In theMenu.Items
                For Each objSubMenu As Windows.Forms.ToolStripItem In CTypeDynamic(Of ToolStripMenuItem)(objMenu).DropDownItems
                    If objSubMenu.Name = sepMenuName Then
                        separatorMenuItem = objSubMenu
                        separatorMenuItem.Visible = False
                    ElseIf InStr(objSubMenu.Name, itemMenuName) > 0 Then  'Traitement des fichiers récents
                        objSubMenu.Visible = False
                        If SetObjectMenu(objSubMenu) Then SetToMenuForm = True
                    End If
                Next
                If SetToMenuForm Then Exit For
            Next
            If separatorMenuItem IsNot Nothing Then
                separatorMenuItem.Visible = SetToMenuForm
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting recent file to menu operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Set the recent files list to the menus found in a collection of controls
    ''' </summary>
    ''' <param name="theControls">Reference of a control</param>
    ''' <param name="itemMenuName">Name of the menu item to set</param>
    ''' <param name="sepMenuName">Menu name of the separator</param>
    ''' <returns>Boolean of the operation</returns>
    ''' <remarks></remarks>
    Private Function RecentFilesToMenuForm(ByRef theControls As Windows.Forms.Control.ControlCollection, Optional ByVal itemMenuName As String = "FileMenuRecentFile", Optional ByVal sepMenuName As String = "FileMenuSepRecentFile") As Boolean
        ' Searches a control tree for recent-file targets, recursing into ToolStrip containers and
        ' panels and passing each MenuStrip to SetToMenuForm. Types are matched by their exact
        ' full name, so derived classes fall into the Case Else branch. The first container or
        ' MenuStrip that succeeds ends the search; for loose controls named after itemMenuName
        ' with a trailing digit, the result is the outcome of the last one visited.
        RecentFilesToMenuForm = False
        Try
            If theControls Is Nothing Then Exit Function

            For Each controlObj As Control In theControls
                Select Case controlObj.GetType.ToString
                    Case "System.Windows.Forms.ToolStripContainer", "System.Windows.Forms.ToolStripPanel", _
                         "System.Windows.Forms.ToolStripContentPanel"
                        If RecentFilesToMenuForm(controlObj.Controls, itemMenuName, sepMenuName) Then
                            RecentFilesToMenuForm = True
                            Exit Function
                        End If
                    Case "System.Windows.Forms.MenuStrip"
                        If SetToMenuForm(CTypeDynamic(Of System.Windows.Forms.MenuStrip)(controlObj), itemMenuName, sepMenuName) Then
                            RecentFilesToMenuForm = True
                            Exit Function
                        End If
                    Case Else
                        If StringMgnt.StrIn(controlObj.Name, itemMenuName) AndAlso IsNumeric(Right(controlObj.Name, 1)) Then 'Fichier récent dans le menu Windows
                            RecentFilesToMenuForm = SetObjectMenu(controlObj)
                        End If
                End Select
            Next

        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting menu from recent files list operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Set the recent files list to the menu of a form
    ''' </summary>
    ''' <param name="theForm">Reference of the form</param>
    ''' <param name="itemMenuName">Name of the menu item to set</param>
    ''' <param name="sepMenuName">Menu name of the separator</param>
    ''' <returns>Boolean of the operation</returns>
    ''' <remarks></remarks>
    Private Function RecentFilesToMenuForm(ByRef theForm As Form, Optional ByVal itemMenuName As String = "FileMenuRecentFile", Optional ByVal sepMenuName As String = "FileMenuSepRecentFile") As Boolean
        ' The form's MainMenuStrip is used when it is assigned; otherwise the Controls tree is
        ' scanned, which still finds a menu strip that is not set as MainMenuStrip.
        RecentFilesToMenuForm = False
        Try
            If theForm Is Nothing Then Exit Function
            If theForm.MainMenuStrip IsNot Nothing Then
                RecentFilesToMenuForm = SetToMenuForm(theForm.MainMenuStrip, itemMenuName, sepMenuName)
            Else
                RecentFilesToMenuForm = RecentFilesToMenuForm(theForm.Controls, itemMenuName, sepMenuName)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- setting form menu from recent files list operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Load recent list of files and directories to a menu
    ''' </summary>
    ''' <param name="theForm">Reference of the form</param>
    ''' <param name="itemMenuName">Name of the menu item to set</param>
    ''' <param name="sepMenuName">Menu name of the separator</param>
    ''' <returns>Boolean of the operation</returns>
    ''' <remarks></remarks>
    Public Function LoadRecentFiles(ByRef theForm As Form, Optional ByVal itemMenuName As String = "FileMenuRecentFile", Optional ByVal sepMenuName As String = "FileMenuSepRecentFile") As Boolean
        ' Fills the five slots from File1 to File5 in the RecentFiles category, passing each
        ' current slot as the default, so a missing key keeps the in-memory value and writes it
        ' back when it is non-empty. The form's menu is then refreshed; with no instance, the
        ' array and menu are left untouched and False is returned.
        LoadRecentFiles = False
        Try
            If theAppPrefs IsNot Nothing Then
                For i As Integer = 0 To recentFiles.Length - 1
                    recentFiles(i) = GetPreferences(PreferencesMgnt.XmlFile & (i + 1), recentFiles(i), PreferencesMgnt.XmlRecentFile)
                Next
                LoadRecentFiles = RecentFilesToMenuForm(theForm, itemMenuName, sepMenuName)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- loading recent files list operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Compacts and de-duplicates first, then writes each non-empty slot as File{i+1} and deletes
    ''' the key of each empty slot, so a shortened list leaves no stale File entries; a forced save
    ''' ends it. CheckRecentFile runs even when no instance exists, but the writing needs one.
    ''' </summary>
    Private Sub SaveRecentFiles()
        Try
            Call logIt("Saving recent file list...")
            CheckRecentFile()
            If theAppPrefs IsNot Nothing Then
                For i As Integer = 0 To recentFiles.Length - 1
                    If Len(recentFiles(i)) > 0 Then
                        Call SetPreferences(PreferencesMgnt.XmlFile & (i + 1), recentFiles(i), PreferencesMgnt.XmlRecentFile)
                    Else
                        Call DelPreferences(PreferencesMgnt.XmlFile & (i + 1), PreferencesMgnt.XmlRecentFile)
                    End If
                Next
                SavPreferences(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- saving recent files list operation failed." & "|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Makes a single pass over slots 0 to 3. An empty slot takes the next slot's value and empties
    ''' that one, so gaps move toward the end: {"", "b", "c", "", ""} becomes {"b", "c", "", "",
    ''' ""}. A non-empty slot clears any other slot that ExistRecentFile matches with it, which only
    ''' happens for entries present on disk. Returns True when anything changed.
    ''' </summary>
    Private Function CheckRecentFile() As Boolean
        CheckRecentFile = False
        Dim i As Integer = 0
        Try
            Call logIt("Checking recent files list...")
            For i = 0 To recentFiles.Length - 2 'Le dernier contenant vide sera traité après !
                If Len(recentFiles(i)) <= 0 Then
                    recentFiles(i) = recentFiles(i + 1)
                    recentFiles(i + 1) = ""
                    CheckRecentFile = True
                Else
                    Dim IsInExist As Integer = ExistRecentFile(recentFiles(i), i)
                    If IsInExist >= 0 And IsInExist <> i And IsInExist < recentFiles.Length Then
                        recentFiles(IsInExist) = ""
                        CheckRecentFile = True
                    End If
                End If
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- checking recent files list operation failed: " & CStr(i) & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Return the numeric position of the searching file/dir in the list.
    ''' </summary>
    ''' <param name="theFile">File/dir to search</param>
    ''' <param name="exceptPosition">Position that must have an exception to the search</param>
    ''' <returns>Numeric position </returns>
    ''' <remarks></remarks>
    Private Function ExistRecentFile(ByVal theFile As String, Optional ByVal exceptPosition As Integer = -1, Optional ByVal getRecentPos As Integer = -1) As Integer
        ExistRecentFile = -1
        Try
            Call logIt("Looking for recent file/dir: [" & theFile & "] " & CStr(getRecentPos))
            If Len(theFile) <= 0 Then Exit Function
            ' Both sides are upper-cased, so matching ignores case. An entry matches on its full
            ' path, a file entry also on its bare name, and a directory entry ending in a
            ' separator also on the path without it, so "C:\Data\" matches "c:\data". Only entries
            ' that exist on disk at the time can match.
            Dim theUCfile As String = Trim(theFile.ToUpper)
            For i As Integer = 0 To recentFiles.Length - 1
                ' exceptPosition lets CheckRecentFile skip the slot it compares against, and a
                ' non-negative getRecentPos limits the search to that one slot.
                If exceptPosition = i OrElse (getRecentPos >= 0 And getRecentPos <> i) OrElse Len(recentFiles(i)) <= 0 Then Continue For
                If Len(IO.Path.GetFileName(recentFiles(i))) <= 0 Then
                    If Directory.Exists(recentFiles(i)) AndAlso (recentFiles(i).ToUpper = theUCfile Or IO.Path.GetDirectoryName(recentFiles(i).ToUpper) = theUCfile) Then
                        ExistRecentFile = i
                        Exit Function
                    End If
                ElseIf File.Exists(recentFiles(i)) AndAlso (recentFiles(i).ToUpper = theUCfile Or IO.Path.GetFileName(recentFiles(i).ToUpper) = theUCfile) Then
                    ExistRecentFile = i
                    Exit Function
                End If
            Next
            Call logIt("Unable to find recent file/dir.")
            ' When the slot given by getRecentPos does not match, the search is repeated over all
            ' slots, so getRecentPos is a preferred position rather than a strict filter.
            If getRecentPos >= 0 Then
                Call logIt("Looking for recent file/dir without forced position: " & CStr(getRecentPos))
                ExistRecentFile = ExistRecentFile(theFile, exceptPosition)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- existing check recent files list operation failed: " & ex.Message & "|" & theFile)
        End Try
    End Function
    ''' <summary>
    ''' Sauvegarde la taille et la position d'une fiche
    ''' </summary>
    ''' <param name="theForm">Référence de la fiche</param>
    ''' <returns>Booléen réussi ou échec</returns>
    ''' <remarks></remarks>
    Public Function SaveFormSizePrefs(ByVal theForm As Form) As Boolean
        SaveFormSizePrefs = False
        Try
            If theForm IsNot Nothing AndAlso theAppPrefs IsNot Nothing Then
                theAppPrefs.logIt(theForm.Name & ": Size form recording...")

                ' Values are stored under the form's Name as category, so each form needs a
                ' distinct Name; the StartPosition enum name is written on every call.
                Call SetPreferences("Position", theForm.StartPosition.ToString, theForm.Name)

                ' State and bounds are written only in the Normal state, so a minimized or
                ' maximized form keeps the last normal bounds recorded.
                If theForm.WindowState = FormWindowState.Normal Then
                    Call SetPreferences("State", theForm.WindowState.ToString, theForm.Name)
                    Call SetPreferences("Top", theForm.Top.ToString, theForm.Name) 'Ne va pas modifier le fichier XML !
                    Call SetPreferences("Left", theForm.Left.ToString, theForm.Name)
                    Call SetPreferences("Width", theForm.Width.ToString, theForm.Name)
                    Call SetPreferences("Height", theForm.Height.ToString, theForm.Name)
                End If

                ' The result is the outcome of the forced save, whatever the individual writes
                ' returned.
                SaveFormSizePrefs = SavPreferences(True)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- saving Preferences Form size operation failed." & "|" & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Charge la taille et la position d'une fiche en tenant compte de la résolution
    ''' </summary>
    ''' <param name="theForm">Référence de la fiche</param>
    ''' <returns>Booléen réussi ou échec</returns>
    ''' <remarks></remarks>
    Public Function LoadFormSizePrefs(ByVal theForm As Form) As Boolean
        LoadFormSizePrefs = False
        Try
            If theForm IsNot Nothing AndAlso theAppPrefs IsNot Nothing Then
                Dim theRect As Rectangle = Screen.PrimaryScreen.WorkingArea
                ' The state is read through GetOptionValue with the current state as its number as
                ' default, so only numeric stored text is applied; anything else leaves the
                ' current state, and its number is written back. Bounds are then restored only
                ' when the resulting state is Normal.
                theForm.WindowState = CType(theAppPrefs.GetOptionValue("State", CInt(theForm.WindowState), theForm.Name), FormWindowState)
                If theForm.WindowState = FormWindowState.Normal Then
                    theAppPrefs.logIt(theForm.Name & ": Screens count=" & Screen.AllScreens.Length & ". First Screen Height=" & theRect.Height & " Width=" & theRect.Width)

                    ' Each bound uses the form's present value as default, so the first run seeds
                    ' the file with those bounds.
                    theForm.Top = GetPreferences("Top", theForm.Top, theForm.Name)
                    theForm.Left = GetPreferences("Left", theForm.Left, theForm.Name)
                    theForm.Width = GetPreferences("Width", theForm.Width, theForm.Name)
                    theForm.Height = GetPreferences("Height", theForm.Height, theForm.Name)

                    theAppPrefs.logIt(theForm.Name & ": Form Top=" & theForm.Top & " Left=" & theForm.Left)
                End If
                ' This clamp applies in any state: a Top or Left of 0 or less, e.g. -8, becomes
                ' 50, which also moves a form placed exactly at the screen edge.
                If theForm.Top <= 0 Then theForm.Top = 50
                If theForm.Left <= 0 Then theForm.Left = 50

                ' With a single screen, a corner beyond the primary working area, e.g. Left 2500
                ' on an area 1920 wide, is reset to 50. With several screens there is no upper
                ' check, so windows on other monitors keep their place. Only the top-left corner
                ' is tested, not the width or height.
                If Screen.AllScreens.Length <= 1 Then 'Only one writing screen (not projected !)
                    If theForm.Top > theRect.Height Then theForm.Top = 50
                    If theForm.Left > theRect.Width Then theForm.Left = 50
                End If
                LoadFormSizePrefs = True 'We do not check unable to load from file !
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Preferences- loading Preferences Form size operation failed." & "|" & ex.Message)
        End Try
    End Function

End Module
