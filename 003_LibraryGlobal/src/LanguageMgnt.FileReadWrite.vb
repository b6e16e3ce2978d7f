' Saves and loads the language label database as XML, either inline or on a BackgroundWorker while
' a modal busy dialog blocks the caller. WriteFormToFile and WriteToFile pack their arguments into
' a string array for WriteToFileInBackground, which fills the XML object and saves it. The
' completed handlers then set the busy dialog's DialogResult, which closes it and becomes the
' value ShowDialog returns to the waiting caller. OpenFromFile binds a new XmlMgnt to the data
' file and, in its fuller overload, reads the labels back. The worker and dialog fields are
' created per call and disposed in each caller's Finally, so they are valid only during one
' operation.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath

Imports LibraryTool.DataManagement.FileTools
Imports LibraryTool.ErrorList.ErrorListManagement
Imports LibraryTool.GUIManagement.BusyDialogManagement
Imports LibraryTool.GUIManagement.ControlManagement
Imports LibraryTool.LogManagement.LogManagement
Imports XmlDataMgnt.XmlMgnt

Partial Public Module LanguageMgnt
    Partial Public Class Language
        Inherits ClassLogIt
        Implements IDisposable

#Region " Private data "

#End Region

#Region " Background thread "

        ''' <summary>
        ''' Runs when the load worker finishes and turns its outcome into the busy dialog's result:
        ''' an error gives Abort, cancellation gives Cancel, a result converting to False gives
        ''' Abort, and anything else, including a Nothing result, gives OK. Setting DialogResult on
        ''' the modally shown dialog closes it, which releases the ShowDialog call in OpenFromFile.
        ''' </summary>
        Private Sub LoadFromFileInBackgroundCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles LoadFromFileBackWorker.RunWorkerCompleted
            Try
                ' The raw result is logged before the outcome is classified, so a failed run logs
                ' its False result and then the failure line.
                If e.Result IsNot Nothing Then
                    logIt("Process finished." _
                                & Constants.vbCrLf _
                                & "Loading language database: " _
                                & e.Result.ToString, False, False)
                End If

                ' Error is tested first, then cancellation, then the Boolean result, so an error
                ' outranks a cancel request.
                If (e.Error IsNot Nothing) Then
                    AddError("Loading language database operation failed." _
                                        & "|" _
                                        & e.Error.Message,
                                        False, False, True, True, TypeOfLog.LogError)
                    If theBusyDialog IsNot Nothing Then theBusyDialog.DialogResult = DialogResult.Abort
                ElseIf e.Cancelled Then
                    logIt("Loading language database operation cancelled.", False, False)
                    If theBusyDialog IsNot Nothing Then theBusyDialog.DialogResult = DialogResult.Cancel
                ElseIf e.Result IsNot Nothing AndAlso Not CBool(e.Result) Then
                    ' Reached only when the result converts to False; a Nothing result skips this
                    ' branch and ends in the OK branch below.
                    logIt("Loading language database operation failed.", False, False)
                    If theBusyDialog IsNot Nothing Then theBusyDialog.DialogResult = DialogResult.Abort
                Else
                    logIt("Successful loading language database operation.", False, False)
                    If theBusyDialog IsNot Nothing Then theBusyDialog.DialogResult = DialogResult.OK
                End If
            Catch ex As Exception
                ' Exceptions raised while classifying or logging are recorded in the error list
                ' under the class's InfoLabel prefix.
                AddError(InfoLabel _
                                    & "- ending background language database loading operation failed." _
                                    & "|" _
                                    & ex.Message,
                                    False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

#End Region

#Region " Write to sub file "
        ' This event handler is where the time consuming work is done.
        Private Sub WriteToFileInBackground(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles WriteToFileBackWorker.DoWork
            ' Runs on the worker thread and expects e.Argument to be a three-element string array
            ' of target file, saveFileBefore as text and the key to initialise, as built by
            ' WriteFormToFile and WriteToFile. The Boolean outcome of the save goes to e.Result
            ' for WriteToFileInBackgroundCompleted, and every failure path sets it to False.
            Try
                Dim theBackgroundWorker As BackgroundWorker = CType(sender, BackgroundWorker)

                Dim srcArray() As String = CType(e.Argument, String())
                Dim xmlFile As String = srcArray(0)
                ' CBool parses the text produced by Boolean.ToString, so "True" becomes True.
                Dim saveFileBefore As Boolean = CBool(srcArray(1))
                ' WriteToFile passes Nothing here, while WriteFormToFile passes the form name.
                Dim keyName As String = srcArray(2)

                If _XmlData IsNot Nothing Then
                    ' Trim of Nothing gives an empty string in VB, so a Nothing path leaves the
                    ' current file unchanged; WriteFormToFile always takes that route.
                    If Len(Trim(xmlFile)) > 0 Then _XmlData.theXmlFile = xmlFile

                    Try
                        If theBusyDialog IsNot Nothing Then
                            ' Invoke marshals the label text onto the dialog's UI thread, since
                            ' its controls must not be touched from the worker thread; a failure
                            ' here is only logged and the save still goes ahead.
                            theBusyDialog.Invoke(theBusyDialog.textDelegate, GetClassLabel(InfoLabel, 1, Nothing, False))
                        End If
                    Catch ex As Exception
                        logIt("Invoking background language DB initializing operation failed." _
                                    & Constants.vbCrLf _
                                    & ex.Message, False, False)
                    End Try

                    ' The XML object is filled from the in-memory labels for keyName; the save is
                    ' attempted only if that succeeds.
                    If InitToXML(keyName, True) Then
                        ' Cancellation is polled only here, between filling and saving; once
                        ' SaveIt starts the run completes.
                        If theBackgroundWorker IsNot Nothing AndAlso theBackgroundWorker.CancellationPending Then
                            ' Setting e.Cancel makes RunWorkerCompleted report Cancelled, which
                            ' the completed handler maps to DialogResult.Cancel.
                            e.Cancel = True
                            Exit Sub
                        End If

                        Try
                            If theBusyDialog IsNot Nothing Then
                                theBusyDialog.Invoke(theBusyDialog.textDelegate, GetClassLabel(InfoLabel, 2, Nothing, False))
                            End If
                        Catch ex As Exception
                            logIt("Invoking background language DB saving operation failed." _
                                        & Constants.vbCrLf _
                                        & ex.Message, False, False)
                        End Try

                        ' The save result becomes the worker result tested by the completed
                        ' handler.
                        e.Result = _XmlData.SaveIt(True, Nothing, saveFileBefore, False, False, Nothing)
                    Else
                        e.Result = False
                        logIt("Unable to set all data to Xml object: " & _XmlData.theXmlFile, False, False)
                    End If
                Else
                    ' With no XML object there is nothing to save; the False result makes the
                    ' completed handler abort the dialog.
                    e.Result = False
                    AddError(InfoLabel _
                                        & "- unable to write to Xml file, Xml object is null." _
                                        & "|" _
                                        & xmlFile,
                                        False, False, True, True, TypeOfLog.LogError)
                End If
            Catch ex As Exception
                e.Result = False
                AddError(InfoLabel _
                                    & "- starting background language database saving operation failed." _
                                    & "|" _
                                    & ex.Message,
                                    False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Left empty: label text and counters reach the busy dialog through direct Invoke calls on
        ''' its delegates rather than through ReportProgress.
        ''' </summary>
        Private Sub WriteToFileInBackgroundProgressed(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles WriteToFileBackWorker.ProgressChanged
        End Sub

        ' This event handler deals with the results of the background operation.
        Private Sub WriteToFileInBackgroundCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WriteToFileBackWorker.RunWorkerCompleted
            ' Same mapping as the load handler, except that a Nothing result here counts as
            ' failure, so only a result converting to True yields OK.
            Try
                If e.Result IsNot Nothing Then
                    logIt("Process finished." _
                                & Constants.vbCrLf _
                                & "Saving language database: " _
                                & e.Result.ToString, False, False)
                End If

                If (e.Error IsNot Nothing) Then
                    AddError("Saving language database operation failed." _
                                        & "|" _
                                        & e.Error.Message,
                                        False, False, True, True, TypeOfLog.LogError)
                    If theBusyDialog IsNot Nothing Then theBusyDialog.DialogResult = DialogResult.Abort
                ElseIf e.Cancelled Then
                    logIt("Saving language database operation cancelled.", False, False)
                    If theBusyDialog IsNot Nothing Then theBusyDialog.DialogResult = DialogResult.Cancel
                ElseIf e.Result Is Nothing OrElse Not CBool(e.Result) Then
                    logIt("Saving language database operation failed.", False, False)
                    If theBusyDialog IsNot Nothing Then theBusyDialog.DialogResult = DialogResult.Abort
                Else
                    logIt("Successful saving language database operation.", False, False)
                    If theBusyDialog IsNot Nothing Then theBusyDialog.DialogResult = DialogResult.OK
                End If
            Catch ex As Exception
                AddError(InfoLabel _
                                    & "- ending background language database operation failed." _
                                    & "|" _
                                    & ex.Message,
                                    False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

#End Region

#Region " New Methods "

        ''' <summary>
        ''' Saves the labels of one form, in the background behind a busy dialog unless dontRunBack
        ''' is True, otherwise inline on the calling thread. Returns True only when the save
        ''' succeeds, which in the background path means the dialog closed with OK.
        ''' </summary>
        Public Function WriteFormToFile(ByVal theFormName As String,
                                 Optional ByVal saveFileBefore As Boolean = False,
                                 Optional ByVal dontRunBack As Boolean = False) As Boolean
            Dim success As Boolean = False

            Try
                ' An empty or Nothing form name returns False without touching the file, since Len
                ' of Nothing is 0.
                If Len(theFormName) <= 0 Then Exit Try

                If _XmlData IsNot Nothing Then
                    ' A new worker is created even on the inline path; Finally disposes it either
                    ' way.
                    WriteToFileBackWorker = New BackgroundWorker
                    If WriteToFileBackWorker IsNot Nothing And Not dontRunBack Then
                        logIt("Saving language DB in background process: " & theFormName, False, False)
                        ' Create a background worker thread that ReportsProgress &
                        ' SupportsCancellation 
                        WriteToFileBackWorker.WorkerReportsProgress = True
                        WriteToFileBackWorker.WorkerSupportsCancellation = True
                        ' The dialog must exist before RunWorkerAsync, because the DoWork and
                        ' completed handlers write to theBusyDialog.
                        theBusyDialog = New DialogBusy(logActivity, False)
                        If theBusyDialog Is Nothing Then Exit Try
                        theBusyDialog.LabelInfoMsg.Tag = GetClassLabel(InfoLabel, 1, Nothing, False)   'Initializing Xml file data....
                        ' Index 0 is left Nothing so the current XML file is kept; index 1 carries
                        ' saveFileBefore as text and index 2 the form name, matching what
                        ' WriteToFileInBackground unpacks.
                        Dim srcArray As String() = New String(2) _
                                    {Nothing, saveFileBefore.ToString, theFormName}
                        WriteToFileBackWorker.RunWorkerAsync(srcArray)

                        ' ShowDialog blocks this thread until the completed handler sets
                        ' DialogResult; Cancel and Abort leave success False.
                        Select Case theBusyDialog.ShowDialog()
                            Case DialogResult.OK
                                success = True
                                logIt("Saving language DB ending with successful.", False, False)
                            Case DialogResult.Cancel
                                logIt("Saving language DB cancelling.", False, False)
                            Case DialogResult.Abort
                                logIt("Saving language DB aborting.", False, False)
                        End Select
                        ' Skips the inline save below; Finally still disposes the worker and the
                        ' dialog.
                        Exit Try
                    End If

                    ' Inline path: the same fill-then-save sequence as the worker, without
                    ' cancellation or dialog updates.
                    If InitToXML(theFormName, False) Then
                        success = _XmlData.SaveIt(True, Nothing, saveFileBefore, False, False, Nothing)
                    Else
                        logIt("Unable to write Form's labels to Xml file: " & _XmlData.theXmlFile, False, False)
                    End If
                Else
                    AddError(InfoLabel _
                                        & "- unable to write Form's labels to Xml file, Xml object is null." _
                                        & "|" _
                                        & theFormName,
                                        False, False, True, True, TypeOfLog.LogError)
                End If
            Catch ex As Exception
                AddError(InfoLabel _
                                    & "- xml writing of Form's labels failed: " & theFormName _
                                    & "|" _
                                    & ex.Message, False, False, True, True, TypeOfLog.LogError)
            Finally
                ' Clearing the fields after disposal leaves no worker or dialog behind for the
                ' next call or for the handlers.
                If WriteToFileBackWorker IsNot Nothing Then WriteToFileBackWorker.Dispose()
                WriteToFileBackWorker = Nothing
                If theBusyDialog IsNot Nothing Then theBusyDialog.Dispose()
                theBusyDialog = Nothing
            End Try
            Return success
        End Function

        ''' <summary>
        ''' Saves every label to xmlFile, or to the XML object's current file when xmlFile is empty
        ''' or Nothing, with the same background or inline split as WriteFormToFile. saveFileBefore
        ''' defaults to True here, unlike WriteFormToFile.
        ''' </summary>
        Public Function WriteToFile(Optional ByVal xmlFile As String = Nothing,
                                    Optional ByVal saveFileBefore As Boolean = True,
                                    Optional ByVal dontRunBack As Boolean = False) As Boolean
            Dim success As Boolean = False

            Try
                If _XmlData IsNot Nothing Then
                    WriteToFileBackWorker = New BackgroundWorker
                    If WriteToFileBackWorker IsNot Nothing And Not dontRunBack Then
                        logIt("Saving messages DB in background process: " & xmlFile, False, False)
                        ' Create a background worker thread that ReportsProgress &
                        ' SupportsCancellation 
                        WriteToFileBackWorker.WorkerReportsProgress = True
                        WriteToFileBackWorker.WorkerSupportsCancellation = True
                        theBusyDialog = New DialogBusy(logActivity, False)
                        If theBusyDialog Is Nothing Then Exit Try
                        theBusyDialog.LabelInfoMsg.Tag = GetClassLabel(InfoLabel, 1, Nothing, False)   'Initializing Xml file data....
                        ' Index 2 is Nothing so the worker initialises with no single key, and
                        ' index 0 carries the target path, which the worker applies only when it
                        ' is non-blank.
                        Dim srcArray As String() = New String(2) _
                            {xmlFile, saveFileBefore.ToString, Nothing}
                        WriteToFileBackWorker.RunWorkerAsync(srcArray)

                        Select Case theBusyDialog.ShowDialog
                            Case DialogResult.OK
                                success = True
                                logIt("Saving DB ending with successful: " & xmlFile, False, False)
                            Case DialogResult.Cancel
                                logIt("Saving DB cancelled operation.", False, False)
                            Case DialogResult.Abort
                                logIt("Saving DB aborted operation.", False, False)
                        End Select
                        Exit Try
                    End If

                    ' Only a non-blank path replaces the current file; WriteToFile() with no
                    ' arguments saves back to the file already set on the XML object.
                    If Len(Trim(xmlFile)) > 0 Then _XmlData.theXmlFile = xmlFile

                    ' Nothing as key is the same value the background path passes, so both paths
                    ' fill the same data.
                    If InitToXML(Nothing, False) Then
                        success = _XmlData.SaveIt(True, Nothing, saveFileBefore, False, False, Nothing)
                    Else
                        logIt("Unable to set all data to Xml file: " & _XmlData.theXmlFile, False, False)
                    End If
                Else
                    AddError(InfoLabel _
                            & "- unable to write to Xml file, Xml object is null." _
                            & "|" _
                            & xmlFile,
                         False, False, True, True, TypeOfLog.LogError)
                End If
            Catch ex As Exception
                AddError(InfoLabel _
                                    & "- writing all xml data operation failed: " & _XmlData.theXmlFile _
                                    & "|" _
                                    & ex.Message, False, False, True, True, TypeOfLog.LogError)
            Finally
                If WriteToFileBackWorker IsNot Nothing Then WriteToFileBackWorker.Dispose()
                WriteToFileBackWorker = Nothing
                If theBusyDialog IsNot Nothing Then theBusyDialog.Dispose()
                theBusyDialog = Nothing
            End Try
            Return success
        End Function

        ''' <summary>
        ''' Binds a new XmlMgnt to xmlFile, or to the stored dataFile when xmlFile is empty,
        ''' creating the target folder if it is missing. It does not read labels into memory; the
        ''' other overload does that through InitFromXML. A call with one argument binds to this
        ''' overload, because VB prefers a candidate that needs no optional-parameter defaults.
        ''' </summary>
        Public Function OpenFromFile(ByVal xmlFile As String) As Boolean
            Dim success As Boolean = False

            Try
                If Len(xmlFile) > 0 Then
                    ' dataFile is kept on the instance, so a later call with no path reuses it.
                    dataFile = xmlFile
                    If Not Directory.Exists(Path.GetDirectoryName(dataFile)) Then
                        Directory.CreateDirectory(Path.GetDirectoryName(dataFile))
                    End If
                End If

                ' With no path given and none stored, the method returns False without recording
                ' an error.
                If Len(dataFile) > 0 Then
                    ' The root element name is fixed as Root, matching the /Root/ keys written by
                    ' InitCountryToXML; no caption is given and no backup is requested.
                    _XmlData = New XmlMgnt(dataFile, True, Nothing, "Root", logActivity, Nothing, False, Nothing, True)
                    If _XmlData Is Nothing Then
                        AddError(InfoLabel _
                                            & "- unable to open from Xml file, Xml object is null." _
                                            & "|" _
                                            & dataFile,
                                            False, False, True, True, TypeOfLog.LogError)
                        Exit Try
                    End If

                    success = True
                End If
            Catch ex As Exception
                AddError(InfoLabel _
                                    & "- all xml data reading failed: " & dataFile _
                                    & "|" _
                                    & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

            Return success
        End Function

        ''' <summary>
        ''' Opens the data file as the single-argument overload does, then loads the labels from it:
        ''' inline by default, since dontRunBack defaults to True, or on LoadFromFileBackWorker
        ''' behind a busy dialog.
        ''' </summary>
        Public Function OpenFromFile(Optional ByVal xmlFile As String = Nothing,
                                    Optional ByVal theCaption As String = Nothing,
                                    Optional ByVal backupFileBefore As Boolean = False,
                                    Optional ByVal backupFolder As String = Nothing,
                                    Optional ByVal dontRunBack As Boolean = True) As Boolean
            Dim success As Boolean = False

            Try
                If Len(xmlFile) > 0 Then
                    dataFile = xmlFile
                    If Not Directory.Exists(Path.GetDirectoryName(dataFile)) Then
                        Directory.CreateDirectory(Path.GetDirectoryName(dataFile))
                    End If
                End If

                If Len(dataFile) > 0 Then
                    ' The busy text is class message 3 followed by the path; when that lookup
                    ' yields unkownValue the prefix is dropped, so only the path and "..." are
                    ' shown.
                    Dim busyLabel As String = GetClassMessage(InfoLabel, 3, Nothing)
                    If busyLabel = unkownValue Then busyLabel = Nothing
                    MyBusy(busyLabel & dataFile & "...")
                    ' Unlike the other overload, the caption and the backup options are passed
                    ' through to XmlMgnt.
                    _XmlData = New XmlMgnt(dataFile, True, theCaption, "Root", logActivity, Nothing,
                                           backupFileBefore, backupFolder, True)
                    If _XmlData Is Nothing Then
                        AddError(InfoLabel _
                                            & "- unable to open from Xml file, Xml object is null." _
                                            & "|" _
                                            & dataFile,
                                            False, False, True, True, TypeOfLog.LogError)
                        Exit Try
                    End If

                    LoadFromFileBackWorker = New BackgroundWorker
                    If LoadFromFileBackWorker IsNot Nothing And Not dontRunBack Then
                        logIt("Loading messages DB in background process: " & xmlFile, False, False)
                        ' Create a background worker thread that ReportsProgress &
                        ' SupportsCancellation 
                        LoadFromFileBackWorker.WorkerReportsProgress = True
                        LoadFromFileBackWorker.WorkerSupportsCancellation = True
                        theBusyDialog = New DialogBusy(logActivity, False)
                        If theBusyDialog Is Nothing Then Exit Try
                        theBusyDialog.LabelInfoMsg.Tag = GetClassLabel(InfoLabel, labelsId.Loading, Nothing, False)
                        ' The load worker receives a one-element array holding the requested path,
                        ' which is Nothing when the stored dataFile was reused.
                        Dim srcArray As String() = New String(0) {xmlFile}
                        LoadFromFileBackWorker.RunWorkerAsync(srcArray)

                        ' Blocks until LoadFromFileInBackgroundCompleted sets DialogResult; OK is
                        ' the only outcome counted as success.
                        Select Case theBusyDialog.ShowDialog
                            Case DialogResult.OK
                                success = True
                                logIt("Loading DB with successful: " & xmlFile, False, False)
                            Case DialogResult.Cancel
                                logIt("Loading DB cancelled operation.", False, False)
                            Case DialogResult.Abort
                                logIt("Loading DB aborted operation.", False, False)
                        End Select
                        Exit Try
                    End If

                    ' Inline load: the result of InitFromXML becomes the method's result.
                    success = InitFromXML(False)
                End If
            Catch ex As Exception
                AddError(InfoLabel _
                                    & "- all xml data reading failed: " & dataFile _
                                    & "|" _
                                    & ex.Message, False, False, True, True, TypeOfLog.LogError)
            Finally
                ' Runs on every path, including the inline one where the worker was created but
                ' never started.
                If LoadFromFileBackWorker IsNot Nothing Then LoadFromFileBackWorker.Dispose()
                LoadFromFileBackWorker = Nothing
                If theBusyDialog IsNot Nothing Then theBusyDialog.Dispose()
                theBusyDialog = Nothing
            End Try
            Return success
        End Function

        ''' <summary>
        ''' Writes one country's labels into theXml under /Root/countryName: the country title and
        ''' information, its own numbered messages, each form's controls, tips and messages, and
        ''' each class's messages, then a Count attribute with the total number of entries written.
        ''' theFormName limits the form section to that one form, while classes are always all
        ''' written. Returns True only when the whole tree was written without an exception.
        ''' </summary>
        Public Function InitCountryToXML(ByVal countryName As String, ByRef theXml As XmlMgnt,
                                         Optional ByVal theFormName As String = Nothing, Optional ByVal setBusyDialog As Boolean = False) As Boolean
            Dim success As Boolean = False
            ' Both flags are captured so Finally can restore them after the writes below run with
            ' the flags switched off.
            Dim autoLoading As Boolean = theXml.AutoFileLoading
            Dim autoSaving As Boolean = theXml.AutoFileSaving

            Try
                ' The country check runs before theXml is tested, so an unknown country returns
                ' False first.
                If Not CheckCountry(countryName, False) Then
                    AddError(InfoLabel _
                                        & "- unable to init to Xml, country is null: " & theFormName _
                                        & "|" _
                                        & "Init Country to Xml.",
                                        False, False, True, True, TypeOfLog.LogError)
                    Exit Try
                End If

                If theXml Is Nothing Then
                    AddError(InfoLabel _
                                        & "- unable to init country to empty Xml object: " & theFormName _
                                        & "|" _
                                        & countryName,
                                        False, False, True, True, TypeOfLog.LogError)
                    Exit Try
                End If

                Dim theLabelControl As LabelControl = Nothing
                Dim theXmlKey As String = Nothing
                Dim labelModule As LabelClass = Nothing
                Dim xmlModule As String = Nothing
                Dim keyName As String = Nothing
                Dim theIntMsg As Integer = 0
                Dim theCounter As Integer = 0

                ' Both are switched off for the SetElementValue and SetAttribute calls below;
                ' Finally restores the captured values even when an exception ends the writing.
                theXml.AutoFileLoading = False
                theXml.AutoFileSaving = False

                theXmlKey = "/Root/" & countryName

                ' The default property read with True gives the country's title, written as the
                ' element value only when non-empty, so an empty title writes nothing.
                If Len(_LabelsByCountry(countryName)(True)) > 0 Then theXml.SetElementValue(theXmlKey, _LabelsByCountry(countryName)(True), True)

                If Len(_LabelsByCountry(countryName).Information(True)) > 0 Then theXml.SetElementValue(theXmlKey & XmlInformation, _LabelsByCountry(countryName).Information(True), True)  'set description too

                theXml.SetAttribute(theXmlKey, "created", _LabelsByCountry(countryName).Created.ToString)
                theXml.SetAttribute(theXmlKey, "changed", _LabelsByCountry(countryName).Changed.ToString)

                If (_LabelsByCountry(countryName).labelList IsNot Nothing) _
                Then
                    If _LabelsByCountry(countryName).labelList.Count > 0 Then
                        ' theCounter accumulates every label written in this call; for example 5
                        ' country messages, one form with 2 controls and 1 tip, and one class with
                        ' 3 messages give a final Count of 11.
                        theCounter += _LabelsByCountry(countryName).labelList.Count
                        ' The Count and changed attributes on the message section are set only
                        ' when the list has entries.
                        theXml.SetAttribute(theXmlKey & XmlMessage, "Count", _LabelsByCountry(countryName).labelList.Count.ToString)
                        theXml.SetAttribute(theXmlKey & XmlMessage, "changed", LabelsChanged(countryName).ToString)
                    End If
                    For Each theIntMsg In _LabelsByCountry(countryName).labelList.Keys
                        ' Integer keys become element names, so key 3 of country English goes to
                        ' /Root/English/Message/Label3.
                        theXml.SetElementValue(theXmlKey & "/Message/Label" & theIntMsg, _LabelsByCountry(countryName).labelList(theIntMsg), True)
                    Next
                End If

                If (_LabelsByCountry(countryName).formList IsNot Nothing) _
                Then
                    theXmlKey = "/Root/" & countryName & XmlGUI
                    ' This Count is the number of form keys in the list, not the number written,
                    ' even when theFormName filters to a single form.
                    theXml.SetAttribute(theXmlKey, "Count", _LabelsByCountry(countryName).formList.Count.ToString)
                    Dim counter As Integer = 0
                    ' theMax counts all forms regardless of the filter and is the total passed to
                    ' the dialog's counter.
                    Dim theMax As Integer = _LabelsByCountry(countryName).formList.Keys.Count

                    For Each keyName In _LabelsByCountry(countryName).formList.Keys
                        ' An empty theFormName writes every form; otherwise only the key equal to
                        ' it is written.
                        If Len(theFormName) <= 0 OrElse keyName = theFormName Then
                            Try
                                ' Progress goes out only when a dialog exists and setBusyDialog is
                                ' True; Invoke runs the dialog delegates on its UI thread, and a
                                ' failure is recorded without stopping the write.
                                If theBusyDialog IsNot Nothing And setBusyDialog Then
                                    theBusyDialog.Invoke(theBusyDialog.textDelegate, countryName & ">" & keyName)
                                    counter += 1
                                    theBusyDialog.Invoke(theBusyDialog.counterDelegate, counter, theMax)
                                End If
                            Catch ex As Exception
                                AddError("Invoking background language DB Form initializing operation failed: " _
                                                & keyName _
                                                & "|" _
                                                & ex.Message,
                                           False, False, True, True, TypeOfLog.LogError)
                            End Try

                            theLabelControl = _LabelsByCountry(countryName).formList(keyName)
                            If theLabelControl IsNot Nothing Then
                                theXmlKey = "/Root/" & countryName & XmlGUI & keyName
                                theXml.SetAttribute(theXmlKey, "Title", theLabelControl(True))
                                ' The form's Count is the sum of its three lists, so 2 controls, 1
                                ' tip and 0 messages give 3.
                                theXml.SetAttribute(theXmlKey, "Count", (theLabelControl.theControlList.Count + theLabelControl.theTipList.Count + theLabelControl.theMessageList.Count).ToString)
                                theXml.SetAttribute(theXmlKey, "created", theLabelControl.Created.ToString)
                                theXml.SetAttribute(theXmlKey, "changed", theLabelControl.Changed.ToString)

                                theXml.DeleteElement(theXmlKey, XmlControl.Replace("/", "")) 'elimina il vecchio Control messo con chiave senza fine
                                ' Count and changed go on the section only for a non-empty list,
                                ' so an empty list gets no attributes and no entries after the
                                ' delete above.
                                If (theLabelControl.theControlList.Count > 0) _
                                Then
                                    theXml.SetAttribute(theXmlKey & XmlControl, "Count", theLabelControl.theControlList.Count.ToString)
                                    theXml.SetAttribute(theXmlKey & XmlControl, "changed", theLabelControl.theControlListChanged.ToString)
                                End If
                                theCounter += theLabelControl.theControlList.Count

                                For Each xmlModule In theLabelControl.theControlList.Keys
                                    ' String keys are appended directly to the section path,
                                    ' without the Label prefix used for integer message keys.
                                    theXml.SetElementValue(theXmlKey & XmlControl & xmlModule, theLabelControl.theControlList(xmlModule), True)
                                Next

                                ' Tips and messages follow the same delete, attribute and rewrite
                                ' order as controls.
                                theXml.DeleteElement(theXmlKey, XmlTip.Replace("/", ""))
                                If (theLabelControl.theTipList.Count > 0) _
                                Then
                                    theXml.SetAttribute(theXmlKey & XmlTip, "Count", theLabelControl.theTipList.Count.ToString)
                                    theXml.SetAttribute(theXmlKey & XmlTip, "changed", theLabelControl.theTipListChanged.ToString)
                                End If
                                theCounter += theLabelControl.theTipList.Count

                                For Each xmlModule In theLabelControl.theTipList.Keys
                                    theXml.SetElementValue(theXmlKey & XmlTip & xmlModule, theLabelControl.theTipList(xmlModule), True)
                                Next

                                theXml.DeleteElement(theXmlKey, XmlMessage.Replace("/", ""))
                                If (theLabelControl.theMessageList.Count > 0) _
                                Then
                                    theXml.SetAttribute(theXmlKey & XmlMessage, "Count", theLabelControl.theMessageList.Count.ToString)
                                    theXml.SetAttribute(theXmlKey & XmlMessage, "changed", theLabelControl.theMessageListChanged.ToString)
                                End If
                                theCounter += theLabelControl.theMessageList.Count

                                For Each theIntMsg In theLabelControl.theMessageList.Keys
                                    ' Form messages use the same Message/Label naming with the
                                    ' integer key as the country's own messages, one level deeper
                                    ' under the form key.
                                    theXml.SetElementValue(theXmlKey & "/Message/Label" & theIntMsg, theLabelControl.theMessageList(theIntMsg), True)
                                Next
                            Else
                                ' A Nothing entry is logged and skipped, yet its key still counts
                                ' in the form section's Count set above.
                                logIt("Controls list is empty, Form: " & keyName, False, False)
                            End If
                        End If
                    Next
                End If

                If (_LabelsByCountry(countryName).classList IsNot Nothing) _
                Then
                    theXmlKey = "/Root/" & countryName & XmlCLASS
                    theXml.SetAttribute(theXmlKey, "Count", _LabelsByCountry(countryName).classList.Count.ToString)
                    Dim counter As Integer = 0
                    Dim theMax As Integer = _LabelsByCountry(countryName).classList.Keys.Count

                    ' Unlike forms, classes are not filtered by theFormName; every class in the
                    ' list is written.
                    For Each keyName In _LabelsByCountry(countryName).classList.Keys
                        Try
                            If theBusyDialog IsNot Nothing And setBusyDialog Then
                                theBusyDialog.Invoke(theBusyDialog.textDelegate, countryName & ">" & keyName)
                                counter += 1
                                theBusyDialog.Invoke(theBusyDialog.counterDelegate, counter, theMax)
                            End If
                        Catch ex As Exception
                            AddError("Invoking background language DB Class initializing operation failed: " _
                                    & keyName _
                                    & "|" _
                                    & ex.Message,
                               False, False, True, True, TypeOfLog.LogError)
                        End Try

                        labelModule = _LabelsByCountry(countryName).classList(keyName)
                        If labelModule IsNot Nothing Then
                            theXmlKey = "/Root/" & countryName & XmlCLASS & keyName
                            theXml.SetAttribute(theXmlKey, "Title", labelModule(True))
                            ' A class carries only messages, so its Count equals its message list
                            ' size.
                            theXml.SetAttribute(theXmlKey, "Count", labelModule.theMessageList.Count.ToString)
                            theXml.SetAttribute(theXmlKey, "created", labelModule.Created.ToString)
                            theXml.SetAttribute(theXmlKey, "changed", labelModule.Changed.ToString)

                            theXml.DeleteElement(theXmlKey, XmlMessage.Replace("/", ""))
                            If (labelModule.theMessageList.Count > 0) _
                            Then
                                theXml.SetAttribute(theXmlKey & XmlMessage, "Count", labelModule.theMessageList.Count.ToString)
                                theXml.SetAttribute(theXmlKey & XmlMessage, "changed", labelModule.theMessageListChanged.ToString)
                            End If
                            theCounter += labelModule.theMessageList.Count

                            For Each theIntMsg In labelModule.theMessageList.Keys
                                theXml.SetElementValue(theXmlKey & "/Message/Label" & theIntMsg, labelModule.theMessageList(theIntMsg), True)
                            Next
                        Else
                            logIt("list is empty, Class: " & keyName, False, False)
                        End If
                    Next
                End If

                ' Set last, after all sections, so it holds the full total gathered in theCounter.
                theXml.SetAttribute("/Root/" & countryName, "Count", theCounter.ToString)

                ' Reached only when every section was written without an exception.
                success = True
            Catch ex As Exception
                AddError(InfoLabel _
                                    & "- writing country list to xml operation failed.|" _
                                    & ex.Message,
                                    False, False, True, True, TypeOfLog.LogError)
            Finally
                ' Restoring in Finally returns theXml's auto loading and saving flags to the
                ' caller's values, whichever path ends the method.
                If theXml IsNot Nothing Then
                    theXml.AutoFileLoading = autoLoading
                    theXml.AutoFileSaving = autoSaving
                End If
            End Try
            Return success
        End Function

#End Region

    End Class

End Module
