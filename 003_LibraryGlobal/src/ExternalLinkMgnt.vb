' Manages external links (files, folders, programs, web addresses, mail and images) and converts
' them between type names, XML nodes, grid rows and an edit dialog. GetExternalType turns a stored
' type name back into the enum. ClassExternalLink holds one link, and every setter except aDate
' stamps the date with Now. ClassExternalLinkList keys links by Long Id in a dictionary, fills it
' from another dictionary, a DataGridView or an ExternalLinks XML node, and writes it back with
' one Link child per entry. Most methods catch exceptions, report them through ErrorListMgnt and
' return False or a default value instead of throwing.
Imports System.Windows.Forms
Imports System.Xml


Public Module ExternalLinkMgnt
#Region "External links management"
    ''' <summary>
    ''' Element names shared by PushToXml, SetFromXmlNode and CheckXmlExternalLinks; the Data
    ''' element and the key, date and type attributes are written as literal strings in that code
    ''' instead.
    ''' </summary>
    Public Const XmlExternalLink As String = "ExternalLink"
    Public Const XmlExternalLinks As String = "ExternalLinks"
    Public Const XmlLinkType As String = "LinkType"
    Public Const XmlLinkCategory As String = "LinkCategory"
    Public Const XmlLink As String = "Link"
    Public Const XmlLinkParameters As String = "LinkParameters"
    Public Const XmlLinkNotes As String = "LinkNotes"
    Public Const XmlLinkLabel As String = "LinkLabel"

    ''' <summary>
    ''' Module-level, so one value is shared by every link instance; setDefaultLabels resets it to
    ''' zero whenever a current language exists.
    ''' </summary>
    Private lastIdPersonLabel As Integer = 0

    ''' <summary>
    ''' The member names produced by ToString are what PushToXml writes to the type attribute and
    ''' GetRow writes to the grid, and GetExternalType reads them back.
    ''' </summary>
    Public Enum ExternalType
        notDefined
        File
        Folder
        Exe
        Url
        Mail
        Image
        ImageWeb
    End Enum
    ''' <summary>
    ''' Accepts either the exact enum name or its all-uppercase form, so "ImageWeb" and "IMAGEWEB"
    ''' both give ImageWeb; under the default binary comparison a spelling such as "url" matches no
    ''' case, and it gives notDefined, as Nothing or an empty string also do.
    ''' </summary>
    Public Function GetExternalType(ByVal theType As String) As ExternalLinkMgnt.ExternalType
        Dim retValue As ExternalLinkMgnt.ExternalType = ExternalType.notDefined

        Try
            Select Case theType
                Case ExternalLinkMgnt.ExternalType.notDefined.ToString, "NOTDEFINED"
                    retValue = ExternalLinkMgnt.ExternalType.notDefined
                Case ExternalLinkMgnt.ExternalType.File.ToString, "FILE"
                    retValue = ExternalLinkMgnt.ExternalType.File
                Case ExternalLinkMgnt.ExternalType.Folder.ToString, "FOLDER"
                    retValue = ExternalLinkMgnt.ExternalType.Folder
                Case ExternalLinkMgnt.ExternalType.Exe.ToString, "EXE"
                    retValue = ExternalLinkMgnt.ExternalType.Exe
                Case ExternalLinkMgnt.ExternalType.Url.ToString, "URL"
                    retValue = ExternalLinkMgnt.ExternalType.Url
                Case ExternalLinkMgnt.ExternalType.Mail.ToString, "MAIL"
                    retValue = ExternalLinkMgnt.ExternalType.Mail
                Case ExternalLinkMgnt.ExternalType.Image.ToString, "IMAGE"
                    retValue = ExternalLinkMgnt.ExternalType.Image
                Case ExternalLinkMgnt.ExternalType.ImageWeb.ToString, "IMAGEWEB"
                    retValue = ExternalLinkMgnt.ExternalType.ImageWeb
            End Select
        Catch ex As Exception
            ErrorListMgnt.AddError("GetExternalType- Type getting operation failed: " & theType & "|" & ex.Message)
        End Try

        Return retValue
    End Function
    ''' <summary>
    ''' Rewrites the Data text of file, folder and program links inside an already loaded document
    ''' and saves that document. theRoot is joined to "ExternalLinks" with no separator added, so
    ''' the caller supplies any separator it needs inside theRoot.
    ''' </summary>
    Public Function CheckXmlExternalLinks(ByRef theXml As XmlDataMgnt.XmlMgnt, ByVal theRoot As String) As Boolean
        Dim retValue As Boolean = False
        Dim theLinksNode As XmlNode

        Try
            ' And, not AndAlso, evaluates both tests; this is harmless here because Len of Nothing
            ' is 0.
            If theXml IsNot Nothing And Len(theRoot) > 0 Then
                theLinksNode = theXml.GetNode(theRoot & XmlExternalLinks)
                If theLinksNode IsNot Nothing Then
                    For Each linkNode As XmlNode In theLinksNode.ChildNodes
                        ' Link nodes without a type attribute are skipped, and so are links of any
                        ' other type, such as Url or Mail.
                        If linkNode.Attributes.GetNamedItem("type") IsNot Nothing Then
                            Dim linkType As ExternalType = GetExternalType(linkNode.Attributes.GetNamedItem("type").InnerText)
                            Select Case linkType
                                Case ExternalType.File, ExternalType.Folder, ExternalType.Exe
                                    If linkNode.SelectSingleNode("Data") IsNot Nothing Then
                                        Dim newData As XmlNode = linkNode.SelectSingleNode("Data").CloneNode(True)
                                        ' The order of the two replacements matters:
                                        ' "C:\Docs\a.txt" first becomes "C|/Docs\a.txt" and then
                                        ' "C|/Docs/a.txt". Replacing the backslashes first would
                                        ' turn ":\" into ":/", and the drive colon would stay.
                                        newData.InnerText = Replace(Replace(newData.InnerText, ":\", "|/"), "\", "/")
                                        ' ReplaceChild returns the old node when it succeeds, and
                                        ' the whole document is then saved once for each link, so
                                        ' three file links cause three saves even if their text
                                        ' did not change.
                                        If linkNode.ReplaceChild(newData, linkNode.SelectSingleNode("Data")) IsNot Nothing Then
                                            theXml.SaveIt(True, Nothing, False, False, False, Nothing)
                                        End If
                                    End If
                            End Select
                        End If
                    Next
                End If
                theLinksNode = Nothing
                ' True means only that the inputs were usable; a missing ExternalLinks node also
                ' gives True.
                retValue = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("CheckXmlExternalLinks- checking Xml external links operation failed: |" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return retValue
    End Function
    ''' <summary>
    ''' One link record. The base class supplies the Id, logActivity, InfoLabel and logIt used here.
    ''' Because setting a field restamps the date, any code that restores a stored date must assign
    ''' aDate after every other field, as CopyTo, SetFromRow and SetFromXmlNode all do.
    ''' </summary>
    Public Class ClassExternalLink
        Inherits LogEventManagement.ClassLogIt

#Region "External link properties"
        ''' <summary>
        ''' Starts at construction time; the Type, Category, Data, Parameters, Notes and Label
        ''' setters overwrite it with Now, and only the aDate setter stores a chosen value.
        ''' </summary>
        Private Property _Date As Date = Now
        Public Property aDate() As Date
            Get
                Return _Date
            End Get
            Set(value As Date)
                _Date = value
            End Set
        End Property
        Private Property _Type As ExternalType = ExternalType.notDefined
        Public Property Type As ExternalType
            Get
                Return _Type
            End Get
            Set(value As ExternalType)
                _Date = Now
                _Type = value
            End Set
        End Property
        Private Property _Category As String = Nothing
        Public Property Category As String
            Get
                Return _Category
            End Get
            Set(value As String)
                _Date = Now
                _Category = value
            End Set
        End Property
        Private Property _Link As String = Nothing
        ''' <summary>
        ''' The value is exposed as Data and written under a "Data" element, although its backing
        ''' field is named _Link.
        ''' </summary>
        Public Property Data() As String
            Get
                Return _Link
            End Get
            Set(value As String)
                _Date = Now
                _Link = value
            End Set
        End Property
        Private Property _Parameters As String = Nothing
        Public Property Parameters() As String
            Get
                Return _Parameters
            End Get
            Set(value As String)
                _Date = Now
                _Parameters = value
            End Set
        End Property
        Private _Notes As String = Nothing
        Public Property Notes() As String
            Get
                Return _Notes
            End Get
            Set(value As String)
                _Date = Now
                _Notes = value
            End Set
        End Property
        Private _Label As String = Nothing
        Public Property Label() As String
            Get
                Return _Label
            End Get
            Set(value As String)
                _Date = Now
                _Label = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' InfoLabel is set before setDefaultLabels because it is the key under which the class
        ''' titles are registered. Assigning Type afterwards also stamps the date with Now.
        ''' </summary>
        Public Sub New(Optional ByVal theType As ExternalType = ExternalType.notDefined, Optional ByVal traceActivity As Boolean = False, Optional ByVal updateMsg As Boolean = False)
            Try
                logActivity = traceActivity
                InfoLabel = XmlExternalLink
                setDefaultLabels(updateMsg)
                Type = theType
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- new object: " & theType & "|" & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' A call with a single Boolean, as in CopyTo and the list class, resolves to this
        ''' overload, because a Boolean does not widen to ExternalType. Type then keeps notDefined.
        ''' </summary>
        Public Sub New(ByVal traceActivity As Boolean, Optional ByVal updateMsg As Boolean = False)
            Try
                logActivity = traceActivity
                InfoLabel = XmlExternalLink
                setDefaultLabels(updateMsg)
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- new object|" & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Registers a French and an English title for InfoLabel with the current language. It
        ''' returns False only when no language is loaded; a failed SetClassTitle is reported, but
        ''' the result is still True.
        ''' </summary>
        Private Function setDefaultLabels(Optional ByVal updateMsg As Boolean = False) As Boolean
            Dim retValue As Boolean = False

            Try
                If LanguageMgnt.currentLanguage IsNot Nothing Then
                    Dim lang = "France"
                    If Not LanguageMgnt.currentLanguage.SetClassTitle(InfoLabel, "Lien Externe", lang, True, updateMsg) Then
                        ErrorListMgnt.AddError(InfoLabel & "- unable to set default class title.|" & updateMsg)
                    End If

                    lang = "English"
                    If Not LanguageMgnt.currentLanguage.SetClassTitle(InfoLabel, "External Link", lang, True, updateMsg) Then
                        ErrorListMgnt.AddError(InfoLabel & "- unable to set default class title.|" & updateMsg)
                    End If

                    lastIdPersonLabel = 0

                    retValue = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting default link labels operation failed.|" & ex.Message)
            End Try

            Return retValue
        End Function
        ''' <summary>
        ''' aLink is ByRef, so passing Nothing gives the caller back a new instance. Without setId
        ''' the target keeps its own Id, and ClassExternalLinkList.Add relies on that. aDate is
        ''' copied last because the setters before it restamp the target's date with Now.
        ''' </summary>
        Public Function CopyTo(ByRef aLink As ExternalLinkMgnt.ClassExternalLink, Optional ByVal setId As Boolean = False) As Boolean
            Dim retValue As Boolean = False

            Try
                If aLink Is Nothing Then
                    aLink = New ClassExternalLink(logActivity)
                End If

                If aLink IsNot Nothing Then
                    If setId Then aLink.Id = Id
                    aLink.Type = Type
                    aLink.Category = Category
                    aLink.Data = Data
                    aLink.Parameters = Parameters
                    aLink.Notes = Notes
                    aLink.Label = Label
                    aLink.aDate = aDate

                    retValue = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- copy failed.|" & ex.Message)
            End Try

            Return retValue
        End Function

        ''' <summary>
        ''' Returns Nothing when building the row fails.
        ''' </summary>
        Public Function GetRow() As String()
            Dim theRow() As String = Nothing

            Try
                ' The column order must match SetFromRow: Id, date, type, category, data,
                ' parameters, notes, label. The short date drops the time of day, so a grid
                ' round trip loses it.
                theRow = {Id.ToString(), aDate.ToShortDateString(), Type.ToString(), Category, Data, Parameters, Notes, Label}
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- set to row failed|" & ex.Message)
            End Try

            Return theRow
        End Function
        ''' <summary>
        ''' Reverses GetRow. addId False leaves the current Id untouched, and the first cell is then
        ''' ignored.
        ''' </summary>
        Public Function SetFromRow(ByVal theValues As String(), Optional ByVal addId As Boolean = True) As Boolean
            Dim retValue As Boolean = False

            Try
                ' Seven values are enough; with exactly seven, Label keeps its previous value.
                If theValues IsNot Nothing AndAlso theValues.Length >= 7 Then
                    If addId Then
                        ' An empty first cell gets a new unique Id, and it is written into the
                        ' caller's array as well, because arrays are passed by reference.
                        If Len(theValues(0)) <= 0 Then theValues(0) = AppMgnt.CreateUniqId()
                        Id = theValues(0)
                    End If
                    ' The other setters restamp the date to Now, so the date is set last, as in
                    ' CopyTo. The string is converted to a Date implicitly, and a value that
                    ' cannot be read throws. If anything throws, the fields already assigned,
                    ' including the Id, stay changed, and the method returns False.
                    Type = ExternalLinkMgnt.GetExternalType(theValues(2))
                    ' If any of these four cells is Nothing, ToString throws, so the row lands in
                    ' the Catch and the method returns False.
                    Category = theValues(3).ToString
                    Data = theValues(4).ToString
                    Parameters = theValues(5).ToString
                    Notes = theValues(6).ToString
                    If theValues.Length > 7 Then Label = theValues(7)
                    aDate = theValues(1)

                    retValue = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- set from table failed|" & ex.Message)
            End Try

            Return retValue
        End Function
        ''' <summary>
        ''' Only builds the dialog with True as its second argument and disposes it without showing
        ''' it, so any effect comes from the dialog constructor.
        ''' </summary>
        Public Function LoadLinkFormLabels() As Boolean
            Dim retValue As Boolean = False

            Try
                Dim theForm As New DialogExternalLink(logActivity, True)

                If theForm IsNot Nothing Then
                    theForm.Dispose()
                    theForm = Nothing

                    retValue = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- force loading Labels & Tips operation failed.|" & ex.Message, True)
            End Try

            Return retValue
        End Function
        ''' <summary>
        ''' Shows the link in a modal dialog and writes the edited values back only on OK; Cancel
        ''' leaves the link unchanged and returns False. The Finally block disposes the form on
        ''' every path, including the early Exit Function.
        ''' </summary>
        Public Function Display(Optional ByVal theLabel As String = Nothing, Optional ByVal displayAll As Boolean = True) As Boolean
            Dim retValue As Boolean = False
            Dim theForm As DialogExternalLink = Nothing

            Try
                theForm = New DialogExternalLink(logActivity, False)
                If theForm Is Nothing Then
                    ErrorListMgnt.AddError(InfoLabel & "- Unable to allocate new form to display external link", True)
                    Exit Function
                End If

                ' The label goes into the dialog title here, and on OK it replaces Label; with no
                ' label given, Label is kept.
                If Len(theLabel) > 0 Then theForm.Text &= " - " & theLabel

                theForm.LabelParameters.Visible = displayAll
                theForm.TextBoxParameters.Visible = displayAll
                theForm.ToolBarNotes.Visible = displayAll
                theForm.TextNotes.Visible = displayAll
                ' The parameter and notes boxes are hidden but are still filled below and read
                ' back on OK, so in this compact mode those two values come back unchanged.
                If Not displayAll Then theForm.Height = 310

                ' Reads the _Date and _Type fields directly. The date is shown with the current
                ' culture's long date and long time formats.
                theForm.LabelDate.Text = _Date.ToLongDateString() & " - " & _Date.ToLongTimeString()
                Select Case _Type
                    Case ExternalLinkMgnt.ExternalType.Exe
                        theForm.SelectButtonProgram.Checked = True
                    Case ExternalLinkMgnt.ExternalType.File
                        theForm.SelectButtonFile.Checked = True
                    Case ExternalLinkMgnt.ExternalType.Folder
                        theForm.SelectButtonFolder.Checked = True
                    Case ExternalLinkMgnt.ExternalType.Mail
                        theForm.SelectButtonEmail.Checked = True
                    Case ExternalLinkMgnt.ExternalType.Url
                        theForm.SelectButtonWeb.Checked = True
                    Case ExternalLinkMgnt.ExternalType.Image
                        theForm.SelectButtonImage.Checked = True
                    Case ExternalLinkMgnt.ExternalType.ImageWeb
                        theForm.SelectButtonImageWeb.Checked = True
                    Case Else
                        theForm.SelectButtonUndefined.Checked = True
                End Select
                theForm.TextBoxCategory.Text = Category
                theForm.TextBoxLink.Text = Data
                theForm.TextBoxParameters.Text = Parameters
                theForm.TextNotes.Text = Notes

                theForm.ShowDialog()
                If theForm.DialogResult = DialogResult.OK Then
                    logIt("Change external link values", False, False, EventLogEntryType.Information)

                    ' The options are tested in this order and the first checked one wins; if none
                    ' is checked, the type becomes notDefined.
                    If theForm.SelectButtonProgram.Checked Then Type = ExternalType.Exe _
                    Else If theForm.SelectButtonFile.Checked Then Type = ExternalType.File _
                    Else If theForm.SelectButtonFolder.Checked Then Type = ExternalType.Folder _
                    Else If theForm.SelectButtonEmail.Checked Then Type = ExternalType.Mail _
                    Else If theForm.SelectButtonWeb.Checked Then Type = ExternalType.Url _
                    Else If theForm.SelectButtonImage.Checked Then Type = ExternalType.Image _
                    Else If theForm.SelectButtonImageWeb.Checked Then Type = ExternalType.ImageWeb _
                    Else Type = ExternalType.notDefined

                    If Len(theLabel) > 0 Then Label = theLabel
                    Category = theForm.TextBoxCategory.Text
                    Data = theForm.TextBoxLink.Text
                    Parameters = theForm.TextBoxParameters.Text
                    Notes = theForm.TextNotes.Text
                    ' Set after the other setters. The stored date therefore records when OK was
                    ' pressed, even if no field changed.
                    aDate = Now

                    retValue = True
                End If

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- display failed|" & ex.Message)
            Finally
                If theForm IsNot Nothing Then theForm.Dispose()
                theForm = Nothing
            End Try

            Return retValue
        End Function
    End Class
    ''' <summary>
    ''' A set of links keyed by their Long Id. The key is expected to equal each link's Id, which
    ''' the Add methods and the loaders keep by using Id as the key.
    ''' </summary>
    Public Class ClassExternalLinkList
        Inherits LogEventManagement.ClassLogIt
        ''' <summary>
        ''' Public and settable, so a caller can replace the dictionary or set it to Nothing, which
        ''' is why the loaders recreate it when it is Nothing.
        ''' </summary>
        Public Property LinkList As Dictionary(Of Long, ClassExternalLink) = New Dictionary(Of Long, ClassExternalLink)
        Public Sub New(Optional ByVal traceActivity As Boolean = False)
            Try
                logActivity = traceActivity
                InfoLabel = XmlLink
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- new object|" & ex.Message)
            End Try
        End Sub
        Public Sub Clear()
            Try
                LinkList.Clear()
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- clear list|" & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Stores a copy, never aLink itself, so later changes to aLink do not reach the list. The
        ''' key is the copy's own Id, because CopyTo runs without setId. A Nothing argument returns
        ''' False.
        ''' </summary>
        Public Function Add(ByVal aLink As ClassExternalLink) As Boolean
            Dim retValue As Boolean = False

            Try
                If aLink Is Nothing Then Exit Function
                Dim newLink As ClassExternalLink = New ClassExternalLink(logActivity)

                If newLink IsNot Nothing Then
                    aLink.CopyTo(newLink)
                    ' Regenerates the copy's Id until it is free, so an Add never overwrites an
                    ' existing entry.
                    While LinkList.ContainsKey(newLink.Id)
                        newLink.GenerateId()
                    End While

                    LinkList.Add(newLink.Id, newLink)

                    retValue = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- adding link object operation failed.|" & ex.Message)
            End Try

            Return retValue
        End Function
        ''' <summary>
        ''' An empty or Nothing link text is refused and only logged. Otherwise a new link is
        ''' created from the three values and stored under a free Id.
        ''' </summary>
        Public Function AddLinkValue(ByVal theLabel As String, ByVal theLink As String, Optional ByVal theType As ExternalType = ExternalType.notDefined) As Boolean
            Dim retValue As Boolean = False

            Try
                If Len(theLink) > 0 Then
                    Dim newLink As ClassExternalLink = New ClassExternalLink(logActivity)

                    If newLink IsNot Nothing Then
                        newLink.Label = theLabel
                        newLink.Data = theLink
                        newLink.Type = theType
                        While LinkList.ContainsKey(newLink.Id)
                            newLink.GenerateId()
                        End While
                        LinkList.Add(newLink.Id, newLink)

                        retValue = True
                    End If
                Else
                    logIt("Unable to add Link with null value.")
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- adding external link operation failed.|" & ex.Message)
            End Try

            Return retValue
        End Function
        ''' <summary>
        ''' Unlike Add, this stores the passed object itself, so later changes to theLink show up in
        ''' the list. A taken Id is refused rather than regenerated, and the Label is changed only
        ''' when the link is added.
        ''' </summary>
        Public Function AddLabel(ByVal theLabel As String, ByVal theLink As ClassExternalLink) As Boolean
            Dim retValue As Boolean = False

            Try
                If theLink IsNot Nothing Then
                    If Not LinkList.ContainsKey(theLink.Id) Then
                        theLink.Label = theLabel
                        LinkList.Add(theLink.Id, theLink)

                        retValue = True
                    Else
                        logIt("Unable to add this Link object, Id already exist.")
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- adding external link operation failed.|" & ex.Message)
            End Try

            Return retValue
        End Function
        ''' <summary>
        ''' The source's String keys are ignored: each copy keeps its source's Id (setId True) and
        ''' is stored under that Id. When two sources share an Id, or clearBeforeSetting is False
        ''' and the Id already exists, the one written later replaces the earlier entry.
        ''' </summary>
        Public Function SetLinkListFromLinkList(ByVal theList As Dictionary(Of String, ClassExternalLink), Optional ByVal clearBeforeSetting As Boolean = True) As Boolean
            Dim retValue As Boolean = False

            Try
                If theList IsNot Nothing Then
                    If clearBeforeSetting Then LinkList.Clear()

                    For Each item In theList.Keys
                        Dim aLink As ClassExternalLink = New ClassExternalLink(logActivity)

                        theList(item).CopyTo(aLink, True)
                        If LinkList.ContainsKey(aLink.Id) Then LinkList.Remove(aLink.Id)
                        LinkList.Add(aLink.Id, aLink)
                    Next

                    retValue = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting list from another failed.|" & ex.Message)
            End Try

            Return retValue
        End Function
        ''' <summary>
        ''' nb marks progress for the error message: 1 means the list is ready, 2 means rows are
        ''' about to be read, 3 means a row was fetched and 4 means a row was parsed. The list is
        ''' cleared before the rows are read, so an exception part way through leaves only the rows
        ''' read so far.
        ''' </summary>
        Public Function SetLinkListFromGrid(ByVal DataGridLink As DataGridView) As Boolean
            Dim retValue As Boolean = False
            Dim nb As Integer = 0

            Try
                If DataGridLink Is Nothing Then Exit Function

                If LinkList Is Nothing Then LinkList = New Dictionary(Of Long, ClassExternalLink)
                nb = 1
                If LinkList IsNot Nothing Then
                    ' Initialisation
                    Dim theLink As ClassExternalLink = Nothing
                    Dim theValues(DataGridLink.Columns.Count - 1) As String

                    ' Reset the list
                    LinkList.Clear()

                    nb = 2
                    For Each row As DataGridViewRow In DataGridLink.Rows
                        theLink = New ClassExternalLink(logActivity)
                        If theLink IsNot Nothing Then
                            nb = 3
                            theValues = GridViewMgnt.GetRowToTable(row)
                            ' A row that SetFromRow rejects (fewer than seven cells, a date it
                            ' cannot read, and so on) is skipped without a message.
                            If theLink.SetFromRow(theValues) Then
                                nb = 4
                                ' A duplicate Id does not drop the row; the row gets a fresh Id
                                ' instead, so a grid with the same Id twice yields two entries.
                                If LinkList.ContainsKey(theLink.Id) Then theLink.Id = AppMgnt.CreateUniqId()
                                LinkList.Add(theLink.Id, theLink)
                            End If
                        End If
                    Next
                    retValue = True
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting External Links from Grid: " & nb & "|" & ex.Message)
            End Try

            Return retValue
        End Function
        ''' <summary>
        ''' Writes an ExternalLinks node under aNode with one Link child per entry. An empty list
        ''' writes nothing and returns False. The logActivity parameter hides the inherited field of
        ''' the same name inside this method.
        ''' </summary>
        Public Function PushToXml(ByRef theXml As XmlDataMgnt.XmlMgnt, ByVal theNode As String, ByRef aNode As XmlNode, Optional ByVal logActivity As Boolean = False) As Boolean
            Dim retValue As Boolean = False
            Dim theTraceError As String = ""

            Try
                If theXml Is Nothing Or aNode Is Nothing Then Exit Function
                If LinkList IsNot Nothing AndAlso LinkList.Count > 0 Then
                    ' theNode is the path of aNode, and each Link is created under theNode &
                    ' "/ExternalLinks". The two must therefore describe the same place.
                    Dim theXmlExternalLink = theXml.CreateNode(theNode, XmlExternalLinks)
                    If theXmlExternalLink IsNot Nothing Then
                        theTraceError = "1"
                        ' Both statements after Then belong to the single-line If, so the method
                        ' leaves with False only when the append fails.
                        If aNode.AppendChild(theXmlExternalLink) Is Nothing Then ErrorListMgnt.AddError(InfoLabel & "- unable to add link sub node.|" & aNode.InnerText) : Exit Function

                        Dim theXmlLink As XmlNode = Nothing
                        Dim aLink As ClassExternalLink = Nothing
                        theTraceError = "2"
                        For Each Item In LinkList.Keys
                            aLink = LinkList.Item(Item)
                            If aLink IsNot Nothing Then
                                ' theTraceError grows to the key followed by ": 3", ": 4" and ":
                                ' 5", so an exception message shows which link failed and the last
                                ' stage it reached.
                                theTraceError = Item.ToString()
                                theXmlLink = theXml.CreateNode(theNode & "/" & XmlExternalLinks, XmlLink)
                                If theXmlLink IsNot Nothing Then
                                    theTraceError &= ": 3"
                                    theXml.SetAttribute(theXmlLink, theXml.CreateAttribute("key", Item.ToString()))
                                    ' The date is written in the current culture's format, and
                                    ' SetFromXmlNode reads it back with CDate, so the round trip
                                    ' relies on both steps running under the same culture.
                                    theXml.SetAttribute(theXmlLink, theXml.CreateAttribute("date", aLink.aDate.ToString))
                                    theXml.SetAttribute(theXmlLink, theXml.CreateAttribute("type", aLink.Type.ToString))

                                    theTraceError &= ": 4"
                                    ' Empty or Nothing text fields are left out, and
                                    ' SetFromXmlNode then leaves those fields as Nothing when it
                                    ' reads them back.
                                    If Len(aLink.Category) > 0 Then theXml.AddElement(theXmlLink, XmlLinkCategory, aLink.Category)
                                    If Len(aLink.Data) > 0 Then theXml.AddElement(theXmlLink, "Data", aLink.Data)
                                    If Len(aLink.Parameters) > 0 Then theXml.AddElement(theXmlLink, XmlLinkParameters, aLink.Parameters)
                                    If Len(aLink.Notes) > 0 Then theXml.AddElement(theXmlLink, XmlLinkNotes, aLink.Notes)
                                    If Len(aLink.Label) > 0 Then theXml.AddElement(theXmlLink, XmlLinkLabel, aLink.Label)

                                    theTraceError &= ": 5"
                                    ' A Link that cannot be created or appended is only reported,
                                    ' and the method still returns True for the whole list.
                                    If theXmlExternalLink.AppendChild(theXmlLink) Is Nothing Then ErrorListMgnt.AddError(InfoLabel & "- unable to add link child node.|Link")
                                Else
                                    ErrorListMgnt.AddError(InfoLabel & "- unable to add link node.|" & theNode & "/ExternalLinks/Link")
                                End If
                            End If
                        Next
                        retValue = True
                    Else
                        ErrorListMgnt.AddError(InfoLabel & "- unable to allocate link node.|ExternalLinks")
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError("ExternalLink- setting External Links to Xml Node operation failed: " & theTraceError & "|" & ex.Message)
            End Try

            Return retValue
        End Function
        ''' <summary>
        ''' Expects theNode to be the ExternalLinks node itself, with each child being one Link. The
        ''' list is cleared first, so an exception such as an unreadable date stops the load with a
        ''' partial list and a False result.
        ''' </summary>
        Public Function SetFromXmlNode(ByVal theNode As Xml.XmlNode) As Boolean
            Dim retValue As Boolean = False
            Dim theLink As ClassExternalLink
            Dim theValue As XmlNode

            Try
                If theNode IsNot Nothing Then
                    logIt("Loading external links list.")
                    theLink = Nothing
                    theValue = Nothing

                    If LinkList Is Nothing Then LinkList = New Dictionary(Of Long, ClassExternalLink)

                    If LinkList Is Nothing Then
                        logIt("Unable to load Xml external links information in null object.")
                    Else
                        LinkList.Clear()
                        For Each subNode As XmlNode In theNode.ChildNodes
                            theLink = New ClassExternalLink(logActivity)

                            theValue = subNode.Attributes.GetNamedItem("key")
                            If theValue IsNot Nothing Then
                                Dim v As String = theValue.InnerText
                                ' A missing or non-numeric key leaves the Id the link received at
                                ' construction.
                                If IsNumeric(v) Then theLink.Id = v
                            End If

                            theValue = subNode.SelectSingleNode(XmlLinkCategory)
                            If theValue IsNot Nothing Then theLink.Category = theValue.InnerText

                            theValue = subNode.SelectSingleNode("Data")
                            If theValue IsNot Nothing Then theLink.Data = theValue.InnerText

                            theValue = subNode.SelectSingleNode(XmlLinkParameters)
                            If theValue IsNot Nothing Then theLink.Parameters = theValue.InnerText

                            theValue = subNode.SelectSingleNode(XmlLinkNotes)
                            If theValue IsNot Nothing Then theLink.Notes = theValue.InnerText

                            theValue = subNode.SelectSingleNode(XmlLinkLabel)
                            If theValue IsNot Nothing Then theLink.Label = theValue.InnerText

                            theValue = subNode.Attributes.GetNamedItem("type")
                            If theValue IsNot Nothing Then theLink.Type = GetExternalType(theValue.InnerText)

                            theValue = subNode.Attributes.GetNamedItem("date")
                            ' Set last, because the setters above restamp the date with Now.
                            If theValue IsNot Nothing Then theLink.aDate = CDate(theValue.InnerText)

                            ' For a duplicate key the first link read is kept and the later one is
                            ' only logged; SetLinkListFromLinkList keeps the later one instead.
                            If Not LinkList.ContainsKey(theLink.Id) Then
                                LinkList.Add(theLink.Id, theLink)
                            Else
                                logIt("Unable to add External Link in object list with duplicate key: " & theLink.Id.ToString())
                            End If
                        Next

                        Me.HashValue = GetHashCode().ToString()
                        retValue = True
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError("ExternalLink- setting External Links from Xml Node failed|" & ex.Message)
            End Try

            Return retValue
        End Function
    End Class
#End Region
End Module
