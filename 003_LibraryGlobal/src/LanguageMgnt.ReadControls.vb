' Applies per-country label text held in _LabelsByCountry to a Windows Forms form and its
' controls. GetObjectForm first runs the form-level overload, then, if the country's formList has
' an entry named after the form, passes the designer component container to LoadTheComponentForm.
' CheckControlTypeRead dispatches on a control's full type name. Containers are walked through
' ReadContainerControl, while strips, list boxes, combo boxes, grids and list views go to
' dedicated readers. Simple text controls take their Text from theControlList, keyed by control
' name. Exceptions are caught and logged rather than raised, and each method reports its outcome
' as a Boolean.
Imports GoogleTranslation.Translator
Imports LogEventManagement
Imports LibraryTool
Imports System.Windows.Forms

Partial Public Module LanguageMgnt

    Partial Public Class Language
        Inherits ClassLogIt
        Implements IDisposable


        ''' <summary>
        ''' Returns False when theForm is Nothing, when the overload fails, when the country or form
        ''' entry is missing, or on an exception. Returns True without touching components when
        ''' componentList is Nothing but the form is known. Otherwise it returns whatever
        ''' LoadTheComponentForm reports.
        ''' </summary>
        Public Function GetObjectForm(theForm As Form, componentList As System.ComponentModel.IContainer, Optional theCountry As String = Nothing, Optional forceLoading As Boolean = False,
                                      Optional dontChangeTitle As Boolean = False, Optional dontAddLV As Boolean = False) As Boolean


            Dim retour As Boolean = False

            Try
                If theForm Is Nothing Then Return retour

                ' Len of Nothing is 0, so both Nothing and "" fall back to currentCountry. The
                ' overload below still receives the raw theCountry; only the lookups in this
                ' method use the resolved strCountry.
                Dim strCountry As String = If(Len(theCountry) > 0, theCountry, currentCountry)

                ' Components are handled only after the form-level pass reports success. If that
                ' pass returns False, this method returns False and writes no log entry of its
                ' own.
                If GetObjectForm(theForm, theCountry, forceLoading, dontChangeTitle, dontAddLV) = True Then
                    ' Indexes _LabelsByCountry directly with strCountry, so the form-level pass is
                    ' expected to have made that country's entry available.
                    If _LabelsByCountry(strCountry).formList IsNot Nothing Then
                        If _LabelsByCountry(strCountry).formList.ContainsKey(theForm.Name) Then
                            If componentList IsNot Nothing Then
                                ' The form's entry from formList is handed over together with
                                ' forceLoading, and its result becomes this method's result.
                                Return LoadTheComponentForm(theForm, componentList, _LabelsByCountry(strCountry).formList(theForm.Name), forceLoading)
                            Else
                                Return True
                            End If
                        Else
                            logIt("Unable to load Form's objects, Form does not exist: " & strCountry & ":" & theForm.Name, False, False)
                        End If
                    Else
                        logIt("Unable to access to Form: " & strCountry & ":" & theForm.Name, False, False)
                    End If
                End If

            Catch ex As Exception
                ' theForm cannot be Nothing here, because that case returned before the Try body
                ' did any work.
                AddError($"{InfoLabel}- component and control load: {theCountry}:{theForm.Text}|{ex.Message}", False, False, True, True, TypeOfLog.LogError)
            End Try

            Return retour
        End Function

        ''' <summary>
        ''' Returns False only for a Nothing argument or an exception. Every type reached in the
        ''' Select, including ignored and unknown ones, ends with True. With the default
        ''' dontLoadEmptyLabel = True, a stored empty label leaves the control's current text in
        ''' place.
        ''' </summary>
        Private Function CheckControlTypeRead(ByRef aControl As Control, theLabelControl As LabelControl, Optional dontLoadEmptyLabel As Boolean = True) As Boolean

            Dim retour As Boolean = False

            Try
                If aControl Is Nothing Then Return retour
                If theLabelControl Is Nothing Then Return retour

                ' Matching on the exact FullName string means a subclass of a listed type goes to
                ' Case Else unless its own name is listed, as "ControlTabLess.TabLessControl" is.
                Select Case aControl.GetType.FullName
                    ' These types are deliberately left alone: the empty case applies no text and
                    ' writes no log line.
                    Case "System.Windows.Forms.ToolTip", "System.Windows.Forms.DateTimePicker", "System.Windows.Forms.PictureBox", "System.Windows.Forms.TreeView", "System.Windows.Forms.WebBrowser", "System.Windows.Forms.TrackBar",
                         "System.Windows.Forms.DataVisualization.Charting.Chart"
                    Case "System.Windows.Forms.Panel", "System.Windows.Forms.FlowLayoutPanel", "System.Windows.Forms.TabControl",
                         "System.Windows.Forms.TableLayoutPanel", "ControlTabLess.TabLessControl",
                         "System.Windows.Forms.SplitContainer", "System.Windows.Forms.SplitterPanel",
                         "System.Windows.Forms.ToolStripContainer", "System.Windows.Forms.ToolStripPanel", "System.Windows.Forms.ToolStripContentPanel"
                        ' These containers get no text of their own; only their children are
                        ' processed.
                        ReadContainerControl(aControl, theLabelControl, dontLoadEmptyLabel)
                    ' TabPage and GroupBox first take their own caption, then their children are
                    ' processed like the other containers.
                    Case "System.Windows.Forms.TabPage", "System.Windows.Forms.GroupBox"
                        If theLabelControl.theControlList.ContainsKey(aControl.Name) Then
                            If Len(theLabelControl.theControlList(aControl.Name)) > 0 Then
                                aControl.Text = theLabelControl.theControlList(aControl.Name)
                            Else
                                If dontLoadEmptyLabel = False Then aControl.Text = theLabelControl.theControlList(aControl.Name)
                            End If
                        End If
                        ReadContainerControl(aControl, theLabelControl, dontLoadEmptyLabel)
                    Case "System.Windows.Forms.MenuStrip"
                        ReadStripItems(DirectCast(aControl, MenuStrip), theLabelControl, dontLoadEmptyLabel)
                    Case "System.Windows.Forms.ToolStrip"
                        ReadStripItems(DirectCast(aControl, ToolStrip), theLabelControl, dontLoadEmptyLabel)
                    Case "System.Windows.Forms.StatusStrip"
                        ReadStripItems(DirectCast(aControl, StatusStrip), theLabelControl, dontLoadEmptyLabel)
                    Case "System.Windows.Forms.ListBox"
                        ' The ListBox and ComboBox readers always get True as their third
                        ' argument, whatever dontLoadEmptyLabel is.
                        Readlistbox(DirectCast(aControl, ListBox), theLabelControl, True)
                    Case "System.Windows.Forms.ComboBox"
                        ReadComboBox(DirectCast(aControl, ComboBox), theLabelControl, True)
                    Case "System.Windows.Forms.DataGridView"
                        ReadHeaderGrid(DirectCast(aControl, DataGridView), theLabelControl)
                    Case "System.Windows.Forms.ListView"
                        ' A ListView gets three passes: column headers, then items, then group
                        ' headers.
                        ReadHeaderList(CType(aControl, ListView), theLabelControl)
                        ReadListView(CType(aControl, ListView), theLabelControl, True, dontLoadEmptyLabel)
                        For Each grp As ListViewGroup In CType(aControl, ListView).Groups
                            If grp.Name IsNot Nothing Then
                                If theLabelControl.theControlList.ContainsKey(grp.Name) Then
                                    If Len(theLabelControl.theControlList(grp.Name)) > 0 Then
                                        grp.Header = theLabelControl.theControlList(grp.Name)
                                    Else
                                        ' For groups the flow reverses. When the stored label is
                                        ' empty and dontLoadEmptyLabel is True, the group's
                                        ' current Header is written back into theControlList. For
                                        ' example, a group showing "Recent" with an empty entry
                                        ' leaves that entry holding "Recent".
                                        If dontLoadEmptyLabel Then
                                            theLabelControl.theControlList(grp.Name) = grp.Header
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Case "System.Windows.Forms.Button"
                        Dim tempControl As Button = CType(aControl, Button)
                        If theLabelControl.theControlList.ContainsKey(tempControl.Name) Then
                            If Len(theLabelControl.theControlList(tempControl.Name)) > 0 Then
                                tempControl.Text = theLabelControl.theControlList(tempControl.Name)
                            Else
                                If dontLoadEmptyLabel = False Then tempControl.Text = theLabelControl.theControlList(tempControl.Name)
                            End If
                        End If
                    Case "System.Windows.Forms.RadioButton"
                        Dim tempControl As RadioButton = CType(aControl, RadioButton)
                        If theLabelControl.theControlList.ContainsKey(tempControl.Name) Then
                            If Len(theLabelControl.theControlList(tempControl.Name)) > 0 Then
                                tempControl.Text = theLabelControl.theControlList(tempControl.Name)
                            Else
                                If dontLoadEmptyLabel = False Then tempControl.Text = theLabelControl.theControlList(tempControl.Name)
                            End If
                        End If
                    Case "System.Windows.Forms.CheckBox"
                        Dim tempControl As CheckBox = CType(aControl, CheckBox)
                        If theLabelControl.theControlList.ContainsKey(tempControl.Name) Then
                            If Len(theLabelControl.theControlList(tempControl.Name)) > 0 Then
                                tempControl.Text = theLabelControl.theControlList(tempControl.Name)
                            Else
                                If dontLoadEmptyLabel = False Then
                                    tempControl.Text = theLabelControl.theControlList(tempControl.Name)
                                End If
                            End If
                        End If
                    Case "System.Windows.Forms.Label", "System.Windows.Forms.NumericUpDown", "System.Windows.Forms.LinkLabel", "System.Windows.Forms.TextBox"
                        If theLabelControl.theControlList.ContainsKey(aControl.Name) Then
                            If Len(theLabelControl.theControlList(aControl.Name)) > 0 Then
                                ' Only these four types turn "[BR]" markers into CRLF line breaks.
                                ' For example, "Name[BR]First" is shown as two lines. Buttons,
                                ' check boxes and radio buttons get the text unchanged.
                                aControl.Text = Replace(theLabelControl.theControlList(aControl.Name), "[BR]", vbCrLf)
                            Else
                                If dontLoadEmptyLabel = False Then aControl.Text = Replace(theLabelControl.theControlList(aControl.Name), "[BR]", vbCrLf)
                            End If
                        End If
                    Case Else
                        ' The log names the parent as "name/Type", or just "Type" when the parent
                        ' has no name. A control with no Parent raises an exception here, which
                        ' the Catch turns into a False result.
                        logIt("Other not managed control type: " & aControl.GetType.FullName & " from " & If(aControl.Parent.Name.Length > 0, aControl.Parent.Name & "/", "") & aControl.Parent.GetType.Name, False, False)
                End Select

                ' Reached after any case, including the ignored and unknown types.
                retour = True
            Catch ex As Exception
                AddError($"{InfoLabel}- control check type reading: {aControl.GetType.ToString & "|" & ex.Message}", False, False, True, True, TypeOfLog.LogError)
            End Try

            Return retour
        End Function

    End Class

End Module
