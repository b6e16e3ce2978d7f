' Moves texts and tooltips between Windows Forms menus, strips and controls and the two name-keyed
' tables of a LabelControl: theControlList holds display texts and theTipList holds tooltip texts.
' The loading side (LoadTheComponentForm, LoadDropDownItems) copies what the form currently shows
' into those tables and stamps theControlListChanged or theTipListChanged whenever it writes. The
' reading side starts at ReadComponentTipsForm, which hands each component or control to
' CheckTipTypeRead. That method sends the entry to ReadItemsColl, to ReadDropDownItems, or to the
' recursive SetTipControl search. Every function catches its own exceptions, reports them through
' AddError and returns a Boolean instead of throwing.
Imports System.Windows.Forms

Partial Public Module LanguageMgnt


    Partial Public Class Language
        Inherits LogEventManagement.ClassLogIt
        Implements IDisposable

        ''' <summary>
        ''' Depth-first search for the first control whose Name equals controlName, giving it the
        ''' tooltip stored under that name. It returns True as soon as one control is set, so a
        ''' later control with the same name is never reached. False means no match, a rejected
        ''' argument, or an exception that was caught.
        ''' </summary>
        Private Function SetTipControl(ByRef theControls As Control.ControlCollection, ByRef tipList As ToolTip, ByVal theLabelControl As LanguageMgnt.LabelControl, controlName As String) As Boolean

            Dim retValue As Boolean = False

            Try

                ' Any missing argument ends the function with the default False; an empty name is
                ' rejected because no search could match it.
                If theControls Is Nothing Then Exit Function
                If tipList Is Nothing Then Exit Function
                If theLabelControl Is Nothing Then Exit Function
                If Len(controlName) <= 0 Then Exit Function

                For Each ctl As Control In theControls
                    If ctl.Name = controlName Then
                        ' The tip is looked up by controlName itself; CheckTipTypeRead calls this
                        ' only after ContainsKey has succeeded for the same key.
                        tipList.SetToolTip(ctl, theLabelControl.theTipList.Item(controlName))
                        retValue = True
                        Return retValue
                    Else
                        ' A non-matching control is searched through its own children before the
                        ' next sibling, so a hit deep inside a panel stops the whole search and
                        ' the True result travels back up through each level of recursion.
                        If ctl.Controls IsNot Nothing Then
                            If SetTipControl(ctl.Controls, tipList, theLabelControl, controlName) Then
                                retValue = True
                                Return retValue
                            End If
                        End If
                    End If
                Next

            Catch ex As Exception
                ' The failure is logged with the control name, and the current retValue, normally
                ' False, is returned to the caller.
                AddError(InfoLabel & "- setting Tip Control operation failed: " & controlName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return retValue

        End Function

        ''' <summary>
        ''' Pushes stored texts and tips from theLabelControl onto one form component, choosing the
        ''' work by the component's runtime type name. Menu components go to ReadItemsColl. A
        ''' ToolTip component is applied to every control whose name has both a label entry and a
        ''' tip entry. ReadComponentTipsForm ignores the Boolean result.
        ''' </summary>
        Private Function CheckTipTypeRead(ByRef theForm As Form, ByVal componentForm As System.ComponentModel.Component, ByVal theLabelControl As LanguageMgnt.LabelControl) As Boolean

            Dim retValue As Boolean = False

            Try
                If theForm Is Nothing Then Exit Function
                If componentForm Is Nothing Then Exit Function
                If theLabelControl Is Nothing Then Exit Function

                ' Matching is by exact full type name, so a subclass is not treated as its base: a
                ' class derived from ContextMenuStrip reports its own name, falls to Case Else and
                ' is only logged.
                Dim typeControl As String = componentForm.GetType.ToString

                Select Case typeControl
                    Case "System.Windows.Forms.ContextMenuStrip"
                        Dim contextMenu As ContextMenuStrip = CTypeDynamic(Of ContextMenuStrip)(componentForm)
                        ReadItemsColl(contextMenu.Items, theLabelControl)
                    Case "System.Windows.Forms.NotifyIcon"
                        Dim notifyIcon As NotifyIcon = CTypeDynamic(Of NotifyIcon)(componentForm)
                        ' A NotifyIcon without a context menu strip leaves nothing to read.
                        If notifyIcon.ContextMenuStrip IsNot Nothing Then
                            ReadItemsColl(notifyIcon.ContextMenuStrip.Items, theLabelControl)
                        End If
                    Case "System.Windows.Forms.ToolTip"
                        Dim toolTip As ToolTip = CTypeDynamic(Of ToolTip)(componentForm)
                        ' Only names present in theControlList and also in theTipList get a tip; a
                        ' tip whose name appears only in theTipList is never applied here.
                        For Each keyControl As String In theLabelControl.theControlList.Keys
                            If theLabelControl.theTipList.ContainsKey(keyControl) Then
                                ' Only the form's top-level controls are walked here; nested
                                ' controls and strip items are reached through SetTipControl.
                                For Each ctl As Control In theForm.Controls
                                    If ctl.Name = keyControl Then
                                        toolTip.SetToolTip(ctl, theLabelControl.theTipList.Item(keyControl))
                                        ' Exit For leaves the control loop for this key, so the
                                        ' first control found wins and processing moves on to the
                                        ' next key.
                                        Exit For
                                    Else
                                        ' A non-matching top-level control is searched by
                                        ' container type: status strips and tool strips through
                                        ' their Items, any other control through its child
                                        ' Controls.
                                        Select Case ctl.GetType.FullName
                                            Case "System.Windows.Forms.StatusStrip"
                                                Dim statusStrip As StatusStrip = CTypeDynamic(Of StatusStrip)(ctl)
                                                ' When the strip holds no item with this name,
                                                ' Continue For moves on to the next top-level
                                                ' control instead of giving up on the key.
                                                If SetTipControl(statusStrip.Items, toolTip, theLabelControl, keyControl) = False Then
                                                    Continue For
                                                End If
                                                Exit For
                                            Case "System.Windows.Forms.ToolStrip"
                                                Dim toolStrip As ToolStrip = CTypeDynamic(Of ToolStrip)(ctl)
                                                If SetTipControl(toolStrip.Items, toolTip, theLabelControl, keyControl) = False Then
                                                    Continue For
                                                End If
                                                Exit For
                                            Case Else
                                                ' A False result falls through, so the loop
                                                ' continues with the next top-level control.
                                                If SetTipControl(ctl.Controls, toolTip, theLabelControl, keyControl) = True Then
                                                    Exit For
                                                End If
                                        End Select
                                    End If
                                Next
                            End If
                        Next
                    ' Image lists and timers carry no text, so they are skipped without logging.
                    Case "System.Windows.Forms.ImageList", "System.Windows.Forms.Timer"
                    Case Else
                        ' Unrecognised types are logged as information only; they are not treated
                        ' as errors.
                        logIt("Unknown component type for reading: " & componentForm.GetType.ToString & " [" & theLabelControl.InfoLabel & "]", False, False)
                End Select

            Catch ex As Exception
                AddError(InfoLabel & "- reading tip operation failed: " & componentForm.GetType.ToString & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return retValue

        End Function

        ''' <summary>
        ''' Entry point for applying stored tips and texts to a form. When a component container is
        ''' supplied, only its components are processed. Otherwise each top-level control of the
        ''' form goes through CheckTipTypeRead. It returns True once either pass has run, whatever
        ''' happened to the individual entries.
        ''' </summary>
        Private Function ReadComponentTipsForm(ByRef theForm As Form, ByRef componentList As System.ComponentModel.IContainer, ByVal theLabelControl As LanguageMgnt.LabelControl) As Boolean

            Dim retValue As Boolean = False

            Try

                If theForm Is Nothing Then
                    ' A null form is logged as an error together with currentCountry, and False is
                    ' returned.
                    AddError(InfoLabel & "- unable to read Tip component from null Form.|" & currentCountry, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If

                If theLabelControl Is Nothing Then
                    logIt("Reading Tip component failed cause Label list is null: " & theForm.Name, False, False)
                    Exit Function
                End If

                ' The component list takes priority: when it is present, the function returns
                ' after that pass and the form's controls are not examined in this call.
                If componentList IsNot Nothing Then

                    logIt("Read form's Tips components: " & theForm.Name & " - " & CStr(componentList.Components.Count), False, False)

                    For Each compAdd As System.ComponentModel.Component In componentList.Components
                        CheckTipTypeRead(theForm, compAdd, theLabelControl)
                    Next

                    retValue = True
                    Return retValue

                End If

                If theForm.Controls IsNot Nothing Then

                    logIt("Read form's Tips controls: " & theForm.Name & " - " & CStr(theForm.Controls.Count), False, False)

                    ' Controls are passed as Components; ordinary controls such as buttons match
                    ' none of the type names in CheckTipTypeRead and are only logged there.
                    For Each ctl As Windows.Forms.Control In theForm.Controls
                        CheckTipTypeRead(theForm, ctl, theLabelControl)
                    Next

                    retValue = True
                    Return retValue

                End If
                ' Reached only when both the component container and the form's Controls
                ' collection are Nothing.
                logIt("Tips components and controls list of Form is empty, unable to read it: " & theForm.Name, False, False)

            Catch ex As Exception
                AddError(InfoLabel & "- reading Tips component operation failed: " & theForm.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return retValue

        End Function

        ''' <summary>
        ''' Harvests the form's current menu texts and tooltip texts into theLabelControl, creating
        ''' that object if the caller passed Nothing. ByRef lets the caller receive the new
        ''' instance. Existing entries are overwritten only when forceLoading is True. It returns
        ''' True after all components are walked, even if some had unknown types.
        ''' </summary>
        Private Function LoadTheComponentForm(ByVal theForm As Form, ByVal componentList As System.ComponentModel.IContainer, ByRef theLabelControl As LanguageMgnt.LabelControl, Optional forceLoading As Boolean = False) As Boolean

            Dim retValue As Boolean = False

            Try

                If theForm Is Nothing Then
                    AddError(InfoLabel & "- unable to load component from null Form|" & currentCountry, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If

                ' The LabelControl is created before the component list is checked, so a caller
                ' passing Nothing gets an instance back even when the function then returns False.
                If theLabelControl Is Nothing Then
                    theLabelControl = New LabelControl(logActivity, Nothing)
                    If theLabelControl Is Nothing Then
                        logIt("Allocation failed for new Label list: " & theForm.Name, False, False)
                        Exit Function
                    End If
                End If

                ' Without a component container nothing is harvested and the result is False.
                If componentList Is Nothing Then
                    logIt("Component list of Form is empty: " & theForm.Name, False, False)
                    Exit Function
                End If

                logIt("Load Form's components: " & CStr(forceLoading), False, False)

                For Each compAdd As System.ComponentModel.Component In componentList.Components
                    Select Case compAdd.GetType.FullName
                        Case "System.Windows.Forms.ImageList", "System.Windows.Forms.Timer"
                        Case "System.Windows.Forms.ContextMenuStrip"
                            Dim contextMenu As ContextMenuStrip = CTypeDynamic(Of ContextMenuStrip)(compAdd)
                            ' Context menu items, like the notify icon's menu below, are handed to
                            ' LoadItemsColl with the same forceLoading flag.
                            LoadItemsColl(contextMenu.Items, theLabelControl, forceLoading)
                        Case "System.Windows.Forms.NotifyIcon"
                            Dim notifyIcon As NotifyIcon = CTypeDynamic(Of NotifyIcon)(compAdd)
                            If notifyIcon.ContextMenuStrip IsNot Nothing Then
                                LoadItemsColl(notifyIcon.ContextMenuStrip.Items, theLabelControl, forceLoading)
                            End If
                        Case "System.Windows.Forms.ToolTip"
                            Dim toolTip As ToolTip = CTypeDynamic(Of ToolTip)(compAdd)

                            Dim theTip As String = Nothing

                            Dim remToolTip As New Collection
                            Dim ctlTool As Control = Nothing
                            ' Tooltips are read only for names already present in theControlList,
                            ' so this ToolTip pass must follow the loading of control texts to
                            ' have any names to work with.
                            For Each labelName As String In theLabelControl.theControlList.Keys
                                If theLabelControl.theTipList.ContainsKey(labelName) = False Then
                                    ' GeControlByName resolves the name against the form's
                                    ' controls; when it returns Nothing the name is left
                                    ' untouched.
                                    ctlTool = GeControlByName(theForm.Controls, labelName)
                                    If ctlTool IsNot Nothing Then
                                        theTip = toolTip.GetToolTip(ctlTool)
                                        If Len(theTip) > 0 Then
                                            theLabelControl.theTipList.Add(labelName, theTip)
                                            theLabelControl.theTipListChanged = Now
                                        Else
                                            ' Example: if "btnX" maps to an empty text and its
                                            ' control shows no tooltip, the name has nothing worth
                                            ' keeping and is queued for removal; if it maps to
                                            ' "Save", it stays in theControlList.
                                            If Len(theLabelControl.theControlList.Item(labelName)) <= 0 Then
                                                remToolTip.Add(labelName)
                                                theLabelControl.theTipListChanged = Now
                                            End If
                                        End If
                                    End If
                                Else
                                    ' Without forceLoading an existing tip is kept as stored, even
                                    ' if the control now shows a different one.
                                    If forceLoading = True Then
                                        ctlTool = GeControlByName(theForm.Controls, labelName)
                                        If ctlTool IsNot Nothing Then
                                            theTip = toolTip.GetToolTip(ctlTool)
                                            If Len(theTip) > 0 Then
                                                theLabelControl.theTipList.Item(labelName) = theTip
                                                theLabelControl.theTipListChanged = Now
                                            Else
                                                ' With forceLoading, an empty tooltip on the control
                                                ' removes the stored tip, and the label entry is
                                                ' also queued for removal if its text is empty.
                                                theLabelControl.theTipList.Remove(labelName)
                                                If Len(theLabelControl.theControlList.Item(labelName)) <= 0 Then
                                                    remToolTip.Add(labelName)
                                                    theLabelControl.theTipListChanged = Now
                                                End If
                                            End If
                                        End If

                                    End If
                                End If
                            Next

                            ' Removals are deferred to this loop so that theControlList is not
                            ' changed while its Keys are being enumerated above; the ContainsKey
                            ' check skips names that are no longer present.
                            For Each labelName As String In remToolTip
                                If theLabelControl.theControlList.ContainsKey(labelName) Then theLabelControl.theControlList.Remove(labelName)
                            Next

                            remToolTip.Clear()
                            remToolTip = Nothing

                        Case Else
                            logIt("Unknown Component type: " & compAdd.GetType.ToString, False, False)
                    End Select
                Next

                retValue = True

            Catch ex As Exception
                AddError(InfoLabel & "- loading component operation failed: " & theForm.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return retValue

        End Function

        ''' <summary>
        ''' Recursively writes stored texts and tooltips onto the menu items under DropMenu. It is
        ''' the read-side counterpart of LoadDropDownItems. With dontLoadEmptyLabel True (the
        ''' default), an empty stored text leaves the item's current text in place.
        ''' </summary>
        Private Function ReadDropDownItems(ByRef DropMenu As ToolStripDropDownItem, ByVal theLabelControl As LanguageMgnt.LabelControl, Optional dontLoadEmptyLabel As Boolean = True) As Boolean

            Dim retValue As Boolean = False

            Try
                If DropMenu Is Nothing Or theLabelControl Is Nothing Then Exit Function
                If DropMenu.DropDownItems Is Nothing Then Exit Function
                ' A menu without sub-items ends the recursion; it returns False, which the
                ' recursive call at the bottom of the loop ignores.
                If DropMenu.DropDownItems.Count <= 0 Then Exit Function

                logIt("Read DropDown's items: " & CStr(DropMenu.DropDownItems.Count) & " " & CStr(dontLoadEmptyLabel), False, False)

                For Each ctlMenu As ToolStripItem In DropMenu.DropDownItems
                    ' Items with an empty Name cannot be looked up by key and are skipped together
                    ' with all of their sub-items.
                    If ctlMenu.Name.Length > 0 Then
                        Select Case ctlMenu.GetType.ToString
                            Case "System.Windows.Forms.ToolStripSeparator"
                                Continue For
                            Case "System.Windows.Forms.ToolStripMenuItem"
                                Dim itms As ToolStripDropDownItem = CTypeDynamic(Of ToolStripDropDownItem)(ctlMenu)

                                If theLabelControl.theControlList.ContainsKey(itms.Name) Then
                                    ' Example: if "mnuFile" maps to "", the default keeps the
                                    ' item's existing text, while dontLoadEmptyLabel False blanks
                                    ' it.
                                    If Len(theLabelControl.theControlList.Item(itms.Name)) > 0 Then
                                        itms.Text = theLabelControl.theControlList.Item(itms.Name)
                                    Else
                                        If dontLoadEmptyLabel = False Then itms.Text = theLabelControl.theControlList.Item(itms.Name)
                                    End If
                                End If

                                If theLabelControl.theTipList.ContainsKey(itms.Name) Then
                                    itms.ToolTipText = theLabelControl.theTipList.Item(itms.Name)
                                End If

                                ' Sub-menus are processed with the same table and flag, so a menu
                                ' tree of any depth gets its texts.
                                ReadDropDownItems(itms, theLabelControl, dontLoadEmptyLabel)

                            Case Else
                                ' Types other than separators and menu items are logged and left
                                ' unchanged, and the walk goes on with the next item.
                                logIt("On reading menu items, this type is not processed: " & ctlMenu.GetType.ToString, False, False)
                        End Select


                    End If
                Next

                retValue = True


            Catch ex As Exception
                AddError(InfoLabel & "- reading menu items operation failed: " & DropMenu.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return retValue

        End Function

        ''' <summary>
        ''' Copies the texts and tooltips of the menu items under DropMenu, and of their sub-menus,
        ''' into theLabelControl. New names are always added. Existing entries are replaced only
        ''' when forceLoading is True, and each write stamps the matching change time.
        ''' </summary>
        Private Function LoadDropDownItems(ByVal DropMenu As ToolStripDropDownItem, ByRef theLabelControl As LanguageMgnt.LabelControl, Optional forceLoading As Boolean = False) As Boolean

            Dim retValue As Boolean = False

            Try
                If DropMenu Is Nothing Or theLabelControl Is Nothing Then Exit Function
                If DropMenu.DropDownItems Is Nothing Then Exit Function
                If DropMenu.DropDownItems.Count <= 0 Then Exit Function

                ' Only the drop-down named "ButtonStatusTrace" produces this log line; every other
                ' menu loads without logging it.
                If DropMenu.Name = "ButtonStatusTrace" Then logIt("Load DropDown's items: " & CStr(DropMenu.DropDownItems.Count) & " - " & CStr(forceLoading), False, False)

                For Each ctlMenu As ToolStripItem In DropMenu.DropDownItems
                    If ctlMenu.Name.Length > 0 Then
                        Select Case ctlMenu.GetType.ToString
                            Case "System.Windows.Forms.ToolStripSeparator"
                                Continue For
                            Case "System.Windows.Forms.ToolStripMenuItem"
                                Dim itms As ToolStripMenuItem = CTypeDynamic(Of ToolStripMenuItem)(ctlMenu)
                                ' Item text is stored even when it is empty, so every named menu
                                ' item gets a label entry.
                                If theLabelControl.theControlList.ContainsKey(itms.Name) = False Then
                                    theLabelControl.theControlList.Add(itms.Name, itms.Text)
                                    theLabelControl.theControlListChanged = Now
                                Else
                                    If forceLoading = True Then
                                        theLabelControl.theControlList.Item(itms.Name) = itms.Text
                                        theLabelControl.theControlListChanged = Now
                                    End If
                                End If

                                ' Only non-empty tooltips are written, so an item whose tooltip
                                ' was cleared never removes an existing tip here, even with
                                ' forceLoading.
                                If Len(itms.ToolTipText) > 0 Then
                                    If theLabelControl.theTipList.ContainsKey(itms.Name) = False Then
                                        theLabelControl.theTipList.Add(itms.Name, itms.ToolTipText)
                                        theLabelControl.theTipListChanged = Now
                                    Else
                                        If forceLoading = True Then
                                            theLabelControl.theTipList.Item(itms.Name) = itms.ToolTipText
                                            theLabelControl.theTipListChanged = Now
                                        End If
                                    End If
                                End If

                                ' Recursion reuses the same flag, so forceLoading applies to every
                                ' sub-menu level.
                                LoadDropDownItems(itms, theLabelControl, forceLoading)

                            Case Else
                                logIt("On loading menu items, this type is not processed: " & ctlMenu.GetType.ToString, False, False)
                        End Select


                    End If
                Next

                retValue = True


            Catch ex As Exception
                AddError(InfoLabel & "- loading menu items operation failed: " & DropMenu.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return retValue

        End Function

        ''' <summary>
        ''' Applies stored tips and texts to every named item of a ToolStripItemCollection, then
        ''' goes down into item types that contain further items. It returns True once the whole
        ''' collection has been walked, including when the collection is empty.
        ''' </summary>
        Private Function ReadItemsColl(ByRef theItemsList As ToolStripItemCollection, theLabelControl As LanguageMgnt.LabelControl, Optional dontLoadEmptyLabel As Boolean = True) As Boolean

            Dim retValue As Boolean = False
            Try
                ' A missing collection or table is logged and the function returns False.
                If theItemsList Is Nothing Or theLabelControl Is Nothing Then
                    logIt("Unable to read messages from Collection, item list or label list is empty.", False, False)
                    Exit Function
                End If

                If theItemsList.Count > 0 Then
                    For Each ctl As ToolStripItem In theItemsList
                        ' The tip and the text are assigned to every named item before the type
                        ' dispatch, so even types that are skipped or logged below, such as text
                        ' boxes, receive stored values.
                        If ctl.Name.Length > 0 Then
                            If theLabelControl.theTipList.ContainsKey(ctl.Name) Then ctl.ToolTipText = theLabelControl.theTipList.Item(ctl.Name)
                            If theLabelControl.theControlList.ContainsKey(ctl.Name) Then

                                If Len(theLabelControl.theControlList.Item(ctl.Name)) > 0 Then
                                    ctl.Text = theLabelControl.theControlList.Item(ctl.Name)
                                Else
                                    If dontLoadEmptyLabel = False Then ctl.Text = theLabelControl.theControlList.Item(ctl.Name)
                                End If

                            End If

                            ' The dispatch uses exact full type names, so a class derived from any
                            ' of these strip types falls to Case Else and is only logged.
                            Select Case ctl.GetType.ToString
                                Case "System.Windows.Forms.ToolStripLabel", "System.Windows.Forms.ToolStripStatusLabel"
                                    If theLabelControl.theControlList.ContainsKey(ctl.Name) Then
                                        If Len(theLabelControl.theControlList.Item(ctl.Name)) > 0 Then
                                            ctl.Text = theLabelControl.theControlList.Item(ctl.Name)
                                        Else
                                            If dontLoadEmptyLabel = False Then ctl.Text = theLabelControl.theControlList.Item(ctl.Name)
                                        End If
                                    End If
                                ' Progress bars, combo boxes, plain buttons and separators have no
                                ' nested items, so nothing more is done for them.
                                Case "System.Windows.Forms.ToolStripProgressBar", "System.Windows.Forms.ToolStripComboBox", "System.Windows.Forms.ToolStripButton", "System.Windows.Forms.ToolStripSeparator"
                                Case "System.Windows.Forms.ToolStripTextBox"
                                    logIt("ToolStrip Object not managed: " & ctl.GetType.ToString & " [" & ctl.Name & "] " & theLabelControl.InfoLabel, False, False)
                                Case "System.Windows.Forms.ToolStripSplitButton"
                                    ' Split buttons and menu items are passed to ReadStripItems,
                                    ' and drop-down buttons to ReadDropDownItems, all with the
                                    ' same dontLoadEmptyLabel flag.
                                    ReadStripItems(CTypeDynamic(Of ToolStripSplitButton)(ctl), theLabelControl, dontLoadEmptyLabel)
                                Case "System.Windows.Forms.ToolStripDropDownButton"
                                    ReadDropDownItems(CTypeDynamic(Of ToolStripDropDownButton)(ctl), theLabelControl, dontLoadEmptyLabel)
                                Case "System.Windows.Forms.ToolStripMenuItem"
                                    ReadStripItems(CTypeDynamic(Of ToolStripMenuItem)(ctl), theLabelControl, dontLoadEmptyLabel)
                                Case Else
                                    logIt("Unknow sub ToolStrip to read it: " & ctl.GetType.ToString & " [" & ctl.Name & "]", False, False)
                            End Select
                        End If
                    Next
                End If

                retValue = True


            Catch ex As Exception
                AddError(InfoLabel & "- items collection reading operation failed: " & CStr(theItemsList.Count) & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return retValue

        End Function

    End Class

End Module
