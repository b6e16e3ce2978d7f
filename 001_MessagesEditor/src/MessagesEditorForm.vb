' Main window of an editor for label-and-message language databases: it creates, opens, displays
' and closes a database held in currentLanguageDB, while its own captions and messages come from
' the library-wide currentLanguage loaded at startup. The constructor picks a working directory,
' points preferences and logs at it, applies a licence file, prepares Language\Language.xml and
' registers the window's French and English texts through SetLocalMessage. Database actions run
' through NewDatabase or OpenDatabase, DisplayDatabase and CloseDataBase, which keep menus and
' toolbar buttons in step and switch the embedded WebAdvert browser between a summary board built
' from resource templates and a web page. Settings restored in the Load handler are written back
' by EndProgram, which the window-close, Exit, Quit and Load paths call.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.ComponentModel
Imports LibraryGlobal.BusyMgnt
Imports LibraryGlobal.DialogMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.FileSystemLib
Imports LibraryGlobal.StringMgnt
Imports LibraryGlobal.VbGUImgnt
Imports LibraryGlobal.AppMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.LicenceKeyManagement
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.PreferencesMgnt

Public Class MessagesEditorForm

    ''' <summary>
    ''' Tag passed to WriteTheLog by logIt, so entries written from this window carry the same label
    ''' in the shared log.
    ''' </summary>
    Private Const InfoLabel As String = "MessagesEditor"

    ''' <summary>
    ''' Gates logIt output. It starts from the designer state of ButtonStatusTraceActivate, is
    ''' reread from preferences, is handed to the library objects created here (licence, language
    ''' databases, about box) and changes with the trace toggle.
    ''' </summary>
    Public Property logActivity As Boolean = True

    Private Const cWebProgramLink As String = "/MessagesEditor/"
    Private Const cWebProgramRelease As String = "/MessagesEditor/release.html"
    Private Const cWebProgramHistory As String = "/MessagesEditor/version.html#version"
    Private Const cWebProgramHelp As String = "/MessagesEditor/start.html"
    Private Const cWebProgramHelpEN As String = "/MessagesEditor/index-EN.html"
    Private Const cWebProgramDonate As String = "/MessagesEditor/version.html#donate"
    Private Const cWebProgramAdvert As String = "/MessagesEditor/pub.html"
    Private Const cWebProgramAdvertEN As String = "/MessagesEditor/pub-EN.html"
    Private Const cWebProgramCopyright As String = "/MessagesEditor/copyright.html"
    Private Const cWebProgramCopyrightEN As String = "/MessagesEditor/copyright-EN.html"

    ''' <summary>
    ''' Read only by ButtonStatusMyDocuments_Click; while it is empty, the executable's folder
    ''' becomes the main directory there.
    ''' </summary>
    Private Property defaultDatabase As String = Nothing
    ''' <summary>
    ''' Working directory as returned by CheckPath; names such as "Backup", "Log", "Language" and
    ''' "Licence.lic" are appended to it directly with no separator. Set in the constructor and by
    ''' the My Documents toggle.
    ''' </summary>
    Private Property defaultMainDir As String = Nothing

    ''' <summary>
    ''' Key under which this window's title and numbered messages are stored and looked up through
    ''' GetFormMessage; filled from Me.Name whenever it is empty.
    ''' </summary>
    Private Property theFormName As String = Nothing

    ''' <summary>
    ''' Database being edited, kept apart from currentLanguage, which supplies this window's own
    ''' texts. It is Nothing while no database is open, and the menu and toolbar states set by
    ''' NewDatabase, OpenDatabase and CloseDataBase follow it.
    ''' </summary>
    Private currentLanguageDB As Language = Nothing

    ''' <summary>
    ''' Startup sequence whose order matters: preferences must be redirected before GetPreferences
    ''' is called, logs before the chosen directory is logged, and the language database loaded
    ''' before GetFormMessage can return the splash texts. Any exception is reported through
    ''' AddError and the window still opens.
    ''' </summary>
    Public Sub New()
        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            ButtonStatusMyDocuments.Checked = False
            ' Designer default used until preferences can be read; it is reread below once
            ' ChangePrefsDirectory succeeds.
            logActivity = ButtonStatusTraceActivate.Checked

            If Len(theFormName) <= 0 Then theFormName = Me.Name

            ' Init Main window 
            Dim SpecifiedDir As String

            ' Status label marked busy for the whole startup; the Activated handler clears it once
            ' the window shows.
            LibraryGlobal.BusyMgnt.Busy(LabelStatusInfo)

            ' Définition rép par défaut si travail sans Mes Documents
            SpecifiedDir = CheckPath(CheckPath(Environment.GetFolderPath(Environment.SpecialFolder.Personal)) + My.Application.Info.Title)
            ' Example: if that folder is missing, the startup folder is used; if it exists but
            ' holds no Preferences file while the startup folder does, the startup folder wins, so
            ' an installation carrying its own preferences file keeps using it.
            If Not IO.Directory.Exists(SpecifiedDir) Then
                SpecifiedDir = CheckPath(Application.StartupPath)
            Else
                ' Preferences file name built from the application title after ReplaceExtraChar
                ' with "_", giving Preferences_<title>.xml.
                Dim preferencesFileName As String = "Preferences_" + ReplaceExtraChar(My.Application.Info.Title, "_") + ".xml"
                If Not IO.File.Exists(SpecifiedDir + preferencesFileName) And IO.File.Exists(CheckPath(Application.StartupPath) + preferencesFileName) Then
                    SpecifiedDir = CheckPath(Application.StartupPath)
                End If
            End If
            defaultMainDir = SpecifiedDir

            ' mise à jour des Prefs utlisateur
            If ChangePrefsDirectory(defaultMainDir, logActivity) Then
                ' This block only runs when ChangePrefsDirectory accepted the directory; otherwise
                ' every designer default stays in place.
                SplashScreenBusy("Preferences...")

                ButtonStatusMyDocuments.Checked = GetPreferences(ButtonStatusMyDocuments.Name.ToString, ButtonStatusMyDocuments.Checked)
                ' A stored DefaultMainDirectory that still exists becomes the candidate; one that
                ' no longer exists is overwritten with the default so the stale path is not read
                ' again. An empty stored value leaves the candidate unchanged.
                Dim mainDir As String = GetPreferences("DefaultMainDirectory", defaultMainDir)
                If Len(mainDir) > 0 Then
                    If IO.Directory.Exists(mainDir) Then
                        SpecifiedDir = CheckPath(mainDir)
                    Else
                        SetPreferences("DefaultMainDirectory", defaultMainDir)
                    End If
                End If
                ' Trace state is restored last so the ChangeLogDirectory call below and later
                ' logIt calls already use the user's choice.
                ButtonStatusTraceActivate.Checked = GetPreferences(ButtonStatusTraceActivate.Name.ToString, ButtonStatusTraceActivate.Checked)
                logActivity = ButtonStatusTraceActivate.Checked
            End If

            ' The candidate becomes defaultMainDir only if ChangeLogDirectory accepts its Log and
            ' Backup subfolders; otherwise defaultMainDir keeps the first choice while preferences
            ' stay where they were redirected.
            SplashScreenBusy("Logs...")

            ' Mise à jour des logs de suivi d'activité (dans SpeDir)
            If ChangeLogDirectory(SpecifiedDir + "Log", , SpecifiedDir + "Backup") Then defaultMainDir = SpecifiedDir

            ' ACTIVITY LOG
            ButtonStatusTraceDisplay.Enabled = logActivity
            ' forceIt is True, so the chosen directory is logged even with tracing off.
            logIt("Default main directory: " + defaultMainDir, True)

            LabelStatusDir.Text = defaultMainDir
            ' A Backup folder that cannot be created is only logged; the same path is still handed
            ' to every Language object later.
            If Not CreatePath(defaultMainDir + "Backup") Then
                logIt("Unable to access to backup directory: " + defaultMainDir + "Backup", True)
            End If

            ' Licence
            AdvertizingView = True
            ' Licence defaults are written first: an empty first label, "Freeware" as the second,
            ' adverts on. Only a Licence.lic that opens and passes CheckLicence for this title
            ' replaces them and turns adverts off; a file that fails to open is reported through
            ' AddError.
            SetPreferences("Label" + CStr(1), vbNullString, "Licence")
            SetPreferences("Label" + CStr(2), "Freeware", "Licence")
            If IO.File.Exists(defaultMainDir + "Licence.lic") Then
                ' The licence object gets the current trace flag and is dropped once its labels
                ' are copied to preferences.
                Dim currentLicence As New LibraryGlobal.LicenceKeyManagement.ClassLicence(logActivity)
                If currentLicence IsNot Nothing Then
                    If Not currentLicence.OpenKeys(defaultMainDir + "Licence.lic") Then
                        AddError("MessagesEditor- unable to open Licence file. Please check source directory.|" + defaultMainDir)
                    Else
                        ' A file that opens but fails the check leaves the freeware defaults and
                        ' adverts unchanged, with no error listed.
                        If currentLicence.CheckLicence(My.Application.Info.Title, True) Then
                            SetPreferences("Label" + CStr(1), currentLicence.CustomerLabel1, "Licence")
                            SetPreferences("Label" + CStr(2), currentLicence.CustomerLabel2, "Licence")
                            AdvertizingView = False
                        End If
                    End If
                End If
                currentLicence = Nothing
            End If


            '====================================================================================================================
            ' Initialisation des labels de l'IHM du programme
            Dim mustLoadFirstTime As Boolean = False
            ' The window's own language database lives in Language\Language.xml under the main
            ' directory; the folder is created first so a later write can succeed.
            Dim theLanguageDir As String = CheckPath(defaultMainDir + "Language") + "Language.xml"
            If Not IO.Directory.Exists(defaultMainDir + "Language") Then IO.Directory.CreateDirectory(defaultMainDir + "Language")
            ' tjs lecture de labels pour enregistremnt des libellés dans la base
            If Not IO.File.Exists(theLanguageDir) Then
                ' When that file is missing, Language-backup.xml beside the executable is copied
                ' in; if there is none, or the copy fails, mustLoadFirstTime makes the code below
                ' build every label and write the file.
                Dim languageBackupFile As String = CheckPath(Application.StartupPath) + "Language" + "-backup.xml"
                logIt("Language database does not exist: " & theLanguageDir, True)
                If Not IO.File.Exists(languageBackupFile) Then
                    mustLoadFirstTime = True
                Else
                    If Not LibraryGlobal.FileSystemLib.CopyTheFile(languageBackupFile, theLanguageDir, True, True) Then
                        logIt("Unable to copy backup language database to data directory: " & languageBackupFile, True)
                        mustLoadFirstTime = True
                    End If
                End If
            End If

            ' Recherche de la liste des languages disponibles
            SplashScreenBusy("Messages && Labels... ")
            ' LoadAppLanguage's result both enables the language menu and gates all remaining
            ' label setup; when it fails the window keeps its designer texts.
            MenuDisplayLanguageList.Enabled = LoadAppLanguage(theLanguageDir, logActivity, defaultMainDir)

            If MenuDisplayLanguageList.Enabled Then
                ' init par défaut si pas fichier Language (LoadAppLanguage)
                If mustLoadFirstTime Then
                    ' LoadAllLibraryLabels runs only on a first build, when no usable database
                    ' file was found or copied.
                    SplashScreenBusy("Building Labels database...")
                    LoadAllLibraryLabels(logActivity)
                End If

                ' MAJ des infos spécifiques à l'écran
                If Not LibraryGlobal.LanguageMgnt.CheckCountryAndForm(LibraryGlobal.LanguageMgnt.currentLanguage.currentCountry, Me.Name) Then
                    ' Reached when CheckCountryAndForm reports this form is not stored for the
                    ' current country: its messages are registered, GetObjectForm reads its
                    ' controls' labels, and the file is flagged for writing.
                    SetLocalMessage()

                    ' Message "Chargement des infos par défaut..."
                    SplashScreenBusy(GetFormMessage(theFormName, 50))

                    ' Lecture des Labels de la Form
                    If Not GetObjectForm(Me, components) Then
                        ' A failed label read is logged only; startup continues with the texts
                        ' already present.
                        logIt("Unable to force current Form's labels loading: " + Me.Name)
                    End If
                    ' Forces WriteLanguageToFile below so the labels just read are saved.
                    mustLoadFirstTime = True
                Else
                    ' MAJ des messages uniquement (pas de la langue par défaut)
                    SetLocalMessage()
                End If

                ' Sauvegarde si premiere fois...
                If mustLoadFirstTime Then
                    ' MAJ des messages
                    SplashScreenBusy(GetFormMessage(theFormName, 51))
                    ' Writes the whole language database; splash message 51 warns the user this
                    ' step can be long.
                    WriteLanguageToFile()
                End If

                ' MAJ des messages de la MainForm
                SplashScreenBusy(GetFormMessage(theFormName, 52))
                ' Rebuilds the language drop-down with the current country selected.
                UpdateLanguageList(True)
            End If

        Catch ex As Exception
            ' The failure is listed for the error button, and construction ends normally, so the
            ' window appears with whatever state was reached.
            AddError("MessagesEditor- allocating main window operation failed.|" + ex.Message)

        Finally
            ' In every outcome, when Library.Tool.DetectUsing.CheckUsing returns True and no
            ' debugger is attached, the End statement stops the process at once, without
            ' EndProgram and without saving preferences.
            Dim detectUsing As New Library.Tool.DetectUsing
            If detectUsing.CheckUsing() And Not Debugger.IsAttached() Then
                logIt("Loading window... ", False)
                End
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Shows a startup step both in the status label, through Busy, and in SplashScreenMSG; a
    ''' Nothing message is passed to both unchanged.
    ''' </summary>
    Private Sub SplashScreenBusy(Optional ByVal theMsg As String = Nothing)
        Try
            ' A failure in either display is listed, not thrown, so startup is never stopped by
            ' the splash.
            LibraryGlobal.BusyMgnt.Busy(LabelStatusInfo, theMsg)
            SplashScreenMSG.SetText(theMsg)

        Catch ex As Exception
            AddError("MessagesEditor- unable to push local busy information new window: " & theMsg + "|" + ex.Message)
        End Try
    End Sub


    ' Positionne la liste des languages lues dans le Menu Courant
    Private Sub UpdateLanguageList(Optional ByVal selectDefault As Boolean = False)
        ' Rebuilds the language drop-down from currentLanguage.GetCountries. The previous
        ' selection is kept in Tag so it can be restored. Example: countries France and English
        ' with English current give posList 1; with selectDefault the index 1 is selected,
        ' otherwise the item equal to Tag, and the first item when neither matched.
        Try
            ' Tag is reset first so a previous run's text is not restored when the list was empty.
            MenuDisplayLanguageList.Tag = ""
            If MenuDisplayLanguageList.Items.Count > 0 Then
                MenuDisplayLanguageList.Tag = MenuDisplayLanguageList.SelectedItem.ToString
            End If

            ' Chargement des langues puis les noms des languages
            MenuDisplayLanguageList.Enabled = False
            ' recup current language
            MenuDisplayLanguageList.SelectedItem = Nothing
            ' Clearing and deselecting can raise SelectedIndexChanged with empty text, which that
            ' handler only logs.
            MenuDisplayLanguageList.Items.Clear()

            ' With no interface language loaded the list stays empty and disabled.
            If currentLanguage Is Nothing Then Exit Sub

            Dim posList As Integer = 0
            Dim cpt As Integer = 0
            For Each country As String In currentLanguage.GetCountries
                ' Items.Add returns the new index, so posList ends on the position of the current
                ' country.
                cpt = MenuDisplayLanguageList.Items.Add(country)
                If currentLanguage.currentCountry = country Then
                    posList = cpt
                End If
            Next

            ' Activation du choix de la langue si des labels sont dispos
            If MenuDisplayLanguageList.Items.Count > 0 Then
                ' Enabled only when at least one country was added, so an empty database leaves
                ' the choice unavailable.
                MenuDisplayLanguageList.Enabled = True

                If selectDefault Then
                    MenuDisplayLanguageList.SelectedIndex = posList

                ElseIf Len(MenuDisplayLanguageList.Tag.ToString) >= 0 Then
                    For Each item As Object In MenuDisplayLanguageList.Items
                        If item.ToString = MenuDisplayLanguageList.Tag.ToString Then
                            MenuDisplayLanguageList.SelectedItem = item
                            Exit For
                        End If
                    Next
                End If

                ' Fallback so a non-empty list always ends with a selection, for example when the
                ' previously chosen country is no longer present.
                If MenuDisplayLanguageList.SelectedItem Is Nothing Then MenuDisplayLanguageList.SelectedIndex = 0

            End If

        Catch ex As Exception
            AddError("MessagesEditor- unable to set default GUI language list.|" + ex.Message)
        End Try
    End Sub

    ' Chargement des infos du programmes utiles aux Messages locaux
    Private Function SetLocalMessage(Optional ByVal updateMsg As Boolean = False) As Boolean
        ' Registers this window's title and numbered messages in French and English, then selects
        ' the interface country. updateMsg is passed unchanged to every call. Returns False when
        ' currentLanguage is Nothing or any call throws, True once all texts are registered.
        Dim retour = False

        Try
            Dim CurrentCountry As String

            ' Same fallback as in the constructor, so the texts are stored under the form's name
            ' even when called first.
            If Len(theFormName) <= 0 Then theFormName = Me.Name

            ' With no loaded language there is nowhere to register texts; the error is listed and
            ' False returned.
            If currentLanguage Is Nothing Then
                AddError("MessagesEditor- unable to set default labels of GUI.|" + theFormName)
                Exit Function
            End If

            ' FRENCH
            CurrentCountry = "France"
            ' Ids shared by both languages: 1-11 fill DisplayDatabaseBoard's placeholders, 32-36
            ' status and error texts, 40-41 release notices, 50-52 the constructor's splash steps.
            ' An id added here needs its counterpart in the English block.
            currentLanguage.SetFormTitle(theFormName, "Editeur Labels et Messages", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 1, "Langues", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 2, "Messages", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 3, "Version", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 4, "dans la Base ouverte", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 5, "total pour toutes les langues", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 6, "Application", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 7, "Ecran", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 8, "Classe", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 9, "messages", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 10, "labels", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 11, "tips", CurrentCountry, True, updateMsg)

            ' Ids 12-31 and 37-39 are left free; GetFormMessage is only called with ids registered
            ' here.
            currentLanguage.SetFormMessage(theFormName, 32, "Fin de changement de la base sélectionée...", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 33, "Changement de la langue courante : ", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 34, "Chargement écran...", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 35, "Affichage de la base des messages...", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 36, "Le fichier demandé, de la base des Labels et Messages, n'existe pas.", CurrentCountry, True, updateMsg)

            currentLanguage.SetFormMessage(theFormName, 40, "Une version plus récente du logiciel est disponible en télécharement.", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 41, "Vous utilisez la dernière version du logiciel.", CurrentCountry, True, updateMsg)

            currentLanguage.SetFormMessage(theFormName, 50, "Chargement des Labels par défaut...", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 51, "Enregistrement des Labels dans la base... Merci de patienter un long moment :-)", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 52, "Chargement de l'accès à la liste des Languages...", CurrentCountry, True, updateMsg)


            ' ENGLISH
            CurrentCountry = "English"
            ' The English set mirrors the French ids one for one so that switching country never
            ' leaves an id without text.
            currentLanguage.SetFormTitle(theFormName, "Labels and Messages Editor", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 1, "Country", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 2, "Messages", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 3, "Version", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 4, "in current Database", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 5, "total of all languages", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 6, "Application", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 7, "Screen", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 8, "Class", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 9, "messages", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 10, "labels", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 11, "tips", CurrentCountry, True, updateMsg)

            currentLanguage.SetFormMessage(theFormName, 32, "Ending of selected database loading...", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 33, "Changing current language: ", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 34, "Loading window...", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 35, "Database displaying...", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 36, "Unable to open Labels and Messages database. Source file does not exist.", CurrentCountry, True, updateMsg)

            currentLanguage.SetFormMessage(theFormName, 40, "New software release is available for downloading.", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 41, "You are using the last software release.", CurrentCountry, True, updateMsg)


            currentLanguage.SetFormMessage(theFormName, 50, "Setting default application Labels...", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 51, "Writing Labels database... Please wait a long time :-)", CurrentCountry, True, updateMsg)
            currentLanguage.SetFormMessage(theFormName, 52, "Setting Languages list...", CurrentCountry, True, updateMsg)

            ' The interface country comes from the "Language" preference, default "France", so the
            ' culture test only runs for an empty stored value: "fr-FR" contains "FR" and gives
            ' France, "en-US" gives English.
            Dim userCountry = GetPreferences("Language", "France")

            If Len(userCountry) <= 0 Then
                If StrIn(Application.CurrentCulture.Name, "FR", False, -1) Then
                    userCountry = "France"
                Else
                    userCountry = "English"
                End If
            End If

            ' SetCountryUsing's own result is ignored; retour becomes True once registration is
            ' complete.
            currentLanguage.SetCountryUsing(userCountry)
            retour = True

        Catch ex As Exception
            AddError("MessagesEditor- unable to create new window.|" + ex.Message)
        End Try

Ending:
        Return retour
    End Function


    ' Gestion des logs
    Private Sub logIt(ByVal theInformation As String, Optional ByVal forceIt As Boolean = False)
        ' Writes only when tracing is on or forceIt is True; a logging failure is listed instead
        ' of thrown.
        Try
            ' ACTIVITY LOG
            If logActivity Or forceIt Then
                WriteTheLog(theInformation, InfoLabel)
            End If

        Catch ex As Exception
            AddError("MessagesEditor- unable to log information: " & theInformation + "|" + ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Common exit routine for window close, the Exit menu, the Quit button and the Load usage
    ''' check. Status-bar toggles, display filters and window size are saved first, so they are kept
    ''' even when the exit is then declined. Returns True only when the user declines; otherwise the
    ''' database is closed, the form disposed and Finally ends the program through CloseProgram,
    ''' also after an exception.
    ''' </summary>
    Private Function EndProgram() As Boolean

        Dim retour = False
        Try
            ' reset WindowsEvent pour tout capturer
            BusyEvents()

            ' Sauvegarde contenu icones barre Statusbar
            SetPreferences(ButtonStatusMyDocuments.Name.ToString, ButtonStatusMyDocuments.Checked)
            ' Stored under the control's name, the key the constructor reads back.
            SetPreferences(ButtonStatusTraceActivate.Name.ToString, ButtonStatusTraceActivate.Checked)

            ' The database country chosen in DBListLanguage is kept under "Display" and read back
            ' by DatabaseFileText_TextChanged.
            SetPreferences(DBListLanguage.Name.ToString, DBListLanguage.Text, "Display")

            ' The five filter boxes are saved under "Display", the same section the Load handler
            ' reads them from.
            SetPreferences(CheckBoxGenericLabels.Name.ToString, CheckBoxGenericLabels.Checked, "Display")
            SetPreferences(CheckBoxScreenLabels.Name.ToString, CheckBoxScreenLabels.Checked, "Display")
            SetPreferences(CheckBoxScreenLabelsID.Name.ToString, CheckBoxScreenLabelsID.Checked, "Display")
            SetPreferences(CheckBoxScreenLabelsText.Name.ToString, CheckBoxScreenLabelsText.Checked, "Display")
            SetPreferences(CheckBoxSpecificLabels.Name.ToString, CheckBoxSpecificLabels.Checked, "Display")

            ' on ferme proprement, sauvegarde les prefs et libère les ressources...
            SaveFormSizePrefs(Me)


            ' Si une alerte ou si pas de confirmation de Fermeture, ne pas quitter :-0
            If ButtonStatusAlert.Enabled Then
                ' Confirmation is asked only while the alert button is enabled; declining sets
                ' retour so Finally does not call CloseProgram.
                If Not DialogTrueFalse(GetFormMessage(theFormName, 7)) Then
                    ' Declined: the program stays open and leaves the busy state set above.
                    NotBusy()
                    retour = True
                    Exit Function
                End If
            End If

            ' The database is closed while the form's controls still exist, because CloseDataBase
            ' updates menus, labels and WebAdvert.
            CloseDataBase()

            Dispose()

        Catch ex As Exception
            MsgBox("Ending Main form operation failed:" + vbCrLf + "Source: " + ex.Source + vbCrLf + "Message: " + ex.Message, MsgBoxStyle.Critical, "Error")

        Finally
            ' Any path that leaves retour False ends the application, including an exception
            ' thrown while saving above.
            If Not retour Then LibraryGlobal.AppMgnt.CloseProgram()

        End Try

    End Function

    Private Sub DisplayAdvert()
        Try
            If LibraryGlobal.LanguageMgnt.isFrenchLanguage Then
                ' Host taken from message 100 of the language database, so the page address
                ' follows the loaded language file.
                WebAdvert.Navigate("https://" + GetMessage(100) + If(AdvertizingView, cWebProgramAdvert, cWebProgramCopyright))
            Else
                WebAdvert.Navigate("https://" + GetMessage(100) + If(AdvertizingView, cWebProgramAdvertEN, cWebProgramCopyrightEN))
            End If

        Catch ex As Exception
            AddError("MessagesEditor- displaying advertising operation failed.|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an HTML summary of currentLanguageDB from two resource templates and writes it into
    ''' WebAdvert.DocumentText. topboard receives the totals; languageboard is copied once per
    ''' country, filled and appended. Returns True only when topboard is non-empty and nothing
    ''' threw; callers pass Not of the result to decide whether the advert is shown instead. With no
    ''' database open, the first access throws, is listed through AddError and the result is False.
    ''' </summary>
    Private Function DisplayDatabaseBoard() As Boolean
        Dim retour As Boolean = False
        Dim aBoard As String
        Dim aBoardModel As String

        Try
            ' The status count is updated before the templates are read, so it is set even when
            ' they are empty.
            LabelCountMsg.Text = currentLanguageDB.CountryAllLabelCount.ToString

            aBoard = My.Resources.topboard.ToString
            aBoardModel = My.Resources.languageboard.ToString

            If Len(aBoard) > 0 Then
                ' Placeholders are replaced with plain String.Replace, so each token in the
                ' template must match exactly, brackets and case included; the captions come from
                ' form messages 1-5.
                aBoard = aBoard.Replace("[LANGUES]", GetFormMessage(theFormName, 1))
                aBoard = aBoard.Replace("[LANGUES_COUNT]", currentLanguageDB.CountryCount.ToString)
                aBoard = aBoard.Replace("[LANGUES_INFO]", GetFormMessage(theFormName, 4))

                aBoard = aBoard.Replace("[MESSAGES]", GetFormMessage(theFormName, 2))
                aBoard = aBoard.Replace("[MESSAGES_COUNT]", currentLanguageDB.CountryAllLabelCount.ToString)
                aBoard = aBoard.Replace("[MESSAGES_INFO]", GetFormMessage(theFormName, 5))

                aBoard = aBoard.Replace("[VERSION]", GetFormMessage(theFormName, 3))
                ' Only Major and Minor are shown: 3 and 7 give "3.7".
                aBoard = aBoard.Replace("[VERSION_NUMBER]", currentLanguageDB.Major & "." & currentLanguageDB.Minor)

                If Len(aBoardModel) > 0 Then
                    ' Example: a database with France and English appends two filled copies of
                    ' languageboard, each after a line break, in GetCountries order.
                    For Each currentCountry As String In currentLanguageDB.GetCountries
                        Dim aBoardDetail As String = aBoardModel

                        ' Each copy starts from the untouched model, so one country's values never
                        ' leak into the next.
                        aBoardDetail = aBoardDetail.Replace("[LANGUAGE]", currentCountry)

                        aBoardDetail = aBoardDetail.Replace("[APPLICATION]", GetFormMessage(theFormName, 6))
                        aBoardDetail = aBoardDetail.Replace("[MESSAGES]", GetFormMessage(theFormName, 9))
                        ' Application counts come from CountryMessageCount, screen counts from the
                        ' form and form-message counts, class counts from the class counts, each
                        ' per country.
                        aBoardDetail = aBoardDetail.Replace("[APPLICATION_COUNT]", currentLanguageDB.CountryMessageCount(currentCountry).ToString)

                        aBoardDetail = aBoardDetail.Replace("[SCREEN]", GetFormMessage(theFormName, 7))
                        aBoardDetail = aBoardDetail.Replace("[SCREEN_COUNT]", currentLanguageDB.CountryFormCount(currentCountry).ToString)
                        aBoardDetail = aBoardDetail.Replace("[SCREEN_MESSAGES_COUNT]", currentLanguageDB.CountryMsgFormCount(currentCountry).ToString)

                        aBoardDetail = aBoardDetail.Replace("[LABELS]", GetFormMessage(theFormName, 10))
                        aBoardDetail = aBoardDetail.Replace("[LABELS_COUNT]", currentLanguageDB.CountryControlCount(currentCountry).ToString)
                        aBoardDetail = aBoardDetail.Replace("[TIPS]", GetFormMessage(theFormName, 11))
                        aBoardDetail = aBoardDetail.Replace("[TIPS_COUNT]", currentLanguageDB.CountryTipCount(currentCountry).ToString)

                        aBoardDetail = aBoardDetail.Replace("[CLASS]", GetFormMessage(theFormName, 8))
                        aBoardDetail = aBoardDetail.Replace("[CLASS_COUNT]", currentLanguageDB.CountryClassCount(currentCountry).ToString)
                        aBoardDetail = aBoardDetail.Replace("[CLASS_MESSAGES_COUNT]", currentLanguageDB.CountryMsgClassCount(currentCountry).ToString)

                        aBoard += vbCrLf + aBoardDetail
                    Next
                End If
                ' The closing div, body and html tags are added here, once, after every country
                ' block.
                WebAdvert.DocumentText = aBoard + vbCrLf + "</div></body></html>"

                ' Set only when topboard had content; an empty template returns False so callers
                ' fall back to the advert.
                retour = True
            End If

        Catch ex As Exception
            AddError("MessagesEditor- setting database board operation failed.|" + ex.Message)
        End Try

        Return retour
    End Function

    ''' <summary>
    ''' Asks for a file name, creates a Language object for it with the Backup folder, lets the user
    ''' add a country, then switches the window to the open-database state and adds the file to the
    ''' recent list. An empty file name returns False, which MenuDatabaseNew_Click answers with
    ''' CloseDataBase. dontDisplayIt skips the editor window.
    ''' </summary>
    Private Function NewDatabase(Optional ByVal dontDisplayIt As Boolean = False) As Boolean

        Dim retour As Boolean = False
        Try

            Dim theDatabase As String
            ' Save dialog starting in the main directory with an .xml default name built from
            ' message 4.
            theDatabase = DialogFileSave(GetMessage(24), "xml", GetMessage(4) + ".xml", GetMessage(8), defaultMainDir)
            If Len(theDatabase) <= 0 Then Return False
            currentLanguageDB = Nothing
            currentLanguageDB = New Language(theDatabase, , logActivity, , defaultMainDir + "Backup")

            If currentLanguageDB IsNot Nothing Then

                ' The prompt is prefilled with the interface's current country.
                Dim aCountry As String = DialogText(GetMessage(6), GetMessage(7), currentLanguage.currentCountry)
                ' A blank answer keeps the database's default country; any other answer is added
                ' in title case and made current.
                If Len(Trim(aCountry)) > 0 Then
                    If currentLanguageDB.CheckCountry(TitleCase(aCountry), True) Then currentLanguageDB.SetCountryUsing(TitleCase(aCountry))
                Else
                    logIt("Language checking cancelled, country field is empty. Default is used.")
                End If


                ' Setting the path raises DatabaseFileText_TextChanged, which fills DBListLanguage
                ' from currentLanguageDB; that is why the object is assigned before this line.
                DatabaseFileText.Text = currentLanguageDB.dataFile

                ' While a database is open only Close stays available; the display button follows
                ' Not Open.
                MenuDatabaseNew.Enabled = False
                MenuDatabaseOpen.Enabled = False
                MenuDatabaseClose.Enabled = True

                ToolButtonOpenDatabase.Enabled = MenuDatabaseOpen.Enabled
                ToolButtonCloseDatabase.Enabled = MenuDatabaseClose.Enabled
                ToolButtonDisplayDatabase.Enabled = Not MenuDatabaseOpen.Enabled

                LabelDatabaseFile.Visible = True
                DatabaseFileText.Visible = True
                LabelCountMsg.Visible = True

                ' Count shown right away, since no summary board is built for a new database here.
                LabelCountMsg.Text = currentLanguageDB.CountryAllLabelCount.ToString

                ' The file joins the recent-files menu restored by LoadRecentFiles.
                AddRecentFile(currentLanguageDB.dataFile, Me)

                retour = True

                ' Display de la base
                If Not dontDisplayIt Then
                    DisplayDatabase()
                End If

            End If

        Catch ex As Exception
            AddError("MessagesEditor- newing labels database operation failed.|" + ex.Message)

        Finally
            ' NotBusy runs on every exit, including the early Return for an empty file name.
            NotBusy()

        End Try

        Return retour
    End Function

    ''' <summary>
    ''' Opens theDatabase, which is Nothing when called from the menu or toolbar; the value is
    ''' handed unchanged to Language and OpenLanguageObject. On success the window switches to the
    ''' open state, shows the summary board and, unless dontDisplayIt, the editor. On failure
    ''' currentLanguageDB is cleared and False returned, and the caller decides whether to reset the
    ''' menus.
    ''' </summary>
    Private Function OpenDatabase(Optional ByVal theDatabase As String = Nothing, Optional ByVal dontDisplayIt As Boolean = False) As Boolean

        Dim retour As Boolean = False
        Try
            Busy()

            If theErrorList IsNot Nothing Then
                ' Errors from an earlier database are cleared so the error button reflects this
                ' one only.
                theErrorList.initErrorList()
            End If
            ButtonStatusError.Enabled = False

            ' Any previous object is replaced without being closed here; callers run CloseDataBase
            ' first when they need that.
            currentLanguageDB = New Language(theDatabase, , logActivity, , defaultMainDir + "Backup")

            If currentLanguageDB IsNot Nothing Then

                ' Status message 32 is handed to the database object for its own busy display.
                currentLanguageDB.SetBusy(LabelStatusInfo, GetFormMessage(theFormName, 32))

                ' OpenLanguageObject gets the Backup folder, trace flag and main directory, the
                ' same settings as the constructor uses for the interface language.
                If OpenLanguageObject(currentLanguageDB, , defaultMainDir + "Backup", logActivity, , defaultMainDir) Then

                    ' As in NewDatabase, the object exists before the path change triggers the
                    ' language list fill.
                    DatabaseFileText.Text = currentLanguageDB.dataFile

                    MenuDatabaseNew.Enabled = False
                    MenuDatabaseOpen.Enabled = False
                    MenuDatabaseClose.Enabled = True

                    ToolButtonOpenDatabase.Enabled = MenuDatabaseOpen.Enabled
                    ToolButtonCloseDatabase.Enabled = MenuDatabaseClose.Enabled
                    ToolButtonDisplayDatabase.Enabled = Not MenuDatabaseOpen.Enabled

                    LabelDatabaseFile.Visible = True
                    DatabaseFileText.Visible = True
                    LabelCountMsg.Visible = True

                    ' Affichage du TopBoard
                    Dim displayAdvert = Not DisplayDatabaseBoard()

                    ' Only a successfully opened file is added to the recent list.
                    AddRecentFile(currentLanguageDB.dataFile, Me)

                    retour = True

                    ' Display de la base
                    If Not dontDisplayIt Then
                        ' The advert is reloaded after the editor only when the board could not be
                        ' built; otherwise the board stays visible.
                        DisplayDatabase(displayAdvert)
                    End If

                Else
                    ' A failed open leaves no half-open object, so MenuDatabaseOpen_Click's
                    ' CloseDataBase starts from a clean state.
                    currentLanguageDB = Nothing
                End If

            End If

        Catch ex As Exception
            AddError("MessagesEditor- opening database operation failed.|" + ex.Message)

        Finally
            NotBusy(LabelStatusInfo)

        End Try

Ending:
        Return retour
    End Function

    ''' <summary>
    ''' Returns the window to the no-database state: advert first, then the Language object disposed
    ''' and dropped, menus and toolbar reset, path and count hidden. Returns True unless a step
    ''' throws; OpenDataBaseRecent only opens the next file when this succeeds.
    ''' </summary>
    Private Function CloseDataBase() As Boolean
        Dim retour As Boolean = False
        Try

            ' The advert replaces the summary board, which would otherwise keep showing the closed
            ' database.
            DisplayAdvert()

            If currentLanguageDB IsNot Nothing Then currentLanguageDB.Dispose()
            ' Cleared before the path below, so TextChanged sees no database and leaves
            ' DBListLanguage empty.
            currentLanguageDB = Nothing

            MenuDatabaseNew.Enabled = True
            MenuDatabaseOpen.Enabled = True
            MenuDatabaseClose.Enabled = False

            ToolButtonOpenDatabase.Enabled = MenuDatabaseOpen.Enabled
            ToolButtonCloseDatabase.Enabled = MenuDatabaseClose.Enabled
            ToolButtonDisplayDatabase.Enabled = Not MenuDatabaseOpen.Enabled

            ' Clearing the path makes TextChanged disable the display menu, since an empty path is
            ' no existing file.
            DatabaseFileText.Text = Nothing

            LabelDatabaseFile.Visible = False
            DatabaseFileText.Visible = False
            LabelCountMsg.Visible = False
            ' Count reset to "0" so a hidden label shows no stale number when made visible again.
            LabelCountMsg.Text = "0"

            retour = True

        Catch ex As Exception
            AddError("MessagesEditor- closing labels database operation failed.|" + ex.Message)

        End Try

        Return retour
    End Function

    ''' <summary>
    ''' Opens the library's editor window for currentLanguageDB, filtered by the country in
    ''' DBListLanguage and the five check boxes. OK refreshes the path and board, Cancel reloads the
    ''' file from disk, No changes nothing. displayTheAdvert False keeps the board instead of
    ''' reloading the advert at the end.
    ''' </summary>
    Private Sub DisplayDatabase(Optional ByVal displayTheAdvert As Boolean = True)
        Try
            ' Path captured before any branch, since CloseDataBase on Cancel clears the text box.
            Dim theDatabase As String = DatabaseFileText.Text

            If theErrorList IsNot Nothing Then
                theErrorList.initErrorList()
            End If
            ButtonStatusError.Enabled = False

            If currentLanguageDB IsNot Nothing Then

                ' Status message 35 is shown by the database object while its editor loads.
                currentLanguageDB.SetBusy(LabelStatusInfo, GetFormMessage(theFormName, 35))

                Dim linkToHelp As String = Nothing
                ' A help link is passed only for the French interface; English gets Nothing.
                If isFrenchLanguage() Then linkToHelp = "https://" + GetMessage(100) + "/MessagesEditor/start.html#edit_change"

                Select Case currentLanguageDB.DisplayLabel(DBListLanguage.Text, , , CheckBoxGenericLabels.Checked, CheckBoxScreenLabels.Checked,
                                                           CheckBoxScreenLabelsID.Checked, CheckBoxScreenLabelsText.Checked, CheckBoxSpecificLabels.Checked, , , , linkToHelp)
                    Case DialogResult.OK
                        ' Setting Text to its current value raises no TextChanged, so it is
                        ' blanked and restored through Tag to force DBListLanguage to refill with
                        ' countries the editor may have added.
                        DatabaseFileText.Tag = DatabaseFileText.Text
                        DatabaseFileText.Text = ""
                        DatabaseFileText.Text = DatabaseFileText.Tag.ToString

                        ' Rempli avec les infos topboard
                        DisplayDatabaseBoard()

                    Case DialogResult.Cancel
                        ' Cancel discards the in-memory object and reopens the saved file without
                        ' showing the editor again, which also rebuilds the board.
                        CloseDataBase()
                        OpenDatabase(theDatabase, True)

                    Case DialogResult.No
                        ' End of Work
                        ' Rien à faire si nouvelle base...
                End Select

                ' Focus moves to WebAdvert once the editor has closed, whatever its result.
                WebAdvert.Focus()

            End If

        Catch ex As Exception
            AddError("MessagesEditor- displaying labels database window operation failed.|" + ex.Message)

        Finally
            ' Runs after every result, so NotBusy also clears the status when the editor threw.
            If displayTheAdvert Then DisplayAdvert()
            NotBusy(LabelStatusInfo)

        End Try
    End Sub


    ''' <summary>
    ''' Runs whenever the database path changes. The display menu and button are enabled only when
    ''' the text names an existing file, so an empty path disables them. With a database open,
    ''' DBListLanguage is refilled and the country saved under "Display" is selected.
    ''' </summary>
    Private Sub DatabaseFileText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatabaseFileText.TextChanged
        Try

            MenuDatabaseDisplay.Enabled = IO.File.Exists(DatabaseFileText.Text)
            ToolButtonDisplayDatabase.Enabled = MenuDatabaseDisplay.Enabled

            ' The database title shown above is cleared until a country is selected again.
            LabelTitle.Text = Nothing

            ' Remplir liste des langues de la base
            DBListLanguage.Items.Clear()

            If currentLanguageDB IsNot Nothing Then

                ' positionner la langue à la dernière utilisée (mais pas du currentLanguageDB !)
                Dim DBandLanguage As String = GetPreferences(DBListLanguage.Name.ToString, DBListLanguage.Text, "Display")
                ' An empty preference, as on first use, falls back to the interface's current
                ' country.
                If Len(DBandLanguage) <= 0 Then
                    DBandLanguage = currentLanguage.currentCountry
                End If

                ' Items are filled before ComboBoxCheckValue so the preferred country can be
                ' matched among them.
                For Each currentCountry As String In currentLanguageDB.GetCountries
                    DBListLanguage.Items.Add(currentCountry)
                Next
                ComboBoxCheckValue(DBListLanguage, DBandLanguage)
            End If

        Catch ex As Exception
            AddError("MessagesEditor- checking file existing operation failed.|" + ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' The ID and Text sub-filters apply only to screen labels, so they are usable only while that
    ''' box is checked; this also runs when the Load handler restores a different value.
    ''' </summary>
    Private Sub CheckBoxScreenLabels_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxScreenLabels.CheckedChanged
        Try
            CheckBoxScreenLabelsID.Enabled = CheckBoxScreenLabels.Checked
            CheckBoxScreenLabelsText.Enabled = CheckBoxScreenLabels.Checked

        Catch ex As Exception
            AddError("MessagesEditor- selecting screen labels operation failed.|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the busy status whenever the window regains focus, such as after a dialog closes.
    ''' </summary>
    Private Sub MessagesEditorForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            NotBusy(LabelStatusInfo)

        Catch ex As Exception
            AddError("MessagesEditor- activating main window operation failed.|" + ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Closing the window from its frame also goes through EndProgram, so preferences are saved on
    ''' that path too.
    ''' </summary>
    Private Sub MessagesEditorForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            EndProgram()

        Catch ex As Exception
            AddError("MessagesEditor- closing program operation failed.|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Every key release goes to CheckDisplayLanguageKeyPress with this form and its components; a
    ''' False result is only logged, and the status is cleared afterwards.
    ''' </summary>
    Private Sub MessagesEditorForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Try
            If Not CheckDisplayLanguageKeyPress(Me, components, e) Then
                logIt("Unable to update Window's labels and messages: " + Me.Name)
            End If

        Catch ex As Exception
            AddError("MessagesEditor- opening language window operation failed.|" + ex.Message)

        Finally
            NotBusy()

        End Try
    End Sub

    ''' <summary>
    ''' Restores display filters and bar visibility from preferences; where a value changes, the
    ''' CheckedChanged handlers apply sub-filter enabling and bar visibility. Window size and recent
    ''' files follow, then the usage check, which here exits through EndProgram instead of End, and
    ''' finally the advert.
    ''' </summary>
    Private Sub MessagesEditorForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LibraryGlobal.BusyMgnt.Busy(LabelStatusInfo, GetFormMessage(theFormName, 34))

            ' Read from the "Display" section, the same keys EndProgram writes.
            CheckBoxGenericLabels.Checked = GetPreferences(CheckBoxGenericLabels.Name.ToString, CheckBoxGenericLabels.Checked, "Display")
            CheckBoxScreenLabels.Checked = GetPreferences(CheckBoxScreenLabels.Name.ToString, CheckBoxScreenLabels.Checked, "Display")
            CheckBoxScreenLabelsID.Checked = GetPreferences(CheckBoxScreenLabelsID.Name.ToString, CheckBoxScreenLabelsID.Checked, "Display")
            CheckBoxScreenLabelsText.Checked = GetPreferences(CheckBoxScreenLabelsText.Name.ToString, CheckBoxScreenLabelsText.Checked, "Display")
            CheckBoxSpecificLabels.Checked = GetPreferences(CheckBoxSpecificLabels.Name.ToString, CheckBoxSpecificLabels.Checked, "Display")

            ' Toolbar and status bar flags are stored without a section, like the ones written by
            ' their Click handlers.
            MenuDisplayToolBar.Checked = GetPreferences(MenuDisplayToolBar.Name.ToString, MenuDisplayToolBar.Checked)
            MenuDisplayStatusBar.Checked = GetPreferences(MenuDisplayStatusBar.Name.ToString, MenuDisplayStatusBar.Checked)

            LoadFormSizePrefs(Me)
            ' The two names are the recent-file menu items, FileMenuRecentFile1 to 5, and their
            ' separator.
            LoadRecentFiles(Me, "FileMenuRecentFile", "FileMenuSepRecentFile")

            Dim detectUsing As New Library.Tool.DetectUsing
            If detectUsing.CheckUsing() And Not Debugger.IsAttached() Then
                logIt("Loading window... ", False)
                EndProgram()
            End If

            ' Display liens publicitaires
            DisplayAdvert()

        Catch ex As Exception
            AddError("MessagesEditor- loading window operation failed.|" + ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' A failed or cancelled creation falls back to a clean no-database state.
    ''' </summary>
    Private Sub MenuDatabaseNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDatabaseNew.Click
        Try
            If Not NewDatabase() Then
                CloseDataBase()
            End If

        Catch ex As Exception
            AddError("MessagesEditor- newing database operation failed.|" + ex.Message)
        End Try
    End Sub
    Private Sub MenuDatabaseOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDatabaseOpen.Click
        Try
            ' Same fallback as for a new database when the open fails or is cancelled.
            If Not OpenDatabase() Then
                CloseDataBase()
            End If

        Catch ex As Exception
            AddError("MessagesEditor- opening database from menu operation failed.|" + ex.Message)
        End Try
    End Sub
    Private Sub MenuDatabaseClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDatabaseClose.Click
        Try
            CloseDataBase()

        Catch ex As Exception
            AddError("MessagesEditor- closing database operation failed.|" + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Board first; the advert is reloaded after the editor only if the board failed.
    ''' </summary>
    Private Sub MenuDatabaseDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDatabaseDisplay.Click
        Try
            DisplayDatabase(Not DisplayDatabaseBoard())

        Catch ex As Exception
            AddError("MessagesEditor- displaying labels database window operation failed.|" + ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Checks the file behind a recent-menu slot. getRecentPos is the 1-based slot from the menu
    ''' handlers; GetRecentFile receives getRecentPos - 1 while RemoveRecentFile receives the slot
    ''' itself, so slot 2 looks up index 1. Returns True only when the file exists.
    ''' </summary>
    Private Function CheckExistRecentDatabase(ByVal theRecentFile As String, Optional getRecentPos As Integer = 0) As Boolean

        Dim retour As Boolean = False
        Try
            ' A missing file is reported and its slot (1 to 5) removed from the recent list, so
            ' the menu stops offering it; a missing file can not be found by its name.
            If Not IO.File.Exists(GetRecentFile(theRecentFile, , getRecentPos - 1)) Then
                logIt("Unable to open non existing file: " + theRecentFile)
                ' Message 36 is followed by two line breaks and the stored path, so the user sees
                ' which file is missing.
                DialogMessage(GetFormMessage(theFormName, 36) & vbCrLf & vbCrLf & GetRecentFile(theRecentFile, False, getRecentPos - 1))
                RemoveRecentFile(getRecentPos, Me)
            Else
                retour = True
            End If

        Catch ex As Exception
            AddError("MessagesEditor- checking exist recent database operation failed.|" + ex.Message)

        End Try

Ending:
        Return retour
    End Function

    ''' <summary>
    ''' Opens the database behind a recent-menu entry; the caption's first three characters are
    ''' dropped before it is used as the key. Steps: existence check, which removes a missing entry,
    ''' closing the current database, then opening the path from GetRecentFile. A failed open closes
    ''' again and removes the entry; a failed close leaves the current database open. True only
    ''' after a successful open.
    ''' </summary>
    Private Function OpenDataBaseRecent(ByVal theRecentFile As String, Optional getRecentPos As Integer = 0) As Boolean

        Dim retour As Boolean = False
        Try

            ' un des fichiers récents de la liste : ouverture si existe, destructions si inexistant 
            If CheckExistRecentDatabase(theRecentFile.Substring(3), getRecentPos) Then

                If CloseDataBase() Then

                    ' The path comes from the recent list, not from the caption, with the same
                    ' zero-based index as the existence check.
                    If Not OpenDatabase(GetRecentFile(theRecentFile.Substring(3), , getRecentPos - 1)) Then
                        logIt("Unable to get the recent database path and file information: " + theRecentFile.Substring(3))
                        CloseDataBase()

                        ' Here RemoveRecentFile gets the caption key and the zero-based index,
                        ' unlike the slot-only call in CheckExistRecentDatabase.
                        RemoveRecentFile(theRecentFile, Me, getRecentPos - 1)

                    Else
                        ' Success is logged with the caption key, not the full path.
                        logIt("Successful opening recent database: " + theRecentFile.Substring(3))
                        retour = True
                    End If

                Else
                    logIt("Unable to close correctly the current database")
                End If
            End If

        Catch ex As Exception
            AddError("MessagesEditor- opening recent database operation failed.|" + ex.Message)
        End Try

Ending:
        Return retour
    End Function

    ''' <summary>
    ''' Each of the five handlers passes its own caption and its 1-based slot number.
    ''' </summary>
    Private Sub FileMenuRecentFile1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileMenuRecentFile1.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile1.Text, 1)

        Catch ex As Exception
            AddError("MessagesEditor- opening recent database operation failed: 1|" + ex.Message)
        End Try
    End Sub
    Private Sub FileMenuRecentFile2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileMenuRecentFile2.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile2.Text, 2)

        Catch ex As Exception
            AddError("MessagesEditor- opening recent database operation failed: 2|" + ex.Message)
        End Try
    End Sub
    Private Sub FileMenuRecentFile3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileMenuRecentFile3.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile3.Text, 3)

        Catch ex As Exception
            AddError("MessagesEditor- opening recent database operation failed: 3|" + ex.Message)
        End Try
    End Sub
    Private Sub FileMenuRecentFile4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileMenuRecentFile4.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile4.Text, 4)

        Catch ex As Exception
            AddError("MessagesEditor- opening recent database operation failed: 4|" + ex.Message)
        End Try
    End Sub
    Private Sub FileMenuRecentFile5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileMenuRecentFile5.Click
        Try
            OpenDataBaseRecent(FileMenuRecentFile5.Text, 5)

        Catch ex As Exception
            AddError("MessagesEditor- opening recent database operation failed: 5|" + ex.Message)
        End Try
    End Sub

    Private Sub MenuDatabaseExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDatabaseExit.Click

        Try
            ' Same exit routine as closing the window.
            EndProgram()

        Catch ex As Exception
            AddError("MessagesEditor- closing main window operation failed.|" + ex.Message)

        End Try

    End Sub


    ''' <summary>
    ''' Visibility follows the check mark, including when the Load handler restores it.
    ''' </summary>
    Private Sub MenuDisplayToolBar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDisplayToolBar.CheckedChanged
        Try
            MainToolBar.Visible = MenuDisplayToolBar.Checked

        Catch ex As Exception
            AddError("MessagesEditor- checking display main icon bar operation failed.|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Toggled by hand and saved at once; the change raises CheckedChanged above, which shows or
    ''' hides the toolbar.
    ''' </summary>
    Private Sub MenuDisplayToolBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDisplayToolBar.Click
        Try
            MenuDisplayToolBar.Checked = Not MenuDisplayToolBar.Checked
            SetPreferences(MenuDisplayToolBar.Name.ToString, MenuDisplayToolBar.Checked)

        Catch ex As Exception
            AddError("MessagesEditor- setting display main icon bar operation failed.|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the toolbar, applied to the status strip.
    ''' </summary>
    Private Sub MenuDisplayStatusBar_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDisplayStatusBar.CheckedChanged
        Try
            StatusMain.Visible = MenuDisplayStatusBar.Checked

        Catch ex As Exception
            AddError("MessagesEditor- checking display status bar operation failed.|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Toggled and saved at once; CheckedChanged above applies the visibility.
    ''' </summary>
    Private Sub MenuDisplayStatusBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDisplayStatusBar.Click
        Try
            MenuDisplayStatusBar.Checked = Not MenuDisplayStatusBar.Checked
            SetPreferences(MenuDisplayStatusBar.Name.ToString, MenuDisplayStatusBar.Checked)

        Catch ex As Exception
            AddError("MessagesEditor- setting display status bar operation failed.|" + ex.Message)
        End Try
    End Sub

    Private Sub MenuHelpCheckVersion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHelpCheckVersion.Click
        Try
            If CheckNewVersionDialog("https://" + GetMessage(100) + cWebProgramRelease,
                                     GetMessage(84), GetMessage(85) + vbCrLf + String.Format("Version {0}.{1:00}.{2}.{3}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision), , logActivity) Then

                If AdvertizingView Then
                    Process.Start("https://" + GetMessage(100) + cWebProgramHistory) ' web page version            
                Else
                    WebAdvert.Navigate("https://" + GetMessage(100) + cWebProgramHistory)
                End If
            End If

        Catch ex As Exception
            AddError("MessagesEditor- opening version web page operation failed.|" + ex.Message)

        End Try
    End Sub

    Private Sub MenuHelpWebSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpWebSite.Click
        Try
            ' Opened with Process.Start, so the default browser shows it outside the window.
            Process.Start("https://" + GetMessage(100) + cWebProgramLink)

        Catch ex As Exception
            AddError("MessagesEditor- displaying web site operation failed.|" + ex.Message)

        End Try
    End Sub

    Private Sub HelpMenuItemInternetBlog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpMenuItemInternetBlog.Click
        Try
            ' Opened in the default browser; a failure is listed with True as AddError's second
            ' argument.
            Process.Start("https://blog.example/")

        Catch ex As Exception
            AddError("MessagesEditor- opening blog page operation failed.|" + ex.Message, True)

        End Try

    End Sub

    Private Sub MenuHelpDonation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpDonation.Click
        Try
            Process.Start("https://" + GetMessage(100) + cWebProgramDonate)

        Catch ex As Exception
            AddError("MessagesEditor- displaying donation web site operation failed.|" + ex.Message)

        End Try
    End Sub

    Private Sub MenuHelpLicence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpLicence.Click

        Try
            Dim currentLicence As New LibraryGlobal.LicenceKeyManagement.ClassLicence(logActivity)
            If currentLicence IsNot Nothing Then
                If currentLicence.GetDialog(True) Then
                    ' Saved where the constructor looks for it, so the licence applies at the next
                    ' start too.
                    If Not currentLicence.SaveKeys(defaultMainDir + "Licence.lic") Then
                        AddError("Unable to record Licence file. Please check destination authorization: " + defaultMainDir)
                    Else
                        SetPreferences("Label" + CStr(1), currentLicence.CustomerLabel1, "Licence")
                        SetPreferences("Label" + CStr(2), currentLicence.CustomerLabel2, "Licence")
                        AdvertizingView = False
                    End If
                End If
            End If

        Catch ex As Exception
            AddError("MessagesEditor- opening licence key file operation failed.|" + ex.Message, True)

        Finally
            DisplayAdvert()
        End Try
    End Sub

    Private Sub MenuHelpSystemInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpSystemInfo.Click
        Try
            ' Status shows the menu caption while the system queries run.
            LibraryGlobal.BusyMgnt.Busy(MenuHelpSystemInfo.Text)
            ' System, mainboard and processor details are joined with line breaks in one long
            ' dialog titled with the product name and version.
            DialogMessageLong(GetSystemInformation() + vbCrLf + GetSystemMainBoardCard() + vbCrLf + GetSystemProcessor(), Application.ProductName + " " + Application.ProductVersion)

        Catch ex As Exception
            AddError("MessagesEditor- displaying system information operation failed.|" + ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' A local Help.htm in the application directory is preferred and shown in WebAdvert; otherwise
    ''' the French or English online help opens in the default browser.
    ''' </summary>
    Private Sub MenuHelpHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHelpHelp.Click

        Try
            Dim localHelp As String = CheckPath(My.Application.Info.DirectoryPath) + "Help.htm"
            If IO.File.Exists(localHelp) Then
                WebAdvert.Navigate(localHelp)
            ElseIf isFrenchLanguage() Then
                Process.Start("https://" + GetMessage(100) + cWebProgramHelp)
            Else
                Process.Start("https://" + GetMessage(100) + cWebProgramHelpEN)
            End If

        Catch ex As Exception
            AddError("MessagesEditor- displaying help web page operation failed.|" + ex.Message)

        End Try
    End Sub

    Private Sub MenuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpAbout.Click

        ' Declared outside Try so Finally can dispose it even when ShowDialog throws.
        Dim currentAboutBox As AboutSoftwareDialog = Nothing
        Try
            currentAboutBox = New AboutSoftwareDialog(logActivity)
            If currentAboutBox IsNot Nothing Then
                currentAboutBox.ShowDialog()
            End If

        Catch ex As Exception
            AddError("MessagesEditor- displaying about window operation failed.|" + ex.Message)

        Finally
            ' Disposed and dropped each time; a new dialog is built on every click.
            If currentAboutBox IsNot Nothing Then currentAboutBox.Dispose()
            currentAboutBox = Nothing

        End Try
    End Sub

    Private Sub ToolButtonQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonQuit.Click
        Try
            EndProgram()

        Catch ex As Exception
            AddError("MessagesEditor- exiting main window operation failed.|" + ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Unlike the menu item, a failed open here is not followed by CloseDataBase; OpenDatabase
    ''' itself has cleared currentLanguageDB by then.
    ''' </summary>
    Private Sub ToolButtonOpenDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonOpenDatabase.Click
        Try
            OpenDatabase()

        Catch ex As Exception
            AddError("MessagesEditor- openening database operation failed.|" + ex.Message)
        End Try
    End Sub

    Private Sub ToolButtonCloseDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonCloseDatabase.Click
        Try
            CloseDataBase()

        Catch ex As Exception
            AddError("MessagesEditor- closing database operation failed.|" + ex.Message)
        End Try
    End Sub

    Private Sub ToolButtonDisplayDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonDisplayDatabase.Click
        Try
            ' Same sequence as the display menu: board first, advert only when it failed.
            DisplayDatabase(Not DisplayDatabaseBoard())

        Catch ex As Exception
            AddError("MessagesEditor- displaying database window operation failed.|" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A window under 200 pixels tall sends the page to the external browser; otherwise it loads
    ''' into WebAdvert.
    ''' </summary>
    Private Sub ToolButtonWebSite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonWebSite.Click
        Try
            If Me.Height < 200 Then
                Process.Start("https://" + GetMessage(100) + cWebProgramLink)
            Else
                WebAdvert.Navigate("https://" + GetMessage(100) + cWebProgramLink)
            End If

        Catch ex As Exception
            AddError("MessagesEditor- displaying software web page operation failed.|" + ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Same height rule as the web site button, for the donation page.
    ''' </summary>
    Private Sub ToolButtonPayPalDonate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonPaypalDonate.Click
        Try
            If Me.Height < 200 Then
                Process.Start("https://" + GetMessage(100) + cWebProgramDonate)
            Else
                WebAdvert.Navigate("https://" + GetMessage(100) + cWebProgramDonate)
            End If

        Catch ex As Exception
            AddError("MessagesEditor- opening paypal donation web site operation failed.|" + ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Same lookup order as the Help menu: local Help.htm, then the online page for the interface
    ''' language.
    ''' </summary>
    Private Sub ToolButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonHelp.Click
        Try
            Dim localHelp As String = CheckPath(My.Application.Info.DirectoryPath) + "Help.htm"
            If IO.File.Exists(localHelp) Then
                WebAdvert.Navigate(localHelp)
            ElseIf isFrenchLanguage() Then
                Process.Start("https://" + GetMessage(100) + cWebProgramHelp)
            Else
                Process.Start("https://" + GetMessage(100) + cWebProgramHelpEN)
            End If

        Catch ex As Exception
            AddError("MessagesEditor- opening help web page operation failed.|" + ex.Message)

        End Try
    End Sub


    ''' <summary>
    ''' Same lifetime handling as the About menu: the dialog is disposed in Finally.
    ''' </summary>
    Private Sub ToolButtonAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolButtonAbout.Click
        Dim currentAboutBox As AboutSoftwareDialog = Nothing
        Try

            currentAboutBox = New AboutSoftwareDialog(logActivity)
            If currentAboutBox IsNot Nothing Then
                currentAboutBox.ShowDialog()
            End If

        Catch ex As Exception
            AddError("MessagesEditor- displaying about window operation failed.|" + ex.Message)

        Finally
            If currentAboutBox IsNot Nothing Then currentAboutBox.Dispose()
            currentAboutBox = Nothing
        End Try
    End Sub

    Private Sub ToolMainRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolMainRelease.Click
        Try
            ' Reuses the version-check menu handler with the same sender and arguments.
            MenuHelpCheckVersion_Click(sender, e)

        Catch ex As Exception
            AddError("MessagesEditor- displaying new release dialog operation failed.|" + ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Opens the library's editor for the interface language, limited to this form's name. OK
    ''' stores the "Language" preference, rereads the window's labels and rebuilds the menu keeping
    ''' its selection. Cancel reloads the language file and registers this form's texts again. No
    ''' changes nothing.
    ''' </summary>
    Private Sub MenuDisplayLanguage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDisplayLanguage.Click
        Try
            If currentLanguage IsNot Nothing Then
                currentLanguage.SetBusy(LabelStatusInfo, GetFormMessage(theFormName, 35))

                ' The form name is the fourth argument, so the editor opens on this window's
                ' entries.
                Select Case currentLanguage.Display(, , , Me.Name)
                    Case DialogResult.No
                        ' Rien à faire

                    Case DialogResult.OK
                        ' Saved under the key SetLocalMessage reads at the next start.
                        SetPreferences("Language", currentLanguage.currentCountry)

                        ' MAJ des messages
                        If Not ReadLabelWindow(Me, components) Then
                            ' A failed reread is listed; the texts already shown stay in place.
                            AddError("MessagesEditor- Unable to set labels' language.|" + currentLanguage.currentCountry)
                        End If

                        ' positionne la liste des languages lues dans le Menu
                        UpdateLanguageList()

                    Case DialogResult.Cancel
                        ' MAJ du currentLanguage pour affichage... (Win au premier Plan à chaque fois, on recharge ici car possible click sur autre form)
                        Dim theDatabase As String
                        ' Path read from the current object, then loaded again through
                        ' LoadAppLanguage, which also decides whether the language menu stays
                        ' enabled.
                        theDatabase = currentLanguage.dataFile

                        MenuDisplayLanguageList.Enabled = LoadAppLanguage(theDatabase, logActivity, defaultMainDir)

                        If MenuDisplayLanguageList.Enabled Then
                            ' init par défaut si pas fichier Language (LoadAppLanguage)
                            SetLocalMessage()

                        End If

                End Select

            End If

        Catch ex As Exception
            AddError("MessagesEditor- opening language editor operation failed.|" + ex.Message)

        Finally
            NotBusy(LabelStatusInfo)

        End Try
    End Sub

    Private Sub MenuDisplayLanguageList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDisplayLanguageList.Click

    End Sub

    ''' <summary>
    ''' Applies the country chosen in the language drop-down to the interface. Empty text, as raised
    ''' while UpdateLanguageList clears the list, is only logged. A successful SetCountryUsing
    ''' stores the "Language" preference, rereads labels and refreshes the board. The advert is
    ''' reloaded in Finally unless the board was built.
    ''' </summary>
    Private Sub MenuDisplayLanguageList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuDisplayLanguageList.SelectedIndexChanged
        Dim Affichage_Advert = True
        Try
            If currentLanguage IsNot Nothing Then

                If Len(MenuDisplayLanguageList.Text) <= 0 Then
                    logIt("Set to empty Language. Use current: " + currentLanguage.currentCountry)

                Else
                    ' Status message 33 is followed by the chosen country.
                    LibraryGlobal.BusyMgnt.Busy(LabelStatusInfo, GetFormMessage(theFormName, 33) + MenuDisplayLanguageList.Text)

                    ' The caption captured before the switch is put back afterwards, so any title
                    ' change made during the switch does not persist.
                    Dim Titre = Text

                    ' la langue peut être un autre country de la base...
                    If currentLanguage.SetCountryUsing(MenuDisplayLanguageList.Text) Then

                        ' Mise à jour des infos DB et du titre
                        MenuDisplayMenu.HideDropDown()
                        ' Saved only after SetCountryUsing succeeded, so an unknown country is
                        ' never stored.
                        SetPreferences("Language", currentLanguage.currentCountry)

                        ' MAJ des messages
                        If Not ReadLabelWindow(Me, components) Then
                            AddError("MessagesEditor- Unable to read new labels' language.|" + currentLanguage.currentCountry)
                        End If

                        ' A built board keeps WebAdvert on the summary; a failed one lets Finally
                        ' load the advert.
                        Affichage_Advert = Not DisplayDatabaseBoard()

                    Else
                        ' The failing text and the country still in use are both listed, and the
                        ' previous language stays active.
                        AddError("MessagesEditor- Unable to set new labels' language with: [" + MenuDisplayLanguageList.Text + "]|" + currentLanguage.currentCountry)
                    End If

                    ' Restauration des MAJ
                    Text = Titre
                End If

            End If

        Catch ex As Exception
            AddError("MessagesEditor- selecting language operation failed.|" + ex.Message)

        Finally
            If Affichage_Advert Then DisplayAdvert()
            NotBusy()

        End Try
    End Sub

    ''' <summary>
    ''' Shows the title stored for the selected country in the open database; it stays empty with no
    ''' database or when CheckCountry does not find the text.
    ''' </summary>
    Private Sub DBListLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DBListLanguage.SelectedIndexChanged
        Try
            LabelTitle.Text = ""
            If currentLanguageDB IsNot Nothing Then
                If currentLanguageDB.CheckCountry(DBListLanguage.Text) Then
                    LabelTitle.Text = currentLanguageDB.CountryTitle(DBListLanguage.Text)
                End If
            End If

        Catch ex As Exception
            AddError("MessagesEditor- selecting labels database language operation failed.|" + ex.Message)
        End Try
    End Sub

    Private Sub WebAdvert_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebAdvert.DocumentCompleted
        Try
            ' Every completed page is logged with its address when tracing is on.
            logIt("Advertising URL completed: " + WebAdvert.Url.AbsoluteUri)
            If InStr(WebAdvert.DocumentText, "ErrorPageTemplate.css") > 0 And Not Val(WebAdvert.Tag) = 1 Then
                logIt("Error remote advertising page loading")

                Dim installFile As String = CheckPath(Application.StartupPath) + "Installation.txt"
                If IO.File.Exists(installFile) Then
                    WebAdvert.Navigate(New Uri(installFile))
                Else
                    installFile = CheckPath(Application.StartupPath) + "Copyright.txt"
                    If IO.File.Exists(installFile) Then
                        WebAdvert.Navigate(New Uri(installFile))
                    End If
                End If
                WebAdvert.Tag = 1
            End If

        Catch ex As Exception
            AddError("MessagesEditor- navigating advertising document operation failed.|" + ex.Message)

        End Try
    End Sub

    Private Sub ButtonStatusAlert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonStatusAlert.Click
        Try
            logIt("Ask to display Alert message.")
            ' Form message 8 is shown as the alert text.
            DialogMessage(GetFormMessage(theFormName, 8))

        Catch ex As Exception
            AddError("MessagesEditor- status alert displaying operation failed.|" + ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' After the error list window closes, the error button stays enabled only while stateErrorList
    ''' still returns True.
    ''' </summary>
    Private Sub ButtonStatusError_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonStatusError.Click
        Try
            logIt("Ask to display error window.")
            If theErrorList IsNot Nothing Then
                theErrorList.Display()
                ButtonStatusError.Enabled = theErrorList.stateErrorList()
            End If

        Catch ex As Exception
            AddError("MessagesEditor- status Error displaying operation failed.|" + ex.Message)

        End Try
    End Sub


    ''' <summary>
    ''' The trace toggle flips the check mark and applies it to logActivity, the log-view button and
    ''' the open database, then saves it through theAppPrefs when preferences are loaded.
    ''' </summary>
    Private Sub ButtonStatusTraceActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStatusTraceActivate.Click
        Try
            ButtonStatusTraceActivate.Checked = Not ButtonStatusTraceActivate.Checked
            logActivity = ButtonStatusTraceActivate.Checked
            ButtonStatusTraceDisplay.Enabled = logActivity
            ' The open database keeps its own logging flag, so it is updated as well.
            If currentLanguageDB IsNot Nothing Then currentLanguageDB.logActivity = logActivity
            StartOrStopLog(Not logActivity) ' Demande inversée requise...

            If theAppPrefs IsNot Nothing Then
                theAppPrefs.SetOption(ButtonStatusTraceActivate.Name.ToString, ButtonStatusTraceActivate.Checked)
            End If

        Catch ex As Exception
            AddError("MessagesEditor- setting trace activity operation failed.|" + ex.Message)

        End Try
    End Sub
    Private Sub ButtonStatusTraceDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStatusTraceDisplay.Click
        Try
            logIt("Ask to display log window: " & logActivity)
            ' The log viewer gets the Backup folder under the main directory.
            DisplayLog(, defaultMainDir + "Backup")

        Catch ex As Exception
            AddError("MessagesEditor- display log status operation failed.|" + ex.Message)

        End Try
    End Sub


    ''' <summary>
    ''' Moves the working directory between Personal\&lt;title&gt; when checked and the program's
    ''' folder when unchecked with no default database. Logs are redirected to the main directory
    ''' itself when unchecked and to its Log subfolder when checked. Preferences are redirected,
    ''' then the toggle and DefaultMainDirectory are written to the preferences at the new location.
    ''' </summary>
    Private Sub ButtonStatusMyDocuments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStatusMyDocuments.Click
        Try
            ButtonStatusMyDocuments.Checked = Not ButtonStatusMyDocuments.Checked

            If Not ButtonStatusMyDocuments.Checked Then
                ' Si sur disque données, alors le principal est le produit de la db source (qui a son dossier)
                ' Si pas de db source, alors le principal est le produit du dossier contenant l'EXE (pas le rep courant)
                If Len(defaultDatabase) <= 0 Then
                    defaultMainDir = CheckPath(IO.Path.GetDirectoryName(Application.ExecutablePath))
                Else
                    defaultMainDir = CheckPath(IO.Path.GetFileNameWithoutExtension(defaultDatabase))
                End If

                ChangeLogDirectory(defaultMainDir)

            Else
                defaultMainDir = CheckPath(CheckPath(Environment.GetFolderPath(Environment.SpecialFolder.Personal)) + My.Application.Info.Title)
                ChangeLogDirectory(CheckPath(defaultMainDir) + "Log")

            End If

            ' The status bar shows the new directory; clicking it opens that folder.
            LabelStatusDir.Text = defaultMainDir

            ' répertoire prefs...
            ChangePrefsDirectory(defaultMainDir)

            If theAppPrefs IsNot Nothing Then
                theAppPrefs.SetOption(ButtonStatusMyDocuments.Name.ToString, ButtonStatusMyDocuments.Checked)
                theAppPrefs.SetOption("DefaultMainDirectory", defaultMainDir)

            End If

        Catch ex As Exception
            AddError("MessagesEditor- setting MyDocuments operation failed.|" + ex.Message)

        End Try
    End Sub


    Private Sub LabelStatusInfo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelStatusInfo.DoubleClick
        Try
            If Len(LabelStatusInfo.Text) > 0 Then
                DialogMessage(LabelStatusInfo.Text)
            End If

        Catch ex As Exception
            AddError("MessagesEditor- displaying label status operation failed.|" + ex.Message)

        End Try
    End Sub

    Private Sub LabelStatusDir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LabelStatusDir.Click
        Try
            ' The folder opens in the shell only when it exists; a missing path does nothing.
            If IO.Directory.Exists(LabelStatusDir.Text) Then Process.Start(LabelStatusDir.Text)

        Catch ex As Exception
            AddError("MessagesEditor- opening default folder link operation failed.|" + ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Polled by the timer, so the error button enables once theErrorList.stateErrorList returns
    ''' True for errors listed anywhere in the program.
    ''' </summary>
    Private Sub TimerStatusError_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerStatusError.Tick
        Try
            If theErrorList IsNot Nothing Then
                ButtonStatusError.Enabled = theErrorList.stateErrorList()
            End If

        Catch ex As Exception
            AddError("MessagesEditor- executing timer process operation failed.|" + ex.Message)

        End Try
    End Sub

End Class
