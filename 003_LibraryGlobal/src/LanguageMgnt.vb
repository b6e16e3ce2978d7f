' Keeps one shared Language object, currentLanguage, and exposes module-level wrappers that read
' and write translated form titles, control labels, form messages, class labels and application
' messages through it. Most wrappers create a default Language on first use if none exists yet.
' LoadAppLanguage replaces the instance with one loaded from a file. Every wrapper catches its own
' exceptions and reports them through ErrorListMgnt.AddError, so callers only ever see a default
' result: unkownValue, Nothing, 0 or False. A Ctrl+Alt key handler lets a user open the label
' editor for the current form, then either reapply the edited labels or reload the labels from the
' data file.
Imports System.ComponentModel
Imports System.Windows.Forms

Partial Public Module LanguageMgnt

    ''' <summary>
    ''' Text getters start from this sentinel and return it unchanged when no text was produced.
    ''' Their Finally blocks compare the result with it to decide whether to log a missing entry, so
    ''' a real translation equal to this word would be logged as missing.
    ''' </summary>
    Public Const unkownValue As String = "unkown" 'use to detect problem in the language 
    Public Const InvertDateFormat As String = "yyyy-MM-dd"
    Public Const AppVersionFormat As String = " Version {0}.{1:00}.{2}.{3}"
    Private Const crossMSG As String = "!>"
    ''' <summary>
    ''' Shared by every function in this module. Most of them create a default instance here when it
    ''' is Nothing. LoadAppLanguage sets it to Nothing and then rebuilds it from a file.
    ''' </summary>
    Public currentLanguage As Language = Nothing
    Private OptimizedLabelsList As ClassOptimizedLabels = Nothing

    ''' <summary>
    ''' Application message ids for the common button and menu words. They are spread over 28 to 39,
    ''' plus 59.
    ''' </summary>
    Public Const msgDATE_FORMAT1 As Integer = 28
    Public Const msgDATE_FORMAT2 As Integer = 29
    Public Const msgADD As Integer = 30
    Public Const msgCHANGE As Integer = 31
    Public Const msgDELETE As Integer = 32
    Public Const msgCLOSE As Integer = 33
    Public Const msgCANCEL As Integer = 34
    Public Const msgDUPLICATE As Integer = 35
    Public Const msgSELECT As Integer = 36
    Public Const msgIMPORT As Integer = 37
    Public Const msgEXPORT As Integer = 38
    Public Const msgSEARCH As Integer = 39
    Public Const msgREPLACE As Integer = 59

    ''' <summary>
    ''' Message ids under the names that the programs' dialogs use.
    ''' </summary>
    Public Enum ENUM_MSG
        ''' <summary>
        ''' Uses the same id, 33, as msgCLOSE, so both names select the same message.
        ''' </summary>
        M0033_OK = 33
        M0072_ABOUT = 72
    End Enum
    Public Enum MessageNumber
        Password_decrypt = 73
    End Enum

    Private Const XmlGUI As String = "/GUI/"
    Private Const XmlCLASS As String = "/CLASS/"
    Private Const XmlInformation As String = "/Information/"
    Private Const XmlMessage As String = "/Message/"
    Private Const XmlControl As String = "/Control/"
    Private Const XmlTip As String = "/Tip/"
    Public Const XmlLanguage As String = "Language"
    ''' <summary>
    ''' Evaluates to "Language-backup".
    ''' </summary>
    Public Const XmlLanguageBck As String = XmlLanguage & "-backup"

    Private Const XmlLabelControl As String = "LabelControl"
    Private Const XmlLabelClass As String = "LabelClass"
    Private Const XmlLabelLanguage As String = "LabelLanguage"
    Private readOnlyControlLIst As String() = {"ApplicationCopyright", "ApplicationTitle", "ApplicationVersion", "DatabaseBackupFolderText",
        "FileMenuRecent", "LabelBeta", "LabelStatusDir",
        "_Header", "_Group", "_Image", "_Tag"}

    ''' <summary>
    ''' SetDefaultLanguage picks one of these two country names when no country is given: the French
    ''' one when the OS culture tests as French, the English one otherwise.
    ''' </summary>
    Public Const cDefaultCountryName As String = "France"
    Public Const cDefaultCountryEN As String = "English"

    Private Const InfoLabel As String = "Language"
    Private Const DialogFormName As String = "LanguageDialog"

#Region "Language - Load Label's Library"

    ''' <summary>
    ''' Writes an information entry under the "Language" label. If the log writer itself throws, the
    ''' text falls back to the error list so it is not lost.
    ''' </summary>
    Private Sub logIt(theInformation As String)
        Try
            LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Add default language labels and tips, and texts for lvEvent, calendar & tree node 
    ''' </summary>
    Public Sub LoadAllLibraryLabels(Optional logActivity As Boolean = False, Optional saveIt As Boolean = True)
        Dim theDialog As Form = Nothing

        Try
            ' Unlike the other public functions, this one does not create a default Language.
            ' Without a loaded database it does nothing and writes nothing.
            If currentLanguage Is Nothing Then
                Exit Sub
            End If

            'Load all form and class objects
            BusyMgnt.Busy("Adding all default labels...", False, False)

            'add forms labels
            currentLanguage.LoadFormLabels()
            ' Each helper object is built only to call its label-loading method and is dropped
            ' right after. The IsNot Nothing tests always pass, because New never yields Nothing.
            Dim theErrorList As New ErrorListMgnt.ErrorMgnt(logActivity)
            If theErrorList IsNot Nothing Then
                theErrorList.LoadFormLabels()
            End If
            theErrorList = Nothing

            Dim theLogList As New LogEventManagement.LogMgnt(logActivity, Nothing, False)
            If theLogList IsNot Nothing Then
                theLogList.LoadFormLabels()
            End If
            theLogList = Nothing

            Dim theLink As New ExternalLinkMgnt.ClassExternalLink(logActivity, False)
            If theLink IsNot Nothing Then
                theLink.LoadLinkFormLabels()
            End If
            theLink = Nothing

            Dim theHistory As New HistoryView.ClassHistoryView(logActivity, False)
            If theHistory IsNot Nothing Then
                theHistory.LoadHistoryFormLabels()
            End If
            theHistory = Nothing

            'Load all class objects
            Dim theServiceOrg As New ClassCategoryMgnt.ClassCategory(logActivity, "Service")
            If theServiceOrg IsNot Nothing Then
                theServiceOrg.LoadCategoryFormLabels()
            End If
            theServiceOrg = Nothing

            ' The e-mail object is only constructed, and no method is called on it here.
            Dim theEmail As New EmailMgnt.ClassEmailMngt(logActivity, False)

            Dim theImport As New ImportMgnt.ImportOptionMgnt(logActivity)
            If theImport IsNot Nothing Then
                theImport.LoadFormLabels()
            End If
            theImport = Nothing
            Dim theImportMgnt As New ImportMgnt.ImportCSVMgnt(logActivity)
            If theImportMgnt IsNot Nothing Then
                theImportMgnt.LoadFormLabels()
            End If
            theImportMgnt = Nothing

            'show get all controls on dialog's labels
            theDialog = New LanguageMergeDialog(logActivity, True)
            ' The dialogs are created and disposed at once, so only their construction is used. If
            ' construction throws, the Finally block below disposes whatever dialog theDialog
            ' still holds.
            If theDialog IsNot Nothing Then
                theDialog.Dispose()
                theDialog = Nothing
            End If
            theDialog = New DialogXmlSearch(logActivity, False)
            If theDialog IsNot Nothing Then
                theDialog.Dispose()
                theDialog = Nothing
            End If
            theDialog = New DialogLicence(logActivity, True)
            If theDialog IsNot Nothing Then
                theDialog.Dispose()
                theDialog = Nothing
            End If

            ' The edition object is constructed and nothing else is done with it here.
            Dim theEditionDialog As New LicenceKeyManagement.ClassEdition(logActivity, True)

            ' Module-level loaders are called after the object-based ones. All of them add to the
            ' same currentLanguage before the single write below.
            BusyMgnt.LoadFormLabelsBusy(logActivity)
            EmailMgnt.LoadFormLabelsEmail(logActivity)
            CalendarMgnt.LoadFormLabelsCalendar(logActivity)
            TreeMgnt.LoadFormLabelsTreeView(logActivity)
            GridViewMgnt.LoadFormLabelsDGV(logActivity)
            DialogMgnt.LoadFormLabelsDialog(logActivity)

            'write back
            If saveIt Then
                ' Saving comes last so the file receives every label added above. With saveIt
                ' False the additions stay in memory only.
                BusyMgnt.Busy("Writing Labels Database: " & currentLanguage.dataFile, False, False)
                currentLanguage.WriteToFile(Nothing, True, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- loading all library labels failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Disposes a dialog left open when an exception interrupted the create-and-dispose
            ' sequence above.
            If theDialog IsNot Nothing Then theDialog.Dispose()
            theDialog = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Tests the current language's country name, not the OS culture. It creates a default Language
    ''' first when none is loaded.
    ''' </summary>
    Public Function isFrenchLanguage(Optional traceActivity As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, traceActivity)
            End If

            ' The upper-cased country name is matched against "FR" with StrIn. Any failure,
            ' including a null currentCountry, is logged and the result stays False.
            If currentLanguage IsNot Nothing Then
                'get and set the word list from the current language
                theResult = StrIn(currentLanguage.currentCountry.ToUpper, "FR", False, -1)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- checking french language operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Only the OS culture name decides the result. The Language object created first is not used
    ''' in the test.
    ''' </summary>
    Public Function isFrenchLanguageOS(Optional traceActivity As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, traceActivity)
            End If

            ' Application.CurrentCulture.Name is a code such as "fr-FR" or "en-US". It is
            ' upper-cased before the StrIn match against "FR".
            theResult = StrIn(System.Windows.Forms.Application.CurrentCulture.Name.ToUpper, "FR", False, -1)
        Catch ex As Exception
            ErrorListMgnt.AddError("Language- checking french System language operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function


    ''' <summary>
    ''' Selects the active country on the shared Language and returns the result of SetCountryUsing.
    ''' An exception is logged and yields False.
    ''' </summary>
    Public Function SetDefaultLanguage(Optional theCountryValue As String = Nothing, Optional traceActivity As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, traceActivity)
            End If

            If currentLanguage IsNot Nothing Then
                ' Len of Nothing is 0, so both an omitted and an empty argument fall back to the
                ' OS-based choice between the two default country names.
                If Len(theCountryValue) <= 0 Then
                    If isFrenchLanguageOS(False) Then
                        theResult = currentLanguage.SetCountryUsing(cDefaultCountryName, False)
                    Else
                        theResult = currentLanguage.SetCountryUsing(cDefaultCountryEN, False)
                    End If
                Else
                    theResult = currentLanguage.SetCountryUsing(theCountryValue, False)
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- setting default language operation failed. " & If(Len(theCountryValue) > 0, theCountryValue, "") & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' set or deletes the message with language.currentCountry
    ''' </summary>
    Public Function SetFormMessage(formName As String, idName As Integer, theMessage As String, Optional countryName As String = Nothing, Optional addForm As Boolean = False, Optional updateIt As Boolean = True, Optional traceActivity As Boolean = False) As Boolean
        ' False is returned when the Language call returns False or any step throws.
        Dim theResult As Boolean = False

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, traceActivity)
            End If

            If currentLanguage IsNot Nothing Then
                ' "[BR]" markers are turned into CR+LF before storing, so "Line1[BR]Line2" is
                ' saved as two lines. GetFormMessage performs the same replacement when reading.
                theResult = currentLanguage.SetFormMessage(formName, idName, Replace(theMessage, "[BR]", vbCrLf), countryName, addForm, updateIt)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- setting message window value operation failed: " & formName & ":" & CStr(idName) & If(Len(countryName) > 0, "-" & countryName, "") & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function


    ''' <summary>
    ''' Looks up an application-wide message by id, as opposed to a message attached to a form or
    ''' class.
    ''' </summary>
    Public Function GetMessage(idName As Integer, Optional countryName As String = Nothing) As String
        Dim theMessage As String = unkownValue

        Try
            If currentLanguage Is Nothing Then
                ' Follows the argument order used by LoadAppLanguage: no file, no caption, tracing
                ' on, no backup, no backup folder, default messages added, and True for
                ' dontRunBack.
                currentLanguage = New Language(Nothing, Nothing, True, False, Nothing, True, True)
            End If

            If currentLanguage IsNot Nothing Then
                theMessage = currentLanguage.GetMessage(idName, countryName, False)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- getting message operation failed: " & CStr(idName) & ":" & countryName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' A miss is logged both when the lookup returned unkownValue and when an exception
            ' kept the initial sentinel.
            If theMessage = unkownValue Then
                logIt("Getting message operation failed. unkown: " & CStr(idName) & If(Len(countryName) > 0, "-" & countryName, ""))
            End If
        End Try

        Return theMessage
    End Function

    ''' <summary>
    ''' Unlike the label getters, this returns Nothing rather than unkownValue when no title is
    ''' found or an error occurs.
    ''' </summary>
    Public Function GetFormTitle(formName As String, Optional countryName As String = Nothing, Optional traceActivity As Boolean = False) As String
        Dim theResult As String = Nothing

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, traceActivity)
            End If

            If currentLanguage IsNot Nothing Then
                theResult = currentLanguage.GetFormTitle(formName, countryName)
            Else
                ErrorListMgnt.AddError("Language- unable to get title, Form list is null." & "|" & formName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- getting Form title operation failed: " & formName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Returns the form message for one id with "[BR]" expanded to CR+LF. A miss or error leaves
    ''' unkownValue, which the Finally block logs.
    ''' </summary>
    Public Function GetFormMessage(formName As String, idName As Integer, Optional countryName As String = Nothing, Optional traceActivity As Boolean = False) As String
        Dim theMessage As String = unkownValue

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, traceActivity)
            End If

            If currentLanguage IsNot Nothing Then
                theMessage = Replace(currentLanguage.GetFormMessage(formName, idName, countryName), "[BR]", vbCrLf)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- getting form message operation failed: " & formName & ":" & CStr(idName) & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If theMessage = unkownValue Then
                logIt("Getting form message operation failedunkown: " & CStr(idName) & " - " & formName & If(Len(countryName) > 0, "/" & countryName, ""))
            End If
        End Try

        Return theMessage
    End Function

    ''' <summary>
    ''' Joins two form messages with a line break. The first part is dropped when it is empty or
    ''' unknown. For example, "Delete?" and "Are you sure" give "Delete?" CR+LF "Are you sure",
    ''' while "unkown" and "Are you sure" give just "Are you sure".
    ''' </summary>
    Public Function GetFormMessage(formName As String, idName1 As Integer, idName2 As Integer, Optional countryName As String = Nothing, Optional traceActivity As Boolean = False) As String
        Dim theMessage As String = unkownValue

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, traceActivity)
            End If

            If currentLanguage IsNot Nothing Then
                Dim firstMessage As String = Replace(currentLanguage.GetFormMessage(formName, idName1, countryName), "[BR]", vbCrLf)
                ' And is not short-circuited, so both conditions are evaluated. Only the first
                ' message is filtered; the second is appended whatever it holds.
                theMessage = If(Len(firstMessage) > 0 And firstMessage <> unkownValue, firstMessage & vbCrLf, "") &
                        Replace(currentLanguage.GetFormMessage(formName, idName2, countryName), "[BR]", vbCrLf)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- getting window message operation failed: " & formName & ":" & CStr(idName1) & "_" & CStr(idName2) & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The miss is logged only when the whole result equals the sentinel. That happens when
            ' the first part was dropped and the second is unknown, or when an exception occurred
            ' before any assignment.
            If theMessage = unkownValue Then
                logIt("Getting window message operation failed. unkown: " & CStr(idName1) & "_" & CStr(idName2) & " - " & formName & If(Len(countryName) > 0, "/" & countryName, ""))
            End If
        End Try

        Return theMessage
    End Function


    ''' <summary>
    ''' gets the label of control either with default labels or with (optimized) label list
    ''' </summary>
    Public Function GetControlLabel(formName As String, controlName As String, Optional countryName As String = Nothing, Optional traceActivity As Boolean = False) As String
        ' Returns unkownValue, which is then logged, when the control has no text or the lookup
        ' throws.
        Dim theMessage As String = unkownValue

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, traceActivity)
            End If

            If currentLanguage IsNot Nothing Then
                theMessage = currentLanguage.GetControlText(formName, controlName, countryName)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- getting control label operation failed: " & controlName & ":" & countryName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If theMessage = unkownValue Then
                logIt("Unbale to get control label. unkown: " & controlName & " - " & formName & If(Len(countryName) > 0, "/" & countryName, ""))
            End If
        End Try

        Return theMessage
    End Function

    ''' <summary>
    ''' Passes the module field itself ByRef, so a Language created by the other overload is stored
    ''' in currentLanguage.
    ''' </summary>
    Public Function GetObjectForm(theForm As Form, componentList As IContainer, Optional countryName As String = Nothing, Optional forceLoading As Boolean = False, Optional traceActivity As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            theResult = GetObjectForm(currentLanguage, theForm, componentList, countryName, forceLoading, traceActivity)

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- component and control load: " & If(Len(countryName) > 0, countryName & ":", "") & theForm.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' theLanguage is ByRef so that a default instance created here replaces the caller's Nothing.
    ''' The last two arguments sent to Language.GetObjectForm are always False here.
    ''' </summary>
    Public Function GetObjectForm(ByRef theLanguage As Language, theForm As Form, componentList As IContainer, Optional countryName As String = Nothing, Optional forceLoading As Boolean = False, Optional traceActivity As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            If theLanguage Is Nothing Then
                theLanguage = New Language(Nothing, traceActivity)
            End If

            If theLanguage IsNot Nothing Then
                theResult = theLanguage.GetObjectForm(theForm, componentList, countryName, forceLoading, False, False)
            Else
                logIt("Unable to load Form's componenent to null language datatbase.")
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- untable to load the components and controls: " & If(Len(countryName) > 0, countryName & ":", "") & theForm.Text & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Returns 0 when the class has no labels or the lookup fails.
    ''' </summary>
    Public Function GetClassLabelCount(className As String, Optional countryName As String = Nothing, Optional traceActivity As Boolean = False) As Integer
        Dim theResult As Integer = 0

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, traceActivity)
            End If

            If currentLanguage IsNot Nothing Then
                theResult = currentLanguage.GetClassMessageCount(className, countryName)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- getting class label count operation failed: " & className & If(Len(countryName) > 0, ":" & countryName, "") & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Class labels are numbered per class name. A miss or exception leaves unkownValue, which is
    ''' logged together with the class name.
    ''' </summary>
    Public Function GetClassLabel(className As String, idName As Integer, Optional countryName As String = Nothing, Optional traceActivity As Boolean = False) As String
        Dim theMessage As String = unkownValue

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, traceActivity)
            End If

            If currentLanguage IsNot Nothing Then
                theMessage = currentLanguage.GetClassMessage(className, idName, countryName)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- getting class label operation failed: " & CStr(idName) & If(Len(countryName) > 0, ":" & countryName, "") & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If theMessage = unkownValue Then
                logIt("Unbale to get class label. unkown: " & CStr(idName) & " - " & className & If(Len(countryName) > 0, "/" & countryName, ""))
            End If
        End Try

        Return theMessage
    End Function

    ''' <summary>
    ''' No country can be passed, so the lookup hands Nothing to Language.GetClassTitle. Failures
    ''' return Nothing.
    ''' </summary>
    Public Function GetClassTitle(className As String, Optional traceActivity As Boolean = False) As String
        Dim theResult As String = Nothing

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, traceActivity)
            End If

            If currentLanguage IsNot Nothing Then
                theResult = currentLanguage.GetClassTitle(className, Nothing)
            Else
                ErrorListMgnt.AddError("Language- unable to get title, Class list is null." & "|" & className, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- getting Class title operation failed: " & className & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' displayErr goes both to the Language check and to AddError on exception, so the user sees an
    ''' error only when the caller asked for it.
    ''' </summary>
    Public Function CheckCountryAndForm(countryName As String, formName As String, Optional addIt As Boolean = False, Optional displayErr As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, Nothing, True, False, Nothing, True, True)
            End If

            If currentLanguage IsNot Nothing Then
                theResult = currentLanguage.CheckCountryAndForm(countryName, formName, addIt, displayErr)
            Else
                logIt("Unable to check Form's country name to null language datatbase.")
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- checking Country and Form: " & countryName & "\" & formName & "|" & ex.Message, displayErr, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' An omitted xmlFile passes Nothing through to Language.WriteToFile.
    ''' </summary>
    Public Function WriteLanguageToFile(Optional xmlFile As String = Nothing, Optional saveFileBefore As Boolean = True) As Boolean
        Dim theResult As Boolean = False

        Try
            If currentLanguage Is Nothing Then
                currentLanguage = New Language(Nothing, Nothing, True, False, Nothing, True, True)
            End If

            If currentLanguage IsNot Nothing Then
                theResult = currentLanguage.WriteToFile(xmlFile, saveFileBefore, False)
            Else
                logIt("Unable to write data to null language datatbase.")
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- writing all data in file opération failed: " & xmlFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function


#End Region

#Region "Load, Read, Write and Create File Library"

    ''' <summary>
    ''' Depth-first search through nested control collections. It returns the first control in
    ''' traversal order whose Name matches exactly, or Nothing when none does.
    ''' </summary>
    Private Function GeControlByName(theControls As Control.ControlCollection, theName As String) As Control
        Dim theResult As Control = Nothing

        Try
            If theControls Is Nothing Then Exit Try
            If theControls.Count <= 0 Then Exit Try

            ' A match stops the loop with theResult set. Otherwise the child collection is
            ' searched recursively, and a non-null result ends the whole search.
            For Each theControl As Control In theControls
                If theControl.Name = theName Then
                    theResult = theControl
                    Exit For
                End If

                ' A Nothing from the recursion overwrites theResult, which is harmless because the
                ' loop only continues while no match has been found.
                theResult = GeControlByName(theControl.Controls, theName)
                If theResult IsNot Nothing Then
                    Exit Try
                End If
            Next

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- unable to get Control by name: " & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Replaces the shared Language with one built from theFile. The optional arguments are passed
    ''' to the constructor in the order caption, trace, backup-before, backup folder, default
    ''' messages, dontRunBack.
    ''' </summary>
    Public Function LoadAppLanguage(theFile As String, Optional traceActivity As Boolean = False, Optional backupFolder As String = Nothing, Optional backupFileBefore As Boolean = False, Optional dontRunBack As Boolean = True,
                                    Optional addDefaultMessages As Boolean = True, Optional theCaption As String = Nothing) As Boolean
        Dim theResult As Boolean = False

        Try
            logIt("Load language data from file: " & theFile)
            ' Cleared before construction: if the constructor throws, currentLanguage stays
            ' Nothing, the function returns False, and later getters create a default instance
            ' instead.
            currentLanguage = Nothing
            ' New cannot return Nothing, so True here means only that the constructor did not
            ' throw.
            currentLanguage = New Language(theFile, theCaption, traceActivity, backupFileBefore, backupFolder, addDefaultMessages, dontRunBack)
            If currentLanguage IsNot Nothing Then
                theResult = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- unable to load the Messages and Labels of main Language Window." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' Applies the stored labels and tips to the form's controls and components. This does not
    ''' create a Language; with none loaded it returns False without logging.
    ''' </summary>
    Public Function ReadLabelWindow(ByRef theForm As Form, componentList As IContainer, Optional theCountry As String = Nothing, Optional dontLoadEmptyLabel As Boolean = True, Optional addIt As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            'mandatory window labels
            If currentLanguage IsNot Nothing Then
                logIt("Loading all window control Labels and Tips: [" & theForm.Name & "] " & theCountry)
                ' theCountry Nothing leaves the choice of country to SetObjectForm. The failure
                ' log names currentCountry, not the requested country.
                If currentLanguage.SetObjectForm(theForm, componentList, theCountry, dontLoadEmptyLabel, addIt) Then
                    theResult = True
                Else
                    logIt("Language- unable to read labels of Form: " & theForm.Name & " - " & currentLanguage.currentCountry)
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- unable to read labels' Form." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function


#End Region

#Region "Display Labels & Form Pane"

    ''' <summary>
    ''' theEvent is compared with key codes. Keys.L reads the form's labels without forcing and
    ''' Keys.K forces them; any other value returns False without showing anything.
    ''' </summary>
    Public Function DisplayLanguage(theForm As Form, componentList As IContainer, theEvent As Integer, Optional dontChangeTitle As Boolean = False, Optional dontAddLV As Boolean = False, Optional traceActivity As Boolean = False) As Boolean
        Dim theResult As Boolean = False

        Try
            ' A missing Language is reported with the display flag set to True. This is the only
            ' shown AddError call that asks for the error to be displayed.
            If currentLanguage Is Nothing Then
                ErrorListMgnt.AddError(InfoLabel & "- unable do display Form language with null object." & "|" & CStr(theEvent), True, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            Else
                logIt("Ask to display Window's Labels & Messages: " & theForm.Name)
            End If

            'labels required
            If theForm IsNot Nothing And (componentList IsNot Nothing Or theForm.Controls IsNot Nothing) Then
                ' Becomes True only on Keys.K. It is then passed to DisplayLabelForm, so the
                ' editor opens in forced mode.
                Dim forceIt As Boolean = False

                'no force read labels for this view
                If theEvent = Keys.L Then
                    ' Before the unforced read, the current country and this form are checked and
                    ' added if missing, with errors displayed, so the editor has an entry to show.
                    logIt("Display Window's Labels & Messages (L): " & theForm.Name)
                    If Not currentLanguage.CheckCountryAndForm(currentLanguage.currentCountry, theForm.Name, True, True) Then
                        logIt("Unable to check correctly the language and the window: " & theForm.Name & "\" & CStr(theEvent))
                    End If
                    ' A failed load is only logged. The label display still runs on whatever the
                    ' Language already holds.
                    If Not currentLanguage.GetObjectForm(theForm, componentList, Nothing, False, dontChangeTitle, dontAddLV) Then
                        logIt("Unable to load current Form's labels: " & CStr(theEvent))
                    End If

                ElseIf theEvent = Keys.K Then 'force all control form learning
                    forceIt = True
                    logIt("Force getting current screen's labels from Form to display it (K): " & theForm.Name)
                    If Not currentLanguage.GetObjectForm(theForm, componentList, Nothing, True, dontChangeTitle, dontAddLV) Then
                        logIt("Unable to force current Form's labels loading: " & CStr(theEvent))
                    End If
                Else
                    ' Keys other than L and K leave theResult False. For the key handler below,
                    ' that means a reload from the data file.
                    Exit Function
                End If

                'write labels modification
                theResult = currentLanguage.DisplayLabelForm(theForm.Name, Nothing, False, forceIt, False)

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- displaying Form language operation failed: " & CStr(theEvent) & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' that function must be call on KEY PRESS event with dummy to avoid double check.
    ''' send an event to force reading form's labels or checking with load
    ''' </summary>
    Public Function CheckDisplayLanguageKeyPress(theForm As Form, componentList As IContainer, theEvent As System.Windows.Forms.KeyEventArgs, Optional dontChangeTitle As Boolean = False, Optional dontAddLV As Boolean = False) As Boolean
        ' True only when the label editor returned True and the labels were reapplied to the form.
        Dim theResult As Boolean = False

        Try
            'try session form language windows management
            If theEvent IsNot Nothing Then
                ' Only Ctrl+Alt combinations are handled; all other key events return False
                ' without any action.
                If theEvent.Control And theEvent.Alt Then
                    ' KeyCode is passed as an Integer event code, so Ctrl+Alt+L and Ctrl+Alt+K
                    ' open the editor. Any other Ctrl+Alt key falls into the reload branch below.
                    If DisplayLanguage(theForm, componentList, theEvent.KeyCode, dontChangeTitle, dontAddLV, False) Then
                        ' After the editor reports success, the form's controls are relabelled
                        ' from the updated Language, with empty labels not loaded and nothing
                        ' added.
                        BusyMgnt.Busy(Nothing, False, False)
                        'reset the current form' labels
                        If Not ReadLabelWindow(theForm, componentList, Nothing, True, False) Then
                            ErrorListMgnt.AddError(InfoLabel & "- Unable to set labels' language: " & theForm.Name & "|" & currentLanguage.currentCountry, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        Else
                            theResult = True
                        End If
                    Else
                        BusyMgnt.Busy(Nothing, False, False)
                        logIt("Cancel Language window display return code: " & theForm.Name)
                        ' Rebuilds currentLanguage from its own data file, dropping in-memory
                        ' edits that were not written. The current trace setting is kept, no
                        ' backup is made, and default messages are added.
                        If Not LoadAppLanguage(currentLanguage.dataFile, currentLanguage.logActivity, Nothing, False, True, True, Nothing) Then
                            ErrorListMgnt.AddError(InfoLabel & "- Unable to reload labels' language: " & theForm.Name & "|" & currentLanguage.currentCountry, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("Language- checking keys Form language operation failed: " & theForm.Name & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Clears the busy indicator whether or not a key was handled or an error occurred.
            BusyMgnt.NotBusy(False, False)
        End Try

        Return theResult
    End Function


#End Region

#Region "Message ids"

    ''' <summary>
    ''' Ids of the class messages of "Language" (GetClassLabel(InfoLabel, id)) shown while the
    ''' labels database loads; the texts are set in Language.AddDefaultMessage.
    ''' </summary>
    Public Enum labelsId
        ''' <summary>
        ''' Only ids 3 and 4 are named here; they are read with GetClassLabel under the "Language"
        ''' class name.
        ''' </summary>
        Reading = 3 ' "Open file: "
        Loading = 4 ' "Loading of Labels and Messages database..."
    End Enum

    ''' <summary>
    ''' Ids of application messages (Language.GetMessage) used by the library.
    ''' </summary>
    Public Class Translation
        Public Enum ID
            DialogSelFile = 16 ' "Choose a file on hard disk"
            ''' <summary>
            ''' The text follows the FileDialog.Filter layout: a description, a vertical bar, then
            ''' semicolon-separated patterns.
            ''' </summary>
            TypeImage = 21 ' "Image (*.png,*.jpg,*.gif)|*.png;*.jpg;*.gif"
        End Enum
    End Class

#End Region

End Module
