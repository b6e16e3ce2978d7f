' Stores and looks up localized text for each country: form titles, numbered form messages,
' control texts and tooltips, and class titles and messages. All of it sits in _LabelsByCountry,
' keyed by country and then by form name (formList) or class name (classList). Each setter and
' getter first picks the country, either the argument or _currentCountry, and validates it through
' CheckCountryAndForm or CheckCountryAndClass; only then does it touch the LabelControl or
' LabelClass dictionaries. Form getters follow indirect texts: an over-message is answered by
' GetMessage through a numeric id, and a cross-message points to another entry of the same form.
' Class deletion and renaming update both _XmlData and memory, and a BackgroundWorker handler
' loads everything through InitFromXML. Each public method catches its own exceptions, reports
' them with AddError or logIt, and returns False, Nothing, 0 or unkownValue.
Imports System.ComponentModel
Imports XmlDataMgnt

Partial Public Module LanguageMgnt

    Partial Public Class Language
        Inherits LogEventManagement.ClassLogIt : Implements IDisposable

#Region "Create/Access to labels Title/Message/Control/Tip/Class by Form/Class"

        ''' <summary>
        ''' Stores a form's title for one country and returns True once the title element is
        ''' reached, even if nothing was changed. An empty or Nothing countryName falls back to
        ''' _currentCountry because Len of Nothing is 0. addIt is passed on to CheckCountryAndForm
        ''' and used nowhere else here.
        ''' </summary>
        Public Function SetFormTitle(formName As String,
                                     theTitle As String,
                                     Optional countryName As String = Nothing,
                                     Optional addIt As Boolean = False, Optional updateIt As Boolean = True) As Boolean
            SetFormTitle = False

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                ' Validation must come first, because the formList lookup below relies on this
                ' check having passed for the same country and form.
                If Not CheckCountryAndForm(workingCountry, formName, addIt) Then
                    logIt("Unable to set Form title: " & theTitle)
                    Exit Function
                End If

                Dim theLabels As LabelControl = _LabelsByCountry(workingCountry).formList.Item(formName)

                If theLabels Is Nothing Then
                    logIt("Unable to set title, Form list is nothing: " & formName)
                    Exit Function
                End If

                ' An existing non-empty title is kept unless updateIt is True, while an empty
                ' title is always filled. Example: formTitle "Main", theTitle "Start" and updateIt
                ' False leave "Main" and still return True.
                If Len(theLabels.formTitle) > 0 Then
                    If updateIt Then theLabels.formTitle = theTitle
                Else
                    theLabels.formTitle = theTitle
                End If

                'Title Element updated
                SetFormTitle = True

            Catch ex As Exception
                ' Any exception from the lookups above ends here, and the function returns its
                ' initial False.
                AddError(InfoLabel & "- setting Form title operation failed: " & theTitle & ":" & formName & "|" & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Adds or replaces message number theId in the form's message dictionary. Ids must be
        ''' positive, so 0 and negative values are refused before CheckCountryAndForm can create
        ''' anything with addForm.
        ''' </summary>
        Public Function SetFormMessage(formName As String,
                                       theId As Integer,
                                       theMessage As String,
                                       Optional countryName As String = Nothing,
                                       Optional addForm As Boolean = False, Optional updateIt As Boolean = True) As Boolean
            SetFormMessage = False

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If theId <= 0 Then
                    'Key is not correct
                    logIt("Unable to set Form message, id is null: " & theId)
                    Exit Function
                End If

                If Not CheckCountryAndForm(workingCountry, formName, addForm) Then
                    logIt("Unable to set message id: " & theId)
                    Exit Function
                End If

                Dim theLabels As LabelControl = _LabelsByCountry(workingCountry).formList.Item(formName)

                If theLabels IsNot Nothing Then
                    If theLabels.theMessageList IsNot Nothing Then
                        ' ContainsKey guards the Add, which would throw on a duplicate key. An
                        ' existing id is overwritten only when updateIt is True, but the result is
                        ' True in both cases. Example: id 3 already "Saved", updateIt False and
                        ' theMessage "Done" keep "Saved" and return True.
                        If Not theLabels.theMessageList.ContainsKey(theId) Then
                            theLabels.theMessageList.Add(theId, theMessage)
                        Else
                            If updateIt Then theLabels.theMessageList(theId) = theMessage
                        End If
                        SetFormMessage = True
                    Else
                        logIt("Unable to set Form message, list is null: " & theId)
                    End If
                Else
                    logIt("Unable to set Form message, label list is null: " & formName)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- adding Form message operation failed: " & theId & ":" & formName & "|" & ex.Message)
            End Try 'message Form Save
        End Function

        ''' <summary>
        ''' Follows the same flow as SetFormMessage but is keyed by control name in theControlList.
        ''' Unlike the title and message setters, updateMsg defaults to False, so by default an
        ''' existing control text stays untouched and only new controls get a value.
        ''' </summary>
        Public Function SetControlText(formName As String,
                                       controlName As String,
                                       theText As String,
                                       Optional countryName As String = Nothing,
                                       Optional addIt As Boolean = False, Optional updateMsg As Boolean = False) As Boolean
            SetControlText = False

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                ' Len treats Nothing like an empty string, so both are rejected here, before addIt
                ' can lead to a form being created.
                If Len(controlName) <= 0 Then
                    'Key is not correct
                    logIt("Unable to set text, control is null: " & formName)
                    Exit Function
                End If

                If Not CheckCountryAndForm(workingCountry, formName, addIt) Then
                    logIt("Unable to set control text: " & controlName)
                    Exit Function
                End If

                Dim theLabels As LabelControl = _LabelsByCountry(workingCountry).formList.Item(formName)

                If theLabels IsNot Nothing Then
                    If theLabels.theControlList IsNot Nothing Then
                        If Not theLabels.theControlList.ContainsKey(controlName) Then
                            theLabels.theControlList.Add(controlName, theText)
                        Else
                            If updateMsg Then theLabels.theControlList(controlName) = theText
                        End If
                        SetControlText = True
                    Else
                        logIt("Unable to set control text, list is null: " & controlName)
                    End If
                Else
                    logIt("Unable to set control text, label list is null: " & formName)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- adding control text operation failed: " & controlName & ":" & formName & "|" & ex.Message)
            End Try 'message Form Save
        End Function

        ''' <summary>
        ''' Keeps one tooltip per control name in theTipList. As in SetControlText, updateMsg
        ''' defaults to False.
        ''' </summary>
        Public Function SetControlTip(formName As String,
                                      controlName As String,
                                      theTip As String,
                                      Optional countryName As String = Nothing,
                                      Optional addIt As Boolean = False, Optional updateMsg As Boolean = False) As Boolean
            SetControlTip = False

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If Len(controlName) <= 0 Then
                    'Key is not correct
                    logIt("Unable to set tip, control is null: " & formName)
                    Exit Function
                End If

                If Not CheckCountryAndForm(workingCountry, formName, addIt) Then
                    logIt("Unable to set control tip: " & controlName)
                    Exit Function
                End If

                Dim theLabels As LabelControl = _LabelsByCountry(workingCountry).formList.Item(formName)

                If theLabels IsNot Nothing Then
                    If theLabels.theTipList IsNot Nothing Then
                        ' For a new control the tip is added even when it is empty. For an
                        ' existing control, an empty theTip removes the entry whatever updateMsg
                        ' is, and a non-empty tip replaces the old one only when updateMsg is
                        ' True. Example: existing "Save file" with theTip "" is removed; with
                        ' theTip "Save" and updateMsg False it stays "Save file".
                        If Not theLabels.theTipList.ContainsKey(controlName) Then
                            theLabels.theTipList.Add(controlName, theTip)
                        Else
                            'delete Tip if null
                            If Len(theTip) > 0 Then
                                If updateMsg Then theLabels.theTipList(controlName) = theTip
                            Else
                                theLabels.theTipList.Remove(controlName)
                            End If
                        End If
                        SetControlTip = True
                    Else
                        logIt("Unable to set control tip, list is null: " & controlName)
                    End If
                Else
                    logIt("Unable to set control tip, label list is null: " & formName)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- adding control tip operation failed: " & controlName & ":" & formName & "|" & ex.Message)
            End Try 'message Form Save
        End Function

        ''' <summary>
        ''' Returns the form title for the country. Unlike the other form getters, it returns
        ''' Nothing instead of unkownValue when the check or the lookup fails, and it passes a fixed
        ''' False as the add flag.
        ''' </summary>
        Public Function GetFormTitle(formName As String, Optional countryName As String = Nothing) As String
            GetFormTitle = Nothing

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If Not CheckCountryAndForm(workingCountry, formName, False) Then
                    logIt("Unable to get title: " & formName)
                    Exit Function
                End If

                Dim theLabels As LabelControl = _LabelsByCountry(workingCountry).formList.Item(formName)
                If theLabels Is Nothing Then
                    logIt("Unable to get title, Form list is nothing: " & formName)
                    Exit Function
                End If

                Dim theText As String = theLabels.formTitle

                ' A title that CheckOverMessage recognizes is not returned as it is.
                ' GetOverMessage extracts part of it, Val turns that part into a number (0 when it
                ' has no leading digits), and GetMessage supplies the text for that number.
                If Not CheckOverMessage(theText) Then Return theText

                'Case Is Over Message
                Return GetMessage(Val(GetOverMessage(theText)), countryName)

            Catch ex As Exception
                AddError(InfoLabel & "- getting form title operation failed: " & formName & "|" & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Looks up a control's text for the form and country. It starts from unkownValue, so every
        ''' path that fails returns that marker.
        ''' </summary>
        Public Function GetControlText(formName As String, controlName As String, Optional countryName As String = Nothing) As String
            GetControlText = unkownValue

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If Len(controlName) <= 0 Then
                    'Key is not correct
                    logIt("Unable to get control text, control name is empty: " & formName)
                    Exit Function
                End If

                If Not CheckCountryAndForm(workingCountry, formName, False) Then
                    logIt("Unable to get control text: " & controlName)
                    Exit Function
                End If

                Dim theLabels As LabelControl = _LabelsByCountry(workingCountry).formList.Item(formName)
                If theLabels IsNot Nothing Then
                    If theLabels.theControlList IsNot Nothing Then
                        ' A name missing from theControlList can still resolve. If
                        ' CheckOverMessage accepts the control name itself, the name becomes a
                        ' message number answered by GetMessage; otherwise the unknown name is
                        ' logged and unkownValue is returned.
                        If Not theLabels.theControlList.ContainsKey(controlName) Then
                            'Case Is Over Message
                            If CheckOverMessage(controlName) Then
                                Return GetMessage(Val(GetOverMessage(controlName)), countryName)
                            End If
                            'Not an Over Message, just skip, Unknow Message
                            logIt("Unknow Text control: " & controlName)
                        Else
                            GetControlText = theLabels.theControlList.Item(controlName)
                            'Case Is Cross Message
                            If CheckCrossMessage(GetControlText) Then
                                Return GetControlText(formName, GetCrossMessage(GetControlText), countryName)
                            End If
                            'Not a Cross Message, just return control text
                        End If
                    Else
                        AddError(InfoLabel & "- control list Form is empty: " & controlName & "|" & formName)
                    End If
                Else
                    AddError(InfoLabel & "- label-text Form is empty: " & controlName & "|" & formName)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- getting control text operation failed: " & formName & ":" & controlName & "|" & ex.Message)
            Finally
                ' Finally also runs after Exit Function, so early exits on an empty name or a
                ' failed check are logged a second time here while the result still equals
                ' unkownValue.
                If GetControlText = unkownValue Then
                    logIt("Getting control text operation failed. unkown: " & controlName & "/" & formName & "/" & countryName)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Mirrors GetControlText over theTipList, with the same over-message and cross-message
        ''' handling and the same unkownValue default. A missing name without an over-message is not
        ''' logged inside the Try; only the Finally block reports it.
        ''' </summary>
        Public Function GetControlTip(formName As String, controlName As String, Optional countryName As String = Nothing) As String
            GetControlTip = unkownValue

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If Len(controlName) <= 0 Then
                    'Key is not correct
                    logIt("Unable to get control text, control name is empty: " & formName)
                    Exit Function
                End If

                If Not CheckCountryAndForm(workingCountry, formName, False) Then
                    logIt("Unable to get control text: " & controlName)
                    Exit Function
                End If

                Dim theLabels As LabelControl = _LabelsByCountry(workingCountry).formList.Item(formName)
                If theLabels IsNot Nothing Then
                    If theLabels.theTipList IsNot Nothing Then
                        If Not theLabels.theTipList.ContainsKey(controlName) Then
                            'Case Is Over Message
                            If CheckOverMessage(controlName) Then
                                Return GetMessage(Val(GetOverMessage(controlName)), countryName)
                            End If
                            'Not an Over Message, just skip, Unknow Tip

                        Else
                            GetControlTip = theLabels.theTipList.Item(controlName)
                            'Case Is Cross Message
                            If CheckCrossMessage(GetControlTip) Then
                                ' The cross target is looked up again in theTipList, so it has to
                                ' name another control that has a tip in the same form.
                                Return GetControlTip(formName, GetCrossMessage(GetControlTip), countryName)
                            End If
                            'Not a Cross Message, just return control tip
                        End If
                    Else
                        AddError(InfoLabel & "- tip list Form is empty: " & controlName & "|" & formName)
                    End If
                Else
                    AddError(InfoLabel & "- label-tip Form is empty: " & controlName & "|" & formName)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- getting tip value operation failed: " & formName & ":" & controlName & "|" & ex.Message)
            Finally
                If GetControlTip = unkownValue Then
                    logIt("Getting tip value operation failed. unkown: " & controlName & "/" & formName & "/" & countryName)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Reads message idName of a form. Only positive ids are accepted, and unkownValue is the
        ''' failure result.
        ''' </summary>
        Public Function GetFormMessage(formName As String, idName As Integer, Optional countryName As String = Nothing) As String
            GetFormMessage = unkownValue

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If idName <= 0 Then
                    'Key is not correct
                    logIt("Unable to get message form, id name is null: " & formName)
                    Exit Function
                End If

                If Not CheckCountryAndForm(workingCountry, formName, False) Then
                    logIt("Unable to get message form: " & idName & "-" & formName)
                    Exit Function
                End If

                Dim theLabels As LabelControl = _LabelsByCountry(workingCountry).formList.Item(formName)
                If theLabels IsNot Nothing Then
                    If theLabels.theMessageList IsNot Nothing Then
                        ' For an id missing from theMessageList, the id's decimal text is tested
                        ' by CheckOverMessage. If it qualifies, the message comes from GetMessage;
                        ' otherwise unkownValue stays, and nothing is logged before Finally.
                        If Not theLabels.theMessageList.ContainsKey(idName) Then
                            'Case Is Over Message
                            If CheckOverMessage(idName.ToString) Then
                                GetFormMessage = GetMessage(Val(GetOverMessage(idName.ToString)), countryName)
                            End If

                        Else
                            GetFormMessage = theLabels.theMessageList.Item(idName)
                            'Case Is Cross Message
                            If CheckCrossMessage(GetFormMessage) Then
                                GetFormMessage = GetFormMessage(formName, Val(GetCrossMessage(GetFormMessage)), countryName)
                            End If
                        End If
                    Else
                        AddError(InfoLabel & "- message list Form is empty: " & idName & "|" & formName)
                    End If
                Else
                    AddError(InfoLabel & "- label-message Form is empty: " & idName & "|" & formName)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- getting form message value operation failed: " & formName & ":" & idName & "|" & ex.Message)
            Finally
                If GetFormMessage = unkownValue Then
                    logIt("Getting form message value operation failed. unkown: " & idName & " - " & formName & "/" & countryName)
                End If
            End Try
        End Function

#End Region

#Region "Class"
        ''' <summary>
        ''' Removes a class from both the XML data and the in-memory classList of one country.
        ''' Unlike the other class methods, it takes the country explicitly and does not fall back
        ''' to _currentCountry.
        ''' </summary>
        Public Function DeleteClass(theCountry As String, theClass As String) As Boolean
            DeleteClass = False

            Try
                If Not CheckCountryAndClass(theCountry, theClass) Then
                    logIt("Unable to delete Class with the country: " & theCountry & "\" & theClass)
                    Exit Function
                End If

                ' The existence test appends the class name directly to this path, while
                ' DeleteElement receives the parent path and the element name as separate
                ' arguments.
                Dim xmlPath As String = "/Root/" & theCountry & XmlCLASS
                'Delete Class in Xml file
                If _XmlData.isPathExist(xmlPath & theClass) Then
                    If Not _XmlData.DeleteElement(xmlPath, theClass) Then
                        logIt("Unable to delete Class of Country from Xml file: " & theCountry & "\" & theClass)
                        Exit Function
                    End If
                Else
                    logIt("Unable to find Class in Xml data: " & xmlPath & theClass)
                    'No return; to delete label-Class in Memory
                End If

                'Delete Class from the Class List
                If Not _LabelsByCountry(theCountry).classList.Remove(theClass) Then
                    logIt("Unable to delete Class from list with the country: " & theCountry & "\" & theClass)
                    Exit Function
                End If
                DeleteClass = True

            Catch ex As Exception
                AddError(InfoLabel & "- deleting country's Class operation failed: " & theCountry & "|" & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Moves a class's content to a new name within one country after four checks. The names
        ''' must differ ignoring case, the old class must pass CheckCountryAndClass, the new class
        ''' must pass it with the add flag True, and the new name must then be present in classList.
        ''' </summary>
        Public Function ChangeClassName(theCountry As String, oldClass As String, newClass As String) As Boolean
            ChangeClassName = False

            Try
                'first arm: same name
                If oldClass.ToUpper = newClass.ToUpper Then
                    logIt("Unable to change old Class name with same Class name: " & oldClass & "\" & newClass)
                    Exit Function
                End If
                'second arm: old class don't exist
                If Not CheckCountryAndClass(theCountry, oldClass) Then
                    logIt("Unable to change old Class name with the country: " & theCountry & "\" & oldClass)
                    Exit Function
                End If
                'third arm: new class exit already
                If Not CheckCountryAndClass(theCountry, newClass, True) Then
                    logIt("Unable to change new Class name with the country: " & theCountry & "\" & newClass)
                    Exit Function
                End If
                'last arm: if new exist already duplicate old to new then delete old
                If _LabelsByCountry(theCountry).classList.ContainsKey(newClass) Then
                    ' Clone is called on the old class with the new class as its argument, and its
                    ' Boolean result decides success. After it, the old message list is cleared
                    ' and DeleteClass removes the old entry from XML and memory. True is returned
                    ' whatever DeleteClass reports.
                    If _LabelsByCountry(theCountry).classList.Item(oldClass).Clone(_LabelsByCountry(theCountry).classList(newClass)) Then
                        _LabelsByCountry(theCountry).classList.Item(oldClass).theMessageList.Clear()
                        'Delete Class in Xml file
                        DeleteClass(theCountry, oldClass)
                        ChangeClassName = True
                        Exit Function
                    End If
                    logIt("Unable to duplicate old Class to new Class: " & theCountry & "\" & oldClass & "\" & newClass)
                Else
                    logIt("Unable to change old Class of Country from Xml file: " & theCountry & "\" & oldClass & "\" & newClass)
                End If


            Catch ex As Exception
                AddError(InfoLabel & "- deleting country's Class operation failed: " & theCountry & "|" & ex.Message)
            End Try

        End Function

        ''' <summary>
        ''' Class counterpart of SetFormTitle, using CheckCountryAndClass and LabelClass instead of
        ''' the form check and LabelControl.
        ''' </summary>
        Public Function SetClassTitle(className As String,
                                       theTitle As String,
                                       Optional countryName As String = Nothing,
                                       Optional addIt As Boolean = False, Optional updateMsg As Boolean = True) As Boolean
            SetClassTitle = False

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If Not CheckCountryAndClass(workingCountry, className, addIt) Then
                    logIt("Unable to set Class title: " & theTitle)
                    Exit Function
                End If

                Dim theLabels As LabelClass = _LabelsByCountry(workingCountry).classList(className)

                If theLabels Is Nothing Then
                    logIt("Unable to set title, Class list is nothing: " & className)
                    Exit Function
                End If

                ' Applies the SetFormTitle rule in one line: assign when updateMsg is True or the
                ' stored title is empty. Example: classTitle "" with updateMsg False still takes
                ' theTitle. Len returns 0 for Nothing, so evaluating both sides of Or is harmless.
                If updateMsg Or Len(theLabels.classTitle) <= 0 Then theLabels.classTitle = theTitle

                'Title Element updated
                SetClassTitle = True

            Catch ex As Exception
                AddError(InfoLabel & "- setting Class title operation failed: " & theTitle & ":" & className & "|" & ex.Message)
            End Try

        End Function

        ''' <summary>
        ''' Uses the same add-or-replace rules as SetFormMessage, applied to a class's
        ''' theMessageList: ids must be positive, new ids are added, existing ones are overwritten
        ''' only with updateIt, and the result is True once the list is reached.
        ''' </summary>
        Public Function SetClassMessage(className As String,
                                        theId As Integer,
                                        theMessage As String,
                                        Optional countryName As String = Nothing,
                                        Optional addClass As Boolean = False, Optional updateIt As Boolean = True) As Boolean
            SetClassMessage = False

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If theId <= 0 Then
                    'Key is not correct
                    logIt("Unable to set Class message, id is null: " & theId)
                    Exit Function
                End If

                If Not CheckCountryAndClass(workingCountry, className, addClass) Then
                    logIt("Unable to set Class message id: " & theId)
                    Exit Function
                End If

                Dim theLabels As LabelClass = _LabelsByCountry(workingCountry).classList(className)

                If theLabels IsNot Nothing Then
                    If theLabels.theMessageList IsNot Nothing Then
                        If Not theLabels.theMessageList.ContainsKey(theId) Then
                            theLabels.theMessageList.Add(theId, theMessage)
                        Else
                            If updateIt Then theLabels.theMessageList(theId) = theMessage
                        End If
                        SetClassMessage = True
                    Else
                        logIt("Unable to set Class message, list is null: " & theId)
                    End If
                Else
                    logIt("Unable to set Class message, label list is null: " & className)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- adding Class message operation failed: " & theId & ":" & className & "|" & ex.Message)
            End Try 'message Class Save
        End Function

        ''' <summary>
        ''' Returns the stored class title as it is, without the over-message redirect that
        ''' GetFormTitle applies. It returns Nothing when the check or the lookup fails.
        ''' </summary>
        Public Function GetClassTitle(className As String, Optional countryName As String = Nothing) As String
            GetClassTitle = Nothing

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If Not CheckCountryAndClass(workingCountry, className, False) Then
                    logIt("Unable to get Class title: " & className)
                    Exit Function
                End If

                Dim theLabels As LabelClass = _LabelsByCountry(workingCountry).classList(className)

                If theLabels Is Nothing Then
                    logIt("Unable to get title, Class list is nothing: " & className)
                    Exit Function
                End If

                Return theLabels.classTitle

            Catch ex As Exception
                AddError(InfoLabel & "- getting Class title operation failed: " & className & "|" & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Reads message idName of a class. Unlike GetFormMessage, it follows neither over-message
        ''' nor cross-message texts: a missing id is logged and unkownValue is returned.
        ''' </summary>
        Public Function GetClassMessage(className As String, idName As Integer, Optional countryName As String = Nothing) As String
            GetClassMessage = unkownValue

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If idName <= 0 Then
                    'Key is not correct
                    logIt("Unable to get message Class, id name is null: " & className)
                    Exit Function
                End If

                If Not CheckCountryAndClass(workingCountry, className, False) Then
                    logIt("Unable to get Class's message: " & idName & " [" & className & "]")
                    Exit Function
                End If

                Dim theLabels As LabelClass = _LabelsByCountry(workingCountry).classList(className)
                If theLabels IsNot Nothing Then
                    If theLabels.theMessageList IsNot Nothing Then
                        If Not theLabels.theMessageList.ContainsKey(idName) Then
                            'Not an Over Message, just skip, Unknow Message
                            logIt("Unknow message Class: " & idName & " [" & className & "]")
                        Else
                            Return theLabels.theMessageList.Item(idName)
                        End If
                    Else
                        AddError(InfoLabel & "- message list Class is empty: " & idName & "|" & className)
                    End If
                Else
                    AddError(InfoLabel & "- message Class is empty: " & idName & "|" & className)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- getting class message operation failed: " & className & ":" & idName & "|" & ex.Message)
            Finally
                If GetClassMessage = unkownValue Then
                    logIt("Getting class message operation failed. unkown: " & idName & " - " & className & "/" & countryName)
                End If
            End Try
        End Function
        'END find text by Class

        Public Function GetClassMessageCount(className As String, Optional countryName As String = Nothing) As Integer
            ' Counts a class's messages. Every failure also returns 0, so a caller cannot tell a
            ' missing class from an empty message list.
            GetClassMessageCount = 0

            Try
                Dim workingCountry As String = If(Len(countryName) > 0, countryName, _currentCountry)

                If Not CheckCountryAndClass(workingCountry, className, False) Then
                    logIt("Unable to get Class's max count: " & workingCountry & "-" & className)
                    Exit Function
                End If

                Dim theLabels As LabelClass = _LabelsByCountry(workingCountry).classList(className)
                If theLabels IsNot Nothing Then
                    If theLabels.theMessageList IsNot Nothing Then
                        Return theLabels.theMessageList.Count
                    Else
                        AddError(InfoLabel & "- message list Class is empty: " & workingCountry & "|" & className)
                    End If
                Else
                    AddError(InfoLabel & "- label-message Class is empty: " & workingCountry & "|" & className)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- getting Class countoperation failed: " & className & "|" & ex.Message)
            End Try
        End Function
#End Region

        ''' <summary>
        ''' Handles LoadFromFileBackWorker.DoWork on the worker thread. It shows a reading status in
        ''' the busy dialog, loads everything through InitFromXML(True), honours a pending cancel,
        ''' and then shows a loading status.
        ''' </summary>
        Private Sub LoadFromFileInBackground(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles LoadFromFileBackWorker.DoWork

            Try
                Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
                ' e.Argument must be a String array with at least one element, or the cast or the
                ' index throws. The outer Catch then logs it and sets e.Result to False.
                ' workOrder is only used in the error text.
                Dim workOrder As String = CType(e.Argument, String())(0)

                If _XmlData IsNot Nothing Then
                    'Start loading
                    Try
                        ' Dialog updates go through Invoke with the dialog's textDelegate. Each
                        ' one has its own Try, so a failure is only logged and the load carries
                        ' on.
                        If theBusyDialog IsNot Nothing Then
                            'Asynchronous call to form DialogBusy
                            theBusyDialog.Invoke(theBusyDialog.textDelegate, GetClassLabel(InfoLabel, labelsId.Reading))
                        End If

                    Catch ex As Exception
                        logIt("Invoking background language DB loading operation failed." & vbCrLf & ex.Message)
                    End Try

                    ' Cancellation is checked only after InitFromXML has returned, so a cancel
                    ' request cannot interrupt the load itself. When a cancel is pending, e.Cancel
                    ' is set and the second status text is skipped.
                    If Me.InitFromXML(True) Then
                        If worker IsNot Nothing Then
                            If worker.CancellationPending Then
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If

                        Try
                            If theBusyDialog IsNot Nothing Then
                                'Asynchronous call to form DialogBusy
                                theBusyDialog.Invoke(theBusyDialog.textDelegate, GetClassLabel(InfoLabel, labelsId.Loading))
                            End If

                        Catch ex As Exception
                            logIt("Invoking background language DB loading operation failed." & vbCrLf & ex.Message)
                        End Try

                    Else
                        ' A failed InitFromXML, like a null _XmlData below, is signalled through
                        ' e.Result False. The success path leaves e.Result unset, so it stays
                        ' Nothing.
                        e.Result = False
                        logIt("Unable to set all data to Xml object: " & _XmlData.theXmlFile)
                    End If

                Else
                    e.Result = False
                    AddError(InfoLabel & "- unable to load from Xml file, Xml object is null." & "|" & workOrder)
                End If

            Catch ex As Exception
                ' The exception is not rethrown, so RunWorkerCompleted sees no Error; the False
                ' Result marks the load as failed.
                e.Result = False
                AddError(InfoLabel & "- starting background language database loading operation failed." & "|" & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Handles the worker's ProgressChanged event with an empty body, so progress reports
        ''' change nothing here. The status text shown during the load comes only from the Invoke
        ''' calls in LoadFromFileInBackground.
        ''' </summary>
        Private Sub LoadFromFileInBackgroundProgressed(sender As Object, e As ProgressChangedEventArgs) Handles LoadFromFileBackWorker.ProgressChanged

        End Sub

    End Class

End Module
