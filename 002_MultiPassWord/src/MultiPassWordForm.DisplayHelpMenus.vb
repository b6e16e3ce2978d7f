' Handles the form's Display, Help/Internet, toolbar and category commands, mostly by delegating
' to other form methods and library helpers. Each handler catches its own exceptions and reports
' them through ErrorListMgnt rather than letting them reach the UI thread. Language changes follow
' one path: pick a country, save it as the "Language" preference, reapply labels with
' ReadLabelWindow, then refresh the web panel unless the form is still loading. Handlers that open
' modal dialogs raise stopTimer first and clear it in Finally, and busy indicators are always
' released in Finally.
Imports System.IO
Imports LibraryGlobal

Partial Public Class MultiPassWordForm
    Inherits System.Windows.Forms.Form

#Region "Members"
#End Region

#Region "Components"

    ' Containers
#End Region

#Region "Menu Dislay"
    ''' <summary>
    ''' Toggles simple (easy) mode. If a password is being edited, the user must confirm; Yes clears
    ''' PasswordEdited, and any other answer returns before the check state or preference is
    ''' touched. The new state is saved under the "Global" section, keyed by the menu item's name.
    ''' Turning simple mode on while the tray status button is checked also runs that button's click
    ''' handler with the same sender and args.
    ''' </summary>
    Private Sub DisplayMenuItemSimplyGUI_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemSimplyGUI.Click
        Try
            If Me.PasswordEdited Then
                Me.logIt("Ask to swith to Easy Mode but current password is editing...", False)
                Select Case LibraryGlobal.DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Name, 34))
                    Case Windows.Forms.DialogResult.Yes
                        Me.PasswordEdited = False
                    ' Leaving here keeps the menu check, the column layout and the saved
                    ' preference exactly as they were.
                    Case Else
                        Exit Sub
                End Select
            End If
            ' The toggle happens only after any pending edit has been confirmed. The main column
            ' is resized only when entering simple mode, not when leaving it.
            Me.DisplayMenuItemSimplyGUI.Checked = Not Me.DisplayMenuItemSimplyGUI.Checked
            If Me.DisplayMenuItemSimplyGUI.Checked Then
                Me.ResizeMainColumnOfEasyList()
            End If
            ' Save new preferences
            LibraryGlobal.PreferencesMgnt.SetPreferences(DisplayMenuItemSimplyGUI.Name.ToString, DisplayMenuItemSimplyGUI.Checked, "Global")
            If DisplayMenuItemSimplyGUI.Checked And Me.ButtonStatusIconTray.Checked Then
                Me.ButtonStatusIconTray_Click(sender, e)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- setting simply GUI operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the language database editor and acts on its result. Cancel reloads the language data
    ''' from its file; the language list menu is enabled only if that load succeeds, and only then
    ''' are local messages reset. OK saves the current country as the preference and reapplies
    ''' window labels. Any other result does nothing. If currentLanguage is Nothing, only the
    ''' Finally block runs.
    ''' </summary>
    Private Sub DisplayMenuItemLanguage_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemLanguage.Click
        Try
            If LanguageMgnt.currentLanguage IsNot Nothing Then
                LanguageMgnt.currentLanguage.SetBusy(Me.LabelStatusInfo, "Displaying Language database...")
                Select Case LanguageMgnt.currentLanguage.Display(, True, True, Me.Name)
                    Case Windows.Forms.DialogResult.Cancel
                        Me.DisplayMenuItemListLanguage.Enabled = LanguageMgnt.LoadAppLanguage(LanguageMgnt.currentLanguage.dataFile, Me.logActivity, Me.DatabaseBackupFolderText.Text)
                        If Me.DisplayMenuItemListLanguage.Enabled Then
                            Me.SetLocalMessage(False)
                        End If
                        ' GetNodeCount(False) counts root nodes only. The check keeps Nodes(0)
                        ' from being read on an empty tree, where the selection is left unset.
                        If Me.TreeViewData.GetNodeCount(False) > 0 Then
                            Me.TreeViewData.SelectedNode = Me.TreeViewData.Nodes(0)
                        End If
                    Case Windows.Forms.DialogResult.OK
                        LibraryGlobal.PreferencesMgnt.SetPreferences("Language", LanguageMgnt.currentLanguage.currentCountry)
                        If Not LibraryGlobal.LanguageMgnt.ReadLabelWindow(Me, Me.components) Then
                            ErrorListMgnt.AddError("MultiPassWord- Unable to set labels' language.|" & LanguageMgnt.currentLanguage.currentCountry)
                        End If
                        Me.UpdateLanguageList(False)
                        If Me.TreeViewData.GetNodeCount(False) > 0 Then
                            Me.TreeViewData.SelectedNode = Me.TreeViewData.Nodes(0)
                        End If
                End Select
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- opening language editor operation failed.|" & ex.Message)
        Finally
            ' Runs on every path, including when currentLanguage was Nothing and SetBusy was never
            ' called.
            LibraryGlobal.BusyMgnt.NotBusy(Me.LabelStatusInfo)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the language database by copying "Language-backup.xml" from the startup folder over
    ''' the current language data file, then reloading it. A missing backup or a failed copy is
    ''' logged, and declining the prompt does nothing. The CheckPath result is joined to the file
    ''' name with no separator, so it must already end with one.
    ''' </summary>
    Private Sub DisplayMenuItemLanguageInit_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemLanguageInit.Click
        Try
            Dim _defaultLanguageDatabase As String = LibraryGlobal.FileSystemLib.CheckPath(Application.StartupPath) & "Language-backup.xml"
            If File.Exists(_defaultLanguageDatabase) Then
                If LibraryGlobal.DialogMgnt.DialogYesNo(LanguageMgnt.GetMessage(77)) = vbYes Then
                    BusyMgnt.Busy("Messages && Labels...")
                    If LibraryGlobal.FileSystemLib.CopyTheFile(_defaultLanguageDatabase, LanguageMgnt.currentLanguage.dataFile) Then
                        ' Load Language DAtabase
                        Me.DisplayMenuItemListLanguage.Enabled = LanguageMgnt.LoadAppLanguage(LanguageMgnt.currentLanguage.dataFile, Me.logActivity, Me.DatabaseBackupFolderText.Text)
                        ' Local messages and the language list are refreshed only when the reload
                        ' succeeded; otherwise the list menu stays disabled.
                        If Me.DisplayMenuItemListLanguage.Enabled Then
                            Me.SetLocalMessage(False)
                            Me.UpdateLanguageList(True)
                        End If
                    Else
                        LibraryGlobal.ErrorListMgnt.AddError("Initializing from default database labels operation failed.|" & _defaultLanguageDatabase)
                    End If
                End If
            Else
                LibraryGlobal.ErrorListMgnt.AddError("Default database labels does not exist. Initialization failed.|" & _defaultLanguageDatabase)
            End If
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- initializing language database operation failed.|" & ex.Message)
        Finally
            ' Add blog palce
            Me.HelpMenuItemInternetBlog.Visible = LanguageMgnt.isFrenchLanguage
            ' The blog entry is shown only for French, whatever the outcome above. NotBusy also
            ' runs when Busy was never reached, for example after a declined prompt.
            LibraryGlobal.BusyMgnt.NotBusy()
        End Try
    End Sub

    ''' <summary>
    ''' Deliberately empty: choosing a language is handled by the SelectedIndexChanged handler
    ''' below.
    ''' </summary>
    Private Sub DisplayMenuItemListLanguage_Click(sender As Object, e As EventArgs) Handles DisplayMenuItemListLanguage.Click
        ' Nothing to do if you select a language -> DisplayMenuItemListLanguage.selectedindexSelected
    End Sub

    ''' <summary>
    ''' Switches the UI language to the country named in the list. If a password node is selected,
    ''' or any node whose parent is a "Folder", the selection first moves up to the parent and
    ''' InitPWD runs, so no password-level view stays open while labels change. For example, with a
    ''' password under a folder selected, the folder becomes selected before the switch. An empty
    ''' list text only logs that the current country is kept.
    ''' </summary>
    Private Sub DisplayMenuItemListLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DisplayMenuItemListLanguage.SelectedIndexChanged
        Try
            If LanguageMgnt.currentLanguage IsNot Nothing Then
                If Len(DisplayMenuItemListLanguage.Text) > 0 Then
                    If TreeViewData.SelectedNode IsNot Nothing Then
                        Select Case TreeViewData.SelectedNode.ImageKey
                            Case "Password"
                                TreeViewData.SelectedNode = TreeViewData.SelectedNode.Parent
                                Me.InitPWD()
                            Case Else
                                If TreeViewData.SelectedNode.Parent IsNot Nothing AndAlso TreeViewData.SelectedNode.Parent.ImageKey = "Folder" Then
                                    TreeViewData.SelectedNode = TreeViewData.SelectedNode.Parent
                                    Me.InitPWD()
                                End If
                        End Select
                    End If

                    LibraryGlobal.BusyMgnt.Busy(LabelStatusInfo, "Changing current language: " & DisplayMenuItemListLanguage.Text)

                    ' Get current label title
                    Dim _previousLabel = Me.Text

                    ' On success the drop-down is closed, the country is saved as the "Language"
                    ' preference and labels are reread. On failure only an error naming the
                    ' rejected text is added. In both cases the window title captured above is put
                    ' back, overriding whatever ReadLabelWindow set.
                    If LibraryGlobal.LanguageMgnt.currentLanguage.SetCountryUsing(DisplayMenuItemListLanguage.Text) Then
                        ' Close menu language
                        Me.DisplayMenuItem.HideDropDown()
                        ' Save current preferences
                        LibraryGlobal.PreferencesMgnt.SetPreferences("Language", LibraryGlobal.LanguageMgnt.currentLanguage.currentCountry)
                        ' Set head menu with new language
                        If Not LibraryGlobal.LanguageMgnt.ReadLabelWindow(Me, Me.components) Then
                            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- Unable to read new labels' language.|" & LibraryGlobal.LanguageMgnt.currentLanguage.currentCountry)
                        End If
                    Else
                        LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- Unable to set new labels' language with: [" & DisplayMenuItemListLanguage.Text & "]|" & LibraryGlobal.LanguageMgnt.currentLanguage.currentCountry)
                    End If
                    ' Restore title label
                    Me.Text = _previousLabel
                Else
                    logIt("Set to empty Language. Use current: " & LibraryGlobal.LanguageMgnt.currentLanguage.currentCountry, False)
                End If
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- selecting language operation failed.|" & ex.Message)
        Finally
            ' While FormIsLoading is set (for example when the saved language is applied at
            ' startup), the web content is not refreshed. Otherwise it is chosen and displayed
            ' after every change, even one that failed.
            If Not LibraryGlobal.PreferencesMgnt.FormIsLoading Then
                ' Select information web content
                Me.DisplayWebContent()
                ' Display web page
                Me.DisplayWebInfo()
            End If

            LibraryGlobal.BusyMgnt.NotBusy()
        End Try
    End Sub
#End Region

#Region "Menu Internet"
    ''' <summary>
    ''' Display check new release dialog
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DisplayCheckRelease()
        ' Stop timer to not disturb the user
        Me.stopTimer = True
        Try
            ' Check new version
            If LibraryGlobal.AppMgnt.CheckNewVersionDialog("https://" & LibraryGlobal.LanguageMgnt.GetMessage(100) & cWebProgramSite & "release.html", LibraryGlobal.LanguageMgnt.GetFormMessage(Me.theFormName, 40), LibraryGlobal.LanguageMgnt.GetFormMessage(Me.theFormName, 41) & vbCrLf & String.Format("Version {0}.{1:00}.{2}.{3}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision), , Me.logActivity) Then
                ' Yes open history page
                Me.DisplayProgramHistory()
                ' When the check returns True, the history page opens and the label stays visible,
                ' so the user can reopen that page later through LabelNewRelease_Click.
                Me.LabelNewRelease.Visible = True
            Else
                Me.LabelNewRelease.Visible = False
            End If
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- checking software version from web site operation failed.|" & ex.Message)
        Finally
            Me.stopTimer = False
        End Try
    End Sub

    ''' <summary>
    ''' DisplayHelpContent runs first so the information browser is shown before navigating. French
    ''' selects the version page's version anchor; other languages select the English page's
    ''' download anchor.
    ''' </summary>
    Private Sub DisplayProgramHistory()
        Try
            Me.DisplayHelpContent()
            If LibraryGlobal.LanguageMgnt.isFrenchLanguage Then
                WebBrowserInfo.Navigate("https://" & LibraryGlobal.LanguageMgnt.GetMessage(100) & cWebProgramSite & "version.html#version")
            Else
                WebBrowserInfo.Navigate("https://" & LibraryGlobal.LanguageMgnt.GetMessage(100) & cWebProgramSite & "version-EN.html#download")
            End If
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- viewing program history from web operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reopens the same history page that was shown when a new release was found.
    ''' </summary>
    Private Sub LabelNewRelease_Click(sender As Object, e As EventArgs) Handles LabelNewRelease.Click
        Try
            Me.DisplayProgramHistory()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- launching web access on new version operation failed.|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same check as the toolbar release button, including the timer pause.
    ''' </summary>
    Private Sub HelpMenuItemInternetVersion_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetVersion.Click
        Try
            Me.DisplayCheckRelease()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- checkink new release dialog operation failed.|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' French opens the site root built from cWebProgramSite. Other languages use a fixed English
    ''' index path instead of cWebProgramSite. Process.Start with a URL hands it to the default
    ''' browser.
    ''' </summary>
    Private Sub HelpMenuItemInternetWeb_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetWeb.Click
        Try
            Dim _webpage As String = Nothing
            If LanguageMgnt.isFrenchLanguage Then
                _webpage = "https://" & LibraryGlobal.LanguageMgnt.GetMessage(100) & cWebProgramSite
            Else
                _webpage = "https://" & LibraryGlobal.LanguageMgnt.GetMessage(100) & "/MultiPassWord/index-EN.html"
            End If

            Process.Start(_webpage)
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- opening main web page operation failed.|" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Only shown for French, as set in DisplayMenuItemLanguageInit_Click; the page itself is
    ''' opened by AppMgnt.
    ''' </summary>
    Private Sub HelpMenuItemInternetBlog_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetBlog.Click
        Try
            LibraryGlobal.AppMgnt.DisplayBlog()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- opening blog page operation failed.|" & ex.Message, True)
        End Try
    End Sub
    Private Sub HelpMenuItemInternetYouTube_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetYouTube.Click
        Try
            LibraryGlobal.AppMgnt.DisplayYoutube()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- opening Youtube page operation failed.|" & ex.Message, True)
        End Try
    End Sub
    Private Sub HelpMenuItemInternetTwitter_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetTwitter.Click
        Try
            LibraryGlobal.AppMgnt.DisplayTwitter()
        Catch ex As Exception
            ErrorListMgnt.AddError("MultiPassWord- opening Twitter page operation failed.|" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the donation anchor on the French or English version page according to the current
    ''' language.
    ''' </summary>
    Private Sub HelpMenuItemInternetDonate_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetDonate.Click
        Try
            If LanguageMgnt.isFrenchLanguage Then
                Process.Start("https://" & LibraryGlobal.LanguageMgnt.GetMessage(100) & cWebProgramSite & "version.html#donate")
            Else
                Process.Start("https://" & LibraryGlobal.LanguageMgnt.GetMessage(100) & cWebProgramSite & "version-EN.html#donate")
            End If
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- opening donation web page operation failed.|" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Pauses the timer while the opinion dialog is open; Finally resumes it even if the dialog
    ''' throws.
    ''' </summary>
    Private Sub HelpMenuOpinion_Click(sender As Object, e As EventArgs) Handles HelpMenuOpinion.Click
        ' Stop timer to not disturb the user
        Me.stopTimer = True
        Try
            ' Display dialog
            LibraryGlobal.EmailMgnt.DisplaySendOpinion(Me.logActivity)
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- display opinion dialog operation failed.|" & ex.Message)
        Finally
            Me.stopTimer = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows the licence key dialog. Only a confirmed dialog leads to saving the keys to
    ''' "Licence.lic" in defaultMainDir. After a successful save, the two customer labels are stored
    ''' as preferences and adverts are turned off. Finally refreshes the web content on every path,
    ''' so a new licence state is reflected at once.
    ''' </summary>
    Private Sub HelpMenuItemInternetKey_Click(sender As Object, e As EventArgs) Handles HelpMenuItemInternetKey.Click
        Try
            Dim _theLicenceKey As New LicenceKeyManagement.ClassLicence(Me.logActivity)
            If _theLicenceKey IsNot Nothing Then
                If _theLicenceKey.GetDialog Then
                    If Not _theLicenceKey.SaveKeys(Me.defaultMainDir & "Licence.lic") Then
                        LibraryGlobal.ErrorListMgnt.AddError("Unable to record Licence file. Please check destination authorization: " & Me.defaultMainDir)
                    Else
                        ' The keys become "Label1" and "Label2" in the "Licence" section.
                        LibraryGlobal.PreferencesMgnt.SetPreferences("Label" & CStr(1), _theLicenceKey.CustomerLabel1, "Licence")
                        LibraryGlobal.PreferencesMgnt.SetPreferences("Label" & CStr(2), _theLicenceKey.CustomerLabel2, "Licence")
                        ' Set not to advert anymore
                        LibraryGlobal.LicenceKeyManagement.AdvertizingView = False
                    End If
                End If
            End If
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- opening licence key file operation failed.|" & ex.Message, True)
        Finally
            Me.DisplayWebContent()
        End Try
    End Sub

    Private Sub HelpMenuItemSystem_Click(sender As Object, e As EventArgs) Handles HelpMenuItemSystem.Click
        Try
            LibraryGlobal.BusyMgnt.Busy(Me.HelpMenuItemSystem.Text)
            ' Joins the general, main board and processor information with line breaks. The title
            ' is the application title followed by its version text.
            LibraryGlobal.DialogMgnt.DialogMessageLong(LibraryGlobal.AppMgnt.GetSystemInformation & vbCrLf & LibraryGlobal.AppMgnt.GetSystemMainBoardCard & vbCrLf & LibraryGlobal.AppMgnt.GetSystemProcessor, ApplicationTitle.Text & " " & ApplicationVersion.Text)
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- display system information operation failed.|" & ex.Message)
        Finally
            LibraryGlobal.BusyMgnt.NotBusy()
        End Try
    End Sub
    Private Sub HelpMenuItemManual_Click(sender As Object, e As EventArgs) Handles HelpMenuItemManual.Click
        Try
            Me.DisplayHelpContent()
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- opening help web page operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub HelpMenuItemAbout_Click(sender As Object, e As EventArgs) Handles HelpMenuItemAbout.Click
        Try
            ' Passes Nothing, whereas the toolbar About button passes its tooltip text.
            Me.ShowAboutDialog(Nothing)
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- launching about display operation failed.|" & ex.Message)
        End Try
    End Sub
#End Region

#Region "Toolbar"
    Private Sub ToolMainExit_Click(sender As Object, e As EventArgs) Handles ToolMainExit.Click
        Try
            ' Toolbar buttons below mirror menu actions; each one catches its own error so a
            ' failing action cannot crash the form.
            Me.EndProgram()
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- from icon exit program operation failed.|" & ex.Message)
        End Try
    End Sub

    Private Sub ToolMainTray_Click(sender As Object, e As EventArgs) Handles ToolMainTray.Click
        Try
            Me.ToIconProgram()
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- from icon minimize program operation failed.|" & ex.Message)
        End Try
    End Sub

    Private Sub ToolMainNew_Click(sender As Object, e As EventArgs) Handles ToolMainNew.Click
        Try
            ' A False result from NewDataBase is followed by CloseDataBase.
            If Not Me.NewDataBase() Then
                ' Close database
                Me.CloseDataBase()
            End If
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- from icon new database operation failed.|" & ex.Message)
        End Try
    End Sub

    Private Sub ToolMainOpen_Click(sender As Object, e As EventArgs) Handles ToolMainOpen.Click
        Try
            ' Same pattern as the new database button: a failed open is followed by CloseDataBase.
            If Not Me.OpenDataBase() Then
                ' Close database
                Me.CloseDataBase()
            End If
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- from icon opening database operation failed.|" & ex.Message)
        End Try
    End Sub

    Private Sub ToolMainClose_Click(sender As Object, e As EventArgs) Handles ToolMainClose.Click
        Try
            ' Close database
            Me.CloseDataBase()
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- from icon closing database operation failed.|" & ex.Message)
        End Try
    End Sub

    Private Sub ToolMainSave_Click(sender As Object, e As EventArgs) Handles ToolMainSave.Click
        Try
            ' Writes to the current database path with the key held by the form.
            Me.SaveDataBase(Me.defaultDatabase, Me._theCryptKey)
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- from icon saving current database operation failed.|" & ex.Message)
        End Try
    End Sub

    Private Sub ToolMainDonate_Click(sender As Object, e As EventArgs) Handles ToolMainDonate.Click
        Try
            ' Always opens the French version page's donate anchor; unlike the Help menu entry, it
            ' does not depend on the language.
            Process.Start("https://" & LibraryGlobal.LanguageMgnt.GetMessage(100) & cWebProgramSite & "version.html#donate")
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- opening paypal web page operation failed.|" & ex.Message, True)
        End Try
    End Sub
    Private Sub ToolMainAdvert_Click(sender As Object, e As EventArgs) Handles ToolMainAdvert.Click
        Try
            ' Reuses the licence key handler, including its web content refresh.
            Me.HelpMenuItemInternetKey_Click(sender, e)
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- launching licence key window operation failed.|" & ex.Message, True)
        End Try
    End Sub

    Private Sub ToolMainRelease_Click(sender As Object, e As EventArgs) Handles ToolMainRelease.Click
        Try
            ' Same check as the Help menu, including the timer pause and the LabelNewRelease
            ' update.
            Me.DisplayCheckRelease()
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- displaying new release dialog operation failed.|" & ex.Message)
        End Try
    End Sub

    Private Sub ToolMainInformation_Click(sender As Object, e As EventArgs) Handles ToolMainInformation.Click
        Try
            Me.DisplayHelpContent()
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- opening information tab operation failed.|" & ex.Message)
        End Try
    End Sub

    Private Sub ToolMainAbout_Click(sender As Object, e As EventArgs) Handles ToolMainAbout.Click
        Try
            ' Passes the button's tooltip text to the About dialog.
            Me.ShowAboutDialog(Me.ToolMainAbout.ToolTipText)
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- opening about tab operation failed.|" & ex.Message)
        End Try
    End Sub
#End Region

#Region "Category"
    ''' <summary>
    ''' Add new category
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolDataViewCategoryNew_ButtonClick(sender As Object, e As EventArgs) Handles ToolDataViewCategoryNew.ButtonClick
        ' Every category action requires a selected tree node and returns silently otherwise. The
        ' selected image key is logged before acting.
        Try
            If Me.TreeViewData.SelectedNode Is Nothing Then Exit Sub
            Me.logIt("Ask to add new password category from button: " & TreeViewData.SelectedNode.SelectedImageKey, False)
            Me.AddCategory()
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- adding new category operation failed.|" & ex.Message)
        End Try
    End Sub

    Private Sub ToolDataViewCategoryNewDefault_Click(sender As Object, e As EventArgs) Handles ToolDataViewCategoryNewDefault.Click
        Try
            If Me.TreeViewData.SelectedNode Is Nothing Then Exit Sub
            Me.logIt("Ask to add default password category: " & TreeViewData.SelectedNode.SelectedImageKey, False)
            ' Adds the default categories under the selected node; the second argument is passed
            ' as False.
            Me.AddCategoryDefault(Me.TreeViewData.SelectedNode, False)
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- adding default category operation failed.|" & ex.Message)
        End Try
    End Sub
    Private Sub ToolDataViewCategoryChange_ButtonClick(sender As Object, e As EventArgs) Handles ToolDataViewCategoryChange.ButtonClick
        Try
            ' Same guard as adding a category: no selection means no change.
            If Me.TreeViewData.SelectedNode Is Nothing Then Exit Sub
            Me.logIt("Ask to change current category label from button: " & TreeViewData.SelectedNode.SelectedImageKey, False)
            Me.ChangeCategory()
        Catch ex As Exception
            LibraryGlobal.ErrorListMgnt.AddError("MultiPassWord- changing current category operation failed.|" & ex.Message)
        End Try
    End Sub
#End Region
End Class
