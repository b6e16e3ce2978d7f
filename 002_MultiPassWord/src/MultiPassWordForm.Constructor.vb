' Builds the main password window at start-up. The constructor picks a working directory under My
' Documents, or the startup folder if that fails, and loads saved preferences into the menu and
' status buttons. It then moves the log folder, prepares the Backup folder and the language
' database, and applies the licence state, an optional release check and the last-opened database.
' Progress text for each stage goes through SplashScreenBusy to both the status label and the
' splash screen. The language database has to load before form messages 50 to 54 can be fetched by
' theFormName. All steps sit in one Try block, so a failure is logged and leaves the window built
' only up to that point.
Imports System.IO

Imports LibraryGlobal


Partial Public Class MultiPassWordForm
    Inherits System.Windows.Forms.Form

#Region "Constructor"

    ''' <summary>
    ''' Trace flag handed to most library calls below. It starts from the trace button's designer
    ''' state and is overwritten once the saved preference for that button is read.
    ''' </summary>
    Private Property logActivity As Boolean = True
    Private Property _theCryptKey As String = Nothing
    Private Property defaultDatabase As String = Nothing
    Private Property defaultMainDir As String = Nothing
    ''' <summary>
    ''' Key under which form messages are looked up. The constructor falls back to the form's Name
    ''' when it is empty.
    ''' </summary>
    Private Property theFormName As String = Nothing
    'Is the password modified?
    Private Property PasswordEdited As Boolean = False

    'Is something updating file options?
    Private Property OptionsIsLoading As Boolean = False

    Private Property stopTimer As Boolean = False

    Public Sub New()

        ' This call is required by the designer.

        Try

            InitializeComponent()

            If Len(theFormName) <= 0 Then
                theFormName = Me.Name
            End If

            ' The language files are not loaded yet, so the first splash text is chosen from the
            ' culture's English name alone.
            If Application.CurrentCulture.EnglishName.Contains("French") Then
                SplashScreenBusy("Chargement...")
            Else
                SplashScreenBusy("Loading...")
            End If

            logActivity = ButtonStatusTraceActivate.Checked

            'define the main directory
            Dim defaultMainDir As String = FileSystemLib.CheckPath(FileSystemLib.CheckPath(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), False, Nothing) & My.Application.Info.Title, False, Nothing)
            ' The local variable shadows the property of the same name, and Me.defaultMainDir is
            ' assigned only from it. If the folder cannot be created, the application's startup
            ' folder is used instead.
            If Not System.IO.Directory.Exists(defaultMainDir) Then
                Try
                    If System.IO.Directory.CreateDirectory(defaultMainDir) Is Nothing Then
                        defaultMainDir = FileSystemLib.CheckPath(Application.StartupPath, False, Nothing)
                    End If
                Catch exDir As Exception
                    defaultMainDir = FileSystemLib.CheckPath(Application.StartupPath, False, Nothing)
                End Try
            End If
            Me.defaultMainDir = defaultMainDir

            'load preferences
            If Not PreferencesMgnt.ChangePrefsDirectory(Me.defaultMainDir, logActivity) Then
                ErrorListMgnt.AddError("MultiPassWord- opening preferences file operation failed.|" & Me.defaultMainDir, True, False, True, True, LogEventManagement.TypeOfLog.Error)
            Else

                SplashScreenBusy("Preferences...")

                ' Each preference read passes the control's current Checked value as the default,
                ' so the designer state applies when nothing has been saved.
                ButtonStatusMyDocuments.Checked = PreferencesMgnt.GetPreferences(ButtonStatusMyDocuments.Name.ToString, ButtonStatusMyDocuments.Checked, "Global")
                ' A saved directory that still exists replaces only the local variable. A saved
                ' path that no longer exists is overwritten in preferences with the current main
                ' directory.
                Dim tmpDir As String = PreferencesMgnt.GetPreferences("DefaultMainDirectory", Me.defaultMainDir, "Global")
                If Len(tmpDir) > 0 Then
                    If System.IO.Directory.Exists(tmpDir) Then
                        defaultMainDir = FileSystemLib.CheckPath(tmpDir, False, Nothing)
                    Else
                        PreferencesMgnt.SetPreferences("DefaultMainDirectory", Me.defaultMainDir, "Global")
                    End If
                End If

                ButtonStatusClearClipboard.Checked = PreferencesMgnt.GetPreferences(ButtonStatusClearClipboard.Name.ToString, ButtonStatusClearClipboard.Checked, "Global")
                ButtonStatusTraceActivate.Checked = PreferencesMgnt.GetPreferences(ButtonStatusTraceActivate.Name.ToString, ButtonStatusTraceActivate.Checked, "Global")
                logActivity = ButtonStatusTraceActivate.Checked

                ButtonStatusIconTray.Checked = PreferencesMgnt.GetPreferences(ButtonStatusIconTray.Name.ToString, ButtonStatusIconTray.Checked, "Global")
                ButtonStatusBrowser.Checked = PreferencesMgnt.GetPreferences(ButtonStatusBrowser.Name.ToString, ButtonStatusBrowser.Checked, "Global")
                ' With the system browser option off, the stored DefaultBrowser value is kept in
                ' the button's Tag.
                If Not ButtonStatusBrowser.Checked Then
                    ButtonStatusBrowser.Tag = PreferencesMgnt.GetPreferences("DefaultBrowser", vbNullString, "Global")
                End If
                ButtonStatusLoadWeb.Checked = PreferencesMgnt.GetPreferences(ButtonStatusLoadWeb.Name.ToString, ButtonStatusLoadWeb.Checked, "Global")

                ButtonStatusCheckRelease.Checked = PreferencesMgnt.GetPreferences(ButtonStatusCheckRelease.Name.ToString, ButtonStatusCheckRelease.Checked, "Global")

                ButtonStatusSeparator.Checked = PreferencesMgnt.GetPreferences("Splitter", ButtonStatusSeparator.Checked, "Global")

                DisplayMenuItemMainIcon.Checked = PreferencesMgnt.GetPreferences(DisplayMenuItemMainIcon.Name.ToString, DisplayMenuItemMainIcon.Checked, "Global")
                DisplayMenuItemCategoryIcon.Checked = PreferencesMgnt.GetPreferences(DisplayMenuItemCategoryIcon.Name.ToString, DisplayMenuItemCategoryIcon.Checked, "Global")
                ToolMPWimageFileSize.Checked = PreferencesMgnt.GetPreferences(ToolMPWimageFileSize.Name.ToString, ToolMPWimageFileSize.Checked, "Global")
                ' The picture is stretched to its box only when the image-size option is checked.
                PicturePassword.SizeMode = If(ToolMPWimageFileSize.Checked, PictureBoxSizeMode.StretchImage, PictureBoxSizeMode.Normal)
                DisplayMenuItemSimplyGUI.Checked = PreferencesMgnt.GetPreferences(DisplayMenuItemSimplyGUI.Name.ToString, DisplayMenuItemSimplyGUI.Checked, "Global")
            End If

            SplashScreenBusy("Logs...")

            ' Logs go to a Log subfolder. Only when that move succeeds does the local directory,
            ' possibly taken from preferences, become the main directory used for the Backup,
            ' Language and licence paths below.
            If LogEventManagement.ChangeLogDirectory(FileSystemLib.CheckPath(defaultMainDir, False, Nothing) & "Log", False, Nothing, Nothing) Then
                Me.defaultMainDir = FileSystemLib.CheckPath(defaultMainDir, False, Nothing)
            End If
            logIt("Setting log activity to: " & logActivity, True)
            ' The trace display button can be used only while tracing is on.
            ButtonStatusTraceDisplay.Enabled = logActivity
            logIt("Default main directory: " & Me.defaultMainDir, True)
            LabelStatusDir.Text = Me.defaultMainDir


            DatabaseBackupFolderText.Text = Me.defaultMainDir & "Backup"
            If Not System.IO.Directory.Exists(Me.defaultMainDir & "Backup") Then
                System.IO.Directory.CreateDirectory(Me.defaultMainDir & "Backup")
            End If


            ' loadAll records that the language database had to be rebuilt or is incomplete.
            ' Labels are then regenerated and written back to file further down.
            Dim loadAll As Boolean = False
            Dim databaseFile As String = Me.defaultMainDir & "Language\Language.xml"
            ' When the file is missing from the main directory, it is copied from the directory
            ' held in the local variable, or else restored from Language-backup.xml beside the
            ' executable. A failed copy or a missing backup sets loadAll.
            If Not IO.File.Exists(databaseFile) Then
                If Not IO.File.Exists(defaultMainDir & "Language\Language.xml") Then
                    'restore from internal language
                    If IO.File.Exists(FileSystemLib.CheckPath(Application.StartupPath, False, Nothing) & "Language-backup.xml") Then
                        If Not FileSystemLib.CopyTheFile(FileSystemLib.CheckPath(Application.StartupPath, False, Nothing) & "Language-backup.xml", databaseFile, True, True, "sav") Then
                            loadAll = True
                        End If
                    Else
                        loadAll = True
                    End If
                Else
                    If Not FileSystemLib.CopyTheFile(defaultMainDir & "Language\Language.xml", databaseFile, True, True, "sav") Then
                        loadAll = True
                    End If
                End If
            End If

            SplashScreenBusy("Messages && Labels...")

            ' Resetting the language is offered only when the backup file beside the executable
            ' exists.
            DisplayMenuItemLanguageInit.Enabled = File.Exists(FileSystemLib.CheckPath(Application.StartupPath, False, Nothing) & "Language-backup.xml")

            ' The language list is enabled only if the database loads. Otherwise every step that
            ' needs messages, including the SplashScreenBusy texts by message id, is skipped.
            DisplayMenuItemListLanguage.Enabled = LanguageMgnt.LoadAppLanguage(databaseFile, logActivity, DatabaseBackupFolderText.Text, False, True, True, Nothing)
            If DisplayMenuItemListLanguage.Enabled Then
                logIt("Database language loaded.", False)
                If loadAll Then
                    SplashScreenBusy("Building Labels database...")
                    'initialisation of language
                    LanguageMgnt.LoadAllLibraryLabels(logActivity, False)
                    'Build default password codes
                    Dim tmpPass As PasswordEdit = New PasswordEdit(logActivity, True)
                    ' The PasswordEdit instance exists only for the default codes built in its
                    ' constructor with the True argument, and it is disposed at once.
                    If tmpPass IsNot Nothing Then
                        tmpPass.Dispose()
                    End If

                End If
                ' If the current country has no labels for this form, they are forced to load from
                ' the form and its components. loadAll is then set so the result is written to
                ' file just after.
                If Not LanguageMgnt.CheckCountryAndForm(LanguageMgnt.currentLanguage.currentCountry, Me.Name, False, False) Then
                    SplashScreenBusy(LanguageMgnt.GetFormMessage(theFormName, 50, Nothing, False))
                    If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, False, False) Then
                        logIt("Unable to force current Form's labels loading: " & Me.Name, False)
                    End If

                    loadAll = True
                End If

                SetLocalMessage(loadAll)
                If loadAll Then
                    SplashScreenBusy(LanguageMgnt.GetFormMessage(theFormName, 51, Nothing, False))
                    LanguageMgnt.WriteLanguageToFile(Nothing, True)
                End If
                SplashScreenBusy(LanguageMgnt.GetFormMessage(theFormName, 52, Nothing, False))
                UpdateLanguageList(True)
            End If

            'Check if using, close window
            Dim DetectUsing As New Library.Tool.DetectUsing
            ' When CheckUsing is true and no debugger is attached, End stops the whole process and
            ' nothing after it runs. Under a debugger the check is ignored.
            If DetectUsing.CheckUsing() And Not Debugger.IsAttached Then
                logIt("Loading window... ", False)
                End
            End If

            ' Licence state starts as Freeware with advertising shown. A licence file that opens
            ' and passes CheckLicence for this application's title sets the customer labels and
            ' hides advertising. A file that opens but fails the check is deleted, while one that
            ' cannot be opened is kept and reported.
            LicenceKeyManagement.AdvertizingView = True
            'Control xml file exist define Licence mode
            PreferencesMgnt.SetPreferences("Label" & 1, vbNullString, "Licence")
            PreferencesMgnt.SetPreferences("Label" & 2, "Freeware", "Licence")
            If System.IO.File.Exists(Me.defaultMainDir & "Licence.lic") Then

                ' Create a licence instant
                Dim ReadLicence As LicenceKeyManagement.ClassLicence = New LicenceKeyManagement.ClassLicence(logActivity, False)
                If ReadLicence IsNot Nothing Then
                    If Not ReadLicence.OpenKeys(Me.defaultMainDir & "Licence.lic", False) Then
                        ErrorListMgnt.AddError("MultiPassWord- unable to open Licence file. Please check source directory.|" & Me.defaultMainDir, False, False, True, True, LogEventManagement.TypeOfLog.Error)
                    Else
                        If ReadLicence.CheckLicence(My.Application.Info.Title, True) Then
                            PreferencesMgnt.SetPreferences("Label" & 1, ReadLicence.CustomerLabel1, "Licence")
                            PreferencesMgnt.SetPreferences("Label" & 2, ReadLicence.CustomerLabel2, "Licence")
                            LicenceKeyManagement.AdvertizingView = False
                        Else
                            System.IO.File.Delete(Me.defaultMainDir & "Licence.lic")
                        End If
                    End If

                End If
                ReadLicence = Nothing
            End If

            ' Advertising items follow the licence state, and the web-loading option is shown only
            ' when advertising is off.
            HelpMenuItemInternetKey.Visible = LicenceKeyManagement.AdvertizingView
            ToolMainAdvert.Visible = LicenceKeyManagement.AdvertizingView

            ButtonStatusLoadWeb.Visible = Not LicenceKeyManagement.AdvertizingView

            ' The blog menu item is shown only for a French language.
            HelpMenuItemInternetBlog.Visible = LanguageMgnt.isFrenchLanguage(False)


            If ButtonStatusCheckRelease.Checked Then

                SplashScreenBusy(LanguageMgnt.GetFormMessage(theFormName, 54, Nothing, False))

                CheckNewRelease()

            End If

            'Check if need to load last database
            ButtonStatusOpenLastFile.Checked = PreferencesMgnt.GetPreferences(ButtonStatusOpenLastFile.Name.ToString, ButtonStatusOpenLastFile.Checked, "Global")
            ' A stored last database is kept if it exists. Otherwise a file with the same name in
            ' the main directory is tried, and failing that defaultDatabase is cleared. With the
            ' option off, the About display is shown instead.
            If ButtonStatusOpenLastFile.Checked Then
                defaultDatabase = PreferencesMgnt.GetPreferences("LastDatabase", defaultDatabase, "Global")
                If Len(defaultDatabase) > 0 Then
                    SplashScreenBusy(LanguageMgnt.GetFormMessage(theFormName, 53, Nothing, False) & defaultDatabase)

                    If Not System.IO.File.Exists(defaultDatabase) Then
                        If System.IO.File.Exists(Me.defaultMainDir & System.IO.Path.GetFileName(defaultDatabase)) Then
                            defaultDatabase = Me.defaultMainDir & System.IO.Path.GetFileName(defaultDatabase)
                        Else
                            defaultDatabase = Nothing
                        End If
                    End If
                End If
            Else

                DisplayAbout(True)

            End If

            ' All four date labels start with today's date in the culture's short date pattern.
            LabelDateInfoCreate.Text = Format(Now, Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
            LabelDateInfoChange.Text = LabelDateInfoCreate.Text
            LabelDateInfoCreateMPW.Text = LabelDateInfoCreate.Text
            LabelDateInfoChangeMPW.Text = LabelDateInfoCreate.Text


        Catch ex As Exception

            ' The error is logged and not rethrown, so the window still opens with whatever state
            ' was reached.
            ErrorListMgnt.AddError("MultiPassWord- unable to create new window.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Contacts the release page at most once per interval. The last check date comes from
    ''' preferences and defaults to today, and the request is made only when more than five whole
    ''' days have passed. For example, a stored date six days back gives Days = 6 and triggers the
    ''' check, while exactly five days does not.
    ''' </summary>
    Private Sub CheckNewRelease()
        Try

            Dim LastDateCheck As Date = Now

            Dim theDate As String = Format(LastDateCheck, "yyyy-MM-dd")
            theDate = PreferencesMgnt.GetPreferences("LastCheckRelease", theDate, "Global")
            ' A stored value that is not a date leaves LastDateCheck at now, so no check is made
            ' on that start.
            If IsDate(theDate) Then
                LastDateCheck = CDate(theDate)
            End If
            If Now.Subtract(LastDateCheck).Days > 5 Then
                LabelNewRelease.Text &= " - "
                ' The host name is read from language message 100, and only a Yes answer counts as
                ' a newer release.
                Dim isNewer As Boolean = LibraryGlobal.AppMgnt.CheckNewVersionProgram("https://" & LanguageMgnt.GetMessage(100, Nothing) & "/MultiPassWord/release.html", Nothing, False) = MsgBoxResult.Yes
                LabelNewRelease.Visible = isNewer
                ' The date is saved only when no newer release is found, so an available release
                ' keeps being reported at each start after the interval. (Visible reads False
                ' while the window is not shown yet, so the answer itself is tested.)
                If Not isNewer Then
                    PreferencesMgnt.SetPreferences("LastCheckRelease", Format(Now, "yyyy-MM-dd"), "Global")
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- checking new release operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Sends one progress text to both the status bar label and the splash screen. A failure is
    ''' only logged, so start-up goes on.
    ''' </summary>
    Private Sub SplashScreenBusy(Optional theMsg As String = Nothing)
        Try

            BusyMgnt.BusyEvents(LabelStatusInfo, theMsg, False)
            SplashScreenMPW.SetText(theMsg)

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- unable to push local busy information new window: " & theMsg & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the language drop-down from the countries of the current language database. With
    ''' selectDefault the current country is selected. Otherwise the previous selection, saved by
    ''' text in Tag before clearing, is found again, and the first entry is the fallback either way.
    ''' </summary>
    Private Sub UpdateLanguageList(Optional selectDefault As Boolean = False)
        Try

            DisplayMenuItemListLanguage.Tag = ""

            'save current selected language
            If DisplayMenuItemListLanguage.Items.Count > 0 Then
                DisplayMenuItemListLanguage.Tag = DisplayMenuItemListLanguage.SelectedItem.ToString
            End If
            DisplayMenuItemListLanguage.Enabled = False

            DisplayMenuItemListLanguage.SelectedItem = Nothing
            DisplayMenuItemListLanguage.Items.Clear()

            ' With no current language, the list is left empty and disabled.
            If LanguageMgnt.currentLanguage Is Nothing Then
                Exit Sub
            End If

            Dim defaultPosition As Integer = 0
            Dim tmpCountry As String
            Dim PosTmpLanguage As Integer = 0
            For Each tmpCountry In LanguageMgnt.currentLanguage.GetCountries

                ' Items.Add returns the new index, which is recorded for the entry that matches
                ' the current country.
                PosTmpLanguage = DisplayMenuItemListLanguage.Items.Add(tmpCountry)

                If LanguageMgnt.currentLanguage.currentCountry = tmpCountry Then
                    defaultPosition = PosTmpLanguage
                End If

            Next
            If DisplayMenuItemListLanguage.Items.Count > 0 Then
                DisplayMenuItemListLanguage.Enabled = True
                If selectDefault Then
                    DisplayMenuItemListLanguage.SelectedIndex = defaultPosition
                Else
                    If Len(DisplayMenuItemListLanguage.Tag.ToString) >= 0 Then
                        'search selected language
                        For Each tmpItem As Object In DisplayMenuItemListLanguage.Items
                            If tmpItem.ToString = DisplayMenuItemListLanguage.Tag.ToString Then
                                DisplayMenuItemListLanguage.SelectedItem = tmpItem
                                Exit For
                            End If
                        Next
                    End If
                End If
                If DisplayMenuItemListLanguage.SelectedItem Is Nothing Then
                    DisplayMenuItemListLanguage.SelectedIndex = 0
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- unable to set default language list.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Error)
        End Try

    End Sub

#End Region


End Class
