' Event handlers for a language-database editing dialog. They cover choosing the Google source and
' target languages, closing with checks for unsaved edits, mirroring statistics counts, comparing
' per-screen counts with a second language, and the Application grid's store and tool buttons. The
' handlers share the dirty flags dataLanguageChanged, dataGridApplicationChanged,
' dataGridWindowChanged and dataGridClassChanged: edit handlers and StoreApplicationLabel set or
' clear them, and Cancel reads them. Counts come from theLanguageDB. Most handlers wrap their work
' in Try/Catch and send a "LanguageDialog-" message, with the exception text after a "|", to
' AddError.
Imports GoogleTranslator
Partial Public Class LanguageDialog
    Inherits System.Windows.Forms.Form
    '

    Private Sub ButtonGoogleConfigurationCountrySource_Click(sender As Object, e As EventArgs) Handles ButtonGoogleConfigurationCountrySource.Click
        ' The language names from TranslatorG.Languages are copied one by one into a VB
        ' Collection, which is the type this call passes to DialogList.
        Dim theList As IEnumerable(Of String) = Nothing
        Dim theAdditionalList As Collection = Nothing
        Dim theOutputList As String
        '
        Try
            '
            ' Dialog to select language:
            '
            theList = TranslatorG.Languages
            ' A freshly created Collection is never Nothing, so the check below really depends on
            ' theList. The non-short-circuit And is harmless here because both operands are plain
            ' null tests.
            theAdditionalList = New Collection
            '
            If theList IsNot Nothing And theAdditionalList IsNot Nothing Then
                For Each item As String In theList
                    theAdditionalList.Add(item)
                Next
                '
                theOutputList = DialogList(GetFormMessage(Me.Name, 2), theAdditionalList, Nothing, StrBefore(ButtonGoogleConfigurationCountrySource.Text, ":").Trim(), StrAfter(ButtonGoogleConfigurationCountrySource.Text, ":").Replace("...", "").Trim(), ComboBoxStyle.DropDownList)
                ' An empty answer leaves both the button text and the stored preference unchanged.
                If Len(theOutputList) > 0 Then
                    ' The text is rebuilt in the same "Caption: value..." form, so picking "fr"
                    ' turns "Source: en..." into "Source: fr...", and the next click can parse it
                    ' again.
                    ButtonGoogleConfigurationCountrySource.Text = StrBefore(ButtonGoogleConfigurationCountrySource.Text, ":") & ": " & theOutputList & "..."
                    ' The choice is saved under the button's Name, with
                    ' TranslatorG.GoogleTitlePrefs as the third argument, so the source and
                    ' destination buttons keep separate entries.
                    SetPreferences(Me.ButtonGoogleConfigurationCountrySource.Name, theOutputList, TranslatorG.GoogleTitlePrefs)
                End If
                '
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- selecting Google source language operation failed|" & ex.Message)
        Finally
            ' The Finally block drops the temporary Collection whether or not the dialog
            ' succeeded.
            theAdditionalList = Nothing
        End Try
        '
    End Sub
    '
    Private Sub ButtonGoogleConfigurationCountryDestination_Click(sender As Object, e As EventArgs) Handles ButtonGoogleConfigurationCountryDestination.Click
        ' Same flow as the source-language handler, but it parses, rewrites and saves the
        ' destination button's own text and preference key.
        Dim theList As IEnumerable(Of String) = Nothing
        Dim theAdditionalList As Collection = Nothing
        Dim theOutputList As String
        '
        Try
            '
            ' Dialog to select language:
            '
            theList = TranslatorG.Languages
            theAdditionalList = New Collection
            '
            If theList IsNot Nothing And theAdditionalList IsNot Nothing Then
                For Each item As String In theList
                    theAdditionalList.Add(item)
                Next
                '
                theOutputList = DialogList(GetFormMessage(Me.Name, 2), theAdditionalList, Nothing, StrBefore(ButtonGoogleConfigurationCountryDestination.Text, ":").Trim(), StrAfter(ButtonGoogleConfigurationCountryDestination.Text, ":").Replace("...", "").Trim(), ComboBoxStyle.DropDownList)
                If Len(theOutputList) > 0 Then
                    ButtonGoogleConfigurationCountryDestination.Text = StrBefore(ButtonGoogleConfigurationCountryDestination.Text, ":") & ": " & theOutputList & "..."
                    SetPreferences(Me.ButtonGoogleConfigurationCountryDestination.Name, theOutputList, TranslatorG.GoogleTitlePrefs)
                End If
                '
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- selecting Google target language operation failed|" & ex.Message)
        Finally
            theAdditionalList = Nothing
        End Try
        '
    End Sub
    '
    Private Sub ButtonHelp_Click(sender As Object, e As EventArgs) Handles ButtonHelp.Click
        '
        Try
            '
            If (ButtonHelp.Tag Is Nothing) Then
                ' With no Tag there is nothing to open, so the button is disabled to stop further
                ' clicks. Otherwise the Tag text is handed to Process.Start.
                ButtonHelp.Enabled = False
            Else
                Process.Start(ButtonHelp.Tag.ToString)
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- accessing to help window operation failed.|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub ButtonRecord_Click(sender As Object, e As EventArgs) Handles ButtonRecord.Click
        '
        Try
            '
            If (ButtonApplyApplicationChange.Enabled Or ButtonApplyWindow.Enabled Or ButtonApplyClass.Enabled) AndAlso DialogYesNo(GetFormMessage(Me.Name, 20), "Message Database", MsgBoxStyle.YesNoCancel) <> vbYes Then
                ' An enabled Apply button stands for grid changes that have not been applied;
                ' StoreApplicationLabel ties the Application one to its dirty flag. AndAlso means
                ' the question is asked only when one of them is enabled, and any answer other
                ' than Yes sets DialogResult to None, which keeps the form open.
                Me.DialogResult = System.Windows.Forms.DialogResult.None
            Else
                '
                Busy()
                '
                DisableMainButton(False)
                '
                ' Close form with ok
                '
                Me.DialogResult = DialogResult.OK
                '
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- setting Ok window operation failed.|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        ' Answer holds the reply to each save prompt. CancelAction records whether at least one
        ' change was discarded, which decides the final DialogResult.
        Dim Answer As Integer
        Dim CancelAction As Boolean
        '
        Try
            '
            CancelAction = False
            '
            ' ask to save current changes of current language screen
            '
            If dataLanguageChanged Then
                ' The four dirty flags are checked in this order: language info, Application grid,
                ' Window grid, Class grid. Only a No reply discards that change and moves on. Yes
                ' or Cancel sets DialogResult to None and leaves at once, so later flags are not
                ' asked about.
                Answer = DialogYesNo(GetFormMessage(Me.Name, 7), , MsgBoxStyle.YesNoCancel)
                If Answer = vbNo Then
                    ' store change old value => consider not changed
                    dataLanguageChanged = False
                    CancelAction = True
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If
            '
            If dataGridApplicationChanged Then
                ' The prompt adds the current country and the Application label so the user can
                ' tell which grid is meant. The Window and Class prompts below add the selection
                ' held in their list's Tag and the tab title.
                Answer = DialogYesNo(GetFormMessage(Me.Name, 7) & vbNewLine & vbNewLine & vbTab & CountryList.Text & vbNewLine & vbTab & ToolLabelApplication.Text, , MsgBoxStyle.YesNoCancel)
                If Answer = vbNo Then
                    ' store change old value => consider not changed
                    dataGridApplicationChanged = False
                    CancelAction = True
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If
            '
            If dataGridWindowChanged Then
                Answer = DialogYesNo(GetFormMessage(Me.Name, 7) & vbNewLine & vbNewLine & vbTab & CountryList.Text & " / " & WindowList.Tag.ToString & vbNewLine & vbTab & TabDatabase.TabPages("TabPageWindow").Text, , MsgBoxStyle.YesNoCancel)
                If Answer = vbNo Then
                    ' store change old value => consider not changed
                    dataGridWindowChanged = False
                    CancelAction = True
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If
            '
            If dataGridClassChanged Then
                Answer = DialogYesNo(GetFormMessage(Me.Name, 7) & vbNewLine & vbNewLine & vbTab & CountryList.Text & " / " & ClassList.Tag.ToString & vbNewLine & vbTab & TabDatabase.TabPages("TabPageClass").Text, , MsgBoxStyle.YesNoCancel)
                If Answer = vbNo Then
                    ' store change old value => consider not changed
                    dataGridClassChanged = False
                    CancelAction = True
                Else
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If
            '
            Busy()
            '
            DisableMainButton(False)
            '
            ' Close form with Cancel
            '
            If CancelAction Then
                ' Cancel means pending edits were discarded, while No means nothing was pending.
                ' The caller can tell the two cases apart, for example No alone for a clean
                ' dialog.
                Me.DialogResult = DialogResult.Cancel
            Else
                Me.DialogResult = DialogResult.No
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- setting Cancel window operation failed.|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub ButtonStatusError_Click(sender As Object, e As EventArgs) Handles ButtonStatusError.Click
        '
        Try
            '
            ' Activated from error button in menu.
            ' Not used in language dialog
            '
            logIt("Ask to display error window.")
            ' The error list is shown only if one exists. After it is displayed, the button's
            ' Enabled state is re-read from stateErrorList so it reflects the list's current
            ' state.
            If ErrorListMgnt.theErrorList IsNot Nothing Then
                ErrorListMgnt.theErrorList.Display()
                ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- status Error displaying operation failed.|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub LabelStatusInfo_DoubleClick(sender As Object, e As EventArgs) Handles LabelStatusInfo.DoubleClick
        '
        Try
            '
            ' Double click will display value
            '
            If Len(LabelStatusInfo.Text) > 0 Then
                ' An empty status label does nothing. Otherwise its full text is shown in a
                ' message dialog.
                DialogMessage(LabelStatusInfo.Text)
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- displaying label status operation failed.|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub CountryNote_TextChanged(sender As Object, e As EventArgs) Handles CountryNote.TextChanged
        '
        Try
            '
            ' enabling button (but not database change)
            '
            dataLanguageChanged = True
            ' A note edit marks the language info as changed and enables both its Apply button and
            ' Record. The grid dirty flags are not touched, so the Cancel prompts for the grids
            ' are unaffected.
            ButtonApplyInformationChange.Enabled = True
            ButtonRecord.Enabled = True
            '
        Catch ex As Exception
            AddError("LanguageDialog- changing country description operation failed: " & CountryDisplay.Text & "|" & ex.Message, True)
        End Try
        '
    End Sub
    '
    Private Sub LinkLanguageFile_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLanguageFile.LinkClicked
        '
        Try
            '
            Process.Start(LinkLanguageFile.Text)
            '
        Catch ex As Exception
            AddError("LanguageDialog- opening country file link operation failed: " & CountryDisplay.Text & "|" & ex.Message, True)
        End Try
        '
    End Sub
    '
    Private Sub LinkLanguageFile_TextChanged(sender As Object, e As EventArgs) Handles LinkLanguageFile.TextChanged
        '
    End Sub
    '
    Private Sub TextVersionMajor_TextChanged(sender As Object, e As EventArgs) Handles TextVersionMajor.TextChanged
        '
        Try
            '
            If IsNumeric(TextVersionMajor.Text) Then
                ' Record stays enabled only while the major version text is numeric. For example
                ' "2" enables it and "" or "2a" disables it. A non-numeric value does not clear
                ' dataLanguageChanged.
                dataLanguageChanged = True
                ButtonRecord.Enabled = True
            Else
                ButtonRecord.Enabled = False
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- changing Major version operation failed: " & TextVersionMajor.Text & "|" & ex.Message, True)
        End Try
        '
    End Sub
    '
    Private Sub TextVersionMinor_TextChanged(sender As Object, e As EventArgs) Handles TextVersionMinor.TextChanged
        '
        Try
            '
            If IsNumeric(TextVersionMinor.Text) Then
                ' Same rule as the major version. Because each box only sets Record from its own
                ' text, a numeric minor can re-enable Record while the major box still holds a
                ' non-numeric value.
                dataLanguageChanged = True
                ButtonRecord.Enabled = True
            Else
                ButtonRecord.Enabled = False
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- changing Minor version operation failed: " & TextVersionMinor.Text & "|" & ex.Message, True)
        End Try
        '
    End Sub
    '
    Private Sub LabelNbTotal_TextChanged(sender As Object, e As EventArgs) Handles LabelNbTotal.TextChanged
        '
        Try
            '
            If theLanguageDB IsNot Nothing Then
                ' Whenever the per-country count label changes, the matching "All" label is
                ' refreshed from the overload called without arguments. StoreApplicationLabel, by
                ' contrast, passes a country name. Nothing happens while theLanguageDB is Nothing.
                LabelNbTotalAll.Text = theLanguageDB.CountryAllLabelCount.ToString
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- changing Total count value operation failed.|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub LabelNbApplication_TextChanged(sender As Object, e As EventArgs) Handles LabelNbApplication.TextChanged
        '
        Try
            '
            If theLanguageDB IsNot Nothing Then
                ' The Application label pairs with CountryMessageCount. This pairing is the one
                ' StoreApplicationLabel triggers when it rewrites LabelNbApplication.
                LabelNbApplicationAll.Text = theLanguageDB.CountryMessageCount.ToString
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- changing Application count value operation failed.|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub LabelNbMessage_TextChanged(sender As Object, e As EventArgs) Handles LabelNbMessage.TextChanged
        '
        Try
            '
            If theLanguageDB IsNot Nothing Then
                ' The Message label pairs with CountryMsgFormCount, the same count that fills the
                ' first comparison column in the screen statistics.
                LabelNbMessageAll.Text = theLanguageDB.CountryMsgFormCount.ToString
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- changing Message count value operation failed.|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub LabelNbControl_TextChanged(sender As Object, e As EventArgs) Handles LabelNbControl.TextChanged
        '
        Try
            '
            If theLanguageDB IsNot Nothing Then
                ' The Control label pairs with CountryControlCount.
                LabelNbControlAll.Text = theLanguageDB.CountryControlCount.ToString
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- changing Control count value operation failed.|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub LabelNbTip_TextChanged(sender As Object, e As EventArgs) Handles LabelNbTip.TextChanged
        '
        Try
            '
            If theLanguageDB IsNot Nothing Then
                ' The Tip label pairs with CountryTipCount.
                LabelNbTipAll.Text = theLanguageDB.CountryTipCount.ToString
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- changing Tip count value operation failed.|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub LabelNbClass_TextChanged(sender As Object, e As EventArgs) Handles LabelNbClass.TextChanged
        '
        Try
            '
            If theLanguageDB IsNot Nothing Then
                ' The Class label pairs with CountryMsgClassCount.
                LabelNbClassAll.Text = theLanguageDB.CountryMsgClassCount.ToString
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- changing Class count value operation failed.|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub ButtonExportStatScreen_Click(sender As Object, e As EventArgs) Handles ButtonExportStatScreen.Click
        '
        Try
            '
            LVexportToCSV(ListViewStatScreen, ColumnScreenName.Text & "-" & CountryDisplay.Text)
            '
        Catch ex As Exception
            AddError("LanguageDialog- exporting screens statistics operation failed: " & CountryDisplay.Text & "|" & ex.Message, True)
        End Try
        '
    End Sub
    '
    Private Sub ButtonCompareStatScreen_Click(sender As Object, e As EventArgs) Handles ButtonCompareStatScreen.Click
        ' AnswerCountry is declared outside the Try so the Catch can include the chosen language
        ' in its error message.
        Dim AnswerCountry As String = Nothing
        Dim theColumnHeader As ColumnHeader
        '
        Try
            '
            If theLanguageDB Is Nothing Or ListViewStatScreen.Items.Count <= 0 Then Exit Sub
            '
            ' Dialog to select a language to compare
            '
            AnswerCountry = DialogList(GetFormMessage(Me.Name, 2), theLanguageDB.GetCountries, , , ComboBoxStyle.DropDownList, CountryDisplay.Text)
            If Len(AnswerCountry) > 0 Then
                ' check if column already added
                If Not ListViewStatScreen.Columns.ContainsKey("SecondColumnMsg") Then
                    ' The three "#2" comparison columns are looked up by Name. A second comparison
                    ' therefore reuses them and overwrites their values instead of adding more
                    ' columns.
                    theColumnHeader = ListViewStatScreen.Columns.Add(ColumnScreenMessage.Text & " #2")
                    theColumnHeader.Name = "SecondColumnMsg"
                    theColumnHeader.TextAlign = HorizontalAlignment.Center
                    theColumnHeader.Width = 80
                End If
                If Not ListViewStatScreen.Columns.ContainsKey("SecondColumnLabel") Then
                    theColumnHeader = ListViewStatScreen.Columns.Add(ColumnScreenLabel.Text & " #2")
                    theColumnHeader.Name = "SecondColumnLabel"
                    theColumnHeader.TextAlign = HorizontalAlignment.Center
                    theColumnHeader.Width = 80
                End If
                If Not ListViewStatScreen.Columns.ContainsKey("SecondColumnTip") Then
                    theColumnHeader = ListViewStatScreen.Columns.Add(ColumnScreenTip.Text & " #2")
                    theColumnHeader.Name = "SecondColumnTip"
                    theColumnHeader.TextAlign = HorizontalAlignment.Center
                    theColumnHeader.Width = 80
                End If
                ' Add other language statistic
                ListViewStatScreen.SelectedItems.Clear()
                ' Each row holds the screen name in SubItems(0), the current country's message,
                ' control and tip counts in 1 to 3, and the chosen language's counts in 4 to 6. A
                ' fresh row has four subitems, so "Count <= 4" adds index 4. On a repeat
                ' comparison the slot already exists and is overwritten.
                For Each theItem As ListViewItem In ListViewStatScreen.Items
                    If theItem.SubItems.Count <= 4 Then theItem.SubItems.Add("")
                    theItem.SubItems(4).Text = theLanguageDB.CountryMsgFormCount(AnswerCountry, theItem.Text).ToString
                    ' The selection was cleared before the loop, so only mismatched rows end up
                    ' selected. For example, 12 messages here against 10 in the other language
                    ' selects the row. CInt expects both cells to hold numeric text.
                    If CInt(theItem.SubItems(4).Text) <> CInt(theItem.SubItems(1).Text) Then theItem.Selected = True
                    If theItem.SubItems.Count <= 5 Then theItem.SubItems.Add("")
                    theItem.SubItems(5).Text = theLanguageDB.CountryControlCount(AnswerCountry, theItem.Text).ToString
                    If CInt(theItem.SubItems(5).Text) <> CInt(theItem.SubItems(2).Text) Then theItem.Selected = True
                    If theItem.SubItems.Count <= 6 Then theItem.SubItems.Add("")
                    theItem.SubItems(6).Text = theLanguageDB.CountryTipCount(AnswerCountry, theItem.Text).ToString
                    If CInt(theItem.SubItems(6).Text) <> CInt(theItem.SubItems(3).Text) Then theItem.Selected = True
                Next
                If ListViewStatScreen.SelectedItems.Count > 0 Then
                    ' The first mismatched row is scrolled into view so the user sees where the
                    ' counts differ.
                    ListViewStatScreen.SelectedItems(0).EnsureVisible()
                End If
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- adding other languages statistic to compare operation failed: " & CountryDisplay.Text & "/" & AnswerCountry & "|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub ListViewStatScreen_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListViewStatScreen.MouseDoubleClick
        '
        Try
            ' Only the first selected row is used. The tabs switch to the window's control page
            ' only when ComboBoxCheckValue returns True for that screen name in WindowList.
            If ListViewStatScreen.SelectedItems.Count > 0 Then
                If ComboBoxCheckValue(WindowList, ListViewStatScreen.SelectedItems(0).Text) Then
                    TabDatabase.SelectedTab = TabPageWindow
                    TabPageScreen.SelectedTab = TabPageControl
                End If
            End If
        Catch ex As Exception
            AddError("LanguageDialog- double clicking screens item operation failed: " & CountryDisplay.Text & "|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub ListViewStatScreen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListViewStatScreen.SelectedIndexChanged
        '
    End Sub
    '
    ' record Application grid window values in database ' Sheet
    '
    Private Function StoreApplicationLabel(Optional askingFileStore As Boolean = True) As Boolean
        ' The function returns True only when StoreLabelsApplication succeeds. The optional flag
        ' controls whether the user is offered a write of the whole database to its source file.
        Dim returnValue As Boolean = False
        '
        Try
            '
            If Len(CountryList.Text) > 0 Then
                ' An empty CountryList skips all work. The Finally block still runs NotBusy and
                ' resets the Apply button.
                Busy()
                '
                logIt("Recording Application-Label from [" & CountryDisplay.Text & "]")
                If theLanguageDB.StoreLabelsApplication(Me, CountryDisplay.Text) Then
                    If askingFileStore Then
                        ' Upon recording item in database or checking. Record language database to file
                        If DialogYesNo(GetFormMessage(Me.Name, 9), , MsgBoxStyle.YesNoCancel) = vbYes Then
                            ' Only a Yes reply writes the file. DisableMainButton receives the
                            ' negation of WriteToFile's result.
                            Busy("Writing language database to Source file...")
                            ' will unbusy
                            DisableMainButton(Not theLanguageDB.WriteToFile)
                        End If
                    End If
                    ' data recorded: not changed
                    dataGridApplicationChanged = False
                    ' The dirty flag is cleared only on success, so when storing fails the Finally
                    ' block leaves the Apply button enabled.
                    returnValue = True
                End If
                ' The count is refreshed whether or not storing succeeded. Setting this label's
                ' text also fires LabelNbApplication_TextChanged, which refreshes the
                ' all-countries count.
                LabelNbApplication.Text = theLanguageDB.CountryMessageCount(CountryList.Text).ToString
                '
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- storing Application-Label operation failed: " & CountryDisplay.Text & "|" & ex.Message)
        Finally
            ButtonApplyApplicationChange.Enabled = dataGridApplicationChanged
            NotBusy()
        End Try
        '
        Return returnValue
    End Function
    '
    Private Sub CheckEnableApplicationGrid()
        ' Every tool button except Import is disabled first and re-enabled only when the grid
        ' holds data rows, so an empty grid can still be filled by importing. RowCount minus one
        ' is tested, for example 1 gives 0 and the buttons stay off, while 3 gives 2 and they are
        ' turned on.
        Try
            '
            ButtonCopyApplication.Enabled = False
            ButtonSearchApplication.Enabled = False
            ButtonCompareApplication.Enabled = False
            ButtonWRTranslateApplication.Enabled = False
            ButtonGoogleTranslateApplication.Enabled = False
            ButtonBingTranslateApplication.Enabled = False
            ButtonPreviewApplication.Enabled = False
            ButtonPrintApplication.Enabled = False
            ButtonExportApplication.Enabled = False
            ButtonImportApplication.Enabled = True
            If DataGridApplication.RowCount - 1 <= 0 Then Exit Sub
            ButtonCopyApplication.Enabled = True
            ButtonSearchApplication.Enabled = True
            ButtonCompareApplication.Enabled = True
            ButtonWRTranslateApplication.Enabled = True
            ButtonGoogleTranslateApplication.Enabled = True
            ButtonBingTranslateApplication.Enabled = True
            ButtonPreviewApplication.Enabled = True
            ButtonPrintApplication.Enabled = True
            ButtonExportApplication.Enabled = True
            '
        Catch ex As Exception
            AddError("LanguageDialog- enabling Application Buttons operation failed.|" & ex.Message)
        End Try
    End Sub
    '
    Private Sub ButtonCopyApplication_Click(sender As Object, e As EventArgs) Handles ButtonCopyApplication.Click
        '
        Try
            ' copy all row to clipboard
            RowToClipboard(DataGridApplication)
            '
        Catch ex As Exception
            AddError("LanguageDialog- copying data row Application content operation failed.|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub ButtonSearchApplication_ButtonClick(sender As Object, e As EventArgs) Handles ButtonSearchApplication.ButtonClick
        '
        Try
            '
            SimpleSearch(DataGridApplication, , TabPageApplication.Text)
            '
        Catch ex As Exception
            AddError("LanguageDialog- searching Application label operation failed: " & CountryDisplay.Text & "|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub ButtonSearchAdvanceApplication_Click(sender As Object, e As EventArgs) Handles ButtonSearchAdvanceApplication.Click
        '
        Try
            '
            AdvancedSearch(DataGridApplication, TabPageApplication.Text)
            '
        Catch ex As Exception
            AddError("LanguageDialog- advanced searching Application label operation failed: " & CountryDisplay.Text & "|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub ButtonSearchReplaceApplication_Click(sender As Object, e As EventArgs) Handles ButtonSearchReplaceApplication.Click
        '
        Try
            '
            ReplaceSearch(DataGridApplication, , TabPageApplication.Text)
            '
        Catch ex As Exception
            AddError("LanguageDialog- replacing Application label operation failed: " & CountryDisplay.Text & "|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub ButtonCompareApplication_Click(sender As Object, e As EventArgs) Handles ButtonCompareApplication.Click
        ' The handler asks for a language, fetches that language's generic labels with
        ' GetGenericLabels, and gives them to MessagesListComparison along with the button tooltip
        ' and tab title.
        Dim LanguageAnswer As String = Nothing
        '
        Try
            '
            If theLanguageDB Is Nothing Then Exit Sub
            '
            ' Dialog to select a language to compare
            '
            LanguageAnswer = DialogList(GetFormMessage(Me.Name, 2), theLanguageDB.GetCountries, , , ComboBoxStyle.DropDownList, CountryDisplay.Text)
            ' An empty choice ends the comparison without touching the grid.
            If Len(LanguageAnswer) <= 0 Then Exit Sub
            '
            ' Fill generic-application label list
            '
            MessagesListComparison(DataGridApplication, theLanguageDB.GetGenericLabels(LanguageAnswer), LanguageAnswer, ButtonCompareApplication.ToolTipText, TabPageApplication.Text)
            '
        Catch ex As Exception
            AddError("LanguageDialog- comparing generic Messages operation failed: " & CountryDisplay.Text & " vs " & LanguageAnswer & "|" & ex.Message)
        End Try
        '
    End Sub
    '
    Private Sub ButtonWRTranslateApplication_Click(sender As Object, e As EventArgs) Handles ButtonWRTranslateApplication.Click
        '
        Try
            '
            Dim stringResult As String = Nothing
            ' Column 1 and row 0 are starting values for SelectedCellGrid. The result is written
            ' back to whichever cell these variables point to after that call.
            Dim columnIndex As Integer = 1
            Dim rowIndex As Integer = 0
            If SelectedCellGrid(stringResult, columnIndex, rowIndex, DataGridApplication) Then
                ' The selected cell's text goes through the WordReference translator dialog. An
                ' empty result leaves the cell unchanged.
                stringResult = WordReferenceMgnt.DisplayTranslatorWR(stringResult)
                If Len(stringResult) > 0 Then
                    DataGridApplication.Rows(rowIndex).Cells(columnIndex).Value = stringResult
                End If
            End If
            '
        Catch ex As Exception
            AddError("LanguageDialog- opening Application Translator dialog operation failed: " & CountryDisplay.Text & "|" & ex.Message)
        End Try
        '
    End Sub
    '
End Class
