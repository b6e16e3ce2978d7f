''' <summary>
''' Defines history entries (a date, free text and a status from an eight-value enum) and a list
''' that holds them, keyed by Id. The list moves entries to and from an XML node, a four-column grid
''' and the entry dialog. Statuses travel as their numeric value in XML and as display labels in
''' grids and dialogs. Label ids run from 10 upward, one per enum value, so a position p in a
''' 1-based label collection stands for status p-1. GetDefaultHistoryStatus builds that collection,
''' registering the labels first if they are missing. GetHistoryStatus turns names, numbers or
''' labels back into enum values.
''' </summary>
Public Module HistoryView
    ''' <summary>
    ''' The numeric values matter: they are written to XML and added to 10 to form label ids.
    ''' Reordering or renumbering members breaks saved data and label lookups.
    ''' </summary>
    Public Enum HistoryStatus
        unDefined = 0
        Diferred = 1
        Failed = 2
        Pending = 3
        inProgress = 4
        notStarted = 5
        Completed = 6
        neverCompleted = 7
    End Enum

    ''' <summary>
    ''' Element names shared by the XML writer and reader below; the status label dictionary is also
    ''' registered under the XmlHistory name.
    ''' </summary>
    Public Const XmlHistorical As String = "Historical"
    Public Const XmlHistory As String = "History"
    Public Const XmlStatus As String = "Status"

    ''' <summary>
    ''' Returns eight labels in enum order, so item p (1-based) is the label of status p-1. On an
    ''' exception the partly filled collection is still returned.
    ''' </summary>
    Public Function GetDefaultHistoryStatus() As Microsoft.VisualBasic.Collection
        Dim aStatusList As Microsoft.VisualBasic.Collection = New Microsoft.VisualBasic.Collection

        Try
            ' Label 10 is the text for unDefined. When the lookup returns the literal "unkown",
            ' constructing an entry with updateMsg True runs SetDefaultLabels, which registers ids
            ' 10 to 17 before they are read.
            If LanguageMgnt.GetClassLabel(HistoryView.XmlHistory, 10, Nothing, False) = "unkown" Then
                Dim aClass As HistoryView.ClassHistoryView = New HistoryView.ClassHistoryView(True, True)
            End If

            ' Loops from 0 to 7 (neverCompleted) and reads label 10+index, e.g. index 2 reads id
            ' 12, the Failed text.
            For index As Integer = 0 To HistoryView.HistoryStatus.neverCompleted
                aStatusList.Add(LanguageMgnt.GetClassLabel(HistoryView.XmlHistory, 10 + index, Nothing, False))
            Next
        Catch ex As Exception
            ErrorListMgnt.AddError("History- getting default status history list operation failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return aStatusList
    End Function

    ''' <summary>
    ''' Owns a dictionary of entries keyed by their Id and copies it to and from XML and a grid.
    ''' Both loaders clear the dictionary first, so a load replaces the content rather than merging.
    ''' </summary>
    Public Class ClassHistoryList
        Inherits LogEventManagement.ClassLogIt

        ''' <summary>
        ''' The dictionary is created before the Try, so HistoryList exists even if setting the log
        ''' fields fails. updateMsg is accepted but not used here.
        ''' </summary>
        Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal updateMsg As Boolean = False)
            _HistoryList = New Dictionary(Of Long, HistoryView.ClassHistoryView)

            Try
                Me.logActivity = traceActivity
                InfoLabel = XmlHistorical
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- new object|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub

        Public Sub Clear()
            Try
                HistoryList.Clear()
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- clear list|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Returns False for Nothing or for an Id already present; a duplicate is logged and the
        ''' existing entry is kept.
        ''' </summary>
        Public Function Add(ByVal aHistory As HistoryView.ClassHistoryView) As Boolean
            Add = False

            Try
                If Not aHistory Is Nothing Then
                    If Not HistoryList.ContainsKey(aHistory.Id) Then
                        ' An empty label is filled with the enum name, e.g. "Completed", so later
                        ' XML output always has a Label attribute value.
                        If Len(aHistory.StatusLabel) <= 0 Then
                            aHistory.StatusLabel = aHistory.Status.ToString
                        End If
                        HistoryList.Add(aHistory.Id, aHistory)
                        Add = True
                    Else
                        logIt("Unable to add this Historical object, Id already exist.", False, False, EventLogEntryType.Information)
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- add object|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Appends a Historical element to aNode with one History child per entry, carrying key and
        ''' date attributes, an optional Data element and a Status element with the numeric status
        ''' and a Label attribute. SetFromXmlNode reads back this layout.
        ''' </summary>
        Public Function PushToXml(ByRef theXml As XmlDataMgnt.XmlMgnt, ByVal theNode As String, ByRef aNode As Xml.XmlNode, Optional ByVal logActivity As Boolean = False) As Boolean
            PushToXml = False

            Dim readingStep As String = ""

            Try
                ' Looking for target node ...
                If theXml Is Nothing Or aNode Is Nothing Then Exit Function

                ' An empty list writes nothing and returns False.
                If Not HistoryList Is Nothing AndAlso (HistoryList.Count > 0) Then
                    Dim aMainNode As Xml.XmlNode

                    aMainNode = theXml.CreateNode(theNode, XmlHistorical, Nothing, Nothing)
                    If Not aMainNode Is Nothing Then
                        ' readingStep records how far the writing got so the catch message can
                        ' name the step and, from step 2 on, the key being written.
                        readingStep = "1"
                        ' Adding row ...
                        If aNode.AppendChild(aMainNode) Is Nothing Then
                            ErrorListMgnt.AddError(InfoLabel & "- unable to add main historical sub node.|" & aNode.InnerText, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                            Exit Function
                        End If

                        Dim aSubNode As Xml.XmlNode = Nothing
                        Dim aHistory As HistoryView.ClassHistoryView = Nothing

                        readingStep = "2"
                        For Each key As Long In HistoryList.Keys
                            aHistory = HistoryList.Item(key)

                            If Not aHistory Is Nothing Then
                                readingStep = key.ToString

                                aSubNode = theXml.CreateNode(theNode & "/" & XmlHistorical, XmlHistory, Nothing, Nothing)
                                If Not aSubNode Is Nothing Then
                                    ' Adding fields row ...
                                    readingStep = key.ToString & ": 3"
                                    theXml.SetAttribute(aSubNode, theXml.CreateAttribute("key", key.ToString))
                                    ' The date is written as a short date string, which depends on
                                    ' the current culture; SetFromXmlNode parses it back with
                                    ' CDate, so the two must run under compatible cultures.
                                    theXml.SetAttribute(aSubNode, theXml.CreateAttribute("date", aHistory.aDate.ToShortDateString))

                                    readingStep = key.ToString & ": 4"
                                    If Len(aHistory.Information) > 0 Then
                                        theXml.AddElement(aSubNode, "Data", aHistory.Information, Nothing, "id")
                                    End If

                                    readingStep = key.ToString & ": 5"
                                    ' The status is stored as its number, e.g. Pending as "3", and
                                    ' GetHistoryStatus accepts numeric text when loading.
                                    theXml.AddElement(aSubNode, XmlStatus, CInt(aHistory.Status).ToString, aHistory.StatusLabel, "Label")

                                    readingStep = key.ToString & ": 6"
                                    If aMainNode.AppendChild(aSubNode) Is Nothing Then
                                        ' child not added.
                                        ErrorListMgnt.AddError(InfoLabel & "- unable to add historical child node.|History", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                                    End If
                                Else
                                    ' child not created.
                                    ErrorListMgnt.AddError(InfoLabel & "- unable to add historical node.|" & theNode & "/" & XmlHistorical & "/History", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                                End If
                            End If
                        Next

                        ' True is returned even when single child nodes failed to be created or
                        ' appended; those failures go only to the error list.
                        PushToXml = True
                    Else
                        ErrorListMgnt.AddError(InfoLabel & "- unable to allocate historical node.|" & XmlHistorical, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting Historical to Xml Node failed: " & readingStep & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Expects the Historical element itself, so that its children are the History elements
        ''' written by PushToXml.
        ''' </summary>
        Public Function SetFromXmlNode(ByVal theNode As Xml.XmlNode, Optional ByVal setID As Boolean = True) As Boolean
            SetFromXmlNode = False
            Dim aHistory As HistoryView.ClassHistoryView
            Dim aKey As String

            Try
                If theNode Is Nothing Then Exit Function
                aHistory = Nothing
                aKey = Nothing

                If HistoryList Is Nothing Then
                    logIt("Unable to load Xml historical information in null object.", False, False, EventLogEntryType.Information)
                Else
                    ' Existing entries are dropped before loading, so a failure part way leaves
                    ' only the entries read so far.
                    HistoryList.Clear()
                    For Each aSubNode As Xml.XmlNode In theNode.ChildNodes
                        aHistory = New HistoryView.ClassHistoryView(Me.logActivity, False)
                        If aHistory Is Nothing Then
                            logIt("Unable to allocate historical object.", False, False, EventLogEntryType.Information)
                        Else
                            ' A child without a key attribute is skipped entirely.
                            If aSubNode.Attributes.GetNamedItem("key") Is Nothing Then
                                ' No Identifier provide
                            Else
                                ' Getting identifier
                                aKey = aSubNode.Attributes.GetNamedItem("key").InnerText
                                ' A non-numeric key makes CLng throw; the catch then stops the
                                ' whole load and the function returns False.
                                aHistory.Id = CLng(aKey)

                                If aSubNode.Attributes.GetNamedItem("date") IsNot Nothing Then
                                    aHistory.aDate = CDate(aSubNode.Attributes.GetNamedItem("date").InnerText)
                                End If

                                If aSubNode.SelectSingleNode("Data") IsNot Nothing Then
                                    aHistory.Information = aSubNode.SelectSingleNode("Data").InnerText
                                End If

                                If aSubNode.SelectSingleNode(XmlStatus) IsNot Nothing Then
                                    ' The Status element holds a number, which GetHistoryStatus
                                    ' maps straight to the enum; text matching no case gives
                                    ' notStarted.
                                    aHistory.Status = aHistory.GetHistoryStatus(aSubNode.SelectSingleNode(XmlStatus).InnerText, Nothing)
                                    If aSubNode.SelectSingleNode(XmlStatus).Attributes.GetNamedItem("Label") IsNot Nothing Then
                                        aHistory.StatusLabel = aSubNode.SelectSingleNode(XmlStatus).Attributes.GetNamedItem("Label").InnerText
                                    End If
                                End If

                                ' For duplicate keys the first entry read is kept and later ones
                                ' are only logged.
                                If Not HistoryList.ContainsKey(aHistory.Id) Then
                                    HistoryList.Add(aHistory.Id, aHistory)
                                Else
                                    logIt("Unable to add historical value in object list with duplicate key: " & aKey, False, False, EventLogEntryType.Information)
                                End If
                            End If
                        End If
                    Next

                    ' HashValue is refreshed after each successful load.
                    Me.HashValue = Me.GetHashCode.ToString
                    SetFromXmlNode = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting Historical from Xml Node failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds the list from the grid rows, reading each row through
        ''' GridViewMgnt.GetRowToTable and SetFromRow with ids taken from the first column.
        ''' </summary>
        Public Function SetHistoryListFromGrid(ByVal DataGridHistory As Windows.Forms.DataGridView, ByVal aTypeList As Microsoft.VisualBasic.Collection) As Boolean
            SetHistoryListFromGrid = False
            Dim readingStep As Integer = 0

            Try
                If DataGridHistory Is Nothing Then Exit Function

                If HistoryList Is Nothing Then
                    HistoryList = New Dictionary(Of Long, HistoryView.ClassHistoryView)
                End If

                readingStep = 1
                If Not HistoryList Is Nothing Then
                    Dim aHistory As HistoryView.ClassHistoryView = Nothing
                    Dim Row() As String = New String(DataGridHistory.Columns.Count - 1) {}

                    ' Clears before reading, so the grid fully replaces the former content.
                    HistoryList.Clear()

                    readingStep = 2
                    For Each aDataRow As System.Windows.Forms.DataGridViewRow In DataGridHistory.Rows
                        aHistory = New HistoryView.ClassHistoryView(Me.logActivity, False)
                        If Not aHistory Is Nothing Then
                            readingStep = 3

                            Row = GridViewMgnt.GetRowToTable(aDataRow)

                            ' Rows with fewer than four values or a non-numeric id make SetFromRow
                            ' return False and are skipped.
                            If aHistory.SetFromRow(Row, True, aTypeList) Then
                                readingStep = 4
                                ' Dictionary.Add throws on a repeated Id; the catch then ends the
                                ' load with the list partly filled, returns False and reports
                                ' readingStep 4.
                                HistoryList.Add(aHistory.Id, aHistory)
                            End If
                        End If
                    Next

                    Me.HashValue = Me.GetHashCode.ToString
                    SetHistoryListFromGrid = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting Historical list from Grid: " & readingStep & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Appends one row per entry (id, formatted date, status text, information); the grid is
        ''' not cleared first and must have at least four columns.
        ''' </summary>
        Public Function PushToGrid(ByVal theGrid As Windows.Forms.DataGridView, ByVal aTypeList As Microsoft.VisualBasic.Collection) As Boolean
            Dim Row() As String
            Dim aStatus As String
            PushToGrid = False

            Try
                ' And evaluates both tests before AndAlso, which then guards the column count
                ' check.
                If Not HistoryList Is Nothing And Not theGrid Is Nothing AndAlso theGrid.ColumnCount >= 4 Then
                    ReDim Row(3)
                    aStatus = Nothing

                    For Each key As Long In HistoryList.Keys
                        Row(0) = HistoryList.Item(key).Id.ToString

                        ' The stored date is formatted for display as it is, without any time zone
                        ' conversion.
                        Row(1) = Format(LanguageMgnt.currentLanguage.GetMessage(LanguageMgnt.msgDATE_FORMAT1, Nothing, False), HistoryList.Item(key).aDate.ToShortDateString)
                        ' The enum name is used as status text unless a label list is given that
                        ' does not already contain that name.
                        aStatus = HistoryList.Item(key).Status.ToString
                        If (Not aTypeList Is Nothing AndAlso Not aTypeList.Contains(aStatus)) Then
                            ' Label lists are 1-based with position p for status p-1. Example:
                            ' Completed (6) with an 8-label list passes 7 >= 6 and shows item 7.
                            If (aTypeList.Count - 1) >= HistoryList.Item(key).Status Then
                                Dim aIndex As Integer = HistoryList.Item(key).Status
                                If aIndex < 0 Then aIndex = 0
                                aStatus = aTypeList(aIndex + 1).ToString
                            Else
                                ' With a list too short for the status, e.g. Completed with 5
                                ' labels (4 < 6), the entry's status is reset to unDefined while
                                ' the row still shows the name computed before the reset.
                                HistoryList.Item(key).Status = HistoryView.HistoryStatus.unDefined
                            End If
                        End If
                        Row(2) = aStatus
                        Row(3) = HistoryList.Item(key).Information

                        theGrid.Rows.Add(Row)
                    Next

                    PushToGrid = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting Grid from Historical list.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Keyed by entry Id; the loaders create or clear it, and PushToXml and PushToGrid walk it
        ''' in key enumeration order.
        ''' </summary>
        Public Property HistoryList() As Dictionary(Of Long, HistoryView.ClassHistoryView)

    End Class

    ''' <summary>
    ''' One history entry: date, information text, status and the label shown for that status.
    ''' Converts itself to and from four-value rows and edits itself through DialogHistoryView.
    ''' </summary>
    Public Class ClassHistoryView
        Inherits LogEventManagement.ClassLogIt

        ''' <summary>
        ''' updateMsg is forwarded to SetDefaultLabels; GetDefaultHistoryStatus passes True to
        ''' register the labels.
        ''' </summary>
        Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal updateMsg As Boolean = False)
            Try
                Me.logActivity = traceActivity
                InfoLabel = XmlHistory
                SetDefaultLabels(updateMsg)
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- new object|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Registers the class title and status messages 10 to 17 for two languages under the
        ''' XmlHistory name; id 10+n is the text of enum value n. Does nothing when no current
        ''' language is loaded.
        ''' </summary>
        Private Sub SetDefaultLabels(Optional ByVal updateMsg As Boolean = False)
            Dim aValue As String = Nothing

            Try
                If LanguageMgnt.currentLanguage Is Nothing Then
                    logIt("Unable to set default labels to Address Book Class.", False, False, EventLogEntryType.Information)
                    Exit Sub
                End If

                aValue = "France"
                ' A failed title registration is reported but does not stop the message
                ' registration that follows.
                If Not LanguageMgnt.currentLanguage.SetClassTitle(InfoLabel, "Historique-Evènement", aValue, True, updateMsg) Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to set default class title: " & CStr(updateMsg) & "|" & aValue, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If

                ' The return values of SetClassMessage are not checked, so one failing message
                ' does not stop the others.
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 10, "Non Défini", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 11, "Différé", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 12, "Echoué", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 13, "En attente", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 14, "En cours", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 15, "Non démarré", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 16, "Terminé", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 17, "Non Terminé", aValue, True, updateMsg)

                aValue = "English"
                If Not LanguageMgnt.currentLanguage.SetClassTitle(InfoLabel, "History-Event", aValue, True, updateMsg) Then
                    ErrorListMgnt.AddError(InfoLabel & "- unable to set default class title: " & CStr(updateMsg) & "|" & aValue, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If

                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 10, "Not Defined", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 11, "Deferred", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 12, "Failed", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 13, "Pending", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 14, "In Progress", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 15, "Not Started", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 16, "Completed", aValue, True, updateMsg)
                LanguageMgnt.currentLanguage.SetClassMessage(InfoLabel, 17, "Not Finished", aValue, True, updateMsg)
            Catch ex As System.Exception
                ErrorListMgnt.AddError(InfoLabel & "- initializing class labels operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Builds a Windows Forms tree node (not XML) named History with four children whose Tag
        ''' holds date, information, status and status label. On failure it returns Nothing or a
        ''' partly built node.
        ''' </summary>
        Public Function GetXmlNode() As System.Windows.Forms.TreeNode
            Dim aNewNode As System.Windows.Forms.TreeNode = Nothing

            Try
                aNewNode = New Windows.Forms.TreeNode

                If Not aNewNode Is Nothing Then
                    aNewNode.Text = XmlHistory
                    aNewNode.Tag = aNewNode.Text

                    Dim aSubNode As System.Windows.Forms.TreeNode

                    aSubNode = aNewNode.Nodes.Add("Date")
                    If Not aSubNode Is Nothing Then aSubNode.Tag = Me.aDate

                    aSubNode = aNewNode.Nodes.Add("information")
                    If Not aSubNode Is Nothing Then aSubNode.Tag = Me.Information

                    aSubNode = aNewNode.Nodes.Add(XmlStatus)
                    If Not aSubNode Is Nothing Then aSubNode.Tag = Me.Status

                    aSubNode = aNewNode.Nodes.Add("Statusvalue")
                    If Not aSubNode Is Nothing Then aSubNode.Tag = Me.StatusLabel
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- Xml convert failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try

            Return aNewNode
        End Function

        ''' <summary>
        ''' Maps text to a status. It accepts the enum name, fixed upper-case synonyms or the
        ''' numeric value, each compared case-sensitively, then tries aStatusList as 1-based labels.
        ''' Unmatched text gives notStarted.
        ''' </summary>
        Public Function GetHistoryStatus(ByVal theStatus As String, Optional ByVal aStatusList As Microsoft.VisualBasic.Collection = Nothing) As HistoryView.HistoryStatus
            GetHistoryStatus = HistoryView.HistoryStatus.notStarted

            Try
                Select Case theStatus
                    ' Each case lists the enum name (e.g. "unDefined"), upper-case synonyms and
                    ' the number as text (e.g. "0").
                    Case HistoryView.HistoryStatus.unDefined.ToString, "NOTDEFINED", "UNDEFINED", CInt(HistoryView.HistoryStatus.unDefined).ToString
                        GetHistoryStatus = HistoryView.HistoryStatus.unDefined

                    Case HistoryView.HistoryStatus.Diferred.ToString, "DIFFERED", "DIFERRED", CInt(HistoryView.HistoryStatus.Diferred).ToString
                        GetHistoryStatus = HistoryView.HistoryStatus.Diferred

                    Case HistoryView.HistoryStatus.Failed.ToString, "FAILED", CInt(HistoryView.HistoryStatus.Failed).ToString
                        GetHistoryStatus = HistoryView.HistoryStatus.Failed

                    Case HistoryView.HistoryStatus.Completed.ToString, "FINISHED", "COMPLETED", CInt(HistoryView.HistoryStatus.Completed).ToString
                        GetHistoryStatus = HistoryView.HistoryStatus.Completed

                    Case HistoryView.HistoryStatus.neverCompleted.ToString, "NEVERFINISHED", "NEVERCOMPLETED", CInt(HistoryView.HistoryStatus.neverCompleted).ToString
                        GetHistoryStatus = HistoryView.HistoryStatus.neverCompleted

                    Case HistoryView.HistoryStatus.notStarted.ToString, "NOTSTARTED", CInt(HistoryView.HistoryStatus.notStarted).ToString
                        GetHistoryStatus = HistoryView.HistoryStatus.notStarted

                    Case HistoryView.HistoryStatus.Pending.ToString, "WAITING", "PENDING", CInt(HistoryView.HistoryStatus.Pending).ToString
                        GetHistoryStatus = HistoryView.HistoryStatus.Pending

                    Case HistoryView.HistoryStatus.inProgress.ToString, "WORKING", "INPROGRESS", CInt(HistoryView.HistoryStatus.inProgress).ToString
                        GetHistoryStatus = HistoryView.HistoryStatus.inProgress

                    ' Here theStatus may be a translated label, as produced by the dialog or grid.
                    Case Else
                        ' Other languages.
                        If Not aStatusList Is Nothing Then
                            For index As Integer = 1 To aStatusList.Count
                                If theStatus = aStatusList.Item(index).ToString Then
                                    ' A label found at position index stands for status index-1.
                                    ' For the default list, the third label maps through "2" to
                                    ' Failed by the recursive call.
                                    GetHistoryStatus = Me.GetHistoryStatus((index - 1).ToString, Nothing)
                                    Exit For
                                End If
                            Next
                        End If
                End Select
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting status operation failed: " & theStatus & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Fills the entry from a row of at least four values: id, date, status text, information.
        ''' Returns False for a shorter row or when conversion throws.
        ''' </summary>
        Public Function SetFromRow(ByVal theValues As String(), ByVal addId As Boolean, Optional ByVal aTypeList As Microsoft.VisualBasic.Collection = Nothing) As Boolean
            SetFromRow = False

            Try
                If theValues Is Nothing OrElse theValues.Length < 4 Then Exit Function

                ' With addId False the current Id is kept and column 0 is ignored.
                If addId Then
                    ' Id
                    Me.Id = CLng(theValues(0))
                End If

                ' An unparsable date leaves the existing date, by default the creation time.
                If IsDate(theValues(1)) Then
                    Me.aDate = CDate(theValues(1))
                End If

                Me.Status = GetHistoryStatus(theValues(2).ToString, aTypeList)
                ' The raw column text is kept as the label even when GetHistoryStatus fell back to
                ' notStarted.
                Me.StatusLabel = theValues(2).ToString
                Me.Information = theValues(3).ToString

                SetFromRow = True
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting History record from table operation failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Produces the four-column layout SetFromRow reads, with the enum name as status text.
        ''' </summary>
        Public Function GetRow() As String()
            GetRow = Nothing

            Try
                Dim row() As String

                ReDim row(3)

                row(0) = Me.Id.ToString
                ' Short date format follows the current culture, matching IsDate and CDate in
                ' SetFromRow.
                row(1) = Me.aDate.ToShortDateString
                row(2) = Me.Status.ToString
                row(3) = Me.Information

                GetRow = row
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting row operation failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Same row as GetRow(), but column 2 is replaced by the label at position Status+1 when
        ''' the list is long enough; otherwise the enum name stays.
        ''' </summary>
        Public Function GetRow(ByVal aTypeList As Microsoft.VisualBasic.Collection) As String()
            GetRow = Nothing

            Try
                Dim row() As String

                row = Me.GetRow

                If Not aTypeList Is Nothing Then
                    For index As Integer = 1 To aTypeList.Count
                        If Me.Status = (index - 1) Then
                            row(2) = aTypeList(index).ToString
                            Exit For
                        End If
                    Next
                End If

                GetRow = row
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting row from collection operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Constructs the dialog with its second argument True and disposes it at once without
        ''' showing it; True only means construction succeeded.
        ''' </summary>
        Public Function LoadHistoryFormLabels() As Boolean
            LoadHistoryFormLabels = False

            Try
                Dim aForm As DialogHistoryView = New DialogHistoryView(Me.logActivity, True)

                If Not aForm Is Nothing Then
                    aForm.Dispose() : aForm = Nothing

                    LoadHistoryFormLabels = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- force loading Labels & Tips operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Shows the edit dialog prefilled from this entry and writes the date, status and
        ''' information back only when the user confirms with OK and the information is not empty.
        ''' Empty title and label arguments keep the dialog's own texts.
        ''' </summary>
        Public Function Display(Optional ByVal aTypeList As Microsoft.VisualBasic.Collection = Nothing, Optional ByVal theTitle As String = Nothing, Optional ByVal theLabel1 As String = Nothing, Optional ByVal theLabel2 As String = Nothing, Optional ByVal theLabel3 As String = Nothing) As Boolean
            Display = False

            ' Creating form.
            Dim aForm As DialogHistoryView = Nothing

            Try
                aForm = New DialogHistoryView(Me.logActivity, False)

                If Not aForm Is Nothing Then
                    If Len(Trim(theTitle)) > 0 Then aForm.Text = theTitle
                    If Len(Trim(theLabel1)) > 0 Then aForm.LabelDate.Text = theLabel1
                    aForm.DateInfo.Value = Me.aDate

                    If Len(Trim(theLabel2)) > 0 Then aForm.LabelType.Text = theLabel2
                    ' Adding Types.
                    Dim aTypeIndex As Integer = 0

                    ' With a label list, those labels fill the choice box; without one, the
                    ' registered labels 10 to 17 are used.
                    If Not aTypeList Is Nothing Then
                        If aTypeList.Count > 0 Then
                            aForm.LabelType.Visible = True
                            aForm.ListType.Visible = True

                            For index As Integer = 1 To aTypeList.Count
                                ' An item is preselected when it equals the enum name or sits at
                                ' position Status+1; if several match, the last one wins.
                                If Me.Status.ToString = aTypeList(index).ToString Or Me.Status = (index - 1) Then
                                    aTypeIndex = aForm.ListType.Items.Add(aTypeList(index).ToString)
                                Else
                                    aForm.ListType.Items.Add(aTypeList(index).ToString)
                                End If
                            Next
                        End If
                    Else
                        ' Both controls are shown here; with an empty non-null list they keep
                        ' whatever visibility the dialog gives them.
                        aForm.LabelType.Visible = True
                        aForm.ListType.Visible = True
                        For index As Integer = 0 To HistoryView.HistoryStatus.neverCompleted
                            If Me.Status = index Then
                                aTypeIndex = aForm.ListType.Items.Add(LanguageMgnt.GetClassLabel(HistoryView.XmlHistory, 10 + index, Nothing, False))
                            Else
                                aForm.ListType.Items.Add(LanguageMgnt.GetClassLabel(HistoryView.XmlHistory, 10 + index, Nothing, False))
                            End If
                        Next
                    End If

                    ' aTypeIndex stays 0 when nothing matched, so the first item is selected.
                    aForm.ListType.SelectedIndex = aTypeIndex

                    If Len(Trim(theLabel3)) > 0 Then aForm.LabelInfo.Text = theLabel3

                    aForm.TextInfo.Text = Me.Information

                    If aForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' Empty information text rejects the whole edit, so the date and status
                        ' keep their old values too.
                        If Len(aForm.TextInfo.Text) > 0 Then
                            Me.aDate = aForm.DateInfo.Value
                            ' The selected text is a label, so it is resolved with the same list
                            ' that filled the box, or the default list when none was given.
                            Me.Status = GetHistoryStatus(aForm.ListType.Text, If(aTypeList, HistoryView.GetDefaultHistoryStatus()))
                            Me.Information = Trim(aForm.TextInfo.Text)

                            Display = True
                        Else
                            logIt("Unable to update History values with null information", False, False, EventLogEntryType.Information)
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting date and info operation failed: " & theLabel2 & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                ' The form is disposed on every path, whether it was confirmed, cancelled or ended
                ' by an exception.
                If Not aForm Is Nothing Then aForm.Dispose()
                aForm = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Each new entry is stamped with its creation time until a date is loaded or edited.
        ''' </summary>
        Public Property aDate() As Date = Now
        Public Property Information() As String = Nothing
        ''' <summary>
        ''' New entries start as notStarted, which is also what GetHistoryStatus returns for unknown
        ''' text.
        ''' </summary>
        Public Property Status() As HistoryView.HistoryStatus = HistoryView.HistoryStatus.notStarted
        Public Property StatusLabel() As String = Nothing
    End Class
End Module
