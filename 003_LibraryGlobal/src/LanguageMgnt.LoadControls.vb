' Walks a Windows Forms form's control tree, collecting the display text of each named control
' into a LabelControl's name-to-text list, and sets tooltip texts on ToolStrip items.
' LoadTheControlForm starts at the form's top-level controls, records each one, and hands it to
' CheckControlTypeLoad, which dispatches on the runtime type name. Containers go to
' LoadContainerControl, which records their named children and calls back into
' CheckControlTypeLoad, so the two recurse until leaf controls are reached, while strips, grids,
' list views, list boxes and combo boxes go to their own loaders. ReadComponentControlsForm and
' ReadContainerControl walk the same tree for reading, handing each control to
' CheckControlTypeRead instead. Every addition or forced overwrite stamps theControlListChanged
' with the current time.
Imports System.Windows.Forms
Imports LibraryGlobal.LanguageMgnt.LanguageLibrary
Imports LibraryGlobal.LanguageMgnt.Language
Imports LibraryTool.ErrorManagement
Imports LibraryGlobal.LogEventManagement
Imports ControlTabLess

Partial Public Module LanguageMgnt
#Region "Language Class"
    Partial Public Class Language
        Inherits ClassLogIt
        Implements IDisposable

#Region "Controls"
        ''' <summary>
        ''' load the control's texts
        ''' </summary>
        Private Function CheckControlTypeLoad(ByVal aControl As System.Windows.Forms.Control,
                                              ByRef theLabelControl As LabelControl,
                                              Optional ByVal forceLoading As Boolean = False,
                                              Optional ByVal dontAddLV As Boolean = False) As Boolean
            ' The result stays False unless the Select finishes, so a Nothing argument or a caught
            ' exception gives False. A skipped or unrecognised type still gives True because it is
            ' only logged.
            Dim bFunctionReturnValue As Boolean = False
            Try
                If aControl Is Nothing Then Exit Function
                If theLabelControl Is Nothing Then Exit Function

                ' Dispatch compares the exact full type name, so a subclass of a listed control,
                ' such as a custom Panel, does not match its base type's case and falls to Case
                ' Else.
                Dim ControlType As String = aControl.GetType.FullName
                Select Case ControlType
                    ' These types are recognised but have no text collected here. They are only
                    ' logged.
                    Case "System.Windows.Forms.ToolTip", "System.Windows.Forms.DateTimePicker",
                     "System.Windows.Forms.TreeView", "System.Windows.Forms.TrackBar",
                     "System.Windows.Forms.WebBrowser"
                        logIt("Knowned control type is not processed: " & aControl.GetType.FullName, False, False)
                    ' LoadTheControlForm and LoadContainerControl add a container's own name and
                    ' text before calling here, so this branch only descends into its children.
                    Case "System.Windows.Forms.Panel", "System.Windows.Forms.FlowLayoutPanel",
                     "System.Windows.Forms.TabControl", "System.Windows.Forms.TableLayoutPanel",
                     "ControlTabLess.TabLessControl"
                        LoadContainerControl(aControl, theLabelControl, forceLoading)
                    Case "System.Windows.Forms.SplitContainer", "System.Windows.Forms.SplitterPanel",
                     "System.Windows.Forms.ToolStripContainer", "System.Windows.Forms.ToolStripPanel",
                     "System.Windows.Forms.ToolStripContentPanel"
                        LoadContainerControl(aControl, theLabelControl, forceLoading)
                    ' Each strip is cast to its own type before LoadStripItems runs, because
                    ' ToolStripItems are not Controls and are never reached by the container walk.
                    Case "System.Windows.Forms.MenuStrip"
                        LoadStripItems(CTypeDynamic(Of MenuStrip)(aControl), theLabelControl, forceLoading)
                    Case "System.Windows.Forms.ToolStrip"
                        LoadStripItems(CTypeDynamic(Of ToolStrip)(aControl), theLabelControl, forceLoading)
                    Case "System.Windows.Forms.StatusStrip"
                        LoadStripItems(CTypeDynamic(Of StatusStrip)(aControl), theLabelControl, forceLoading)
                    Case "System.Windows.Forms.DataGridView"
                        LoadHeaderGrid(CTypeDynamic(Of DataGridView)(aControl), theLabelControl, forceLoading)
                    Case "System.Windows.Forms.ListView"
                        ' When dontAddLV is set, the ListView is skipped completely: its name,
                        ' groups, column headers and items are all left out.
                        If dontAddLV Then Exit Select
                        ' The ListView's own key is stored with an empty text and is never
                        ' overwritten here, even with forceLoading.
                        If theLabelControl.theControlList.ContainsKey(aControl.Name) = False Then
                            theLabelControl.theControlList.Add(aControl.Name, "")
                        End If
                        ' Group names share the key space with control names. A group whose Name
                        ' equals an existing key keeps the earlier text unless forceLoading
                        ' replaces it.
                        For Each column As ListViewGroup In CTypeDynamic(Of ListView)(aControl).Groups
                            If theLabelControl.theControlList.ContainsKey(column.Name) = False Then
                                theLabelControl.theControlList.Add(column.Name, column.Header)
                                theLabelControl.theControlListChanged = Now
                            ElseIf forceLoading Then
                                theLabelControl.theControlList(column.Name) = column.Header
                                theLabelControl.theControlListChanged = Now
                            End If
                        Next column

                        LoadHeaderList(CTypeDynamic(Of ListView)(aControl), theLabelControl, forceLoading)
                        LoadListView(CTypeDynamic(Of ListView)(aControl), theLabelControl, forceLoading)
                    Case "System.Windows.Forms.ListBox"
                        LoadListBox(CTypeDynamic(Of ListBox)(aControl), theLabelControl, forceLoading)
                    Case "System.Windows.Forms.ComboBox"
                        LoadComboBox(CTypeDynamic(Of ComboBox)(aControl), theLabelControl, forceLoading)

                    ' For leaf controls, a new name is added with its current Text, and an
                    ' existing name keeps its stored text unless forceLoading is set. Example: a
                    ' Button "btnOk" with Text "OK" is added once. A later call without
                    ' forceLoading keeps "OK" even if Text has changed, while forceLoading
                    ' replaces it and refreshes the timestamp.
                    Case "System.Windows.Forms.Label", "System.Windows.Forms.LinkLabel", "System.Windows.Forms.Button", "System.Windows.Forms.CheckBox", "System.Windows.Forms.RadioButton", "System.Windows.Forms.TextBox", "System.Windows.Forms.NumericUpDown", "System.Windows.Forms.PictureBox"
                        If theLabelControl.theControlList.ContainsKey(aControl.Name) = False Then
                            theLabelControl.theControlList.Add(aControl.Name, aControl.Text)
                            theLabelControl.theControlListChanged = Now
                        ElseIf forceLoading Then
                            theLabelControl.theControlList(aControl.Name) = aControl.Text
                            theLabelControl.theControlListChanged = Now
                        End If
                    ' TabPage and GroupBox record their own caption here and then descend like
                    ' other containers. The ContainsKey check keeps a caption the caller has
                    ' already added from being duplicated.
                    Case "System.Windows.Forms.TabPage", "System.Windows.Forms.GroupBox"
                        If theLabelControl.theControlList.ContainsKey(aControl.Name) = False Then
                            theLabelControl.theControlList.Add(aControl.Name, aControl.Text)
                            theLabelControl.theControlListChanged = Now
                        ElseIf forceLoading Then
                            theLabelControl.theControlList(aControl.Name) = aControl.Text
                            theLabelControl.theControlListChanged = Now
                        End If
                        LoadContainerControl(aControl, theLabelControl, forceLoading)
                    Case Else
                        logIt("Control type is not unknowned : " & aControl.GetType.FullName, False, False)
                End Select
                bFunctionReturnValue = True
            Catch ex As Exception
                ' The exception is logged with the failing type name and does not propagate, so
                ' the caller's loop goes on with the sibling controls.
                AddError(InfoLabel & "- control check type loading: " & aControl.GetType.FullName & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
            Return bFunctionReturnValue
        End Function

        ''' <summary>
        ''' Only the form's direct children are iterated here. dontLoadEmptyLabel is passed through
        ''' unchanged and is also written into the start log entry.
        ''' </summary>
        Private Function ReadComponentControlsForm(ByRef theForm As Form,
                           ByVal theLabelControl As LabelControl,
                           Optional ByVal dontLoadEmptyLabel As Boolean = True) As Boolean
            Dim bFunctionReturnValue As Boolean = False

            Try
                If theForm Is Nothing Then Exit Function
                If theLabelControl Is Nothing Then Exit Function

                ' True is returned only when the collection was iterated. A form with no
                ' collection gives False after logging.
                If theForm.Controls Is Nothing = False Then
                    logIt("Starting to read Form controls... " & theForm.Name & " - " & dontLoadEmptyLabel, False, False)
                    For Each MainControl As Control In theForm.Controls
                        CheckControlTypeRead(MainControl, theLabelControl, dontLoadEmptyLabel)
                    Next MainControl
                    logIt("End of Form controls reading: " & theForm.Name, False, False)
                    bFunctionReturnValue = True
                Else
                    logIt("Control list from Form is empty: " & theForm.Name, False, False)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- reading controls components operation failed: " & theForm.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
            Return bFunctionReturnValue
        End Function

        ''' <summary>
        ''' Entry point of the load walk. Each top-level control's name and text are recorded first,
        ''' then CheckControlTypeLoad descends into it with the same forceLoading and dontAddLV
        ''' flags.
        ''' </summary>
        Private Function LoadTheControlForm(ByVal theForm As Form,
                                            ByRef theLabelControl As LabelControl,
                                            Optional ByVal forceLoading As Boolean = False,
                                            Optional ByVal dontAddLV As Boolean = False) As Boolean
            Dim bFunctionReturnValue As Boolean = False

            Try
                If theForm Is Nothing Then Exit Function
                If theLabelControl Is Nothing Then Exit Function

                If Not theForm.Controls Is Nothing Then
                    logIt("Load form's Controls: " & forceLoading, False, False)
                    For Each theControl As Control In theForm.Controls
                        ' Only top-level DateTimePickers are skipped outright. Nested ones reach
                        ' LoadContainerControl, which records their name and text before
                        ' CheckControlTypeLoad logs the type as not processed.
                        If Not String.Equals(theControl.GetType.FullName, "System.Windows.Forms.DateTimePicker") Then
                            ' Unlike LoadContainerControl, no Name length check is made here, so a
                            ' top-level control with an empty Name is stored under the empty key.
                            If theLabelControl.theControlList.ContainsKey(theControl.Name) = False Then
                                theLabelControl.theControlList.Add(theControl.Name, theControl.Text)
                                theLabelControl.theControlListChanged = Now
                            Else
                                If forceLoading Then
                                    theLabelControl.theControlList(theControl.Name) = theControl.Text
                                    theLabelControl.theControlListChanged = Now
                                Else
                                    ' Without forceLoading, an existing entry is kept and only
                                    ' logged, so text stored earlier is not replaced by the
                                    ' control's current Text.
                                    logIt("Already exist in Control list: " & theControl.Name, False, False)
                                End If
                            End If
                            CheckControlTypeLoad(theControl, theLabelControl, forceLoading, dontAddLV)
                        End If
                    Next theControl
                    ' The result is True even if a child failed, because CheckControlTypeLoad
                    ' catches and logs its own errors.
                    bFunctionReturnValue = True
                Else
                    logIt("Control list from Form is empty: " & theForm.Name, False, False)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- loading control operation failed: " & theForm.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
            Return bFunctionReturnValue
        End Function
#End Region

#Region "Container Controls"
        ''' <summary>
        ''' Named children go to CheckControlTypeRead. Unnamed children are treated as wrappers and
        ''' this method recurses into them directly, so named controls inside unnamed panels are
        ''' still reached. A container with no children returns False.
        ''' </summary>
        Private Function ReadContainerControl(ByRef controlList As Control,
                                              ByVal theLabelControl As LabelControl,
                                              Optional ByVal dontLoadEmptyLabel As Boolean = True) As Boolean
            Dim bFunctionReturnValue As Boolean = False

            Try
                If controlList Is Nothing Then Exit Function
                If controlList.Controls Is Nothing Then Exit Function

                If controlList.Controls.Count > 0 Then
                    For Each subControl As Control In controlList.Controls
                        If subControl.Name.Length > 0 Then
                            CheckControlTypeRead(subControl, theLabelControl, dontLoadEmptyLabel)
                        Else
                            ReadContainerControl(subControl, theLabelControl, dontLoadEmptyLabel)
                        End If
                    Next subControl
                    bFunctionReturnValue = True
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- container control reading: " & controlList.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
            Return bFunctionReturnValue
        End Function

        ''' <summary>
        ''' This method works in two modes. With children, each named child is recorded and
        ''' dispatched. With no children, the control itself is checked as a possible list holder
        ''' (ComboBox or ListBox).
        ''' </summary>
        Private Function LoadContainerControl(ByVal controlList As Control, ByRef theLabelControl As LabelControl, Optional ByVal forceLoading As Boolean = False) As Boolean
            Dim bFunctionReturnValue As Boolean = False

            Try
                If controlList Is Nothing Then Exit Function
                If controlList.Controls Is Nothing Then Exit Function

                If controlList.Controls.Count > 0 Then
                    For Each subControl As Control In controlList.Controls
                        ' Name length, not type, decides whether a child is recorded under its own
                        ' key.
                        If subControl.Name.Length > 0 Then
                            If theLabelControl.theControlList.ContainsKey(subControl.Name) = False Then
                                theLabelControl.theControlList.Add(subControl.Name, subControl.Text)
                                theLabelControl.theControlListChanged = Now
                            Else
                                If forceLoading Then
                                    theLabelControl.theControlList(subControl.Name) = subControl.Text
                                    theLabelControl.theControlListChanged = Now
                                End If
                            End If

                            ' dontAddLV is always False for nested controls, so a ListView inside
                            ' a container is loaded even when the form-level call asked to skip
                            ' ListViews.
                            CheckControlTypeLoad(subControl, theLabelControl, forceLoading, False)
                        Else
                            Dim subfComponentType As String = subControl.GetType.ToString
                            Select Case subfComponentType
                                ' Unnamed scroll bars are skipped without logging.
                                Case "System.Windows.Forms.VScrollBar", "System.Windows.Forms.HScrollBar"
                                ' Unnamed split and tool strip panels are not recorded themselves,
                                ' but they are still descended so that their named children are
                                ' collected.
                                Case "System.Windows.Forms.SplitContainer", "System.Windows.Forms.SplitterPanel",
                                     "System.Windows.Forms.ToolStripContainer", "System.Windows.Forms.ToolStripPanel",
                                     "System.Windows.Forms.ToolStripContentPanel"
                                    CheckControlTypeLoad(subControl, theLabelControl, forceLoading, False)
                                Case Else
                                    logIt("Control's Name is empty: " & subControl.GetType.ToString & " - " & controlList.GetType.ToString, False, False)
                            End Select
                        End If
                    Next subControl
                Else
                    ' This branch runs only for a control with no children. ComboBox and ListBox
                    ' items are loaded, every other type is only logged, and the result is still
                    ' True.
                    Dim fComponentType As String = controlList.GetType.ToString
                    Select Case fComponentType
                        Case "System.Windows.Forms.Label", "System.Windows.Forms.LinkLabel", "System.Windows.Forms.Button",
                     "System.Windows.Forms.RadioButton", "System.Windows.Forms.TextBox",
                     "System.Windows.Forms.PictureBox", "System.Windows.Forms.CheckBox", "System.Windows.Forms.VScrollBar",
                     "System.Windows.Forms.HScrollBar", "System.Windows.Forms.WebBrowser"
                            logIt("Control is not processed: " & controlList.GetType.ToString, False, False)
                        Case "System.Windows.Forms.ToolStrip", "System.Windows.Forms.StatusStrip"
                            logIt("Strip control is not processed: " & controlList.GetType.ToString, False, False)
                        Case "System.Windows.Forms.ComboBox"
                            LoadComboBox(CTypeDynamic(Of ComboBox)(controlList), theLabelControl, forceLoading)
                        Case "System.Windows.Forms.ListBox"
                            LoadListBox(CTypeDynamic(Of ListBox)(controlList), theLabelControl, forceLoading)
                        Case Else
                            logIt("Control is not processed as a list: " & controlList.GetType.ToString, False, False)
                    End Select
                End If
                bFunctionReturnValue = True
            Catch ex As Exception
                AddError(InfoLabel & "- loading container control operation failed: " & controlList.Text & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
            Return bFunctionReturnValue
        End Function
#End Region

        'Popup Language text

        Private Function SetTipControl(ByRef theItems As ToolStripItemCollection,
                                       ByRef tipList As ToolTip,
                                       ByVal theLabelControl As LabelControl,
                                       ByVal itemName As String) As Boolean
            ' Only the top level of theItems is searched, not drop-down sub-items. The match on
            ' Name is exact and case-sensitive, and the matching item's ToolTipText is set from
            ' theTipList. True means a matching item was found and updated. Any exception from the
            ' tip lookup is caught and logged, giving False.
            Dim bFunctionReturnValue As Boolean = False
            Try
                'set the neccesary ToolStrip item
                If theItems Is Nothing Then Exit Function
                If tipList Is Nothing Then Exit Function
                If theLabelControl Is Nothing Then Exit Function
                ' Len returns 0 for Nothing as well as for an empty string, so both cases exit
                ' with False.
                If Len(itemName) <= 0 Then Exit Function

                For Each subMenu As ToolStripItem In theItems
                    If String.Equals(subMenu.Name, itemName) Then
                        subMenu.ToolTipText = theLabelControl.theTipList(itemName)

                        bFunctionReturnValue = True
                        ' The search stops at the first match, so only the first of several items
                        ' sharing a Name gets the tip.
                        Exit For
                    End If
                Next subMenu
            Catch ex As Exception
                AddError(InfoLabel & "- setting ToolStrip Tip item operation failed: " & itemName & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
            Return bFunctionReturnValue
        End Function
    End Class
#End Region

End Module
