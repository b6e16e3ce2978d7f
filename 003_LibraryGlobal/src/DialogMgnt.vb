Imports System.ComponentModel
Imports System.IO
Imports System.Math
Imports System.Windows.Forms
Imports ControlTabLess.CTL_TabControlLess


''' <summary>
''' Each public function builds its form, shows it modally, copies the results out only on OK, and
''' disposes it. Errors go to AddError, and the function then returns the value it set at the start.
''' </summary>
Public Module DialogMgnt

    REM --- LABEL INFO ------------------------------------------------------------------------------

    Const InfoLabel As String = "DlgMgt"

    REM --- DEFAULT VALUES --------------------------------------------------------------------------

    Public Const WhiteColor = "White"
    ''' <summary>
    ''' These are colour names held as strings, not Color values, so two constants can hold the same
    ''' name.
    ''' </summary>
    Public Const BlackColor = "Black"
    Public Const YellowColor = "Yellow"
    Public Const RedColor = "OrangeRed"
    Public Const OrangeColor = "Orange"
    Public Const OrangeRedColor = "OrangeRed"
    Public Const GreenColor = "LightGreen"
    Public Const BlueColor = "LightBlue"

    Public SearchValueStored As String = Nothing


    REM ============================================================================================
    ''' <summary>
    ''' A simple procedure to log local information
    ''' </summary>
    ''' <param name="theInformation"></param>
    Private Sub logIt(ByVal theInformation As String, Optional ByVal displayIt As Boolean = False)
        ' A failure while logging is reported through AddError, so logging never raises an error
        ' in the calling dialog.
        Try
            REM --- LOG IT
            WriteTheLog(theInformation, InfoLabel, displayIt, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            ' The original text goes into the error, so it is not lost when logging fails.
            AddError("DlgMgt- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Sub
        End Try
    End Sub


    REM ============================================================================================
    ''' <summary>
    ''' Forçage du chargement des informations labels et tips du formulaires
    ''' </summary>
    ''' <returns></returns>
    Public Function LoadFormLabelsDialog(Optional logActivity As Boolean = False) As Boolean
        ' Each form is built with True as its second argument and disposed at once, without being
        ' shown.
        LoadFormLabelsDialog = False

        Dim theForm As Form = Nothing

        Try
            REM ---------------------------------------------------------------------------------------
            REM --- COMBO LIST
            theForm = New DialogComboList(logActivity, True)
            ' Disposing right after construction keeps no form open. If a constructor throws, the
            ' forms after it are never built and the function returns False.
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- DATE
            theForm = New DialogDate(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- DATE-INFO
            theForm = New DialogDateInfo(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- DECIMAL
            theForm = New DialogDecimal(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- ENTER
            theForm = New DialogEnter(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- ENTER-ENTER
            theForm = New DialogEnterEnter(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- ENTER-FILE
            theForm = New DialogEnterFile(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- DIALOG ICON
            theForm = New DialogIcon(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- LIST-CHECK
            theForm = New DialogListCheck(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- LIST-DOUBLE
            theForm = New DialogListDouble(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- LIST-RESULT
            theForm = New DialogListResult(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- DIALOG-LOG
            theForm = New DialogLogin(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- LONG MESSAGE
            theForm = New DialogLongMessage(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- DIALOG-QRCODE
            theForm = New DialogQRCodeGoogle(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- RADIO
            theForm = New DialogRadio(logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            REM --- SEARCH
            theForm = New DialogSearch(Nothing, logActivity, True)
            If theForm IsNot Nothing Then theForm.Dispose() : theForm = Nothing

            ' True only when every form above was built and disposed.
            LoadFormLabelsDialog = True

        Catch ex As Exception
            AddError("DlgMgt- force loading Labels & Tips operation failed.|" &
                     ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Function


    REM ============================================================================================
    ''' <summary>
    ''' A procedure used to add a text file into a notes area (field)
    ''' </summary>
    ''' <param name="theTextNotes">a text area (or text field)</param>
    Public Sub InsertNotesFromFile(ByRef theTextNotes As TextBox)
        logIt("Ask to open file for notes insert")

        ' stepping records the last step reached, and the error reports it. ERR-#4, for example,
        ' means the clipboard write failed.
        Dim stepping As Integer = 0
        Try
            Dim theFileFilter As String = GetMessage(20, Nothing)
            stepping = 1
            ' ".txt" arrives here as the default filename, not as a folder. Its directory and stem
            ' are both empty, so the dialog starts with no proposed name. Message 10 is the title.
            Dim theFilename As String = DialogFileOpen(If(Len(theFileFilter) > 0, theFileFilter,
                      "ASCII (*.txt)|*.txt"), "txt", ".txt", GetMessage(10, Nothing))

            stepping = 2
            Dim fileContent As String = GetTextFileContent(theFilename)
            stepping = 3
            ' The text is pasted through the clipboard so it lands at the caret and replaces any
            ' selection. Whatever the user had on the clipboard is lost.
            Clipboard.Clear()
            stepping = 4
            Clipboard.SetData(DataFormats.StringFormat, fileContent)
            stepping = 5
            ' And evaluates both sides. GetText returns an empty string when the clipboard has no
            ' text, so an empty file pastes nothing.
            If Clipboard.ContainsText And Clipboard.GetText.Length > 0 Then theTextNotes.Paste()
            stepping = 6
            Clipboard.Clear()

        Catch ex As Exception
            AddError("DlgMgt- file adding operation failed: ERR-#" & stepping & "|" &
                     ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Sub
        End Try
    End Sub


    REM ============================================================================================
    ''' <summary>
    ''' A procedure to add current date into field
    ''' </summary>
    ''' <param name="theTextNotes">a text area (or field)</param>
    Public Sub InsertNotesFromDate(ByRef theTextNotes As TextBox)
        Try
            ' The inserted text has the form " [<date> <hh:mm:ss>] ". The date part uses the
            ' pattern in message 29, and the outer spaces keep it apart from the neighbouring
            ' text.
            Dim theStringDate As String = " [" & Format(Now, GetMessage(LanguageMgnt.msgDATE_FORMAT2, Nothing) & " hh:mm:ss") & "] "
            Clipboard.Clear()
            Clipboard.SetData(DataFormats.Text, theStringDate)
            theTextNotes.Paste()
            Clipboard.Clear()

        Catch ex As Exception
            AddError("DlgMgt- date adding operation failed.|" &
                     ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Sub
        End Try
    End Sub


    REM ============================================================================================
    ''' <summary>
    ''' A function to defined a file
    ''' </summary>
    ''' <param name="defaultFile">a default filename</param>
    ''' <returns>a filename</returns>
    Public Function DialogChooseFile(Optional ByVal defaultFile As String = Nothing) As String
        ' Starts as the given default, so Cancel or an error returns defaultFile unchanged.
        DialogChooseFile = defaultFile

        Dim theForm As DialogEnterFile = Nothing

        Try
            theForm = New DialogEnterFile(False, False)
            If theForm IsNot Nothing Then
                theForm.TextInfo.Text = defaultFile
                If theForm.ShowDialog() = DialogResult.OK Then
                    DialogChooseFile = theForm.TextInfo.Text
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- choosing File operation failed: " & defaultFile & "|" &
                     ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            ' Finally also runs after the Exit Function in Catch, so the form is disposed on every
            ' path. The other dialogs in this module use the same pattern.
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' A function to select a file into a file system
    ''' </summary>
    ''' <param name="theFilter">a filter that could be used to open file</param>
    ''' <param name="theExt">an extension that could be used for the file</param>
    ''' <param name="defaultFilename">a default filename (in case of getting a default information)</param>
    ''' <param name="theTitle">the title of the dialog</param>
    ''' <param name="initialDir">the directory to check if nothing else is to be used, with a default folder</param>
    ''' <param name="multiselectIt">set to accept multi-selection file</param>
    ''' <param name="addExt">set to add extension</param>
    ''' <param name="checkFile">ask to check if file exists in the storage</param>
    ''' <param name="addAllFilesFilter">add a filter to accept any files</param>
    ''' <returns>a path to a file</returns>
    Public Function DialogFileOpen(ByVal theFilter As String, ByVal theExt As String,
                                   Optional ByVal defaultFilename As String = Nothing,
                                   Optional ByVal theTitle As String = Nothing,
                                   Optional ByVal initialDir As String = Nothing,
                                   Optional ByVal multiselectIt As Boolean = False,
                                   Optional ByVal addExt As Boolean = False,
                                   Optional ByVal checkFile As Boolean = True,
                                   Optional ByVal addAllFilesFilter As Boolean = True) As String
        DialogFileOpen = Nothing

        Dim theDialog As OpenFileDialog = Nothing

        Try
            theDialog = New OpenFileDialog()
            If theDialog IsNot Nothing Then
                theDialog.Reset()
                theDialog.ShowHelp = True
                theDialog.Multiselect = multiselectIt
                theDialog.AddExtension = addExt
                If initialDir IsNot Nothing Then theDialog.InitialDirectory = initialDir
                theDialog.Title = theTitle
                theDialog.Filter = theFilter
                ' An empty extension becomes "*".
                theDialog.DefaultExt = If(Len(theExt) > 0, theExt, "*")
                ' The default title and the all-files filter come from messages only when
                ' currentLanguage is loaded. Otherwise the title may stay empty and nothing is
                ' appended to the filter.
                If currentLanguage IsNot Nothing Then
                    If Len(theDialog.Title) <= 0 Then theDialog.Title = GetMessage(LanguageMgnt.Translation.ID.DialogSelFile, Nothing)
                    If Len(theDialog.Filter) <= 0 Then
                        theDialog.Filter = If(addAllFilesFilter, GetMessage(22, Nothing), "")
                    Else
                        ' Filters are description|pattern pairs, so message 22 must itself be a
                        ' complete pair to be appended after "|".
                        If addAllFilesFilter Then theDialog.Filter &= "|" & GetMessage(22, Nothing)
                    End If
                End If
                ' defaultFilename may name a folder. The dialog then opens inside it, with the
                ' product name as the proposed file name, and this overrides initialDir.
                If Directory.Exists(defaultFilename) Then
                    theDialog.InitialDirectory = defaultFilename
                    theDialog.FileName = Application.ProductName
                Else
                    ' Without initialDir, the folder comes from defaultFilename and the proposed
                    ' name loses its extension: "C:\Data\notes.txt" opens in "C:\Data" with
                    ' "notes". With initialDir, the name keeps its extension: "notes.txt".
                    If Len(initialDir) <= 0 Then
                        If Len(defaultFilename) > 0 Then theDialog.InitialDirectory = Path.GetDirectoryName(defaultFilename)
                        If Len(defaultFilename) > 0 Then theDialog.FileName = Path.GetFileNameWithoutExtension(defaultFilename)
                    Else
                        If Len(defaultFilename) > 0 Then theDialog.FileName = Path.GetFileName(defaultFilename)
                    End If
                End If
                theDialog.CheckFileExists = checkFile
                theDialog.CheckPathExists = True

                REM --- DISPLAY FILE SELECTION
                If theDialog.ShowDialog() = DialogResult.OK Then
                    ' Cancel or an error returns Nothing.
                    DialogFileOpen = theDialog.FileName
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- selecting File operation failed: " & theTitle & "|" &
                     ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theDialog IsNot Nothing Then theDialog.Dispose()
            theDialog = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' A function to put a title into choose file dialog
    ''' </summary>
    ''' <param name="theFilter"></param>
    ''' <param name="theExt"></param>
    ''' <param name="defaultFilename"></param>
    ''' <param name="theTitle"></param>
    ''' <returns></returns>
    Public Function DialogFileSave(ByVal theFilter As String, ByVal theExt As String,
                                   Optional ByVal defaultFilename As String = Nothing,
                                   Optional ByVal theTitle As String = Nothing,
                                   Optional ByVal initialDir As String = Nothing,
                                   Optional ByVal addExt As Boolean = True) As String
        DialogFileSave = Nothing

        Dim theDialog As SaveFileDialog = Nothing

        Try
            theDialog = New SaveFileDialog()
            If theDialog IsNot Nothing Then
                theDialog.Reset()
                theDialog.ShowHelp = True
                theDialog.AddExtension = addExt
                ' Set unconditionally, so a missing initialDir clears it. Lines below may then set
                ' it from defaultFilename.
                theDialog.InitialDirectory = initialDir
                theDialog.Title = theTitle
                ' And evaluates both sides. Message 26 becomes the title only when a language is
                ' loaded and no title was given.
                If currentLanguage IsNot Nothing And Len(theTitle) <= 0 Then theDialog.Title = GetMessage(26, Nothing)
                theDialog.Filter = theFilter
                theDialog.DefaultExt = theExt
                If Directory.Exists(defaultFilename) Then
                    theDialog.InitialDirectory = defaultFilename
                    theDialog.FileName = Application.ProductName
                Else
                    ' With no defaultFilename, both path calls return Nothing and the dialog opens
                    ' with an empty name.
                    If Len(initialDir) <= 0 Then theDialog.InitialDirectory = Path.GetDirectoryName(defaultFilename)
                    ' The extension is dropped from the proposed name. Because AddExtension
                    ' defaults to True, DefaultExt is added back: "report.csv" with theExt "csv"
                    ' saves as "report.csv".
                    theDialog.FileName = Path.GetFileNameWithoutExtension(defaultFilename)
                End If
                ' A save must allow names that do not exist yet. Reset leaves OverwritePrompt on,
                ' so replacing an existing file still asks the user.
                theDialog.CheckFileExists = False
                theDialog.CheckPathExists = True

                REM --- DISPLAY FILE SELECTION
                If theDialog.ShowDialog() = DialogResult.OK Then
                    DialogFileSave = theDialog.FileName
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- saving under File operation failed: " & theTitle & "|" &
                     ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theDialog IsNot Nothing Then theDialog.Dispose()
            theDialog = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Pour marquer le dossier actuellement sélectionné (qui peut être sauvegardé)
    ''' </summary>
    ''' <param name="theDescription"></param>
    ''' <param name="theDefaultRoot"></param>
    ''' <param name="theDefaultPath"></param>
    ''' <param name="addFolderBtn"></param>
    ''' <returns></returns>
    Public Function DialogFolderSelect(Optional ByVal theDescription As String = Nothing,
                                       Optional theDefaultRoot As Environment.SpecialFolder = Environment.SpecialFolder.Desktop,
                                       Optional ByVal theDefaultPath As String = Nothing,
                                       Optional ByVal addFolderBtn As Boolean = True,
                                       Optional ByVal traceActivity As Boolean = False) As String
        DialogFolderSelect = Nothing

        Dim theDialog As FolderBrowserDialog = Nothing

        Try
            theDialog = New FolderBrowserDialog()
            If theDialog IsNot Nothing Then
                theDialog.Reset()
                theDialog.Description = If(Len(theDescription) > 0, theDescription,
                                                      GetMessage(27, Nothing))
                theDialog.ShowNewFolderButton = addFolderBtn
                ' SelectedPath is only preselected when it lies under RootFolder. The Desktop
                ' default covers the whole tree.
                theDialog.RootFolder = theDefaultRoot
                theDialog.SelectedPath = If(Len(theDefaultPath) > 0, theDefaultPath,
                                            GetDocumentsPath(False, False))

                REM --- SELECT THE FOLDER
                If theDialog.ShowDialog() = DialogResult.OK Then
                    ' The value returned is whatever CheckPath gives for the picked folder, not
                    ' the raw SelectedPath. Cancel or an error returns Nothing.
                    DialogFolderSelect = CheckPath(theDialog.SelectedPath, False, Nothing)
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- selecting Directory operation failed: " & theDefaultPath & "|" &
                     ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theDialog IsNot Nothing Then theDialog.Dispose()
            theDialog = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a data selection dialog
    ''' </summary>
    ''' <param name="theDate">a default date & a storage field for the new date</param>
    ''' <param name="nbSelectedDays">set a limit of days visible on screen (and let do multi-selection)</param>
    ''' <param name="theTitle">an non-mandatory title, set to channge the default one</param>
    ''' <param name="traceActivity">set to keep trace of the activity</param>
    ''' <param name="minDate">a minimum date, lower date have to be deleted</param>
    ''' <returns>true if OK</returns>
    Public Function DialogDateSelection(ByRef theDate As DateTime, Optional ByVal nbSelectedDays As Integer = 1,
                                        Optional ByVal theTitle As String = Nothing,
                                        Optional ByVal traceActivity As Boolean = False,
                                        Optional ByVal minDate As String = Nothing) As Boolean
        DialogDateSelection = False
        Dim theForm As DialogDate = Nothing

        REM ============================================================================================
        Try
            NotBusy(False, False)

            theForm = New DialogDate(traceActivity, False)
            If theForm IsNot Nothing Then
                If Len(theTitle) > 0 Then theForm.Text = theTitle
                ' Zero or a negative count keeps the calendar's own MaxSelectionCount.
                If nbSelectedDays > 0 Then theForm.theCalendar.MaxSelectionCount = nbSelectedDays
                ' minDate is text: anything IsDate rejects is ignored, and CDate reads it in the
                ' current culture.
                If IsDate(minDate) Then theForm.theCalendar.MinDate = CDate(minDate)
                ' SetDate throws outside MinDate..MaxDate, so a date outside that range is not
                ' preset and the calendar keeps its own start date.
                If theDate >= theForm.theCalendar.MinDate And theDate <= theForm.theCalendar.MaxDate Then theForm.theCalendar.SetDate(theDate)
                If theForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If IsDate(theForm.theCalendar.SelectionStart) Then
                        ' Only SelectionStart is copied back, so with a range selected the caller
                        ' gets its first day. Cancel or an error leaves theDate unchanged.
                        theDate = theForm.theCalendar.SelectionStart
                        DialogDateSelection = True
                    End If
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- displaying date dialog operation failed: " & theDate.ToShortDateString & "|" &
                     ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Affiche un message simple
    ''' </summary>
    ''' <param name="theQuestion"></param>
    ''' <param name="theTitle"></param>
    ''' <returns></returns>
    Public Function DialogMessage(ByVal theQuestion As String, Optional ByVal theTitle As String = Nothing) As Boolean
        DialogMessage = False

        REM ============================================================================================
        Try
            ' An empty message is only logged. It is still shown as a single space.
            If Len(theQuestion) <= 0 Then logIt("Unable to display null message!?", False)

            Dim theQuest As String = " "
            If Len(theQuestion) > 0 Then theQuest = theQuestion

            logIt("Display message: " & theQuest & If(Len(theTitle) > 0, " - " & theTitle, ""))
            NotBusy(False, False)

            ' Order matters: the two-character text "\r\n" must be replaced before "\n". Otherwise
            ' it would become a stray "\r" followed by a line break. Example: "a\r\nb[TAB]c" shows
            ' "a", a new line, then "b", a tab and "c".
            theQuest = Replace(Replace(Replace(Replace(theQuest, "\r\n", vbCrLf), "\n", vbCrLf), "[BR]", vbCrLf), "[TAB]", vbTab)

            ' The caption always starts with "Message". A title of "Save" gives "Message [Save]".
            MsgBox(theQuest, MsgBoxStyle.Information, Title:="Message" & If(Len(theTitle) > 0, " [" & theTitle & "]", ""))
            ' True only means the box was closed; it carries no answer.
            DialogMessage = True

        Catch ex As Exception
            AddError("DlgMgt- message displaying operation failed.|" &
                     ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' To get a long message thructed into a larger screen
    ''' </summary>
    ''' <param name="theInformation">a message</param>
    ''' <param name="theTitle">and title (optional)</param>
    ''' <param name="WidthValue">set to start with a smaller-larger window</param>
    ''' <param name="traceActivity">set to keep trace of activities</param>
    ''' <returns>true if OK</returns>
    Public Function DialogMessageLong(ByVal theInformation As String, Optional ByVal theTitle As String = Nothing, Optional ByVal WidthValue As Integer = Nothing, Optional traceActivity As Boolean = False) As Boolean
        DialogMessageLong = False

        REM ============================================================================================
        Dim theForm As DialogLongMessage = Nothing

        REM ============================================================================================
        Try
            ' An empty message returns False without opening a window.
            If Len(theInformation) <= 0 Then logIt("Unable to display empty message.") : Exit Function

            logIt("Display message: " & theInformation & If(Len(theTitle) > 0, " - " & theTitle, ""))
            theForm = New DialogLongMessage(traceActivity, False)
            If theForm IsNot Nothing Then
                If Len(theTitle) > 0 Then theForm.Text = theTitle
                ' WidthValue can only widen the window. Its default is 0, which keeps the designed
                ' width.
                If WidthValue > theForm.Width Then theForm.Width = WidthValue
                ' Same escape order as DialogMessage: "\r\n" before "\n", then [BR] and [TAB].
                theForm.TextContent.Text = Replace(Replace(Replace(Replace(theInformation, "\r\n", vbCrLf), "\n", vbCrLf), "[BR]", vbCrLf), "[TAB]", vbTab)
                theForm.ShowDialog()
                DialogMessageLong = True
            End If

        Catch ex As Exception
            AddError("DlgMgt- displaying long message operation failed.|" &
                     ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' MsgBox donnant un choix entre deux réponses oui et non
    ''' </summary>
    ''' <param name="theQuestion"></param>
    ''' <returns></returns>
    Public Function DialogTrueFalse(ByVal theQuestion As String, Optional ByVal theTitle As String = Nothing) As Boolean
        DialogTrueFalse = False

        REM ============================================================================================
        Try
            If Len(theQuestion) <= 0 Then logIt("Unable to display null question!?", False)
            GetMessage(71, Nothing)
            Dim theQuest As String = " "
            If Len(theQuestion) > 0 Then theQuest = theQuestion
            theQuest = Replace(Replace(Replace(Replace(theQuest, "\r\n", vbCrLf), "\n", vbCrLf), "[BR]", vbCrLf), "[TAB]", vbTab)

            ' Asked with a Yes/No style, so the answer is Yes, No, or 0 when the box fails.
            Dim xMsg As Integer = DialogYesNo(theQuest, theTitle, MsgBoxStyle.YesNo)
            Select Case xMsg
                ' Only OK or Yes count as True; No, 0 and everything else give False.
                Case vbOK, vbYes
                    DialogTrueFalse = True
                    GetMessage(70, Nothing)
                Case Else
                    REM --- False, vbNo
            End Select

        Catch ex As Exception
            AddError("DlgMgt- true/false getting operation failed: " & ex.Message & "|" & theQuestion, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Demande de valider une question par OUI/NON
    ''' </summary>
    ''' <param name="theQuestion"></param>
    ''' <returns></returns>
    Public Function DialogYesNo(ByVal theQuestion As String,
                                Optional ByVal theTitle As String = Nothing,
                                Optional ByVal theStyle As MsgBoxStyle = vbYesNoCancel) As Integer
        ' 0 is not a MsgBoxResult value, so a return of 0 marks a failure rather than an answer.
        DialogYesNo = 0

        REM ============================================================================================
        Try
            If Len(theQuestion) <= 0 Then logIt("Unable to display null question!?", False)
            Dim theQuest As String = " "
            If Len(theQuestion) > 0 Then theQuest = theQuestion
            theQuest = Replace(Replace(Replace(Replace(theQuest, "\r\n", vbCrLf), "\n", vbCrLf), "[BR]", vbCrLf), "[TAB]", vbTab)

            REM --- GET RESULT
            Dim xMsg As MsgBoxResult = MsgBox(theQuest, theStyle,
                                              If(Len(theTitle) > 0, theTitle, GetMessage(15, Nothing)))
            ' Each button result is passed through unchanged as its MsgBoxResult number.
            Select Case xMsg
                Case MsgBoxResult.Ok
                    DialogYesNo = MsgBoxResult.Ok
                Case MsgBoxResult.Yes
                    DialogYesNo = MsgBoxResult.Yes
                    GetMessage(70, Nothing)
                Case MsgBoxResult.No
                    DialogYesNo = MsgBoxResult.No
                    GetMessage(71, Nothing)
                Case MsgBoxResult.Cancel
                    DialogYesNo = MsgBoxResult.Cancel
                Case MsgBoxResult.Ignore
                    DialogYesNo = MsgBoxResult.Ignore
                Case MsgBoxResult.Abort
                    DialogYesNo = MsgBoxResult.Abort
                Case MsgBoxResult.Retry
                    DialogYesNo = MsgBoxResult.Retry
                ' Any other result is reported as Cancel.
                Case Else
                    DialogYesNo = MsgBoxResult.Cancel
            End Select

        Catch ex As Exception
            AddError("DlgMgt- yes/no getting operation failed: " & ex.Message & "|" & theQuestion, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Ask for a choice, returned as an integer (corresponding to the number of choices)
    ''' </summary>
    ''' <param name="theInfo">the label of the window</param>
    ''' <param name="theList">a collection list, integer, string, result must be up to it (cannot be null, higher than one value)</param>
    ''' <param name="theMsg">the optional mandatory message under the title</param>
    ''' <param name="theTitle">the optional title of the message window</param>
    ''' <param name="theDefaultValue">recalled default value index</param>
    ''' <returns>the corresponding index number, or an invalid list selectred value (nothing or empty index)</returns>
    Public Function DialogChoice(ByVal theInfo As String, ByVal theList As Collection,
                                 Optional ByVal theMsg As String = Nothing,
                                 Optional ByVal theTitle As String = Nothing,
                                 Optional ByVal theDefaultValue As Integer = 1) As Integer
        ' For an Integer, Nothing is 0, so 0 means no choice: a list that is null or too short,
        ' Cancel, or an error.
        DialogChoice = Nothing

        REM ============================================================================================
        Dim theForm As DialogRadio = Nothing

        REM ============================================================================================
        Try
            ' At least two entries are needed. A single entry is refused with a displayed log line
            ' rather than returned automatically.
            If theList Is Nothing Then
                logIt("Unable to display Window, list is null", True)
                Exit Function
            ElseIf theList.Count <= 1 Then
                logIt("Unable to display Window, choice list is lower than authorized value: " & theList.Count, True)
                Exit Function
            End If

            theForm = New DialogRadio(False, False)
            If theForm IsNot Nothing Then
                If Len(Trim(theTitle)) > 0 Then theForm.Text = theTitle
                If Len(Trim(theMsg)) > 0 Then theForm.LabelTitle.Text = theMsg
                theForm.LabelInfo.Text = theInfo
                REM --- go for it
                With theForm
                    Dim theRad As RadioButton = Nothing
                    ' Collection indexes start at 1. Each button is named after its item's
                    ' position, so the third item becomes "RadioButton_3" and is returned as 3.
                    For i As Integer = 1 To theList.Count
                        ' Empty items get no button, but the numbering still follows the
                        ' collection. Returned indexes therefore match the caller's list even when
                        ' some entries are skipped.
                        If Len(theList.Item(i).ToString) > 0 Then
                            theRad = New RadioButton
                            .FlowPanelRadio.Controls.Add(theRad)
                            theRad.Name = "RadioButton_" & i
                            theRad.Text = theList.Item(i).ToString
                            theRad.Size = New Size(402, 20)
                            ' theDefaultValue is 1-based. When it points past the list or at an
                            ' empty item, no button starts checked.
                            If i = theDefaultValue Then theRad.Checked = True
                        End If
                    Next
                    REM --- display
                    If theList.Count > 4 Then .FlowPanelRadio.BorderStyle = BorderStyle.Fixed3D
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' Every control in the panel is cast to RadioButton, so the panel must
                        ' hold nothing else.
                        For Each objItem In .FlowPanelRadio.Controls
                            theRad = CType(objItem, RadioButton)
                            If theRad.Checked Then
                                ' Val reads the number after the prefix. If OK is pressed with no
                                ' button checked, the result stays 0.
                                DialogChoice = CInt(Val(theRad.Name.Replace("RadioButton_", "")))
                                Exit For
                            End If
                        Next
                    End If
                End With
            End If
        Catch ex As Exception
            AddError("DlgMgt- getting choice operation failed: " & ex.Message & "|" & theMsg, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    REM --- bCombo1 - CHOIX LISTE GLOBAL DE CATEGORIES
    ''' <summary>
    ''' Display a combo-list of values
    ''' </summary>
    ''' <param name="theMsg">Add a mandatory message inside</param>
    ''' <param name="theList">a list of values to be presented</param>
    ''' <param name="theTitle">a title box on the window</param>
    ''' <param name="theDefaultValue">a default selected value inside the list</param>
    ''' <param name="theListStyle">the list style to be presented</param>
    ''' <returns>a selected value or nothing</returns>
    Public Function DialogList(ByVal theMsg As String, ByVal theList As Collection,
                               Optional ByVal theTitle As String = Nothing,
                               Optional ByVal theDefaultValue As String = Nothing,
                               Optional ByVal theListStyle As ComboBoxStyle = ComboBoxStyle.DropDown,
                               Optional ByVal removeExistingValue As String = Nothing) As String
        DialogList = Nothing

        REM ============================================================================================
        Dim theForm As DialogComboList = Nothing

        REM ============================================================================================
        Try
            REM --- GET LIST
            If theList Is Nothing Then Exit Function

            REM --- AUTO SELECTION
            If theList.Count = 1 And theListStyle <> ComboBoxStyle.DropDown Then
                ' A single entry is returned at once without showing the dialog, unless the style
                ' is DropDown. There the user could still type a different value, so the dialog is
                ' shown.
                DialogList = theList.Item(1).ToString
                Exit Function
            End If

            REM --- FORM
            theForm = New DialogComboList(False, False)
            If theForm IsNot Nothing Then
                If Len(Trim(theTitle)) > 0 Then theForm.Text = theTitle
                If Len(Trim(theMsg)) > 0 Then theForm.LabelInfo.Text = theMsg
                theForm.TheComboList.DropDownStyle = theListStyle
                With theForm
                    SetComboFromColl(.TheComboList, theList, theDefaultValue, removeExistingValue)

                    ' Checked again after filling, because removeExistingValue can shrink the list
                    ' to one entry. Exit Function still runs Finally, so the unshown form is
                    ' disposed.
                    If .TheComboList.Items.Count = 1 And theListStyle <> ComboBoxStyle.DropDown Then
                        DialogList = .TheComboList.Items.Item(0).ToString
                        Exit Function
                    End If

                    REM --- AFFICHAGE
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' With DropDown the text can be a value the user typed that is not in the
                        ' list. It is returned trimmed, and Nothing is returned on Cancel.
                        DialogList = Trim(.TheComboList.Text)
                    End If
                End With
            End If

        Catch ex As Exception
            AddError("DlgMgt- getting list operation failed: " & ex.Message & "|" & theMsg, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try

    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a combo-list with a removed choice
    ''' </summary>
    ''' <param name="theMsg"></param>
    ''' <param name="theList"></param>
    ''' <param name="removeList"></param>
    ''' <param name="theTitle"></param>
    ''' <param name="theDefaultValue"></param>
    ''' <param name="theListStyle"></param>
    ''' <returns></returns>
    Public Function DialogList(ByVal theMsg As String, ByVal theList As Collection, ByVal removeList As Collection,
                               Optional ByVal theTitle As String = Nothing,
                               Optional ByVal theDefaultValue As String = Nothing,
                               Optional ByVal theListStyle As ComboBoxStyle = ComboBoxStyle.DropDownList) As String
        ' This overload defaults to DropDownList, so without a change of style the result is
        ' always one of the listed texts. The other overload defaults to DropDown.
        DialogList = Nothing

        REM ============================================================================================
        Dim theForm As DialogComboList = Nothing

        REM ============================================================================================
        Try
            If theList Is Nothing Then Exit Function

            REM --- FORM
            theForm = New DialogComboList(False, False)
            If theForm IsNot Nothing Then
                If Len(Trim(theTitle)) > 0 Then theForm.Text = theTitle
                theForm.LabelInfo.Text = theMsg
                theForm.TheComboList.DropDownStyle = theListStyle
                REM --- FILL THE LIST
                For i As Integer = 1 To theList.Count
                    If Len(theList(i).ToString) > 0 Then theForm.TheComboList.Items.Add(theList.Item(i).ToString)
                Next
                REM --- REMOVE VALUE
                If removeList IsNot Nothing Then
                    For i As Integer = 1 To removeList.Count
                        ' Removal matches the exact text. Each entry of removeList removes one
                        ' matching item, so a duplicated value loses only one copy per entry.
                        If theForm.TheComboList.Items.Contains(removeList(i).ToString) Then theForm.TheComboList.Items.Remove(removeList(i).ToString)
                    Next
                End If
                REM --- SELECTION OF DEFAULT VALUE
                If theForm.TheComboList.Items.Count > 0 Then theForm.TheComboList.SelectedIndex = 0
                ' The first item is preselected before this line, and a non-blank default then
                ' replaces that choice.
                If Len(Trim(theDefaultValue)) > 0 Then theForm.TheComboList.Text = theDefaultValue.Trim

                REM --- AFFICHAGE
                If theForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    DialogList = Trim(theForm.TheComboList.Text)
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- getting specific list operation failed: " & theMsg & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ================================================================================================
    ''' <summary>
    ''' Affiche et retourne un index après choix de valeur(s)
    ''' </summary>
    ''' <param name="theList"></param>
    ''' <param name="theMsg"></param>
    ''' <param name="theTitle"></param>
    ''' <param name="displaySortButton"></param>
    ''' <param name="allowEdit"></param>
    ''' <param name="fullList">the list of all values with an index, and a boolean value to check if value is selected or not (cannot be null on enter)</param>
    ''' <returns>Retourne -1 en erreur, 0 sans valeur, un index en cas de choix réussi</returns>
    Public Function DialogCheckList(ByRef theList As Collection,
                                    Optional ByVal theMsg As String = Nothing,
                                    Optional ByVal theTitle As String = Nothing,
                                    Optional ByVal checkAll As Boolean = False,
                                    Optional ByVal displaySortButton As Boolean = False,
                                    Optional ByVal sortList As Boolean = True,
                                    Optional ByVal allowEdit As Boolean = False,
                                    Optional ByVal fullList As Collection = Nothing,
                                    Optional ByVal selectedValue As String = Nothing,
                                    Optional ByVal helpPage As String = Nothing) As Integer
        DialogCheckList = -1

        REM ============================================================================================
        Dim theForm As DialogListCheck = Nothing

        REM ============================================================================================
        Try
            theForm = New DialogListCheck(False, False)
            If theForm IsNot Nothing Then
                REM --- FORCER VALEUR
                Dim itemInt As Integer = 0
                REM --- FORMULAIRE
                If Len(Trim(theTitle)) > 0 Then theForm.Text = theTitle
                If Len(Trim(theMsg)) > 0 Then theForm.LabelInfo.Text = theMsg
                theForm.ButtonSort.Visible = displaySortButton
                theForm.ListBoxChecked.Sorted = sortList
                If displaySortButton Then theForm.ListBoxChecked.Sorted = False
                theForm.ButtonAllSeparator.Visible = allowEdit
                theForm.ButtonAdd.Visible = allowEdit
                theForm.ButtonChange.Visible = allowEdit
                theForm.ButtonDelete.Visible = allowEdit
                If Len(helpPage) > 0 Then
                    theForm.ButtonHelp.Tag = helpPage
                    theForm.ButtonHelp.Visible = True
                End If

                REM --- EMPTY LIST
                If theList Is Nothing Then theList = New Collection
                REM --- ITEMS
                With theForm
                    Dim strSplit() As String
                    For i As Integer = 1 To theList.Count
                        If Len(theList.Item(i).ToString) > 0 Then
                            ' An entry of the form "text]#[flag" carries its own checked state.
                            ' For example, "Paris]#[True" adds "Paris" already checked. Only the
                            ' first two parts are used. A flag that CBool cannot convert throws,
                            ' and the function returns -1.
                            If theList.Item(i).ToString.Contains("]#[") Then
                                strSplit = Split(theList.Item(i).ToString, "]#[")
                                ' Items.Add returns the row where the item actually landed. With
                                ' Sorted on, that is the sorted position, so SetItemChecked and
                                ' SelectedIndex must use this index and not the loop counter.
                                itemInt = .ListBoxChecked.Items.Add(strSplit(0))
                                .ListBoxChecked.SetItemChecked(itemInt, CBool(strSplit(1)))
                                If strSplit(0) = selectedValue Then
                                    .ListBoxChecked.SelectedIndex = itemInt
                                End If
                            Else
                                itemInt = .ListBoxChecked.Items.Add(theList.Item(i).ToString)
                                .ListBoxChecked.SetItemChecked(itemInt, checkAll)
                                If theList.Item(i).ToString = selectedValue Then
                                    .ListBoxChecked.SelectedIndex = itemInt
                                End If
                            End If
                        End If
                    Next
                End With

                REM --- DISPLAY LIST
                If theForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    REM --- EMPTY EXISTING VALUES
                    theList.Clear()

                    ' Only OK reaches this point, so on Cancel the caller's collection comes back
                    ' as it was and the return value stays -1. A return of 0 means OK was pressed
                    ' with no row selected.
                    Dim j As Integer = 0 : DialogCheckList = 0
                    Dim selectedDefault As Integer = 0
                    ' The return value is the count of checked rows up to and including the
                    ' selected row. Example: A checked, B unchecked, C checked gives 2 with C
                    ' selected, 1 with B selected and 0 with no selection. fullList gets every
                    ' row, checked or not, keyed "0", "1" and so on by 0-based row. If fullList
                    ' already holds one of those keys, Collection.Add throws and the function
                    ' returns -1 with theList already empty.
                    For i As Integer = 0 To theForm.ListBoxChecked.Items.Count - 1
                        REM --- CAPTURE THE SELECTED VALUES
                        If theForm.ListBoxChecked.GetItemChecked(i) Then
                            j += 1
                            theList.Add(theForm.ListBoxChecked.Items.Item(i).ToString, j.ToString)
                        End If
                        REM --- CAPTURE SELECTED INDEX
                        If theForm.ListBoxChecked.SelectedIndex = i Then selectedDefault = j
                        REM --- CREATE FULL LIST IF NECESSARY
                        If fullList IsNot Nothing Then fullList.Add(theForm.ListBoxChecked.Items.Item(i).ToString, i.ToString)
                    Next

                    REM --- CHECKED
                    DialogCheckList = selectedDefault
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- selecting values from list operation failed: " & ex.Message & "|" & theMsg, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' A procedure to check or uncheck values into a list
    ''' </summary>
    ''' <param name="theList">the list of values (mandatory!)</param>
    ''' <param name="theMsg">a default message</param>
    ''' <param name="theTitle">the title if the dialog box</param>
    ''' <param name="displayAddButtons">set to display the editing buttons of the list</param>
    ''' <param name="displaySortButtons">display the sorting function available for the list</param>
    ''' <param name="sortList">set to sort the list by ordered values</param>
    ''' <param name="helpPage">set to get the possibility to display a help into available web-page</param>
    ''' <returns></returns>
    Public Function DialogCheckList(ByRef theList As Dictionary(Of String, Boolean),
                                    Optional ByVal theMsg As String = Nothing,
                                    Optional ByVal theTitle As String = Nothing,
                                    Optional ByVal displayAddButtons As Boolean = False,
                                    Optional ByVal displaySortButtons As Boolean = False,
                                    Optional ByVal sortList As Boolean = True,
                                    Optional ByVal helpPage As String = Nothing,
                                    Optional ByVal otherMainChoice As String = Nothing) As Integer
        DialogCheckList = -1

        REM ============================================================================================
        Dim theForm As DialogListCheck = Nothing

        REM ============================================================================================
        Try
            theForm = New DialogListCheck(False, False)
            If theForm IsNot Nothing And theList IsNot Nothing Then
                REM --- FORMULAIRE
                If Len(Trim(theTitle)) > 0 Then theForm.Text = theTitle
                If Len(Trim(theMsg)) > 0 Then theForm.LabelInfo.Text = theMsg
                If Not displayAddButtons Then
                    theForm.ButtonAllSeparator.Visible = False
                    theForm.ButtonAdd.Visible = False
                    theForm.ButtonChange.Visible = False
                    theForm.ButtonDelete.Visible = False
                End If
                theForm.ListBoxChecked.Sorted = sortList
                theForm.ButtonSort.Visible = displaySortButtons
                If Len(otherMainChoice) > 0 Then
                    theForm.CheckBoxOther.Text = otherMainChoice
                    theForm.CheckBoxOther.Visible = True
                Else
                    theForm.ButtonSelect.Top = theForm.CheckBoxOther.Top
                    theForm.ButtonSort.Top = theForm.CheckBoxOther.Top
                    theForm.ListBoxChecked.Height += theForm.ButtonSelect.Height
                End If
                If Len(helpPage) > 0 Then
                    theForm.ButtonHelp.Tag = helpPage
                    theForm.ButtonHelp.Visible = True
                End If

                REM --- FILL & CHECK LIST
                If displaySortButtons Then theForm.ListBoxChecked.Sorted = False
                REM --- ITEMS
                With theForm
                    For Each objItem In theList.Keys
                        .ListBoxChecked.SetItemChecked(.ListBoxChecked.Items.Add(objItem), theList.Item(objItem))
                    Next
                End With

                REM --- EMPTY EXISTING LIST (TO REFILL IT)
                theList.Clear()

                REM --- DISPLAY LIST
                If theForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Only OK reaches this point. The dictionary was cleared before the dialog
                    ' opened, so Cancel or an error leaves it empty and the return value at -1.
                    ' After OK it holds only the checked texts, each with the value True, so
                    ' unchecked entries are dropped rather than stored as False.
                    Dim j As Integer = 0 : DialogCheckList = 0
                    Dim selectedValue As Integer = 0
                    REM --- REFILL THE DICTIONARY OF CHECKED ITEMS
                    For i As Integer = 0 To theForm.ListBoxChecked.Items.Count - 1
                        ' The return value counts checked rows up to and including the selected
                        ' row, as in the Collection overload. Example: X checked, Y checked, Z
                        ' unchecked with Y selected gives 2.
                        If theForm.ListBoxChecked.GetItemChecked(i) Then
                            j += 1
                            theList.Add(theForm.ListBoxChecked.Items.Item(i).ToString, True)
                        End If
                        REM --- CAPTURE SELECTED INDEX
                        If theForm.ListBoxChecked.SelectedIndex = i Then selectedValue = j
                    Next

                    REM --- CHECKED
                    DialogCheckList = selectedValue
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- getting list choice operation failed: " & ex.Message & "|" & theMsg, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a messagebox with a double return value as textbox
    ''' </summary>
    ''' <param name="theValue1">a storage for the first value</param>
    ''' <param name="theValue2">a storage for the second value</param>
    ''' <param name="theLabel1">a label for the first value to enter</param>
    ''' <param name="theLabel2">a label for the second value to enter</param>
    ''' <param name="theTitle">a title for the dialog-box</param>
    ''' <param name="okLabel">a modification label for the OK button in the form</param>
    ''' <param name="addTitleInfo">add a value at the end of the title in the box</param>
    ''' <param name="labelInfo1">a label to set just below the first value, used for password request - acceptOnlyFirstValue must be used</param>
    ''' <param name="labelInfo2">a label to set just below the second value, used for password request - acceptOnlyFirstValue must be used </param>
    ''' <param name="acceptOnlyFirstValue">set to accept only first value set as storage</param>
    ''' <param name="hideContent">set to hide first value with *** to enter a password - set acceptOnlyFirstValue to true</param>
    ''' <returns>True if OK</returns>
    Public Function DialogTextTextResult(ByRef theValue1 As String, ByRef theValue2 As String,
                                         Optional ByVal theLabel1 As String = Nothing,
                                         Optional ByVal theLabel2 As String = Nothing,
                                         Optional ByVal theTitle As String = Nothing,
                                         Optional ByVal okLabel As String = Nothing,
                                         Optional ByVal addTitleInfo As String = Nothing,
                                         Optional ByVal labelInfo1 As String = Nothing,
                                         Optional ByVal labelInfo2 As String = Nothing,
                                         Optional ByVal acceptOnlyFirstValue As Boolean = False,
                                         Optional ByVal hideContent As Boolean = False) As Boolean
        DialogTextTextResult = False

        REM ============================================================================================
        Dim theForm As DialogEnterEnter = Nothing

        REM ============================================================================================
        Try
            theForm = New DialogEnterEnter(False, False)
            If theForm IsNot Nothing Then
                theForm.CheckHideChar.Visible = hideContent
                theForm.CheckHideChar.Checked = hideContent
                ' hideContent takes precedence: acceptOnlyFirstValue is always False when the
                ' value is hidden, whatever the caller passes.
                theForm.acceptOnlyFirstValue = If(hideContent, False, acceptOnlyFirstValue)
                theForm.TopLevel = True
                If Len(Trim(theTitle)) > 0 Then theForm.Text = theTitle
                If Len(Trim(theLabel1)) > 0 Then theForm.LabelInfo1.Text = theLabel1
                ' Blank incoming values are not copied into the boxes, so the boxes keep their
                ' designed content.
                If Len(Trim(theValue1)) > 0 Then theForm.TextInfo1.Text = theValue1
                If Len(Trim(theLabel2)) > 0 Then theForm.LabelInfo2.Text = theLabel2
                If Len(Trim(theValue2)) > 0 Then theForm.TextInfo2.Text = theValue2
                If Len(Trim(okLabel)) > 0 Then theForm.OK_Button.Text = okLabel
                ' The suffix is added after the title is set. For example, title "Account" with
                ' "Admin" gives "Account [Admin]".
                If Len(Trim(addTitleInfo)) > 0 Then theForm.Text &= " [" & addTitleInfo & "]"
                ' This runs after theLabel1 was applied, so a non-empty labelInfo1 replaces that
                ' label text. The same holds for labelInfo2 on the next line.
                If Len(labelInfo1) > 0 Then theForm.LabelInfo1.Text = labelInfo1
                If Len(labelInfo2) > 0 Then theForm.LabelInfo2.Text = labelInfo2

                REM --- DISPLAY QUESTION
                If theForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Both values are trimmed and written back only on OK. Cancel or an error
                    ' leaves them as the caller passed them.
                    theValue1 = Trim(theForm.TextInfo1.Text)
                    theValue2 = Trim(theForm.TextInfo2.Text)
                    DialogTextTextResult = True
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- getting double text value operation failed: " & ex.Message & "|" & theLabel1, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a messagebox with a simple text result
    ''' </summary>
    ''' <param name="theValue">a storage for the value</param>
    ''' <param name="theLabel">a label for the value to enter</param>
    ''' <param name="theTitle">a title for the dialog-box</param>
    ''' <param name="hideContent">set to hide value with *** to enter a password</param>
    ''' <param name="okLabel">a modification label for the OK button in the form</param>
    ''' <param name="addTitleInfo">add value at the end of the title in the box</param>
    ''' <returns>True if OK</returns>
    Public Function DialogTextResult(ByRef theValue As String,
                                     Optional ByVal theLabel As String = Nothing,
                                     Optional ByVal theTitle As String = Nothing,
                                     Optional ByVal hideContent As Boolean = False,
                                     Optional ByVal okLabel As String = Nothing,
                                     Optional ByVal addTitleInfo As String = Nothing) As Boolean
        DialogTextResult = False

        REM ============================================================================================
        Dim theForm As DialogEnter = Nothing

        REM ============================================================================================
        Try
            theForm = New DialogEnter(False, False)
            If theForm IsNot Nothing Then
                ' In a single-line If, every statement after the colons is conditional. The form's
                ' original caption is kept in LabelInfo.Tag only when a title replaces it.
                If Len(Trim(theTitle)) > 0 Then theForm.addTitleInfo = True : theForm.LabelInfo.Tag = theForm.Text : theForm.Text = theTitle
                If Len(Trim(theLabel)) > 0 Then theForm.LabelInfo.Text = theLabel
                If Len(Trim(theValue)) > 0 Then theForm.TextInfo.Text = theValue
                If Len(Trim(okLabel)) > 0 Then theForm.OK_Button.Text = okLabel
                If Len(Trim(addTitleInfo)) > 0 Then theForm.Text &= " [" & addTitleInfo & "]"

                theForm.CheckHideChar.Visible = hideContent
                theForm.CheckHideChar.Checked = hideContent
                theForm.TopLevel = True
                REM --- DISPLAY QUESTION
                If theForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    theValue = Trim(theForm.TextInfo.Text)
                    DialogTextResult = True
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- getting text value operation failed: " & ex.Message & "|" & theLabel, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a login dialog
    ''' </summary>
    ''' <param name="theLogin"></param>
    ''' <param name="thePassword"></param>
    ''' <param name="theLabel">the label for the login</param>
    ''' <param name="theTitle"></param>
    ''' <param name="addTitleInfo"></param>
    ''' <param name="acceptEmptyPassword">accept a void password</param>
    ''' <returns></returns>
    Public Function DialogTextLogin(ByRef theLogin As String, ByRef thePassword As String, Optional ByVal theLabel As String = Nothing,
                                    Optional ByVal theTitle As String = Nothing, Optional ByVal addTitleInfo As String = Nothing,
                                    Optional ByRef adminAccount As Boolean = False,
                                    Optional ByVal acceptEmptyPassword As Boolean = False) As Boolean
        DialogTextLogin = False

        REM ============================================================================================
        Dim theForm As DialogLogin = Nothing

        REM ============================================================================================
        Try
            theForm = New DialogLogin(False, False)
            If theForm IsNot Nothing Then
                ' Same single-line If rule. Here the original caption is kept in the form's own
                ' Tag, not in a label's Tag.
                If Len(Trim(theTitle)) > 0 Then theForm.addTitleInfo = True : theForm.Tag = theForm.Text : theForm.Text = theTitle
                If Len(Trim(theLabel)) > 0 Then theForm.UsernameLabel.Text = theLabel
                If Len(Trim(theLogin)) > 0 Then theForm.UsernameTextBox.Text = theLogin
                ' adminAccount works both ways: on entry it decides whether the admin checkbox is
                ' visible, and on OK it receives the checkbox state.
                theForm.CheckAdminMode.Visible = adminAccount
                theForm.acceptEmptyPassword = acceptEmptyPassword
                ' OK starts enabled only when empty passwords are accepted.
                theForm.OK.Enabled = acceptEmptyPassword
                If Len(Trim(thePassword)) > 0 Then theForm.PasswordTextBox.Text = thePassword
                If Len(Trim(addTitleInfo)) > 0 Then theForm.Text &= " [" & addTitleInfo & "]"
                theForm.TopLevel = True
                REM --- DISPLAY QUESTION
                If theForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    theLogin = Trim(theForm.UsernameTextBox.Text)
                    ' The password is trimmed like the login, so leading and trailing spaces are
                    ' removed from it.
                    thePassword = Trim(theForm.PasswordTextBox.Text)
                    ' Overwritten on every OK, even when the checkbox was hidden.
                    adminAccount = theForm.CheckAdminMode.Checked
                    DialogTextLogin = True
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- getting login value operation failed: " & ex.Message & "|" & theLabel, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a dialog with a single value in a box
    ''' </summary>
    ''' <param name="theLabel">a message label for the value </param>
    ''' <param name="theTitle">a title for the dialog-box</param>
    ''' <param name="theDefaultValue">set to let a default (previous) value</param>
    ''' <param name="hideContent">set to hide value with *** to enter a password</param>
    ''' <param name="labelComplement">set to add an information behind the current labelText</param>
    ''' <param name="topWindow">set to let the window at the same level as his previous level (but on the top)</param>
    ''' <param name="acceptNullValue">only used if set as storage, returns value to true if null value used</param>
    ''' <param name="displayCheckStrength">show a gauge & explanation of password strength</param>
    ''' <returns>a text value or nothing otherwise</returns>
    Public Function DialogText(Optional ByVal theLabel As String = Nothing,
                               Optional ByVal theTitle As String = Nothing,
                               Optional ByVal theDefaultValue As String = Nothing,
                               Optional ByVal hideContent As Boolean = False,
                               Optional ByVal labelComplement As String = Nothing,
                               Optional ByVal topWindow As Boolean = True,
                               Optional ByVal displayCheckStrength As Boolean = False,
                               Optional ByRef acceptNullValue As Boolean = False) As String
        ' Cancel or an error returns Nothing. OK with an empty box returns "", so callers can tell
        ' an empty entry from a cancelled one.
        DialogText = Nothing

        REM ============================================================================================
        Dim theForm As DialogEnter = Nothing

        REM ============================================================================================
        Try
            theForm = New DialogEnter(False, False)

            If theForm IsNot Nothing Then
                REM --- START
                If Len(Trim(theTitle)) > 0 Then theForm.addTitleInfo = True : theForm.LabelInfo.Tag = theForm.Text : theForm.Text = theTitle
                theForm.PicturePasswordStrength.Visible = displayCheckStrength
                ' acceptNullValue is read here as a setting for the form. It is reset to False on
                ' Cancel and left as passed on OK.
                theForm.acceptEmptyValue = acceptNullValue
                If Len(Trim(theLabel)) > 0 Then theForm.LabelInfo.Text = theLabel
                If Len(Trim(theDefaultValue)) > 0 Then theForm.TextInfo.Text = theDefaultValue
                ' The complement is added after the label is set, so it follows either the
                ' designed label or theLabel.
                If Len(Trim(labelComplement)) > 0 Then theForm.LabelInfo.Text &= " " & labelComplement
                REM --- PASSWORD
                If hideContent Then
                    theForm.CheckHideChar.Visible = True
                    theForm.CheckHideChar.Checked = True
                End If

                REM --- TOP WINDOW
                theForm.TopLevel = topWindow

                REM --- GET RESULT
                If theForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    DialogText = Trim(theForm.TextInfo.Text)
                Else
                    acceptNullValue = False
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- getting text operation failed: " & ex.Message & "|" & theLabel, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a dialog box with a numeric value inside as a decimal, set limits if necessary
    ''' </summary>
    ''' <param name="theResult">a default & storage variable for the new value</param>
    ''' <param name="theLabel">a message for the information</param>
    ''' <param name="theTitle">a title for the window</param>
    ''' <param name="theDefaultValue">a default (ex: last) integer value</param>
    ''' <param name="theCurrency">a currency that could be used for the value</param>
    ''' <param name="minValue">a minimum value that could be returned</param>
    ''' <param name="maxValue">a max value that could be returned</param>
    ''' <returns>true if OK</returns>
    Public Function DialogValue(ByRef theResult As Decimal, Optional ByVal theLabel As String = Nothing,
                                Optional ByVal theTitle As String = Nothing,
                                Optional ByVal theDefaultValue As Decimal = 0D,
                                Optional ByVal theCurrency As String = "€",
                                Optional ByVal minValue As Decimal = 0D,
                                Optional ByVal maxValue As Decimal = -1D) As Boolean
        DialogValue = False

        REM ============================================================================================
        Dim theForm As DialogDecimal = Nothing

        REM ============================================================================================
        Try
            theForm = New DialogDecimal(False, False)
            If theForm IsNot Nothing Then
                If Len(Trim(theTitle)) > 0 Then theForm.Text = theTitle
                If Len(Trim(theLabel)) > 0 Then theForm.LabelInfo.Text = theLabel
                ' The currency label appears for any non-blank text, and the default is "€". Pass
                ' an empty string to hide it. The colon makes both statements conditional.
                If Len(Trim(theCurrency)) > 0 Then theForm.LabelCurrency1.Text = theCurrency : theForm.LabelCurrency1.Visible = True
                theForm.minValue = minValue
                theForm.maxValue = maxValue
                ' The box is filled from theDefaultValue. The incoming theResult is not shown.
                theForm.TextInfo.Text = theDefaultValue.ToString
                REM --- DISPLAY QUESTION
                If theForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' IsNumeric and CDec follow the current culture's decimal separator. Text that
                    ' is not numeric returns False and leaves theResult unchanged.
                    If IsNumeric(theForm.TextInfo.Text) Then
                        ' No range check happens here; minValue and maxValue are only handed to
                        ' the form.
                        theResult = CDec(theForm.TextInfo.Text)
                        DialogValue = True
                    End If
                End If
            End If


        Catch ex As Exception
            AddError("DlgMgt- getting decimal value operation failed: " & ex.Message & "|" & theLabel, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a dialog box with a numeric value inside as a long, set limits if necessary
    ''' </summary>
    ''' <param name="theResult">a default & storage variable for the new value</param>
    ''' <param name="theLabel">a message for the information</param>
    ''' <param name="theTitle">a title for the window</param>
    ''' <param name="theDefaultValue">a default (ex: last) long value</param>
    ''' <param name="minValue">a minimum value that could be returned</param>
    ''' <param name="maxValue">a max value that could be returned</param>
    ''' <returns>true if OK</returns>
    Public Function DialogValue(ByRef theResult As Long, Optional ByVal theLabel As String = Nothing,
                                Optional ByVal theTitle As String = Nothing,
                                Optional ByVal theDefaultValue As Long = 0L,
                                Optional ByVal minValue As Long = 0L,
                                Optional ByVal maxValue As Long = -1L) As Boolean
        DialogValue = False

        REM ============================================================================================
        Dim theForm As DialogDecimal = Nothing

        REM ============================================================================================
        Try
            theForm = New DialogDecimal(False, False)
            If theForm IsNot Nothing Then
                If Len(Trim(theTitle)) > 0 Then theForm.Text = theTitle
                If Len(Trim(theLabel)) > 0 Then theForm.LabelInfo.Text = theLabel
                theForm.minValue = minValue
                theForm.maxValue = maxValue
                theForm.TextInfo.Text = theDefaultValue.ToString
                REM --- DISPLAY QUESTION
                If theForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If IsNumeric(theForm.TextInfo.Text) Then
                        ' CLng rounds halves to even: "2.5" gives 2 and "3.5" gives 4. Text beyond
                        ' the Long range passes IsNumeric but overflows here, is logged, and
                        ' returns False.
                        theResult = CLng(theForm.TextInfo.Text)
                        DialogValue = True
                    End If
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- getting long value operation failed: " & ex.Message & "|" & theLabel, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a dialog with an integer value in a box
    ''' </summary>
    ''' <param name="theResult">a default & storage variable for the new value</param>
    ''' <param name="theLabel">a message for the information</param>
    ''' <param name="theTitle">a title for the window</param>
    ''' <param name="theDefaultValue">a default (ex: last) integer value</param>
    ''' <param name="minValue">a minimum value that could be returned</param>
    ''' <param name="maxValue">a max value that could be returned</param>
    ''' <returns>true if OK</returns>
    Public Function DialogValue(ByRef theResult As Integer, Optional ByVal theLabel As String = Nothing,
                                Optional ByVal theTitle As String = Nothing,
                                Optional ByVal theDefaultValue As Integer = Nothing,
                                Optional ByVal minValue As Integer = Nothing,
                                Optional ByVal maxValue As Integer = -1) As Boolean
        DialogValue = False

        REM ============================================================================================
        Dim theForm As DialogDecimal = Nothing

        REM ============================================================================================
        Try
            theForm = New DialogDecimal(False, False)
            If theForm IsNot Nothing Then
                If Len(Trim(theTitle)) > 0 Then theForm.Text = theTitle
                If Len(Trim(theLabel)) > 0 Then theForm.LabelInfo.Text = theLabel
                theForm.minValue = minValue
                theForm.maxValue = maxValue
                ' theDefaultValue defaults to Nothing, which is 0 for an Integer, so the box
                ' starts at "0".
                theForm.TextInfo.Text = theDefaultValue.ToString
                REM --- DISPLAY QUESTION
                If theForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If IsNumeric(theForm.TextInfo.Text) Then
                        ' CInt rounds halves to even. A value such as "3000000000" passes
                        ' IsNumeric but overflows Integer, so the error is logged and False is
                        ' returned.
                        theResult = CInt(theForm.TextInfo.Text)
                        DialogValue = True
                    End If
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- getting integer value operation failed: " & ex.Message & "|" & theLabel, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a double-list for a choice
    ''' </summary>
    ''' <param name="theList1">the first list of values [VALUE]]|[[Info]</param>
    ''' <param name="theLabel1">the title to display for the first list</param>
    ''' <param name="theTitle">the title of the window</param>
    ''' <param name="theList2">the second list of values [VALUE]]|[[Info]</param>
    ''' <param name="theLabel2">the title to display for the second list (mandatory is a list2 is set)</param>
    ''' <returns>a value</returns>
    Public Function DialogDoubleList(ByVal theList1 As SortedList(Of String, String), ByVal theLabel1 As String, Optional ByVal theTitle As String = Nothing,
                                     Optional theList2 As SortedList(Of String, String) = Nothing, Optional theLabel2 As String = Nothing) As String
        DialogDoubleList = Nothing

        REM ============================================================================================
        Dim theForm As DialogListDouble = Nothing

        REM ============================================================================================
        Try
            REM ----------------------------------------------------------------------------------------
            REM --- GET LIST
            If theList1 Is Nothing And theList2 Is Nothing Then Exit Function
            REM --- GET FORM
            theForm = New DialogListDouble(False, False)
            ' The caller must pass at least one list. A list passed as Nothing collapses its
            ' panel, while an empty list keeps the panel visible but with no rows.
            If theForm IsNot Nothing Then
                Dim theString() As String = Nothing
                Dim theDblItem As ListViewItem = Nothing
                REM --- ADD ITEMS TO FORM
                If Len(theTitle) > 0 Then theForm.Text = theTitle
                theForm.LabelList1.Text = theLabel1
                theForm.LabelList2.Text = theLabel2
                REM --- add list1
                If theList1 Is Nothing Then
                    theForm.SplitContainerDoubleList.Panel1Collapsed = True
                ElseIf theList1.Count > 0 Then
                    For Each itemX As String In theList1.Keys()
                        theDblItem = theForm.theListView1.Items.Add(itemX)
                        If theDblItem IsNot Nothing Then
                            ' A value is split on "]|[". The part before goes in the second
                            ' column, and the part after becomes the row's Tag. Example: key "A1"
                            ' with value "Alpha]|[id42" shows "A1 | Alpha" and has the Tag "id42".
                            ' Only the first two parts are used.
                            theString = Split(theList1.Item(itemX), "]|[")
                            theDblItem.SubItems.Add(theString(0))
                            If theString.Length > 1 Then
                                theDblItem.Tag = theString(1)
                            End If
                        End If
                    Next
                End If
                REM --- add list 2
                If theList2 Is Nothing Then
                    theForm.SplitContainerDoubleList.Panel2Collapsed = True
                ElseIf theList2.Count > 0 Then
                    For Each itemX As String In theList2.Keys()
                        theDblItem = theForm.theListView2.Items.Add(itemX)
                        If theDblItem IsNot Nothing Then
                            theString = Split(theList2.Item(itemX), "]|[")
                            theDblItem.SubItems.Add(theString(0))
                            If theString.Length > 1 Then
                                theDblItem.Tag = theString(1)
                            End If
                        End If
                    Next
                End If

                REM --- Dislpay
                If theForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' chooseFirstList picks the list the answer comes from. Any value other than 1
                    ' or 2 returns Nothing.
                    Select Case theForm.chooseFirstList
                        Case 1
                            If theForm.theListView1.SelectedItems.Count > 0 Then
                                If theForm.theListView1.SelectedItems(0).Tag IsNot Nothing Then
                                    ' The Tag wins when present. Without one the result is rebuilt
                                    ' as "key]|[text", e.g. "A1]|[Alpha".
                                    DialogDoubleList = theForm.theListView1.SelectedItems(0).Tag.ToString
                                Else
                                    ' SubItems(1) always exists, because every row received one
                                    ' sub-item when it was added.
                                    DialogDoubleList = theForm.theListView1.SelectedItems(0).Text & "]|[" & theForm.theListView1.SelectedItems(0).SubItems.Item(1).Text
                                End If
                            End If
                        Case 2
                            If theForm.theListView2.SelectedItems.Count > 0 Then
                                If theForm.theListView2.SelectedItems(0).Tag IsNot Nothing Then
                                    DialogDoubleList = theForm.theListView2.SelectedItems(0).Tag.ToString
                                Else
                                    DialogDoubleList = theForm.theListView2.SelectedItems(0).Text & "]|[" & theForm.theListView2.SelectedItems(0).SubItems.Item(1).Text
                                End If
                            End If
                    End Select
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- getting value from double-list operation failed: " & ex.Message & "|" & theLabel1, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a font selection to choose one.
    ''' </summary>
    ''' <param name="theDefaultFont">accept a current value as default & return a change value to outside</param>
    ''' <returns>true if OK</returns>
    Public Function DialogFontSelection(ByRef theDefaultFont As System.Drawing.Font) As Boolean
        DialogFontSelection = False

        REM ============================================================================================
        Try
            Dim theForm As New System.Windows.Forms.FontDialog()
            If theForm IsNot Nothing Then
                theForm.FontMustExist = True
                theForm.ShowHelp = True
                theForm.Font = theDefaultFont
                If theForm.ShowDialog() = DialogResult.OK Then
                    ' The caller's font is replaced only on OK.
                    theDefaultFont = theForm.Font
                    DialogFontSelection = True
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- display font dialog operation failed: |" &
                     ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a color selection to choose one.
    ''' </summary>
    ''' <param name="theDefaultColor">accept a current value as default & return a change value to outside</param>
    ''' <param name="allowFullColor">set to allow full color</param>
    ''' <returns>true if OK</returns>
    Public Function DialogColorSelection(ByRef theDefaultColor As System.Drawing.Color, Optional ByVal allowFullColor As Boolean = False) As Boolean
        DialogColorSelection = False

        REM ============================================================================================
        Try
            Dim theForm As New System.Windows.Forms.ColorDialog()
            If theForm IsNot Nothing Then
                ' With full open off, the custom colour part of the dialog is not available.
                theForm.AllowFullOpen = allowFullColor
                theForm.ShowHelp = True
                theForm.Color = theDefaultColor
                REM --- dislpay window
                If theForm.ShowDialog() = DialogResult.OK Then
                    theDefaultColor = theForm.Color
                    DialogColorSelection = True
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- display color dialog operation failed: |" &
                     ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        End Try
    End Function


    REM ============================================================================================
    ''' <summary>
    ''' Display a dialog to select an icon
    ''' </summary>
    ''' <param name="smallIconList">mandatory: the icon lists to be displayed</param>
    ''' <param name="theMessage">the top message for list</param>
    ''' <param name="theTitle"></param>
    ''' <param name="defaultIcon">set to set this icon with check-mark</param>
    ''' <param name="largeIconList">set to display the icons into the list (to select and display one)</param>
    ''' <param name="startIcon">set if you need to start the display list with an existing icon</param>
    ''' <param name="showLabel">set to show the label of the icon</param>
    ''' <param name="showIndex">set to show the index of the icon</param>
    ''' <returns></returns>
    Public Function DialogIconSelection(ByVal smallIconList As ImageList,
                                        Optional ByVal theMessage As String = Nothing,
                                        Optional ByVal theTitle As String = Nothing,
                                        Optional ByVal defaultIcon As String = Nothing,
                                        Optional ByVal largeIconList As ImageList = Nothing,
                                        Optional ByVal startIcon As String = "",
                                        Optional ByVal showLabel As Boolean = True,
                                        Optional ByVal showIndex As Boolean = True) As String

        ' Every exit other than a confirmed choice returns "" rather than Nothing: no image list,
        ' no images, Cancel or an error.
        DialogIconSelection = ""

        REM ============================================================================================
        Dim theForm As DialogIcon = Nothing

        REM ============================================================================================
        Try
            If smallIconList Is Nothing Then Exit Function
            If smallIconList.Images.Count <= 0 Then Exit Function

            logIt("Display icon selection: " & theTitle)
            NotBusy(False, False)

            theForm = New DialogIcon(False, False)
            If theForm IsNot Nothing Then
                If Len(theMessage) > 0 Then theForm.LabelIconSelection.Text = theMessage
                If Len(theTitle) > 0 Then theForm.Text = theTitle

                REM --- set label with icon
                theForm.ListIconView.SmallImageList = smallIconList
                ' Large icons fall back to the small list, so LargeIcon view always has an image
                ' to draw. The next line replaces them only when a large list is given.
                theForm.ListIconView.LargeImageList = smallIconList
                If largeIconList IsNot Nothing Then theForm.ListIconView.LargeImageList = largeIconList
                theForm.ListIconView.View = View.LargeIcon

                REM --- start the construction from an icon that could be set as start in argument line
                Dim startFromThisValue As Boolean = True
                ' With a start icon, keys before the first matching key are skipped and every key
                ' after it is loaded. Example: keys a, b, c, d with startIcon "c" load c and d. A
                ' startIcon that matches no key leaves the list empty.
                If Len(startIcon) > 0 Then startFromThisValue = False
                For Each objItem As String In smallIconList.Images.Keys
                    REM --- starting element
                    If Len(startIcon) > 0 And objItem = startIcon Then startFromThisValue = True
                    REM --- do the loading if start is conform
                    If startFromThisValue Then
                        ' The item text starts as the icon's position in the image list. The next
                        ' two lines may replace it.
                        Dim xItem As ListViewItem = theForm.ListIconView.Items.Add(smallIconList.Images.IndexOfKey(objItem).ToString)
                        xItem.Tag = objItem
                        ' Order matters: the label overrides the index, then a hidden index blanks
                        ' the text. Label and index both shown gives the key as text. Index only
                        ' gives the number, with the key as tooltip. Label without index gives an
                        ' empty text.
                        If showLabel Then xItem.Text = objItem
                        If Not showIndex Then xItem.Text = ""
                        If xItem IsNot Nothing Then
                            xItem.ImageKey = objItem
                            If Not showLabel Then
                                If showIndex Then xItem.ToolTipText = objItem
                            End If
                        End If
                    End If
                Next
                REM --- PREVENT
                theForm.CheckSortIconListAZ.Visible = showLabel And showIndex
                ' The sort choices only make sense when rows show both label and index, so they
                ' are hidden in every other case.
                theForm.CheckSortIconListZA.Visible = showLabel And showIndex
                theForm.CheckSortIconListNone.Visible = showLabel And showIndex
                REM --- display icon selection
                If theForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' On OK with no item selected, SelectedItems(0) throws. The error is logged
                    ' and the function returns "".
                    DialogIconSelection = theForm.ListIconView.SelectedItems(0).ImageKey
                End If
            End If

        Catch ex As Exception
            AddError("DlgMgt- display icon dialog operation failed: |" &
                     ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Finally
            If theForm IsNot Nothing Then theForm.Dispose()
            theForm = Nothing
        End Try
    End Function


End Module
