' Opens, saves and closes the password database shown in the tree view, and drives the form's
' property, option, statistics, information and about tabs around those actions. An open reads the
' file's first bytes to decide between plain XML and an encrypted file, asks for a key when
' needed, loads the tree, then reads the options stored in the tree and runs the backups. Saves
' stamp the change date in the tree before writing it out with the current key, and a failed save
' is marked by enabling the alert button. A close checks the unsaved and alert states, then resets
' the fields, the tree and the menus to the no-database state. The crypt key, the PasswordEdited
' flag and the alert button are shared by these methods, so a close must come before a new open.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.AccessControl
Imports LibraryGlobal

Partial Public Class MultiPassWordForm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open the selected recent database
    ''' </summary>
    ''' <param name="theRecentFile">Recent database path and file</param>
    ''' <returns>True for success otherwise False</returns>
    Private Function OpenDataBaseRecent(ByVal theRecentFile As String) As Boolean

        ' Stays False unless the current database was closed and the recent file then loaded with
        ' a non-empty tree.
        Dim bRet As Boolean = False

        Try

            ' Ask for saving pwd
            If PasswordEdited = True Then

                ' Only a Yes answer continues; No and Cancel leave the current database open and
                ' return False. Clearing PasswordEdited here stops CloseDataBase from asking the
                ' same question again.
                Select Case DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 34), Nothing,
                                        MsgBoxStyle.YesNoCancel)

                    Case MsgBoxResult.Yes
                        PasswordEdited = False

                    Case Else
                        Exit Try

                End Select

            End If

            ' Check if the recent database file exists
            If (CheckExistRecentDatabase(theRecentFile.Substring(3), CInt(theRecentFile.Substring(1, 1))) = True) Then

                ' Try to close the current databse
                If (CloseDataBase() = True) Then

                    ' Retrieve the recent database info and open it
                    If (OpenDataBase(PreferencesMgnt.GetRecentFile(theRecentFile.Substring(3))) = False) Then

                        ' Logging is followed by a close so that a half-loaded tree is not left on
                        ' screen.
                        logIt("Unable to get the recent database path and file information: " & theRecentFile.Substring(3))

                        ' Try to close the database in order to free it
                        Me.CloseDataBase()

                    Else
                        ' Log the success
                        logIt("Successful opening recent database: " & theRecentFile.Substring(3))

                        bRet = True

                    End If

                Else
                    ' Log the error
                    logIt("Unable to close correctly the current database")

                End If

            End If


        Catch ex As Exception
            ' Any exception, including a bad entry format in the recent-file string, is logged
            ' here and the method returns False.
            ErrorListMgnt.AddError("MultiPassWord" & "- opening recent database operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try

        ' True only when the existence check, the close and the open all succeeded.
        Return bRet

    End Function
    ''' <summary>
    ''' Open the selected database
    ''' </summary>
    ''' <param name="theFile">Password database to open</param>
    ''' <returns>True for success otherwise False</returns>
    Private Function OpenDataBase(ByVal theFile As String) As Boolean

        ' Becomes True only when the tree holds at least one node after loading.
        Dim bRet As Boolean = False
        ' Tree/XML helper built for this open only and released in the Finally block.
        Dim theTreeXmlMgnt As TreeViewXmlMgnt.TreeXmlMgnt = Nothing

        ' Every Exit Try below still runs the Finally block, which restores FormIsLoading, shows
        ' the main tab control and ends the busy state.
        Try
            ' No event when loading
            PreferencesMgnt.FormIsLoading = True

            ' Check file
            If Len(theFile) <= 0 Then
                ' An empty name, such as a cancelled file dialog in the parameterless overload,
                ' stops here with False.
                logIt("Unable to open empty database filename.")
                Exit Try
            End If

            ' Check if it exists
            If Not File.Exists(theFile) Then
                ' A missing file is added to the error list instead of only being logged, so the
                ' error button can show it after the Finally block.
                ErrorListMgnt.AddError("MultiPassWord" & "- opening this database operation failed. File does not exist or empty." & "|" & theFile,
                                       False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
                Exit Try
            End If

            ' Lets pending paint events run before the busy indicator is shown.
            Application.DoEvents()
            BusyMgnt.Busy()

            ' Init global cryptkey
            _theCryptKey = Nothing

            ' Init error list
            If (ErrorListMgnt.theErrorList IsNot Nothing) Then
                ' Empties the error list so that the error button reflects only problems raised by
                ' this open.
                ErrorListMgnt.theErrorList.initErrorList()
            End If

            ButtonStatusError.Enabled = False

            ' The helper is bound to TreeViewData, so LoadDataToTree fills the visible tree
            ' directly.
            theTreeXmlMgnt = New TreeViewXmlMgnt.TreeXmlMgnt(TreeViewData, logActivity)
            If theTreeXmlMgnt IsNot Nothing Then

                ' Check if the database is crypted or not
                Dim bCryptIt As Boolean = False
                ' Compares the first five characters of the file, without regard to case, with the
                ' XML header; any other start means the file is treated as encrypted and needs a
                ' key. For a plain XML file this block is skipped and the key stays Nothing.
                If (FileMgnt.GetBytesFile(theFile, Len("<?xml"), True).ToUpper <> "<?xml".ToUpper) Then

                    ' Check to crypt
                    If Len(_theCryptKey) > 0 Then

                        ' Init XML structure
                        bCryptIt = theTreeXmlMgnt.SetFile(theFile, True, _theCryptKey)

                    End If

                    ' Is ok for crypting?
                    If Not (bCryptIt = True) Then

                        ' Not crypted, ask password
                        _theCryptKey = DialogMgnt.DialogText(LanguageMgnt.GetMessage(MessageNumber.Password_decrypt), Path.GetFileName(theFile))

                    End If

                    ' An empty or cancelled key dialog ends the open with False and leaves the
                    ' tree as the preceding close left it.
                    If Len(_theCryptKey) <= 0 Then
                        logIt("Password is empty. Unable to open database.")
                        Exit Try
                    End If

                End If

                ' Not crypt, init structure
                If bCryptIt = False Then
                    ' Init XML structure
                    If Not theTreeXmlMgnt.SetFile(theFile, True, _theCryptKey) Then
                        ' SetFile failed, for example with a wrong key or unreadable content, so
                        ' the user is told and no tree is loaded.
                        DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 35))
                        Exit Try
                    End If
                End If

                ' dont show the GUI
                TabLessControlMain.Visible = False

                ' Init busy
                BusyMgnt.Busy(LanguageMgnt.GetFormMessage(theFormName, 55))

                ' Populate the treeview control from XML data file
                If theTreeXmlMgnt.LoadDataToTree(True) Then

                    ' Loading is done; the text changes while the remaining steps run.
                    BusyMgnt.Busy("...")

                    ' Check data
                    If TreeViewData.Nodes.Count > 0 Then

                        ' Events are turned back on before nodes are selected below, so the
                        ' selection handlers run for the new data.
                        PreferencesMgnt.FormIsLoading = False

                        bRet = True

                        ' The label and SetFileName are only updated after a successful load, so a
                        ' failed open never shows the new name.
                        LabelPasswordFile.Text = theFile
                        ' Init current file
                        SetFileName(theFile)

                        ' Expand the root node
                        If Not TreeViewData.Nodes.Item(0).IsExpanded Then
                            ' Only the root is expanded here; its children keep their saved
                            ' expansion state.
                            TreeViewData.Nodes.Item(0).Expand()
                        End If

                        ' Select the main category by default
                        Dim theNode As TreeNode = TreeMgnt.SearchNodeChildImage(cIcoMain,
                                                                                TreeViewData.Nodes.Item(0),
                                                                                False, True, True)

                        ' Node found?
                        If (theNode IsNot Nothing) Then

                            If Not theNode.IsExpanded Then
                                theNode.Expand()
                            End If

                            ' With AdvertizingView False the main category is expanded but not
                            ' selected: the root is selected, or nothing when ButtonStatusLoadWeb
                            ' is checked. With AdvertizingView True the main category node becomes
                            ' the selection.
                            If LicenceKeyManagement.AdvertizingView = False Then
                                If ButtonStatusLoadWeb.Checked Then
                                    TreeViewData.SelectedNode = Nothing
                                Else
                                    TreeViewData.SelectedNode = TreeViewData.Nodes.Item(0)
                                End If
                            Else
                                TreeViewData.SelectedNode = theNode
                            End If

                        Else
                            ' No main item found, set the root node
                            If Not ButtonStatusLoadWeb.Checked Then
                                ' Select the root node
                                TreeViewData.SelectedNode = TreeViewData.Nodes.Item(0)
                            End If

                            ' Just check to eventually load in activity any web page
                            If (LicenceKeyManagement.AdvertizingView = True) Then
                                ' Display web page
                                DisplayWebContent()
                            End If

                        End If

                        ' Init the options value from the TREE
                        If SetOptionValuesFromTree() = True Then

                            ' Backup database
                            If Len(DatabaseBackupFolderText.Text) > 0 Then

                                ' Rotative backup
                                If CheckBoxDatabaseAutoBackup.Checked Then
                                    ' Rotating backup in the chosen folder, with the number of
                                    ' copies taken from OptionNumberAutoBackup.
                                    BusyMgnt.Busy("1- Backup...")
                                    FileSystemLib.RotaBackupFile(theFile, OptionNumberAutoBackup.Value,
                                                                        DatabaseBackupFolderText.Text, "bak", True)

                                End If

                                ' Monthly backup
                                If CheckBoxDatabaseAutoBackupMonth.Checked Then
                                    ' The monthly copy takes a suffix of an underscore and the
                                    ' two-digit month, so in March the suffix is "_03".
                                    BusyMgnt.Busy("2- Backup...")
                                    FileSystemLib.BackupFile(theFile, "bak", True, False,
                                                                    DatabaseBackupFolderText.Text,
                                                                    "_" & Format(Now.Month, "0#"))

                                End If

                            Else
                                ' Directory does not exist. Log that error
                                If CheckBoxDatabaseAutoBackup.Checked Or CheckBoxDatabaseAutoBackupMonth.Checked = True Then
                                    ' A backup option is checked but no folder is set, so the
                                    ' problem is recorded in the error list instead of silently
                                    ' skipping the backup.
                                    ErrorListMgnt.AddError("MultiPassWord" & "- unable to backup database file." & "|Destination folder is not set.",
                                                           False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
                                End If

                            End If

                        End If

                        ' Manage Easy GUI
                        If DisplayMenuItemSimplyGUI.Checked Then

                            ' Fill the list view
                            SetEasyPasswordList()

                        End If

                    End If

                End If
            End If

            ' Managing display easy or full password view
            ListViewEasyPassword.Visible = DisplayMenuItemSimplyGUI.Checked
            ' Exactly one of the two views is visible, and the menu check decides which. These two
            ' lines are skipped when the method left the Try block early.
            TreeViewData.Visible = Not DisplayMenuItemSimplyGUI.Checked

        Catch ex As Exception
            ' An exception during load leaves bRet False; the Finally block still puts the
            ' interface back.
            ErrorListMgnt.AddError("MultiPassWord" & "- opening this database operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        Finally
            ' Enable interface
            BusyMgnt.Busy()
            ' Resets the loading flag on every path, including early exits where it was not
            ' cleared above.
            PreferencesMgnt.FormIsLoading = False
            TabLessControlMain.Visible = True

            ' Releases the helper; the loaded data remains in TreeViewData.
            theTreeXmlMgnt = Nothing
            If (ErrorListMgnt.theErrorList IsNot Nothing) Then
                ' Turns on the error button when the error list now holds entries from this open.
                ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
            End If
            ' Statistics are refreshed whether or not the open succeeded, so they match what the
            ' tree holds.
            UpdateStatistic()

            BusyMgnt.NotBusy(LabelStatusInfo)

        End Try

        ' True means the file was read and the tree has at least one node.
        Return bRet

    End Function
    ''' <summary>
    ''' Open selected pwd database by user
    ''' </summary>
    ''' <returns>True for success otherwise False</returns>
    Private Function OpenDataBase() As Boolean

        Dim bRet As Boolean = False

        Try

            ' Lets the user pick a file with the .pwd filter in the default folder; the chosen
            ' path goes to the overload, which rejects an empty name.
            bRet = OpenDataBase(DialogMgnt.DialogFileOpen(Me.GetDefaultTitle() &
                                                " (*.pwd)|*.pwd",
                                                cPwd,
                                                defaultMainDir,
                                                ApplicationTitle.Text))

        Catch ex As Exception
            ' Only exceptions raised while building or showing the dialog reach this handler,
            ' since the overload catches its own.
            ErrorListMgnt.AddError("MultiPassWord" & "- opening selected database operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try

        Return bRet

    End Function
    ''' <summary>
    ''' Save current database
    ''' </summary>
    ''' <returns>True for success otherwise False</returns>
    Private Function SaveDataBaseCheck() As Boolean

        ' Stays False when autosave is off, even though nothing went wrong.
        Dim bRet As Boolean = False

        Try
            ' With autosave on, the database is written straight away to defaultDatabase with the
            ' current key.
            If (CheckBoxDatabaseAutosave.Checked = True) Then
                bRet = SaveDataBase(defaultDatabase, _theCryptKey)
            Else
                ' With autosave off, the alert button marks unsaved changes; CloseDataBase later
                ' asks for confirmation while it is enabled.
                ButtonStatusAlert.Enabled = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord" & "- checking default database saving operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try

        Return bRet

    End Function
    ''' <summary>
    ''' Save defined database
    ''' </summary>
    ''' <param name="theFile">Database filename to save</param>
    ''' <param name="uncryptKey">Key used to crypt the content</param>
    ''' <returns>True for success otherwise False</returns>
    Private Function SaveDataBase(ByVal theFile As String, ByVal uncryptKey As String) As Boolean

        ' Stays False when there is no file name or the tree is empty, since no write is attempted
        ' then.
        Dim bRet As Boolean = False
        ' Helper built for this save only and released in the Finally block.
        Dim theTreeXmlMgnt As TreeViewXmlMgnt.TreeXmlMgnt = Nothing

        ' Both a file name and at least one tree node are needed before anything is changed or
        ' written.
        Try
            ' Need path
            If Len(theFile) > 0 And TreeViewData.Nodes.Count > 0 Then

                ' PasswordEdited is cleared before writing, so it is also cleared when the write
                ' then fails; the alert button records that failure instead.
                BusyMgnt.Busy(LanguageMgnt.GetFormMessage(theFormName, 48))
                ' Init changed
                PasswordEdited = False

                ' Update last changed date
                Dim theNode As TreeNode = TreeMgnt.SearchNodeChildImage(cIcoInfo, TreeViewData.Nodes.Item(0), False, True, True)
                ' The change date is updated only when the info node and its date child are both
                ' found under the root.
                If theNode IsNot Nothing Then

                    Dim theLoginDate As TreeNode = TreeMgnt.SearchNodeChildImage(cIcoDate, theNode, False, True, True)
                    If theLoginDate IsNot Nothing Then

                        ' Update the change date
                        Dim theDate() As String = Split(theLoginDate.Tag.ToString, "]|[")
                        ' The tag holds the creation and change dates separated by "]|["; the
                        ' first part is kept and the second replaced by today's short date, so
                        ' "A]|[B" becomes "A]|[" followed by today's date.
                        theLoginDate.Tag = theDate(0) & "]|[" & Format(Now, Application.CurrentCulture.DateTimeFormat.ShortDatePattern)

                    End If

                End If

                ' Update statistics
                UpdateStatistic()

                ' Init error list
                If (ErrorListMgnt.theErrorList IsNot Nothing) Then
                    ' Clears earlier errors so the error button afterwards shows only problems
                    ' from this save.
                    ErrorListMgnt.theErrorList.initErrorList()
                End If

                ButtonStatusError.Enabled = False

                ' This constructor binds the helper to the target file and the tree, so
                ' SaveUnderFile writes TreeViewData out to theFile.
                theTreeXmlMgnt = New TreeViewXmlMgnt.TreeXmlMgnt(theFile, TreeViewData)

                ' Save data
                logIt("Start database saving: " & theFile)

                ' Overrite log option, can generate a very big file when saving a database
                LogEventManagement.StartOrStopLog(True)

                ' The alert button is enabled exactly when the write reports failure, which is
                ' what SaveDataBaseCheck and CloseDataBase later act on.
                ButtonStatusAlert.Enabled = Not theTreeXmlMgnt.SaveUnderFile(True, True, uncryptKey)

                ' Classical log option
                LogEventManagement.StartOrStopLog(False)

                ' Logs whether a non-empty key was passed, that is whether the content was written
                ' encrypted.
                logIt("End database saving with crypting content: " & IIf(Len(uncryptKey) > 0, True, False).ToString)

                ' bRet means a save was attempted on a named, non-empty tree and SaveUnderFile
                ' reported success.
                bRet = Not ButtonStatusAlert.Enabled

            End If

        Catch ex As Exception
            ' An exception leaves bRet False; the Finally block still ends the busy state and
            ' refreshes the error button.
            ErrorListMgnt.AddError("MultiPassWord" & "- saving database operation failed: " & theFile & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        Finally
            theTreeXmlMgnt = Nothing
            If ErrorListMgnt.theErrorList IsNot Nothing Then
                ' Turns on the error button when the error list now holds entries from this save.
                ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
            End If

            BusyMgnt.NotBusy()

        End Try

        ' True only when SaveUnderFile succeeded.
        Return bRet

    End Function
    ''' <summary>
    ''' Save current database under defined location
    ''' </summary>
    Private Sub SaveDataBaseUnder()

        Try

            ' Ask for saving pwd
            If PasswordEdited = True Then

                ' Only Yes continues to the file dialog; No or Cancel ends the method without
                ' saving.
                Select Case DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 34), Nothing,
                                        MsgBoxStyle.YesNoCancel)

                    Case MsgBoxResult.Yes
                        PasswordEdited = False

                    Case Else
                        Exit Try

                End Select

            End If

            ' Asks for the new target file with the same .pwd filter and folder as the open
            ' dialog.
            Dim theNewFile As String = DialogMgnt.DialogFileSave(Me.GetDefaultTitle() & " (*.pwd)|*.pwd", cPwd, defaultMainDir,
                                                      ApplicationTitle.Text, Nothing, True)

            ' The new file is written with the current key, so it keeps the same encryption as the
            ' open database.
            If (SaveDataBase(theNewFile, _theCryptKey) = True) Then

                ' The shown name and the current file switch only after the write succeeded; on
                ' failure the form keeps pointing at the old file.
                LabelPasswordFile.Text = theNewFile
                ' Init current file
                SetFileName(theNewFile)

            End If

        Catch ex As Exception
            ' Exceptions here are only recorded; the current file name is left as it was.
            ErrorListMgnt.AddError("MultiPassWord" & "- saving database under file operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try

    End Sub
    ''' <summary>
    ''' Close database
    ''' </summary>
    ''' <returns>True for success otherwise False</returns>
    Private Function CloseDataBase() As Boolean

        ' Stays False when the user declines either question, and callers such as
        ' OpenDataBaseRecent then keep the current database.
        Dim bRet As Boolean = False

        Try

            ' Ask for saving pwd
            If PasswordEdited = True Then

                ' Only Yes lets the close go on; No and Cancel both keep the database open.
                Select Case DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 34), Nothing,
                                        MsgBoxStyle.YesNoCancel)

                    Case MsgBoxResult.Yes
                        PasswordEdited = False

                    Case Else
                        Exit Try

                End Select

            End If

            ' Check alert
            If ButtonStatusAlert.Enabled = True Then
                ' While the alert button is enabled the last save failed or was never done, so the
                ' user must confirm before data is dropped.
                If DialogMgnt.DialogTrueFalse(LanguageMgnt.GetFormMessage(theFormName, 7), Nothing) = False Then
                    ' Declining keeps the database open and the alert state as it was.
                    Exit Try
                End If

                ' Init alert state
                ButtonStatusAlert.Enabled = False

            End If

            ' reset the default database
            defaultDatabase = Nothing
            ' Keeps only the part of the window title before " - ", removing the part added for
            ' the open file.
            Me.Text = StringMgnt.StrBefore(Me.Text, " - ")

            ' Init menu
            InitPWD()

            ' Init properties
            InitProperties()

            ' Init options value
            InitOptionsValue()

            ' Menus, property fields and options are reset above before the tree is emptied.
            LabelPasswordFile.Text = Nothing

            ' Clean data
            TreeViewData.Nodes.Clear()

            ' Init font
            TreeViewData.Font = New Drawing.Font(TreeViewData.Font.Name, 11)
            ' The tree's font keeps its family at size 11 and the colours go back to the system
            ' window colour; ListMPWdata and the easy list view then copy these so all three views
            ' match.
            TreeViewData.BackColor = Color.FromName("Window")
            TreeViewData.ShowPlusMinus = False
            ' Both views stay hidden until the next successful open sets one of them visible.
            TreeViewData.Visible = False
            ListMPWdata.Font = TreeViewData.Font

            ' Init the list view
            ListViewEasyPassword.Visible = False
            ListViewEasyPassword.Font = TreeViewData.Font
            ' Takes the tree's colour so the easy list view matches it on the next open.
            ListViewEasyPassword.BackColor = TreeViewData.BackColor

            ' Update icons
            MainGUIenable()

            ' Update statistics
            UpdateStatistic()

            ' Display about
            DisplayAbout()

            ' Reached only when every reset step above ran without an exception.
            bRet = True

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord" & "- closing database operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try

        ' True means the form is now in the no-database state.
        Return bRet

    End Function
    ''' <summary>
    ''' Init properties database fields
    ''' </summary>
    Private Sub InitProperties()

        Try

            ' Both date labels start at today's date, and DisplayProperties overwrites them from
            ' the tree when a date node is present.
            LabelDateInfoCreate.Text = Format(Now, Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
            LabelDateInfoChange.Text = LabelDateInfoCreate.Text
            TextPropertyName.Text = ""
            TextPropertyUser.Text = ""
            TextPropertyPassword.Text = ""
            TextPropertyConfirm.Text = ""
            TextPropertyNote.Text = ""

            ' Init password stat
            TextPropertyPasswordChanged()

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord" & "- init database properties operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try

    End Sub
    ''' <summary>
    ''' Display the database properties
    ''' </summary>
    Private Sub DisplayProperties(ByVal theNode As TreeNode)

        ' The node whose children fill the property fields.
        Dim theCurrentNode As TreeNode

        Try
            ' Init database properties
            InitProperties()

            ' With no node passed in, the info node under the root is looked up instead.
            theCurrentNode = theNode
            If (theCurrentNode Is Nothing) Then
                ' Get info node
                theCurrentNode = TreeMgnt.SearchNodeChildImage(cIcoInfo,
                                                               TreeViewData.Nodes(0), False, True, True)
            End If

            ' Check node
            If (theCurrentNode IsNot Nothing AndAlso (theCurrentNode.SelectedImageKey = cIcoInfo)) Then

                ' Update the password
                TextPropertyPassword.Text = _theCryptKey
                ' The password fields show the key currently in use, so the confirm box starts
                ' equal to it.
                TextPropertyConfirm.Text = TextPropertyPassword.Text

                ' Check the childs
                For Each objChild As TreeNode In theCurrentNode.Nodes()

                    ' Each child fills the field that matches its image key; children with other
                    ' keys are ignored.
                    Select Case objChild.ImageKey

                        Case cIcoDate

                            ' The date tag has the form "create]|[change", the same form
                            ' SaveDataBase writes; each part fills its label only when IsDate
                            ' accepts it.
                            If Not (objChild.Tag Is Nothing) Then
                                ' Dates
                                Dim theDate() As String = Split(objChild.Tag.ToString, "]|[")

                                ' Create & change dates
                                If IsDate(theDate(0)) Then
                                    LabelDateInfoCreate.Text = Format(CDate(theDate(0)), Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
                                End If

                                If IsDate(theDate(1)) Then
                                    LabelDateInfoChange.Text = Format(CDate(theDate(1)), Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
                                End If

                            End If

                        Case cIcoCustom

                            ' Name
                            TextPropertyName.Text = objChild.Text

                        ' Here the key is matched against the literal text Login rather than a
                        ' named constant.
                        Case "Login"

                            ' User
                            TextPropertyUser.Text = objChild.Text

                        Case cIcoNote

                            ' The note field is rebuilt from the quote children of the note node,
                            ' each followed by a new line, so two quotes give two lines.
                            TextPropertyNote.Text = Nothing
                            For Each objChildNote As TreeNode In objChild.Nodes

                                Select Case objChildNote.ImageKey

                                    Case cIcoQuote

                                        TextPropertyNote.Text &= objChildNote.Text & vbNewLine

                                End Select

                            Next

                    End Select

                Next
            End If

            ' Disable OK button
            ButtonOkProperty.Enabled = False

            ' Focus on property tab
            TabLessControlMain.SelectedTab = TabPageProperty

        Catch ex As Exception
            ' Any failure here leaves the fields as InitProperties set them.
            ErrorListMgnt.AddError("MultiPassWord" & "- display database properties operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try

    End Sub
    ''' <summary>
    ''' Display data options
    ''' </summary>
    Private Sub DisplayOptions(Optional ByVal theNode As TreeNode = Nothing)

        ' Options are loaded from the given node, or from the tree when none is given, before the
        ' option tab is shown.
        Try
            ' Init menu
            InitPWD()

            ' Get the tree options
            SetOptionValuesFromTree(theNode)

            ' Update status
            If ImageListIcon.Images.Count > 0 Then
                ' The first icon marks a backup folder that does not exist and the second one that
                ' exists; the check only runs when the image list has images.
                If Not Directory.Exists(DatabaseBackupFolderText.Text) Then
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(0)
                Else
                    PictureBackupDirConfirm.Image = ImageListIcon.Images(1)
                End If
            End If

            ' Focus on option tab
            TabLessControlMain.SelectedTab = TabPageOption

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord" & "- display database options operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try

    End Sub
    ''' <summary>
    ''' Display database statistics
    ''' </summary>
    Private Sub DisplayStatistic()

        ' Statistics are recomputed before the tab is shown, so it never shows old counts.
        Try

            ' Init statistics
            UpdateStatistic()

            ' Focus on statistics tab
            TabLessControlMain.SelectedTab = TabPageStat

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord" & "- displaying database statistics operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try

    End Sub
    ''' <summary>
    ''' Display web site information
    ''' </summary>
    Private Sub DisplayWebInfo()

        ' A local Info.htm page is preferred; the online page is only used when that file is
        ' missing.
        Try

            ' Get the main directory
            Dim theFile As String = FileSystemLib.CheckPath(My.Application.Info.DirectoryPath) & "Info.htm"
            If File.Exists(theFile) Then
                Me.WebBrowserInfo.Navigate(theFile)
            Else
                ' Display web pages
                If LanguageMgnt.isFrenchLanguage() = False Then
                    ' The online page is chosen by language: the index-EN page unless the language
                    ' is French, and the index page otherwise; both open at the operation anchor.
                    Me.WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/MultiPassWord/index-EN.html#operation")
                Else
                    Me.WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/MultiPassWord/index.html#operation")
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord" & "- displaying info web page operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try


    End Sub
    ''' <summary>
    ''' Display web content
    ''' </summary>
    Private Sub DisplayWebContent()

        ' The about split panel may have been hidden by DisplayAbout during loading, so it is
        ' shown again here.
        Try

            ' Display again the split container
            If Not Me.SplitAbout.Visible Then

                ' Display it
                Me.SplitAbout.Visible = True

            End If

            ' The second panel, which holds the WebAbout browser, is only shown when
            ' AdvertizingView is True.
            Me.SplitAbout.Panel2Collapsed = Not LicenceKeyManagement.AdvertizingView

            ' Display the help web page
            If LanguageMgnt.isFrenchLanguage() = False Then

                Me.WebCopyright.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/MultiPassWord/copyright-EN.html")

                ' The pub page loads only when AdvertizingView is True; otherwise WebAbout is not
                ' navigated.
                If LicenceKeyManagement.AdvertizingView Then
                    ' Display real web page
                    Me.WebAbout.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/MultiPassWord/pub-EN.html")
                End If

            Else

                Me.WebCopyright.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/MultiPassWord/copyright.html")

                If LicenceKeyManagement.AdvertizingView Then
                    ' Display real web page
                    Me.WebAbout.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/MultiPassWord/pub.html")
                End If

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord" & "- displaying web content operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try


    End Sub
    ''' <summary>
    ''' Display web site help
    ''' </summary>
    Private Sub DisplayHelpContent()

        ' Only non-French languages navigate to the help page; with French the browser keeps its
        ' current page, but the tab is still shown.
        Try

            ' Display help web pages only for English
            If LanguageMgnt.isFrenchLanguage() = False Then
                Me.WebBrowserInfo.Navigate("https://" & LanguageMgnt.GetMessage(100) & "/MultiPassWord/index-EN.html")
            End If

            ' Focus on Information tab
            TabLessControlMain.SelectedTab = TabPageInfo

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord" & "- displaying help content operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try


    End Sub
    ''' <summary>
    ''' Show About window
    ''' </summary>
    Private Sub DisplayAbout(Optional ByVal initSelectedNode As Boolean = True)

        Try

            ' Clears the tree selection by default; pass False to keep the current selection.
            If initSelectedNode Then
                ' Init selected node
                TreeViewData.SelectedNode = Nothing
            End If

            ' Modify title
            If (My.Application.Info.Title <> "") Then
                ' The title falls back to the assembly name without extension when the application
                ' title is empty.
                Me.ApplicationTitle.Text = My.Application.Info.Title
            Else
                ' Only the file name part is kept, so an extension on the assembly name is
                ' dropped.
                Me.ApplicationTitle.Text = IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
            End If

            ' Format with 2 decimals
            Me.ApplicationVersion.Text = String.Format("Version {0}.{1:00}.{2}.{3}",
                                    My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build,
                                    My.Application.Info.Version.Revision)
            Me.ApplicationCopyright.Text = My.Application.Info.Copyright

            ' While the form is loading and ButtonStatusLoadWeb is checked, the web split panel is
            ' hidden so no web page is loaded; otherwise DisplayWebContent loads it.
            If ButtonStatusLoadWeb.Checked And PreferencesMgnt.FormIsLoading Then
                Me.SplitAbout.Visible = False
            Else
                ' Display best web page
                DisplayWebContent()
            End If

            ' Focus on About tab
            TabLessControlMain.SelectedTab = TabPageAbout

            ' Display if a new version is available
            Me.TimerNewVersion.Enabled = Me.LabelNewRelease.Visible

        Catch ex As Exception
            ' Any exception here only affects the about tab and is recorded in the error list.
            ErrorListMgnt.AddError("MultiPassWord" & "- displaying about display tab operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try

    End Sub
    ''' <summary>
    ''' Display about window image form software
    ''' </summary>
    ''' <param name="theTitle">Window title (not used)</param>
    Private Sub ShowAboutDialog(Optional ByVal theTitle As String = Nothing)

        Dim AboutSoftwareForm As AboutSoftwareDialog = Nothing

        Try
            ' The dialog receives the same logActivity value that the tree helper gets in
            ' OpenDataBase.
            AboutSoftwareForm = New AboutSoftwareDialog(logActivity)
            ' Shown modally; the method returns only once the dialog is closed.
            If (AboutSoftwareForm IsNot Nothing) Then
                ' Display window
                AboutSoftwareForm.ShowDialog()
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord" & "- displaying about window operation failed." & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        Finally
            ' Disposed in Finally so the dialog is released even when showing it threw.
            If (AboutSoftwareForm IsNot Nothing) Then
                AboutSoftwareForm.Dispose()
            End If
            AboutSoftwareForm = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Update the main GUI when a pwd is open, closed or modified
    ''' </summary>
    ''' <param name="Value">True when a database is open</param>
    ''' <returns>Result of the tree GUI update</returns>
    Private Function MainGUIenable(Optional ByVal Value As Boolean = False) As Boolean

        ' Takes its value from MainGUIenableTree; stays False when an exception occurs first.
        Dim bRet As Boolean = False

        Try
            ' Enable / Disable GUI items
            FileMenuItemNew.Enabled = Not Value
            FileMenuItemOpen.Enabled = Not Value
            FileMenuItemClose.Enabled = Value
            FileMenuItemMerge.Enabled = Value
            FileMenuItemSave.Enabled = Value
            FileMenuItemSaveUnder.Enabled = Value
            FileMenuItemProperties.Enabled = Value
            FileMenuItemOptions.Enabled = Value
            ' Every category item is disabled here whatever Value is; EnableCategoryOptionGUI and
            ' MainGUIenableTree run afterwards.
            CategoryMenuItemNew.Enabled = False
            CategoryMenuItemChange.Enabled = False
            CategoryMenuItemSort.Enabled = False
            CategoryMenuItemDelete.Enabled = False
            CategoryMenuItemSearch.Enabled = False
            CategoryMenuItemEndPassword.Enabled = False
            CategoryMenuItemImport.Enabled = False
            CategoryMenuItemExport.Enabled = False
            ToolMainNew.Enabled = Not Value
            ToolMainOpen.Enabled = Not Value
            ToolMainClose.Enabled = Value
            ' The toolbar follows the same pattern as the File menu items above.
            ToolMainSave.Enabled = Value

            ' Category options
            Me.EnableCategoryOptionGUI()

            ' Update main icons
            bRet = MainGUIenableTree()

        Catch ex As Exception
            ' The Value that was passed is included in the error text to show which state change
            ' failed.
            ErrorListMgnt.AddError("MultiPassWord" & "- enabling GUI operation failed: " & CStr(Value) & "|" & ex.Message,
                                   False, False, True, True, LogEventManagement.TypeOfLog.BOTH)
        End Try

        ' Returns the result of the tree-side update.
        Return bRet

    End Function

End Class
