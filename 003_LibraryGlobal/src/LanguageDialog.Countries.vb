' Lets the user browse and maintain the languages in theLanguageDB: choosing, creating, renaming
' and deleting a language, exporting it to XML, importing it from XML, merging another database
' into it, and configuring the translators. Selecting an entry in CountryList asks about unsaved
' work and then assigns CountryDisplay.Text. The CountryDisplay TextChanged handler does the
' actual reload, filling the title, the statistics, the application grid, the window list and the
' class list through SetApplicationTable, UpdateFormList and UpdateClassList. Four dirty flags
' (dataLanguageChanged, dataGridApplicationChanged, dataGridWindowChanged, dataGridClassChanged)
' decide when the user is prompted and which apply buttons are enabled. CountryDisplay.Tag keeps
' the last country that loaded without error, so the display can be rolled back to it.
Option Strict On
Option Explicit On

Imports ErrorManagement
Imports SystemTool
Imports System.IO
Imports LibraryTool.ControlTabLess
Imports GoogleTranslator
Imports LibraryTool.LogEventManagement
Imports LibraryTool.XmlDataMgnt
Imports System.Windows


Partial Public Class LanguageDialog
	Inherits System.Windows.Forms.Form

#Region "Classes of Data Update"

	''' <summary>
	''' Adds to WindowList the forms of the language named in CountryList and reselects currentForm
	''' if it is there, otherwise the first form. WindowList is not cleared here, so the caller must
	''' clear it first or entries are duplicated. The tab tooltip shows the date currentForm last
	''' changed.
	''' </summary>
	Private Sub UpdateFormList(ByVal currentForm As String)
		Try
			Me.TabPageWindow.ToolTipText = Nothing
			' Nothing converts to 0 here, so this only tests for a non-empty name; with an empty
			' name the tooltip stays blank.
			If Len(currentForm) > Nothing Then
				Me.TabPageWindow.ToolTipText = Me.theLanguageDB.FormsChanged(Me.CountryList.Text, currentForm).ToLongDateString
			End If

			Dim idx As Integer = -1
			Dim langForms As Collection = Me.theLanguageDB.GetForms(Me.CountryList.Text)
			If langForms IsNot Nothing Then
				For Each lForms As String In langForms
					' Add returns the new item's index, so idx ends at the position of the
					' matching form. For example, forms A, B, C with currentForm B give idx 1.
					If lForms = currentForm Then
						idx = WindowList.Items.Add(lForms)
					Else
						WindowList.Items.Add(lForms)
					End If
				Next
			End If

			' The flag is cleared both before and after SelectedIndex is assigned, so it ends
			' false whatever the selection change triggers.
			dataGridWindowChanged = False
			If Me.WindowList.Items.Count > Nothing Then
				Me.WindowList.Enabled = True
				Me.WindowTitle.Enabled = True
				' When currentForm was not found, idx is still -1 and the first form is selected
				' instead.
				If idx < 0 Then idx = 0
				Me.WindowList.SelectedIndex = idx
			Else
				Me.WindowList.Enabled = False
				Me.WindowTitle.Enabled = False
			End If

			dataGridWindowChanged = False

		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- updating Form list operation failed: " + currentForm + "|" + ex.Message, True, False, True, True, TypeOfLog.LogError)
		End Try
	End Sub

	''' <summary>
	''' Rebuilds ClassList and its grid from the language shown in CountryDisplay and reselects
	''' currentClass, or the first class if currentClass is absent. When GetClasses returns Nothing,
	''' the list stays empty, the enabled states are left as they were and the count label is not
	''' refreshed.
	''' </summary>
	Private Sub UpdateClassList(ByVal currentClass As String)
		Try
			ClassList.Items.Clear()
			DataGridClass.Rows.Clear()

			Dim idx As Integer = -1
			Dim langClasses As Collection = Me.theLanguageDB.GetClasses(Me.CountryDisplay.Text)
			If langClasses IsNot Nothing Then
				For Each lClasses As String In langClasses
					If lClasses = currentClass Then
						idx = Me.ClassList.Items.Add(lClasses)
					Else
						Me.ClassList.Items.Add(lClasses)
					End If
				Next

				dataGridClassChanged = False
				If Me.ClassList.Items.Count > Nothing Then
					Me.ClassList.Enabled = True
					Me.ClassTitle.Enabled = True
					' If the class was not found, the selection falls back to index 0, as in
					' UpdateFormList.
					If idx < 0 Then idx = 0
					Me.ClassList.SelectedIndex = idx
				Else
					Me.ClassList.Enabled = False
					Me.ClassTitle.Enabled = False
				End If
				dataGridClassChanged = False

				' Count label reflects the rebuilt list, e.g. "3" after three classes were added.
				ClassNameLabelCount.Text = Me.ClassList.Items.Count.ToString
			End If

		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- updating Class list operation failed: " + currentClass + "|" + ex.Message, True, False, True, True, TypeOfLog.LogError)
		End Try
	End Sub

	''' <summary>
	''' Fills the two-column application grid with the generic labels of fromCountry, as key/label
	''' pairs in ascending key order (the SortedDictionary order). Nothing is loaded if the country
	''' is unknown or the grid has no columns yet. The tab tooltip receives the date the labels last
	''' changed.
	''' </summary>
	Private Sub SetApplicationTable(ByVal fromCountry As String)
		Try
			Me.DataGridApplication.Rows.Clear()
			Me.TabPageApplication.ToolTipText = Nothing
			If theLanguageDB.CheckCountry(fromCountry) AndAlso Me.DataGridApplication.ColumnCount > Nothing Then
				' An upper bound of 1 gives two cells, one for the key and one for the label text;
				' the same array is reused for every row.
				Dim Parameters As String() = New String(1) {}
				Dim item As SortedDictionary(Of Integer, String) = theLanguageDB.GetGenericLabels(fromCountry)
				For Each StatK As Integer In item.Keys
					' Nothing is 0, so only keys greater than zero become rows; key 0 and negative
					' keys are skipped.
					If StatK > Nothing Then
						Parameters(Nothing) = StatK.ToString
						Parameters(1) = item.Item(StatK)
						Me.DataGridApplication.Rows.Add(Parameters)
					End If
				Next
				Me.TabPageApplication.ToolTipText = Me.theLanguageDB.LabelsChanged(fromCountry).ToLongDateString
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- unable to set Application language labels: " + fromCountry + "|" + ex.Message, True, False, True, True, TypeOfLog.LogError)
		End Try
	End Sub

#End Region

#Region "Country setting management"

	Private Sub CountryList_Click(sender As Object, e As EventArgs) Handles CountryList.Click
	End Sub

	''' <summary>
	''' Handles a new pick in the language list. It confirms that unsaved edits may be dropped, then
	''' hands the switch over to CountryDisplay.
	''' </summary>
	Private Sub CountryList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CountryList.SelectedIndexChanged
		Try
			' Also stops the re-entry caused by the revert below, since CountryList then equals
			' CountryDisplay again.
			If CountryList.Text = CountryDisplay.Text Then Return
			' Mono raises this event when the selected item is removed from the list (.NET does not).
			If CountryList.SelectedItem Is Nothing Then Return

			' Any of the four dirty flags triggers the confirmation; answering No or Cancel puts
			' the list back on the displayed language.
			If (dataLanguageChanged Or dataGridApplicationChanged Or dataGridWindowChanged Or dataGridClassChanged) Then
				If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 1),, MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then
					Me.CountryList.Text = Me.CountryDisplay.Text
					Return
				End If
			End If

			DisableMainButton(ButtonRecord.Enabled)

			' Changing CountryDisplay.Text raises CountryDisplay_TextChanged, which reloads every
			' tab for the new language.
			CountryDisplay.Text = CountryList.SelectedItem.ToString

		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- unable to process language changing from list.|" + ex.Message, True, False, True, True, TypeOfLog.LogError)
		End Try
	End Sub

	''' <summary>
	''' Raised by programmatic assignments too, including the one made when a country is loaded. It
	''' marks the language as dirty and enables both apply and record.
	''' </summary>
	Private Sub CountryTitle_TextChanged(sender As Object, e As EventArgs) Handles CountryTitle.TextChanged
		Try
			dataLanguageChanged = True
			ButtonApplyInformationChange.Enabled = True
			ButtonRecord.Enabled = True
		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- changing country title operation failed: " + CountryDisplay.Text + "|" + ex.Message, True, False, True, True, TypeOfLog.LogError)
		End Try
	End Sub

	Private Sub CountryDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CountryDisplay.Click
	End Sub

	''' <summary>
	''' Central reload for the displayed language, in a fixed order: title and note, statistics,
	''' application labels, windows with screen statistics, then classes. Each grid section runs
	''' only when its tab page exists. On success the name is stored in Tag; on failure the display
	''' is reset to Tag, which re-enters this handler.
	''' </summary>
	Private Sub CountryDisplay_TextChanged(sender As Object, e As EventArgs) Handles CountryDisplay.TextChanged

		Try
			' The handler does nothing until theLanguageDB is assigned.
			If theLanguageDB Is Nothing Then Return

			StatCurrentCountryLabel.Text = CountryDisplay.Text
			ButtonRenameCountry.Enabled = (Len(CountryDisplay.Text) > Nothing)

			' For an unknown name, only the status label and the rename button change; the grids
			' keep their old content and Tag is not updated.
			If theLanguageDB.CheckCountry(CountryDisplay.Text) Then
				'0--TITLE management
				CountryTitle.Text = theLanguageDB(CountryDisplay.Text)
				CountryNote.Text = theLanguageDB.CountryNote(CountryDisplay.Text)

				'1--STATISTIC management
				LabelDateCreate.Text = theLanguageDB.CountryCreated(CountryDisplay.Text).ToLongDateString
				LabelDateChange.Text = theLanguageDB.CountryChanged(CountryDisplay.Text).ToLongDateString
				LabelNbTotal.Text = theLanguageDB.CountryNbAllLabel(CountryDisplay.Text).ToString
				LabelNbApplication.Text = theLanguageDB.CountryMessageCount(CountryDisplay.Text).ToString
				LabelNbMessage.Text = theLanguageDB.CountryMsgFormCount(CountryDisplay.Text).ToString
				LabelNbControl.Text = theLanguageDB.CountryControlCount(CountryDisplay.Text).ToString
				LabelNbTip.Text = theLanguageDB.CountryTipCount(CountryDisplay.Text).ToString
				LabelNbClass.Text = theLanguageDB.CountryClassCount(CountryDisplay.Text).ToString

				'2--APPLICATION management
				Me.DataGridApplication.Rows.Clear()
				If TabDatabase.TabPages.ContainsKey("TabPageApplication") Then
					Me.SetApplicationTable(CountryDisplay.Text)
					dataGridApplicationChanged = False
				End If

				'3--MESSAGE management
				Dim currentWindow As String = WindowList.Text
				Me.DataGridMessage.AllowUserToAddRows = False
				Me.WindowList.Items.Clear()
				DataGridMessage.Rows.Clear()
				DataGridControl.Rows.Clear()
				If TabDatabase.TabPages.ContainsKey("TabPageWindow") Then
					Me.UpdateFormList(currentWindow)
				End If

				' Screen statistics are rebuilt once per listed window. If the window tab is
				' absent, WindowList stays empty and the loop does not run.
				Me.ListViewStatScreen.Items.Clear()
				Dim idx As Integer
				For idx = Nothing To WindowList.Items.Count - 1
					Me.UpdateStatScreen(Me.WindowList.Items(idx).ToString)
				Next
				WindowNameLabelCount.Text = Me.WindowList.Items.Count.ToString

				'4--CLASS management
				Dim currentClass As String = Me.ClassList.Text
				Me.DataGridClass.AllowUserToAddRows = False
				Me.ClassList.Items.Clear()
				DataGridClass.Rows.Clear()
				If TabDatabase.TabPages.ContainsKey("TabPageClass") Then
					Me.UpdateClassList(currentClass)
				End If

				' Tag is written only after a full successful load, so the rollback in the Catch
				' goes back to a consistent language.
				CountryDisplay.Tag = CountryDisplay.Text
			End If

			' Returning inside Try still runs the Finally block that refreshes the button states.
			Return

		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- unable to process language changing.|" + ex.Message, True, False, True, True, TypeOfLog.LogError)

			' Len of an empty Tag is 0, so there is no rollback before the first successful load.
			If Len(CountryDisplay.Tag) > Nothing Then
				CountryDisplay.Text = CountryDisplay.Tag.ToString
			End If

		Finally
			' Apply buttons mirror the dirty flags as they stand after the reload, which clears
			' the grid flags of the tabs present.
			Me.DisableMainButton(ButtonRecord.Enabled)
			ButtonApplyApplicationChange.Enabled = dataGridApplicationChanged
			ButtonApplyWindow.Enabled = dataGridWindowChanged
			ButtonApplyClass.Enabled = dataGridClassChanged
		End Try

	End Sub

	''' <summary>
	''' Stores the edited title and note under the language selected in CountryList, then optionally
	''' writes the whole database to its source file. DisableMainButton receives the negated write
	''' result, so a failed write passes True. The apply button is disabled whatever the answer, but
	''' dataLanguageChanged is left set.
	''' </summary>
	Private Sub ButtonApplyInformationChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApplyInformationChange.Click
		Try
			If Len(Me.CountryList.Text) > Nothing Then
				Me.logIt("Apply title/description changed")
				Me.theLanguageDB(Me.CountryList.Text) = Me.CountryTitle.Text
				Me.theLanguageDB.CountryNote(Me.CountryList.Text) = CountryNote.Text
				If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 9),, MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
					BusyMgnt.Busy("Writing language database to Source file...")
					Me.DisableMainButton(Not Me.theLanguageDB.WriteToFile(, True))
				End If
				ButtonApplyInformationChange.Enabled = False
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- applying country title/description operation failed: " + CountryDisplay.Text + "|" + ex.Message, True, False, True, True, TypeOfLog.LogError)
		End Try
	End Sub

	''' <summary>
	''' Makes the listed language the active one for the database, then reloads this dialog's own
	''' labels in that language. The button stays enabled if reading the labels fails, so the user
	''' can retry.
	''' </summary>
	Private Sub ButtonSetCountry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSetCountry.Click
		Try
			If CountryList.Text <> theLanguageDB.currentCountry Then
				If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 8) + vbCrLf + vbCrLf + vbTab + theLanguageDB.currentCountry + " -> " + CountryList.Text,, MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
					logIt("Setting default language to: " + CountryList.Text)
					theLanguageDB.SetCountryUsing(CountryList.Text)
					If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, , True) Then
						logIt("Unable to read labels' language dialog from setting.")
					Else
						ButtonSetCountry.Enabled = False
					End If
				End If
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- unable to set the default language using: " + CountryDisplay.Text + "|" + ex.Message, True, False, True, True, TypeOfLog.LogError)
		End Try
	End Sub

	''' <summary>
	''' Renames the listed language after prompting for a name. Nothing happens if the name is
	''' empty, unchanged, or already used by another language.
	''' </summary>
	Private Sub ButtonRenameCountry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonRenameCountry.Click
		Try
			If CountryList.Text.Length > Nothing Then
				Dim NewName As String = DialogMgnt.DialogText(, , CountryList.Text, False, , True, False, False)
				If Len(NewName) > Nothing And NewName <> CountryList.Text Then
					BusyMgnt.Busy("Rename label Language to new one: " + CountryList.Text + " > " + NewName)
					If Not theLanguageDB.CheckCountry(NewName) Then
						If theLanguageDB.Rename(CountryList.Text, NewName) Then
							' The new name is added before the old one is removed, and selecting
							' it raises the list selection handler, which reloads CountryDisplay.
							If Not CountryList.Items.Contains(NewName) Then
								CountryList.Items.Add(NewName)
							End If
							CountryList.Items.Remove(CountryList.Text)
							CountryList.Text = NewName

							dataLanguageChanged = True
							ButtonRecord.Enabled = True
						End If
					End If
				End If
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- unable to rename the current language: " + CountryDisplay.Text + "|" + ex.Message, True, False, True, True, TypeOfLog.LogError)
		Finally
			' Runs even when Busy was never called, for example after an empty name.
			BusyMgnt.NotBusy()
		End Try
	End Sub

	''' <summary>
	''' Opens a list of existing languages in which a new name can also be typed. Picking an
	''' existing name just selects it. A new name offers three ways to create it, and the database
	''' file is then written.
	''' </summary>
	Private Sub ButtonChangeCountry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChangeCountry.Click
		Try
			If dataLanguageChanged Or dataGridApplicationChanged Or dataGridWindowChanged Or dataGridClassChanged Then
				If DialogMgnt.DialogYesNo(LanguageMgnt.GetFormMessage(Me.Name, 1),, MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then
					Return
				End If

				Me.DisableMainButton(ButtonRecord.Enabled)
			End If

			' The DropDown style lets the user type a name that is not in the list, which is what
			' leads to the creation branch below.
			Dim NewCountry As String = DialogMgnt.DialogList(LanguageMgnt.GetFormMessage(Me.Name, 2), Me.theLanguageDB.GetCountries(), , Me.CountryList.Text, ComboBoxStyle.DropDown)
			If Len(NewCountry) > Nothing Then
				If Not Me.theLanguageDB.CheckCountry(NewCountry) Then
					Dim msCollection As New Collection
					msCollection.Add(LanguageMgnt.GetFormMessage(Me.Name, 3))
					msCollection.Add(LanguageMgnt.GetFormMessage(Me.Name, 4))
					msCollection.Add(LanguageMgnt.GetFormMessage(Me.Name, 5))
					' The choice is the 1-based position in msCollection: 1 clones the listed
					' language, 2 renames it, 3 creates the language with the current window form.
					' Any other result cancels.
					Select Case DialogMgnt.DialogChoice(LanguageMgnt.GetFormMessage(Me.Name, 6) + NewCountry, msCollection,,, 1)
						Case 1
							If Not Me.theLanguageDB.Clone(Me.CountryList.Text, NewCountry) Then
								logIt("Unable to clone language messages to new one: " + NewCountry, True)
								Return
							End If

						Case 2
							If Not Me.theLanguageDB.Rename(Me.CountryList.Text, NewCountry) Then
								logIt("Unable to rename language title to new one: " + NewCountry, True)
								Return
							End If

						Case 3
							If Not Me.theLanguageDB.CheckCountryAndForm(NewCountry, Me.WindowList.Text, True) Then
								logIt("Unable to push country adding with Form: " + Me.WindowList.Text, True)
								Return
							End If

						Case Else
							Return

					End Select

					' A failed write is only logged; the new name is still added to the list.
					If Not Me.theLanguageDB.WriteToFile Then
						logIt("Error on writing data to file: " + NewCountry)
					Else
						Me.DisableMainButton(False)
					End If

					Me.CountryList.Items.Add(NewCountry)
				End If

				' Set-as-default is offered only when the chosen language differs from the one the
				' database currently uses.
				If NewCountry <> Me.theLanguageDB.currentCountry Then
					Me.ButtonSetCountry.Enabled = True
				Else
					Me.ButtonSetCountry.Enabled = False
				End If

				' Assigning the text selects the entry and goes through the normal
				' selection-change path.
				Me.CountryList.Text = NewCountry
			End If

		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- unable to display language list: " + CountryList.Text + "|" + ex.Message, False, False, True, True, TypeOfLog.LogError)
		Finally
			BusyMgnt.NotBusy()
		End Try
	End Sub

	''' <summary>
	''' Deletes the listed language after confirmation. When it was the active language, the
	''' database switches to "France" and the user is told. Whether or not the delete succeeded, the
	''' list falls back to "France" (added if missing) and the data is marked as changed.
	''' </summary>
	Private Sub ButtonDeleteCountry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteCountry.Click
		Try
			If Not DialogMgnt.DialogTrueFalse(LanguageMgnt.GetFormMessage(Me.Name, 10) + "[BR][BR][TAB]" + CountryList.Text.ToUpper,) Then
				Return
			End If

			If Not Me.theLanguageDB.DeleteCountry(Me.CountryList.Text) Then
				logIt("Deleting Language operation failed: " + Me.CountryList.Text, True)
			Else
				BusyMgnt.Busy()
				If Me.theLanguageDB.currentCountry = Me.CountryList.Text Then
					Me.theLanguageDB.SetCountryUsing("France", True)
					Call DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(Me.Name, 11),)
				End If

				Me.CountryList.Items.Remove(CountryList.Text)
			End If

			' Guarantees the fallback entry exists before it is selected, e.g. after "France"
			' itself was deleted.
			If Not Me.CountryList.Items.Contains("France") Then
				Me.CountryList.Items.Add("France")
			End If
			Me.CountryList.Text = "France"
			dataLanguageChanged = True

			ButtonRecord.Enabled = True
			BusyMgnt.NotBusy()

		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- unable to delete language: " + Me.CountryList.Text + "|" + ex.Message, True, False, True, True, TypeOfLog.LogError)
		End Try
	End Sub

#End Region

#Region "Country data export/import management"

	''' <summary>
	''' Exports the displayed language to an XML file the user picks; the default name is the
	''' language name plus ".xml". Any existing file is deleted first, so XmlMgnt starts a new
	''' document with root "Root". InitCountryToXML fills the document and SaveIt writes it.
	''' Failures are logged, not raised.
	''' </summary>
	Private Sub ButtonExportCountry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportCountry.Click
		Dim xmlFile As XmlMgnt = Nothing
		Try
			Dim nameFile As String = DialogMgnt.DialogFileSave(LanguageMgnt.GetMessage(24),
										  "xml",
										  CountryDisplay.Text + ".xml",
										  LanguageMgnt.GetMessage(5),, True)
			If Len(nameFile) > Nothing Then
				If System.IO.File.Exists(nameFile) Then
					FileIO.FileSystem.DeleteFile(nameFile)
				End If

				xmlFile = New XmlMgnt(nameFile, True,, "Root", logActivity)

				If theLanguageDB.InitCountryToXML(CountryDisplay.Text, xmlFile) Then
					If Not xmlFile.SaveIt(True) Then
						ErrorListMgnt.AddError("Error on current language record: " + CountryDisplay.Text + "|LanguageDialog", True, False, True, True, TypeOfLog.LogError)
					End If
				Else
					ErrorListMgnt.AddError("Error on export initialization from current language: " + CountryDisplay.Text + "|LanguageDialog", True, False, True, True, TypeOfLog.LogError)
				End If

			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- unable to export language: " + CountryDisplay.Text + "|" + ex.Message, True, False, True, True, TypeOfLog.LogError)
		Finally
			xmlFile = Nothing
		End Try
	End Sub

	' Import your language data - structure & trans
	Private Sub ButtonImportCountry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImportCountry.Click
		' Imports a language from an XML export. The file must contain a node /Root/<displayed
		' language>, whose data is loaded under the name the user confirms. LabelNbTotalAll is
		' read before and after the import, and the language is marked as changed only when that
		' total differs.
		Dim xmlFile As XmlMgnt = Nothing
		Try
			Dim nameFile As String = DialogMgnt.DialogFileOpen(LanguageMgnt.GetMessage(24),
											 "xml",
											 CountryDisplay.Text + ".xml",
											 LanguageMgnt.GetMessage(10),,
											 False, False, True)
			If Len(nameFile) > Nothing Then
				xmlFile = New XmlMgnt(nameFile, True,, "Root", logActivity)
				If xmlFile Is Nothing Then
					ErrorListMgnt.AddError("LanguageDialog- unable to allocate new Xml object.|" + nameFile, True, False, True, True, TypeOfLog.LogError)
					Return
				End If

				' isPathExist returning zero or less is treated as missing; the user is told which
				' node was expected.
				If xmlFile.isPathExist("/Root/" + Me.CountryDisplay.Text) <= Nothing Then
					Call DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(Me.Name, 21) + vbCrLf + vbTab + vbTab + CountryDisplay.Text,)
					Return
				End If

				Dim NbTotal As Integer = CInt(Me.LabelNbTotalAll.Text)
				Dim newLanguage As String = DialogMgnt.DialogText(LanguageMgnt.GetMessage(1), , CountryDisplay.Text, False, , True, False, False)
				BusyMgnt.Busy("Import... " + CountryDisplay.Text)
				If Not theLanguageDB.InitCountryFromXML(CountryDisplay.Text, xmlFile, newLanguage) Then
					ErrorListMgnt.AddError("Error on importing from current language: " + CountryDisplay.Text + "|LanguageDialog", True, False, True, True, TypeOfLog.LogError)
					Return
				End If

				' When the target language is already listed, CountryDisplay is cleared and then
				' reassigned, so TextChanged fires even though the name is the same and the tabs
				' reload with the imported data.
				If newLanguage.Length > Nothing Then
					Me.CountryDisplay.Text = Nothing
					If Not Me.CountryList.Items.Contains(newLanguage) Then
						Me.CountryList.Items.Add(newLanguage)
						Me.CountryList.Text = newLanguage
					Else
						Me.CountryDisplay.Text = Me.CountryList.Text
					End If

					If CInt(Me.LabelNbTotalAll.Text) <> NbTotal Then
						dataLanguageChanged = True
					End If
					Me.ButtonRecord.Enabled = True
				End If
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- unable to import language: " + CountryDisplay.Text + "|" + ex.Message, True, False, True, True, TypeOfLog.LogError)
		Finally
			xmlFile = Nothing
			BusyMgnt.NotBusy()
		End Try
	End Sub

#End Region

#Region "Database merging management"

	''' <summary>
	''' Merges every language of another database file, picked in LanguageMergeDialog, into
	''' theLanguageDB. The dialog's check boxes are passed straight to Merge as options. Afterwards
	''' the displayed language is reloaded and the Info tab is shown. The merge dialog is disposed
	''' in Finally on every path.
	''' </summary>
	Private Sub ButtonMergeDatabase_Click(sender As Object, e As EventArgs) Handles ButtonMergeDatabase.Click
		Dim dialogBoxMerge As LanguageMergeDialog = Nothing
		Dim databaseSource As LanguageMgnt.Language = Nothing
		Try
			dialogBoxMerge = New LanguageMergeDialog(logActivity)

			If dialogBoxMerge IsNot Nothing Then
				If dialogBoxMerge.ShowDialog = Forms.DialogResult.OK Then
					BusyMgnt.Busy("Import... " + dialogBoxMerge.DatabaseMergeFileText.Text)
					databaseSource = New LanguageMgnt.Language(dialogBoxMerge.DatabaseMergeFileText.Text,, logActivity)
					If databaseSource Is Nothing Then
						ErrorListMgnt.AddError("LanguageDialog- unable to allocate language database.|" + dialogBoxMerge.DatabaseMergeFileText.Text, False, False, True, True, TypeOfLog.LogError)
						Return
					End If

					Dim NbLabels As Integer = 0
					For Each LanguageImport As String In databaseSource.GetCountries
						' Merge returns a label count that is summed across languages; for
						' instance 12 and 5 give a running total of 17 in the busy message.
						NbLabels += theLanguageDB.Merge(databaseSource, LanguageImport, dialogBoxMerge.CheckRecentMergeAll.Checked,, dialogBoxMerge.CheckMergeAll.Checked, dialogBoxMerge.CheckReplaceTitleDescription.Checked)
						BusyMgnt.Busy("Labels Import [" + LanguageImport + "] : " + CStr(NbLabels))
					Next
					logIt("Merged Label Number: " + CStr(NbLabels))

					' Clearing before reassigning forces TextChanged, so the current language
					' reloads with the merged labels.
					CountryDisplay.Text = Nothing
					CountryDisplay.Text = CountryList.SelectedItem.ToString
					ButtonRecord.Enabled = True
					TabDatabase.SelectedTab = TabPageInfo
				End If
			End If

		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- merging database operation failed." + "|" + ex.Message, True, False, True, True, TypeOfLog.LogError)
		Finally
			If dialogBoxMerge IsNot Nothing Then
				dialogBoxMerge.Dispose()
			End If
			dialogBoxMerge = Nothing
			databaseSource = Nothing
			BusyMgnt.NotBusy()
		End Try
	End Sub

#End Region

#Region "Internet facilities management"
	''' <summary>
	''' Bing setup is delegated entirely to BingMgnt.
	''' </summary>
	Private Sub ButtonBingConfigurationCountry_ButtonClick(sender As Object, e As EventArgs) Handles ButtonBingConfigurationCountry.ButtonClick
		BingMgnt.BingConfiguration()
	End Sub

	Private Sub ButtonBingConfigurationCountrySource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBingConfigurationCountrySource.Click
		' Preferences are read before choosing the source language; the destination button does
		' the same.
		BingMgnt.GetBingPreferences()
		BingMgnt.SelectSourceLanguage()
	End Sub

	Private Sub ButtonBingConfigurationCountryDestination_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBingConfigurationCountryDestination.Click
		BingMgnt.GetBingPreferences()
		BingMgnt.SelectDestinationLanguage()
	End Sub

	''' <summary>
	''' Edits the Google translation service URL. It is read from preferences stored under this
	''' button's name, with TranslatorG.GoogleUrlService as the default. The value left in
	''' currentGoogleURL is saved back only when DialogTextResult returns True.
	''' </summary>
	Private Sub ButtonGoogleConfigurationCountry_ButtonClick(sender As Object, e As EventArgs) Handles ButtonGoogleConfigurationCountry.ButtonClick
		Try
			Dim currentGoogleURL As String = PreferencesMgnt.GetPreferences(ButtonGoogleConfigurationCountry.Name, TranslatorG.GoogleUrlService, TranslatorG.GoogleTitlePrefs)
			If DialogMgnt.DialogTextResult(currentGoogleURL, "Google URL Service", "Google Translator") Then
				PreferencesMgnt.SetPreferences(ButtonGoogleConfigurationCountry.Name, currentGoogleURL, TranslatorG.GoogleTitlePrefs)
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("LanguageDialog- configuring Google Translator operation failed." + "|" + ex.Message, False, False, True, True, TypeOfLog.LogError)
		Finally
			BusyMgnt.NotBusy()
		End Try
	End Sub


#End Region

End Class
