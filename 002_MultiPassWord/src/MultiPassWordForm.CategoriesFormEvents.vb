' Builds and edits the password tree shown in TreeViewData, mirrors it into the grouped
' ListViewEasyPassword, and handles window activation, loading and the file menu. Category nodes
' are recognised by where their image key sits in ImageListTree, so the tree builder, the easy
' list and every category command depend on that icon order. Each category command works on
' TreeViewData.SelectedNode or a passed node, then sorts the affected parent and calls
' SaveDataBaseCheck. Deactivating the window starts TimerPWD unless stopTimer is set, and
' activating it stops the timer. The icon dialog and the key handler raise stopTimer while they
' run.
Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports System.Linq
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.FileIO

Imports ControlTabLess
Imports LibraryGlobal
Imports LibraryTool

Partial Public Class MultiPassWordForm
	Inherits System.Windows.Forms.Form

#Region "Directory Tree"

	''' <summary>
	''' Builds a fresh tree: a root titled with the application title, then five children in a fixed
	''' order (info, statistics, options, trash, main), today's dates and the given password. The
	''' default categories are then put under main. It returns True only if every step finished. The
	''' EndUpdate in Finally lets the tree repaint again even when a step throws.
	''' </summary>
	Private Function DefaultDataTree(Optional ByVal thePassword As String = Nothing) As Boolean
		DefaultDataTree = False
		Try
			CloseDataBase()
			TreeViewData.BeginUpdate()
			Dim theTreeRoot As TreeNode
			' The "Root" image key set here is what AddCategory and ChangeCategory test to
			' recognise the top node.
			theTreeRoot = TreeViewData.Nodes.Add(ApplicationTitle.Text)
			theTreeRoot.ImageKey = "Root"
			theTreeRoot.SelectedImageKey = "Root"
			Call TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(theFormName, 1), theTreeRoot, cIcoInfo)
			Call TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(theFormName, 2), theTreeRoot, cIcoStat)
			Call TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(theFormName, 3), theTreeRoot, cIcoOption)
			Call TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(theFormName, 4), theTreeRoot, cIcoTrash)
			Call TreeMgnt.AddTreeNode(LanguageMgnt.GetFormMessage(theFormName, 5), theTreeRoot, cIcoMain)
			LabelDateInfoCreate.Text = Format(Now, Application.CurrentCulture.DateTimeFormat.ShortDatePattern)
			LabelDateInfoChange.Text = LabelDateInfoCreate.Text
			TextPropertyPassword.Text = thePassword
			' The confirm field copies the password field, so both hold the same value, or both
			' are empty when no password is passed.
			TextPropertyConfirm.Text = TextPropertyPassword.Text
			Call AddPropertyValuesInTree(Nothing)
			TreeViewData.ExpandAll()
			Dim theMainNode As TreeNode
			theMainNode = SelectRightNode(cIcoMain)
			' forceAdd is True, so the default category names are added without consulting the
			' option values read from the tree.
			Call AddCategoryDefault(theMainNode, True)
			DefaultDataTree = True
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- building default data tree operation failed.|" & ex.Message)
		Finally
			TreeViewData.EndUpdate()
		End Try
	End Function

#End Region

#Region "Easy list section"

	''' <summary>
	''' Find matches on item Name, which SetEasyPasswordList sets to the node text. With several
	''' matches, the first whose group name or header equals theGroup is chosen. If none match,
	''' index 0 is kept and the first found item is selected. Example: "Mail" under groups "Work"
	''' and "Home" with theGroup "Home" selects the second match.
	''' </summary>
	Private Sub DisplayEasyItem(ByVal theLabel As String, Optional ByVal theGroup As String = Nothing)
		Dim theListIndex As Integer
		Try
			Dim theFoundItems() As ListViewItem = ListViewEasyPassword.Items.Find(theLabel, True)
			theListIndex = 0
			Select Case theFoundItems.Length
				' No matching item leaves the selection untouched and raises no error.
				Case 0 : Exit Sub
				Case 1 'Nothing to do
				Case Else
					For theCount As Integer = 0 To theFoundItems.Length - 1
						If theFoundItems(theCount).Group.Name = theGroup Or theFoundItems(theCount).Group.Header = theGroup Then
							theListIndex = theCount
							Exit For
						End If
					Next
			End Select
			theFoundItems(theListIndex).Selected = True
			theFoundItems(theListIndex).EnsureVisible()
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- selecting easy list item operation failed: " & theLabel & "|" & ex.Message)
		End Try
	End Sub

	Private Sub SetEasyPasswordList(Optional ByVal displayIt As String = Nothing)
		Try
			' The list's items and groups are cleared first (its column stays), then filled from the main node
			' under the root, then InitPWD runs.
			Call ListViewMgnt.InititializeLV(ListViewEasyPassword, False)
			If TreeViewData.Nodes.Count > 0 Then
				' Only the main node under the root is walked. When the tree has no nodes, the
				' list stays cleared.
				Call SetEasyPasswordList(ListViewEasyPassword, TreeMgnt.SearchNodeChildImage(cIcoMain, TreeViewData.Nodes(0)))
			End If
			Call InitPWD()
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- setting easy list from password tree view operation failed.|" & ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Recursively walks mainNode. A category that has children is descended into instead of
	''' listed. An empty category gets one blank-text item, so its group still appears. A node with
	''' image key "Password" becomes an item grouped under its parent's text. Any other node is
	''' skipped. It returns False only when mainNode is Nothing or an error is logged; the return
	''' value of each recursive call is ignored.
	''' </summary>
	Private Function SetEasyPasswordList(ByRef theList As ListView, ByVal mainNode As TreeNode) As Boolean
		SetEasyPasswordList = False
		Try
			Dim theNewItem As ListViewItem = Nothing
			Dim theHeader As ListViewGroup = Nothing
			If Not mainNode Is Nothing Then
				For Each theFolder As TreeNode In mainNode.Nodes
					If isCategory(theFolder) Then
						If theFolder.Nodes.Count > 0 Then '---- Folder with sub nodes : search deeper
							Call SetEasyPasswordList(theList, theFolder)
						Else
							'--- Empty folder : add empty ListView
							theNewItem = theList.Items.Add("")
							If Not theNewItem Is Nothing Then
								theHeader = ListViewMgnt.GetGroupHeader(theList, theFolder.Text, True, Nothing)
								If Not theHeader Is Nothing Then
									theHeader.Tag = theFolder
									theNewItem.Group = theHeader
								End If
							End If
						End If
					Else
						If theFolder.ImageKey = "Password" Then
							theNewItem = theList.Items.Add(theFolder.Text)
							If Not theNewItem Is Nothing Then
								' Tag keeps the tree node so a list item can lead back to its
								' entry. Name is set to the text so DisplayEasyItem can find the
								' item by label.
								theNewItem.Tag = theFolder
								theNewItem.ImageKey = theFolder.ImageKey
								theNewItem.Name = theFolder.Text
								' Example tooltip: a "Mail" password inside category "Work" shows
								' "Work \ Mail".
								theNewItem.ToolTipText = theFolder.Parent.Text & " \ " & theFolder.Text
								theHeader = ListViewMgnt.GetGroupHeader(theList, theFolder.Parent.Text, True, Nothing)
								If Not theHeader Is Nothing Then
									theHeader.Tag = theFolder.Parent
									theNewItem.Group = theHeader
								End If
							End If
						End If
					End If
				Next
			Else
				Exit Function
			End If
			SetEasyPasswordList = True
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- setting easy list from password tree view operation failed.|" & ex.Message)
		End Try
	End Function

#End Region

#Region "Category"

	''' <summary>
	''' A node is a category when its image sits at or after cIcoFolder in ImageListTree. Any icon
	''' placed after the folder icon therefore also marks a category. An image key missing from the
	''' list gives index -1, which is not a category as long as the folder key is present. A Nothing
	''' node gives False.
	''' </summary>
	Private Function isCategory(ByVal theNode As TreeNode) As Boolean
		isCategory = False
		Try
			If theNode Is Nothing Then Exit Function
			If ImageListTree.Images.IndexOfKey(theNode.ImageKey) >= ImageListTree.Images.IndexOfKey(cIcoFolder) Then isCategory = True
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- checking is category node operation failed.|" & ex.Message)
		End Try
	End Function

	''' <summary>
	''' Acts only on nodes whose selected image is main, folder or "FolderNot". Unless forceAdd is
	''' set, it first needs SetOptionValuesFromTree to return True. Each non-empty name in
	''' ListDefaultCategory that is not already a child is added as a folder. It returns True
	''' whenever that branch ran, even if nothing new was added.
	''' </summary>
	Private Function AddCategoryDefault(ByRef theNode As TreeNode, Optional ByVal forceAdd As Boolean = False) As Boolean
		AddCategoryDefault = False
		Try
			If theNode Is Nothing Then
				Exit Function
			End If
			Select Case theNode.SelectedImageKey
				Case cIcoMain, cIcoFolder, "FolderNot"
					Dim needToSave As Boolean = False
					If forceAdd Or SetOptionValuesFromTree(Nothing, False) Then

						For Each LVI As ListViewItem In ListDefaultCategory.Items
							If Len(LVI.Text) > 0 Then
								If TreeMgnt.SearchNodeChild(LVI.Text, theNode, False, True, TreeMgnt.CompareType.SameString, True) Is Nothing Then
									Call TreeMgnt.AddTreeNode(LVI.Text, theNode, cIcoFolder)
									needToSave = True
								End If
							End If
						Next
						theNode.ExpandAll()
						theNode.EnsureVisible()
						Call TreeMgnt.SortRootNode(theNode)
						' A save is requested only when at least one category was really added.
						If needToSave Then SaveDataBaseCheck()
						AddCategoryDefault = True
					End If
			End Select
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- adding default categories operation failed.|" & ex.Message)
		End Try
	End Function

	''' <summary>
	''' The result starts as True. Nothing selected, the root selected, an empty answer or a
	''' duplicate name therefore still return True; otherwise the result is the outcome of
	''' SaveDataBaseCheck. Main, folder and "FolderNot" nodes are always accepted, and other nodes
	''' only if isCategory accepts them.
	''' </summary>
	Private Function AddCategory() As Boolean
		AddCategory = True
		Try
			If Not TreeViewData.SelectedNode Is Nothing Then
				Select Case TreeViewData.SelectedNode.SelectedImageKey
					Case "Root" : Exit Function
					Case cIcoMain, cIcoFolder, "FolderNot"
					Case Else : If Not isCategory(TreeViewData.SelectedNode) Then Exit Function
				End Select
				Dim theNewCategory As String
				theNewCategory = DialogMgnt.DialogText(
					TreeViewData.SelectedNode.Text & " : " & vbCrLf & LanguageMgnt.GetFormMessage(theFormName, 12))
				If Len(theNewCategory) > 0 Then
					' When a child with the same name already exists, no node is added. The parent
					' is expanded to show the existing child, and a message is shown.
					If Not TreeMgnt.SearchNodeChild(theNewCategory, TreeViewData.SelectedNode, False, True, TreeMgnt.CompareType.SameString, True) Is Nothing Then
						TreeViewData.SelectedNode.ExpandAll()
						DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 13))
					Else
						Dim theNewNode As TreeNode = TreeMgnt.AddTreeNode(theNewCategory, TreeViewData.SelectedNode, cIcoFolder)
						If Not theNewNode Is Nothing Then
							TreeViewData.SelectedNode = theNewNode
							TreeViewData.SelectedNode.ExpandAll()
							' Sorting the parent after selecting the new node keeps the new node
							' selected in its sorted place.
							Call TreeMgnt.SortRootNode(theNewNode.Parent)
							AddCategory = SaveDataBaseCheck()
						End If
					End If
				End If
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- adding category operation failed.|" & ex.Message)
		End Try
	End Function

	''' <summary>
	''' The root and the main node may be renamed as well as categories. The root has no parent, so
	''' its new name is never checked for duplicates.
	''' </summary>
	Private Sub ChangeCategory()
		Try
			If Not TreeViewData.SelectedNode Is Nothing Then
				Select Case TreeViewData.SelectedNode.SelectedImageKey
					Case "Root", cIcoMain
					Case Else : If Not isCategory(TreeViewData.SelectedNode) Then Exit Sub
				End Select
				Dim theNewCategory As String
				theNewCategory = DialogMgnt.DialogText(LanguageMgnt.GetFormMessage(theFormName, 14), Nothing,
					TreeViewData.SelectedNode.Text)
				If Len(theNewCategory) > 0 Then
					Dim theSameNode As TreeNode = Nothing
					If Not TreeViewData.SelectedNode.Parent Is Nothing Then
						theSameNode = TreeMgnt.SearchNodeChild(theNewCategory, TreeViewData.SelectedNode.Parent, False, True, TreeMgnt.CompareType.SameString, True)
					End If
					' The node itself is excluded from the duplicate check, so confirming the
					' current name still renames, sorts and saves.
					If Not theSameNode Is Nothing AndAlso Not theSameNode Is TreeViewData.SelectedNode Then
						DialogMgnt.DialogMessage(LanguageMgnt.GetFormMessage(theFormName, 13))
					Else
						TreeViewData.SelectedNode.Text = theNewCategory
						Call TreeMgnt.SortRootNode(TreeViewData.SelectedNode.Parent)
						Call SaveDataBaseCheck()
					End If
				End If
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- changing category operation failed.|" & ex.Message)
		End Try
	End Sub

	Private Sub ChangeIconCategory(ByRef theNode As TreeNode)
		Try
			If theNode Is Nothing Then Exit Sub
			' The dialog takes focus, which deactivates the form. stopTimer stops the Deactivate
			' handler from starting TimerPWD meanwhile, and Finally clears it again.
			stopTimer = True
			If theNode.IsExpanded = False Then theNode.Expand()
			Dim theNewIcon As String = DialogMgnt.DialogIconSelection(ImageListTree, , ,
				, , cIcoFolder)
			' The chosen key is checked against the image list of the first item in ListMPWdata.
			' With that list empty, the index throws and the failure is only logged.
			If ListMPWdata.Items(0).ImageList.Images.ContainsKey(theNewIcon) Then
				logIt("Ask to change current category icon from button: " & theNewIcon, False)
				theNode.ImageKey = theNewIcon
				theNode.SelectedImageKey = theNewIcon
				SaveDataBaseCheck()
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- changing icon category operation failed.|" & ex.Message)
		Finally
			stopTimer = False
		End Try
	End Sub

	''' <summary>
	''' Expands the node and then recurses into each category child. It returns True even for a
	''' Nothing or non-category node, because isCategory then simply yields False.
	''' </summary>
	Private Function ExpandCategory(ByRef theNode As TreeNode) As Boolean
		ExpandCategory = False
		Try
			If isCategory(theNode) Then
				theNode.ExpandAll()
				If theNode.GetNodeCount(False) > 0 Then
					For Each subNode As TreeNode In theNode.Nodes
						If isCategory(subNode) Then ExpandCategory(subNode)
					Next
				End If
			End If
			ExpandCategory = True
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- expanding all sub node category operation failed.|" & ex.Message)
		End Try
	End Function

	''' <summary>
	''' Deletes thisNode when given, otherwise the selected node, and only if it is a category. With
	''' dontCheckNothing True it skips the option refresh, the non-empty check, the confirmation,
	''' the reselection of the parent and the save, and returns True once DeleteNode succeeds.
	''' Otherwise a category with children is kept unless the empty-category option is checked.
	''' </summary>
	Private Function DeleteCategory(Optional ByVal dontCheckNothing As Boolean = False, Optional ByVal thisNode As TreeNode = Nothing) As Boolean
		DeleteCategory = False
		Try
			Dim theNodeToDelete As TreeNode
			theNodeToDelete = TreeViewData.SelectedNode
			If Not thisNode Is Nothing Then theNodeToDelete = thisNode
			If isCategory(theNodeToDelete) Then
				If dontCheckNothing = False Then
					Call SetOptionValuesFromTree(Nothing, False)
					If theNodeToDelete.Nodes.Count > 0 And CheckBoxOptionEmptyCategory.Checked = False Then
						Exit Function
					End If
				End If
				If CheckBoxOptionConfirmDelete.Checked AndAlso (Not dontCheckNothing) Then
					If Not DialogMgnt.DialogTrueFalse(
						LanguageMgnt.GetFormMessage(theFormName, 15) & vbCrLf & vbCrLf &
						vbTab & theNodeToDelete.Text) Then Exit Function
				End If
				' The parent is captured before DeleteNode runs so it can be selected afterwards.
				Dim theSelectedNode As TreeNode = theNodeToDelete.Parent
				If DeleteNode(theNodeToDelete, True, dontCheckNothing) Then
					If dontCheckNothing = False Then
						TreeViewData.SelectedNode = theSelectedNode
						DeleteCategory = SaveDataBaseCheck()
					Else
						DeleteCategory = True
					End If
				End If
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- deleting category operation failed: " & dontCheckNothing & "|" & ex.Message)
		End Try
	End Function

#End Region

#Region "Form events"

	Private Sub MultiPassWordForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
		Try
			' Regaining focus stops a running TimerPWD and resets its Tag to 1.
			If TimerPWD.Enabled Then
				TimerPWD.Enabled = False
				TimerPWD.Tag = 1
			End If
			' Enables the error button according to the error list state when the error list
			' exists.
			If Not (ErrorListMgnt.theErrorList Is Nothing) Then ButtonStatusError.Enabled = ErrorListMgnt.theErrorList.stateErrorList()
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- activating window operation failed.|" & ex.Message, True)
		End Try
	End Sub

	Private Sub MultiPassWordForm_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
		Try
			' Losing focus starts TimerPWD with Tag 1, unless the timer is already running or a
			' dialog has set stopTimer.
			If TimerPWD.Enabled = False And stopTimer = False Then
				TimerPWD.Enabled = True
				TimerPWD.Tag = 1
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- desactivating window operation failed.|" & ex.Message, True)
		End Try
	End Sub

	Private Sub MultiPassWordForm_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
		Try
			stopTimer = True
			' When the language check returns True and the tree has nodes, the root node is
			' selected.
			If LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e) AndAlso TreeViewData.GetNodeCount(False) > 0 Then
				TreeViewData.SelectedNode = TreeViewData.Nodes(0)
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- checking language display operation failed.|" & ex.Message, True)
		Finally
			stopTimer = False
		End Try
	End Sub

	''' <summary>
	''' Restores the window layout from preferences first: size, splitter, column widths and the
	''' simple-GUI flag. It then disables the main GUI, shows the about page and loads recent files.
	''' Help appears only on the first launch. Last, the default database opens when that option is
	''' checked. Finally clears FormIsLoading, so ResizeEnd starts saving sizes only after loading.
	''' </summary>
	Private Sub MultiPassWordForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Try
			logIt("Loading main window... v" & Application.ProductVersion, False)
			Text = Application.ProductName & " v" & Application.ProductVersion
			NotifyIconMPW.Text = Me.Text
			ErrorListMgnt.errorButtonDisplay = ButtonStatusError
			PreferencesMgnt.LoadFormSizePrefs(Me)
			SplitMainForm.SplitterDistance = PreferencesMgnt.GetPreferences(SplitMainForm.Name.ToString, SplitMainForm.SplitterDistance)
			ListMPWdata.Columns(0).Width = PreferencesMgnt.GetPreferences(ListMPWdata.Columns(0).Name.ToString, ListMPWdata.Columns(0).Width, "Password")
			ListMPWdata.Columns(1).Width = PreferencesMgnt.GetPreferences(ListMPWdata.Columns(1).Name.ToString, ListMPWdata.Columns(1).Width, "Password")
			ListViewEasyPassword.Columns(0).Width = PreferencesMgnt.GetPreferences(ListViewEasyPassword.Columns(0).Name.ToString, ListViewEasyPassword.Columns(0).Width, XmlPasswordList)
			DisplayMenuItemSimplyGUI.Checked = PreferencesMgnt.GetPreferences(DisplayMenuItemSimplyGUI.Name.ToString, DisplayMenuItemSimplyGUI.Checked)
			Call ListViewMgnt.SetTagType(ListMPWdata, 1)
			Call MainGUIenable(False)
			Call DisplayAbout(True)
			Call PreferencesMgnt.LoadRecentFiles(Me, "FileMenuRecentFile", "FileMenuSepRecentFile")
			NotifyIconMPW.Visible = ButtonStatusIconTray.Checked
			FileMenuItemTray.Visible = ButtonStatusIconTray.Checked
			ToolMainTray.Visible = ButtonStatusIconTray.Checked
			If PreferencesMgnt.GetPreferences("FirstLaunch", True) Then
				Application.DoEvents()
				DisplayHelpContent()
				PreferencesMgnt.SetPreferences("FirstLaunch", False)
			End If
			' FormIsLoading is still True here because it is cleared only in Finally. The database
			' opens only when the option is checked and a default path is known.
			If ButtonStatusOpenLastFile.Checked And (PreferencesMgnt.FormIsLoading) AndAlso Len(defaultDatabase) > 0 Then
				Call Me.Activate()
				' Lets pending window messages be processed before the database is opened.
				Application.DoEvents()
				Call OpenDataBase(defaultDatabase)
			End If

		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- loading Form operation failed.|" & ex.Message, True)
		Finally
			PreferencesMgnt.FormIsLoading = False
			BusyMgnt.NotBusy()
		End Try
	End Sub

	Private Sub MultiPassWordForm_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
		Try
			' Size changes made while the form is still loading are not written back to the
			' preferences.
			If PreferencesMgnt.FormIsLoading = False Then
				PreferencesMgnt.SaveFormSizePrefs(Me)
			End If
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- resizing Form operation failed.|" & ex.Message, True)
		End Try
	End Sub

	Private Sub FileMenuItemNew_Click(sender As Object, e As EventArgs) Handles FileMenuItemNew.Click
		Try
			' When creating a new database does not succeed, the current database is closed.
			If Not NewDataBase() Then CloseDataBase()
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- new database operation failed.|" & ex.Message)
		End Try
	End Sub

	Private Sub FileMenuItemOpen_Click(sender As Object, e As EventArgs) Handles FileMenuItemOpen.Click
		Try
			If Not OpenDataBase() Then Call CloseDataBase()
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- from menu opening database operation failed.|" & ex.Message)
		End Try
	End Sub

	Private Sub FileMenuItemClose_Click(sender As Object, e As EventArgs) Handles FileMenuItemClose.Click
		Try
			Call CloseDataBase()
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- closing database operation failed.|" & ex.Message)
		End Try
	End Sub

	Private Sub FileMenuItemSave_Click(sender As Object, e As EventArgs) Handles FileMenuItemSave.Click
		Try
			' Saves to the current default path with the key held in _theCryptKey.
			Call SaveDataBase(defaultDatabase, _theCryptKey)
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- saving database operation failed.|" & ex.Message)
		End Try
	End Sub

	Private Sub FileMenuItemSaveUnder_Click(sender As Object, e As EventArgs) Handles FileMenuItemSaveUnder.Click
		Try
			Call SaveDataBaseUnder()
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- saving database under file operation failed.|" & ex.Message)
		End Try
	End Sub

	Private Sub FileMenuItemProperties_Click(sender As Object, e As EventArgs) Handles FileMenuItemProperties.Click
		Try
			If TreeViewData.Nodes.Count <= 0 Then Exit Sub
			' Selects the info child of the root. Nothing happens when the tree is empty or that
			' child is missing.
			Dim theNode As TreeNode = TreeMgnt.SearchNodeChildImage(cIcoInfo, TreeViewData.Nodes(0))
			If Not theNode Is Nothing Then TreeViewData.SelectedNode = theNode
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- displaying database properties operation failed.|" & ex.Message)
		End Try
	End Sub

	Private Sub FileMenuItemOptions_Click(sender As Object, e As EventArgs) Handles FileMenuItemOptions.Click
		Try
			If TreeViewData.Nodes.Count <= 0 Then Exit Sub
			' Selects the options child of the root in the same way, doing nothing when it cannot
			' be found.
			Dim theNode As TreeNode = TreeMgnt.SearchNodeChildImage(cIcoOption, TreeViewData.Nodes(0))
			If Not theNode Is Nothing Then TreeViewData.SelectedNode = theNode
		Catch ex As Exception
			ErrorListMgnt.AddError("MultiPassWord- displaying database options operation failed.|" & ex.Message)
		End Try
	End Sub

#End Region

End Class
