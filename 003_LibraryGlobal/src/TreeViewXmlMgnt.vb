Imports System.Windows.Forms

''' <summary>
''' Module of Xml Management for the TreeView
''' </summary>
''' <remarks></remarks>
Public Module TreeViewXmlMgnt
    ''' =============================================================================================================================
    ''' Xml notations for the TreeView, node attributes are similar to properties of the Tree.Node object
    ''' =============================================================================================================================
    ''' <summary> TreeView Root node name
    ''' </summary>
    ''' <remarks></remarks>
    Public Const XmlTreeXml = "TreeXml"
    ''' <summary> TreeView Root node
    ''' </summary>
    ''' <remarks></remarks>
    Public Const XmlTreeRoot = "Root"

    ''' =============================================================================================================================
    ''' Object that manages the TreeView content versus Xml file
    ''' =============================================================================================================================
    ''' <summary> Class that manages TreeView content versus Xml file
    ''' </summary>

    Public Class TreeXmlMgnt
        Inherits XmlDataMgnt.XmlMgnt
        ''' <summary> TreeView object instantiated
        ''' </summary>
        ''' <remarks></remarks>
        Private _theTreeView As System.Windows.Forms.TreeView = Nothing
#Region "Data default values"

        ''' <summary>
        ''' Initialize a Xml manager object for the TreeView
        ''' </summary>
        ''' <param name="theFile">Data file name to be opened</param>
        ''' <param name="theTree">TreeView object instance</param>
        ''' <param name="loadIt">Load file content from file</param>
        ''' <param name="theCaption">Caption of the Data to display</param>
        ''' <param name="theRootName">Root name of the data</param>
        ''' <param name="traceActivity">Ask for activity tracing, default to no tracing</param>
        ''' <param name="uncryptKey">Optional uncrypt key as long as content is crypted in file</param>
        ''' <remarks></remarks>
        Public Sub New(theFile As String, Optional theTree As System.Windows.Forms.TreeView = Nothing,
                  Optional loadIt As Boolean = False, Optional theCaption As String = Nothing,
                  Optional theRootName As String = "Root",
                  Optional traceActivity As Boolean = False, Optional uncryptKey As String = Nothing)
            ' no encrypting options and no double blank check
            MyBase.New(False, False)
            Try
                ' init properties
                logActivity = traceActivity
                ' InfoLabel is set first so any error logged afterwards carries the "TreeXml"
                ' prefix.
                InfoLabel = XmlTreeXml
                ' rootName is the element name DisplayXmlToTree treats as the root. It must be set
                ' before SetFile may load the file.
                rootName = theRootName
                Caption = theCaption
                theTreeView = theTree
                ' get the form caption
                If Len(Caption) <= 0 Then
                    If theTreeView IsNot Nothing AndAlso theTreeView.GetNodeCount(True) > 0 Then
                        ' Caption order: TopNode text when there is a top node, else the first
                        ' node's text. The product name is used when there is no tree or
                        ' GetNodeCount(True), which counts nodes in subtrees too, is 0.
                        Caption = theTreeView.Nodes(0).Text
                        If theTreeView.TopNode IsNot Nothing Then Caption = theTreeView.TopNode.Text
                    Else
                        Caption = System.Windows.Forms.Application.ProductName
                    End If
                End If
                ' set then load the file according setting
                Call SetFile(theFile, loadIt, uncryptKey)
            Catch ex As Exception
                ' trace error
                ErrorListMgnt.AddError(InfoLabel & "- new object: " & ex.Message & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Initialize a Data manager object for Tree
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(Optional theTree As System.Windows.Forms.TreeView = Nothing, Optional traceActivity As Boolean = False)
            ' no encrypting options and no double blank check
            MyBase.New(False, False)
            Try
                ' init properties
                logActivity = traceActivity
                InfoLabel = XmlTreeXml
                ' Same root name as the default of the other constructor, so files written by
                ' either match.
                rootName = XmlTreeRoot
                ' initialize new Tree
                theTreeView = theTree
                ' get the form caption
                Caption = System.Windows.Forms.Application.ProductName
                If theTreeView IsNot Nothing Then
                    If theTreeView.GetNodeCount(True) > 0 Then
                        Caption = theTreeView.TopNode.Text
                    End If
                End If
            Catch ex As Exception
                ' trace error
                ErrorListMgnt.AddError(InfoLabel & "- new object.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary> TreeView Xml file name 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property theTreeFile() As String
            Get
                ' Alias of theXmlFile. Saving checks that it is not empty.
                theTreeFile = theXmlFile
            End Get
            Set(ByVal value As String)
                theXmlFile = value
            End Set
        End Property
        ''' =========================================================================================================================
        ''' TreeView instance management
        ''' =========================================================================================================================
        ''' <summary> TreeView instance to monitor content vs Xml
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property theTreeView As TreeView
            Get
                theTreeView = _theTreeView
            End Get
            Set(value As TreeView)
                _theTreeView = value
            End Set
        End Property

        ''' =============================================================================================================================
        ''' Data set and default values
        ''' ============================================================================================================================
        ''' <summary>
        ''' Set the Data file without loading its content after creating the file if necessary
        ''' </summary>
        ''' <param name="theFile">File name to be used to attach Data, if the file does not exist
        ''' a new one will be created</param>
        ''' <param name="loadIt">Load the Data content from the file</param>
        ''' <param name="uncryptKey">Optional uncrypt key to open crypted data</param>
        ''' <returns>True if done</returns>
        Public Function SetFile(ByVal theFile As String, Optional loadIt As Boolean = False, Optional uncryptKey As String = Nothing) As Boolean
            Dim bDone As Boolean = False ' intermediary result
            Try
                ' test if file exists
                theXmlFile = theFile
                ' An existing file is read only when loadIt is True. In every other case,
                ' including a missing file, a new root is created. Exit Try skips CreateRoot after
                ' a load, so the result is that of the load.
                If System.IO.File.Exists(theFile) Then
                    ' Load the Xml file if requested
                    If loadIt Then
                        bDone = LoadTheFile(theXmlFile, uncryptKey)
                        Exit Try
                    End If
                End If
                '  create the Xml root anyway
                bDone = CreateRoot(Nothing, Nothing, Nothing)
            Catch ex As Exception
                ' log error if required
                ErrorListMgnt.AddError(InfoLabel & "- setting file operation failed: " & ex.Message & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            SetFile = bDone
        End Function
        ''' <summary>
        ''' Load the Xml Data in memory then display it to the Tree
        ''' </summary>
        ''' <param name="theFile">Xml file name to be loaded, is set to internal file if null</param>
        ''' <param name="setIcon">Set Tree Node icon according Xml value</param>
        ''' <param name="uncryptKey">Key to uncrypt the content, null if no crypt</param>
        ''' <returns>True if Tree object is set and Xml content was properly loaded</returns>
        Public Function LoadTheFileToTree(Optional theFile As String = Nothing, Optional setIcon As Boolean = True, Optional uncryptKey As String = Nothing) As Boolean
            Dim bDone As Boolean = False ' intermediary result
            Try
                ' assume default file name if not given
                If LoadTheFile(theFile, uncryptKey) Then
                    ' check if Tree exist to be set
                    If theTreeView IsNot Nothing Then
                        ' The tree is touched only when the load succeeded and a tree is attached.
                        ' Otherwise it keeps its nodes and False is returned.
                        bDone = LoadDataToTree(setIcon)
                    End If
                End If
            Catch ex As Exception
                ' log error if required
                ErrorListMgnt.AddError(InfoLabel & "- unable to load Xml file to Tree: " & ex.Message & "|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            LoadTheFileToTree = bDone
        End Function
        ''' <summary>
        ''' Load data from memory and display Tree encoded format Xml root & node level 1 
        ''' </summary>
        ''' <param name="setIcon">Set Tree Node icon according Xml value</param>
        ''' <returns>True if process done</returns>
        ''' <remarks></remarks>
        Public Function LoadDataToTree(Optional setIcon As Boolean = True) As Boolean
            Dim bDone As Boolean = False    ' intermediary result
            Try
                ' check if Tree and data exist
                If theTreeView IsNot Nothing Then
                    Dim theCurrentNode As System.Windows.Forms.TreeNode = Nothing

                    ' init pointing to the top node
                    Dim bSetIcon As Boolean = setIcon
                    ' Existing nodes are removed before anything is read, even if the document
                    ' then yields nothing. EndUpdate sits in Finally, so painting always resumes,
                    ' also after an error.
                    theTreeView.Nodes.Clear()
                    theTreeView.BeginUpdate()
                    ' no need ton set icon if not list is attached to tree
                    If theTreeView.ImageList Is Nothing Then bSetIcon = False
                    ' process node from Root
                    bDone = DisplayXmlToTree(theXmlDoc, theTreeView.Nodes, theCurrentNode, bSetIcon)
                End If

            Catch ex As Exception
                ' log error if required
                ErrorListMgnt.AddError(InfoLabel & "- unable to load Xml data to Tree.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                ' code after Try but always executed before closing function
            Finally
                ' end updating Tree nodes
                If theTreeView IsNot Nothing Then theTreeView.EndUpdate()
            End Try
            LoadDataToTree = bDone
        End Function
        ''' <summary>
        ''' Display Xml data from memory via Xml root and node through children nodes to the Tree
        ''' </summary>
        ''' <param name="currentXmlNode">Xml Node to be added and process to Tree</param>
        ''' <param name="treeNodeCollection">Tree nodes collection to add display to</param>
        ''' <param name="currentTreeNode">Current Tree Node holding node info to be added</param>
        ''' <param name="setIcon">Set Tree Node icon according Xml value</param>
        Private Function DisplayXmlToTree(ByVal currentXmlNode As System.Xml.XmlNode,
                            ByVal treeNodeCollection As System.Windows.Forms.TreeNodeCollection,
                            ByRef currentTreeNode As System.Windows.Forms.TreeNode,
                            Optional ByVal setIcon As Boolean = True) As Boolean
            Dim bDone As Boolean = False    ' intermediary result
            Try
                ' procees with Node children nodes if Xml root and node are available
                If currentXmlNode IsNot Nothing And treeNodeCollection IsNot Nothing Then
                    ' initialize storage 
                    Dim xmlChildNode As System.Xml.XmlNode = Nothing
                    Dim xmlAttr As System.Xml.XmlAttribute = Nothing
                    Dim ThisTreeNode As System.Windows.Forms.TreeNode = Nothing
                    Dim ThisTreeNodeCol As System.Windows.Forms.TreeNodeCollection = treeNodeCollection

                    ' setting Xml node value fo node occordingly 
                    Select Case currentXmlNode.NodeType
                        ' An element first becomes a node whose text is the element name, and a
                        ' Text child processed later replaces that text. An element named like
                        ' rootName gets no node, so rootName must match the file's root element or
                        ' the root itself appears as a node. A name starting with "Unknown_" is
                        ' the placeholder PushNodesToFile writes for empty text, so its text is
                        ' cleared.
                        Case System.Xml.XmlNodeType.Element
                            ' add node name to tree unless it is the root
                            If currentXmlNode.Name <> rootName Then
                                ' add a new tree node  
                                ThisTreeNode = treeNodeCollection.Add(currentXmlNode.Name)
                                ' force tree node to be linked to next collection
                                ThisTreeNodeCol = ThisTreeNode.Nodes
                                ' adjust text for unknown node to null value
                                If InStr(currentXmlNode.Name, "Unknown_") = 1 Then ThisTreeNode.Text = Nothing
                            End If
                        Case System.Xml.XmlNodeType.Attribute
                            If currentTreeNode IsNot Nothing Then
                                ' Node value and its attributes
                                Select Case currentXmlNode.Name
                                    Case "ImgKey"
                                        ' Image attributes are ignored when setIcon is False.
                                        ' LoadDataToTree also forces that when the tree has no
                                        ' ImageList.
                                        If setIcon Then currentTreeNode.ImageKey = currentXmlNode.Value
                                    Case "SlImgKey"
                                        If setIcon Then currentTreeNode.SelectedImageKey = currentXmlNode.Value
                                    Case "SlImgIndex"
                                        ' CInt throws on a non-numeric value. The exception is
                                        ' caught and logged in this attribute's own recursive
                                        ' call, and the remaining attributes and children are
                                        ' still processed.
                                        If setIcon Then currentTreeNode.SelectedImageIndex = CInt(currentXmlNode.Value)
                                    Case "StImgKey"
                                        If setIcon Then currentTreeNode.StateImageKey = currentXmlNode.Value
                                    Case "StImgIndex"
                                        If setIcon Then currentTreeNode.StateImageIndex = CInt(currentXmlNode.Value)
                                    Case "Selected"
                                        ' Values written by Boolean.ToString ("True"/"False") are
                                        ' parsed back by CBool. Only EnsureVisible is called; the
                                        ' node is not made the SelectedNode.
                                        If CBool(currentXmlNode.Value) Then currentTreeNode.EnsureVisible()
                                    Case "Checked"
                                        ' set the node checked box
                                        If currentTreeNode.TreeView.CheckBoxes Then
                                            ' Reached only when the tree shows check boxes. A node
                                            ' saved unchecked has no Checked attribute and keeps
                                            ' the default.
                                            If CBool(currentXmlNode.Value) Then
                                                currentTreeNode.Checked = True
                                            Else
                                                currentTreeNode.Checked = False
                                            End If
                                        End If
                                    Case "Expanded"
                                        ' expand the node if parent is expanded otherwise close it
                                        If CBool(currentXmlNode.Value) Then
                                            ' expand parent if not done
                                            If currentTreeNode.Parent IsNot Nothing Then
                                                ' Attributes are applied right after a node is added
                                                ' and before its children, so the parent's own
                                                ' attributes were already applied when this runs.
                                                If currentTreeNode.Parent.IsExpanded = False Then
                                                    currentTreeNode.Parent.Expand()
                                                End If
                                            End If
                                            currentTreeNode.Expand()
                                        Else
                                            currentTreeNode.Collapse()
                                        End If
                                    Case "Tip"
                                        currentTreeNode.ToolTipText = currentXmlNode.Value
                                    Case "Tag"
                                        ' The tag always comes back as a String, whatever its type
                                        ' was when saved.
                                        currentTreeNode.Tag = currentXmlNode.Value
                                    Case "Font"
                                        ' use font type converter to get the text font 
                                        Dim converter As System.ComponentModel.TypeConverter
                                        ' The font string must be in a form the Font type
                                        ' converter can parse. Otherwise the exception is logged
                                        ' like any other bad attribute value.
                                        converter = System.ComponentModel.TypeDescriptor.GetConverter(GetType(System.Drawing.Font))
                                        currentTreeNode.NodeFont = CType(converter.ConvertFromString(currentXmlNode.Value), System.Drawing.Font)
                                    Case "BkColor"
                                        ' Reads the signed ARGB value written by PushNodesToFile,
                                        ' e.g. -65536 for red.
                                        currentTreeNode.BackColor = System.Drawing.Color.FromArgb(CInt(currentXmlNode.Value))
                                    Case "FrColor"
                                        currentTreeNode.ForeColor = System.Drawing.Color.FromArgb(CInt(currentXmlNode.Value))
                                End Select
                            End If
                        ' Replaces the element name used as the initial text, also for "Unknown_"
                        ' nodes whose text was cleared.
                        Case System.Xml.XmlNodeType.Text
                            ' text node
                            If currentTreeNode IsNot Nothing Then currentTreeNode.Text = currentXmlNode.Value
                        Case System.Xml.XmlNodeType.None
                            ' no action
                        Case System.Xml.XmlNodeType.CDATA
                            ' no action
                        Case System.Xml.XmlNodeType.EntityReference
                            ' no action
                        Case System.Xml.XmlNodeType.Entity
                            ' no action
                        Case System.Xml.XmlNodeType.ProcessingInstruction
                            ' no action
                        Case System.Xml.XmlNodeType.Comment
                            ' no action
                        Case System.Xml.XmlNodeType.Document
                            ' no action
                        Case System.Xml.XmlNodeType.DocumentType
                            ' no action
                        Case System.Xml.XmlNodeType.DocumentFragment
                            ' no action
                        Case System.Xml.XmlNodeType.Notation
                            ' no action
                        Case System.Xml.XmlNodeType.Whitespace
                            ' no action
                        Case System.Xml.XmlNodeType.SignificantWhitespace
                            ' no action
                        Case System.Xml.XmlNodeType.EndElement
                            ' no action
                        Case System.Xml.XmlNodeType.EndEntity
                            ' no action
                        Case System.Xml.XmlNodeType.XmlDeclaration
                            ' no action
                        Case Else
                            ' Every XmlNodeType member is listed above, so this runs only for a
                            ' value outside the enumeration.
                            ErrorListMgnt.AddError(InfoLabel & "- unable to add Xml Node Type|" & currentXmlNode.NodeType.ToString, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    End Select
                    ' process the node attributes
                    If currentXmlNode.Attributes IsNot Nothing Then
                        For Each xmlAttr In currentXmlNode.Attributes
                            ' Attributes are applied to ThisTreeNode, the node just created for
                            ' this element. For the root element ThisTreeNode stays Nothing, so
                            ' attributes on the root are ignored by the Attribute case.
                            Call DisplayXmlToTree(xmlAttr, ThisTreeNodeCol, ThisTreeNode, setIcon)
                        Next
                    End If
                    ' process the children of the node recursively
                    If currentXmlNode IsNot Nothing And currentXmlNode.HasChildNodes Then
                        For Each xmlChildNode In currentXmlNode.ChildNodes
                            ' Children go into ThisTreeNodeCol. For an ordinary element that is
                            ' the new node's Nodes. For the document and the root element it is
                            ' the incoming collection, so the root's children become top-level
                            ' tree nodes. A Text child receives ThisTreeNode and overwrites the
                            ' text that node got from the element name.
                            Call DisplayXmlToTree(xmlChildNode, ThisTreeNodeCol, ThisTreeNode, setIcon)
                        Next
                    End If
                    ' mark builing done if any
                    bDone = True
                End If
            Catch ex As Exception
                ' log error if required
                ErrorListMgnt.AddError(InfoLabel & "- unable to add and display Xml Node to Tree: " & currentXmlNode.Value & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            DisplayXmlToTree = bDone
        End Function
         
        ''' <summary>
        ''' Save the Tree contents under Xml file with various options
        ''' </summary>
        ''' <param name="theFile">Xml file to store the Tree contents</param>
        ''' <param name="saveInvisible">Allow saving of invisible node</param>
        ''' <param name="backupFileBefore">Allow file backup before saving</param>
        ''' <param name="uncryptKey">Unsecure Xml File content using this key</param>
        ''' <param name="acceptEmptyValue">Accept empty value in name or value, default to null node in that case</param>
        ''' <returns>True if successful</returns>
        Public Function SaveUnderFile(ByVal theFile As String,
                    Optional saveInvisible As Boolean = True, Optional backupFileBefore As Boolean = False,
                    Optional uncryptKey As String = Nothing, Optional acceptEmptyValue As Boolean = False) As Boolean
            Dim bDone As Boolean = False ' intermediary result
            Try
                ' This overload resets the document with CreateRoot before pushing, so the file
                ' holds only the current tree. The overload without a file name pushes into
                ' whatever the document already holds.
                logIt("Save under this file: " & theFile, False, False, EventLogEntryType.Information)
                ' set global properties
                theXmlFile = theFile
                ' build xml doc from scratch of recycle
                If CreateRoot(Nothing, Nothing, Nothing) Then
                    ' move forward after empty doc created successful
                    bDone = SaveUnderFile(saveInvisible, backupFileBefore, uncryptKey, acceptEmptyValue)
                End If
            Catch ex As Exception
                ' log error if required
                ErrorListMgnt.AddError(InfoLabel & "- unable to save under Xml file: " & ex.Message & "|" & theFile & ":" & saveInvisible, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            SaveUnderFile = bDone
        End Function
        ''' <summary>
        ''' Save the Tree contents under the internal xml file
        ''' </summary>
        ''' <param name="saveInvisible">Allow saving of invisible node</param>
        ''' <param name="backupFileBefore">Ask for backup before saving</param>
        ''' <param name="uncryptKey">Unsecure Xml File content using this key</param>
        ''' <param name="acceptEmptyValue">Accept empty value in name or value, default to null node in that case</param>
        ''' <returns>True if successful</returns>
        Public Function SaveUnderFile(Optional saveInvisible As Boolean = True, Optional backupFileBefore As Boolean = False,
                                    Optional uncryptKey As String = Nothing, Optional acceptEmptyValue As Boolean = False) As Boolean
            Dim bDone As Boolean = False  ' intermediary result
            Dim theNode As System.Windows.Forms.TreeNode = Nothing
            Dim emptyTextCounter As Integer = 0
            Try
                ' check if tree exists and has a file attached
                If Len(theTreeFile) > 0 And theTreeView IsNot Nothing Then
                    ' Reached only when a file name is set and a tree is attached. Otherwise
                    ' nothing is written and False is returned.
                    logIt("Save data Tree under file: " & saveInvisible, False, False, EventLogEntryType.Information)
                    ' don't load and save intermediately while loading the file from the beginning
                    AutoFileSaving = False
                    AutoFileLoading = False
                    ' Paired with EndUpdate in Finally. Each top node is pushed separately, so a
                    ' failing branch is logged and the rest is still pushed. The result reflects
                    ' only SaveIt.
                    theTreeView.BeginUpdate()
                    ' process the top node of the Tree, the Root of the tree
                    For Each theNode In theTreeView.Nodes
                        ' set the node key inside collection array from the Root
                        Call PushNodesToFile(theNode, uncryptKey, saveInvisible, acceptEmptyValue, emptyTextCounter)
                    Next
                    ' save memory to file with options
                    bDone = SaveIt(True, uncryptKey, False, False, False, Nothing)
                End If

            Catch ex As Exception
                ' log error if required
                ErrorListMgnt.AddError(InfoLabel & "- unable to save under Xml: " & ex.Message & "|" & saveInvisible, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                ' code after Try but always executed before closing function
            Finally
                ' end updating Tree nodes
                If theTreeView IsNot Nothing Then theTreeView.EndUpdate()
            End Try
            SaveUnderFile = bDone
        End Function
        ''' <summary>
        ''' Push node data and node children nodes to the Xml file
        ''' </summary>
        ''' <param name="theNode">Tree node to push data to file</param>
        ''' <param name="uncryptKey">Optional key to unsecure the Xml file part or all file</param>
        ''' <param name="saveInvisible">Allow saving of invisible node</param>
        ''' <param name="acceptEmptyValue">Accept empty value in name or value, default to null node in that case</param>
        ''' <param name="emptyTextCounter">Counter to give a place holder when element name is empty</param>
        ''' <returns>True if successful</returns>
        Private Function PushNodesToFile(ByVal theNode As System.Windows.Forms.TreeNode, uncryptKey As String,
                                         Optional saveInvisible As Boolean = False, Optional acceptEmptyValue As Boolean = False,
                                         Optional ByRef emptyTextCounter As Integer = 0) As Boolean
            Dim bDone As Boolean = False ' intermediary result
            Dim BaseForNodeKey As String = Nothing
            Dim KeyForNodeText As String = Nothing
            Try
                ' A node that fails the visibility test is not pushed, and neither are any of its
                ' descendants, because children are only pushed after their parent's element was
                ' added.
                If theNode IsNot Nothing Then
                    ' push it to the Xml file only if visible
                    If saveInvisible OrElse theNode.IsVisible Then
                        ' push the current node
                        If theNode.Parent IsNot Nothing Then BaseForNodeKey = theNode.Parent.FullPath
                        ' The element name comes from CheckNumericElement, while the raw node text
                        ' is passed separately as the element value. On load that value arrives as
                        ' a Text child and becomes the node text again.
                        KeyForNodeText = CheckNumericElement(theNode.Text, True)
                        ' Without acceptEmptyValue an empty name is passed on to AddElement as it
                        ' is.
                        If Len(KeyForNodeText) <= 0 And acceptEmptyValue Then
                            ' emptyTextCounter is ByRef and starts at 0 for each save, so
                            ' placeholders are unique across the whole save, not per branch.
                            ' Example: a first child with empty text gets "Unknown_1", its empty
                            ' grandchild "Unknown_2", then an empty second child "Unknown_3",
                            ' following depth-first order.
                            emptyTextCounter += 1
                            KeyForNodeText = "Unknown_" & emptyTextCounter
                        End If
                        logIt("Push the Tree node to file: [" & BaseForNodeKey & "] " & KeyForNodeText, False, False, EventLogEntryType.Information)
                        If AddElement(BaseForNodeKey, KeyForNodeText, theNode.Text, True) Then
                            ' Attributes are addressed by the path of the element just added: the
                            ' parent path, then "/", then the element name built above. For a
                            ' top-level node BaseForNodeKey was still Nothing before this line.
                            BaseForNodeKey = CheckRootPath(BaseForNodeKey) & "/" & KeyForNodeText
                            logIt("Push the node attributes to file: " & BaseForNodeKey, False, False, EventLogEntryType.Information)
                            ' add the attributes of the element
                            ' set for each node attributes
                            If theNode.BackColor.IsEmpty = False Then AddAttribute(BaseForNodeKey, "BkColor", theNode.BackColor.ToArgb.ToString)
                            ' Empty colours are left out so an unset colour stays unset on load.
                            ' ToArgb gives a signed Int32: Color.Red is saved as -65536, which
                            ' Color.FromArgb(CInt(...)) reads back as red, though not as a named
                            ' colour.
                            If theNode.ForeColor.IsEmpty = False Then AddAttribute(BaseForNodeKey, "FrColor", theNode.ForeColor.ToArgb.ToString)
                            ' Only Nothing is filtered here; an empty key string is still written
                            ' as an attribute.
                            If theNode.ImageKey IsNot Nothing Then AddAttribute(BaseForNodeKey, "ImgKey", theNode.ImageKey.ToString)
                            If theNode.SelectedImageKey IsNot Nothing Then AddAttribute(BaseForNodeKey, "SlImgKey", theNode.SelectedImageKey.ToString)
                            ' -1 means no index is set, so only real indexes are written.
                            If theNode.SelectedImageIndex >= 0 Then AddAttribute(BaseForNodeKey, "SlImgIndex", theNode.SelectedImageIndex.ToString)
                            If theNode.StateImageIndex >= 0 Then AddAttribute(BaseForNodeKey, "StImgIndex", theNode.StateImageIndex.ToString)
                            If Len(theNode.StateImageKey) > 0 Then AddAttribute(BaseForNodeKey, "StImgKey", theNode.StateImageKey)
                            ' The tag is saved as its ToString text and read back as a String, so
                            ' a non-string tag does not come back with its original type.
                            If theNode.Tag IsNot Nothing AndAlso Len(theNode.Tag.ToString) > 0 Then AddAttribute(BaseForNodeKey, "Tag", theNode.Tag.ToString)
                            If Len(theNode.ToolTipText) > 0 Then AddAttribute(BaseForNodeKey, "Tip", theNode.ToolTipText.ToString)
                            ' default when no value toexpand the node
                            If theNode.Checked Then AddAttribute(BaseForNodeKey, "Checked", theNode.Checked.ToString)
                            ' Checked and Selected are saved only when True, so their absence on
                            ' load means False.
                            If theNode.IsSelected Then AddAttribute(BaseForNodeKey, "Selected", theNode.IsSelected.ToString)
                            ' Expanded is the only attribute written for every node. The others
                            ' are written only when set, and the loader keeps the node defaults
                            ' for any that are missing.
                            AddAttribute(BaseForNodeKey, "Expanded", theNode.IsExpanded.ToString)
                            If theNode.NodeFont IsNot Nothing Then AddAttribute(BaseForNodeKey, "Font", System.ComponentModel.TypeDescriptor.GetConverter(GetType(System.Drawing.Font)).ConvertToString(theNode.NodeFont))
                            bDone = True
                            ' push recursively the branch data to the tree
                            For Each theNode In theNode.Nodes
                                ' The loop reuses theNode as its variable. For Each evaluated the
                                ' Nodes collection of the original node once before the loop
                                ' began, so rebinding does not change which children are visited.
                                ' After the loop theNode no longer refers to the node being
                                ' pushed.
                                Call PushNodesToFile(theNode, uncryptKey, saveInvisible, acceptEmptyValue, emptyTextCounter)
                            Next
                        Else
                            ' When the element cannot be added, its children are not pushed and
                            ' False is returned for this branch. The caller's loop goes on with
                            ' the next sibling.
                            logIt("Unable to add node: " & If(Len(theNode.Text) > 0, theNode.Text, theNode.FullPath), False, False, EventLogEntryType.Information)
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- unable to push a Node to Xml: " & ex.Message & "|" & BaseForNodeKey & ":" & KeyForNodeText & ":" & theTreeFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            PushNodesToFile = bDone
        End Function
#End Region

    End Class

    ''' =============================================================================================================================
    ''' Tree data serialization management
    ''' =============================================================================================================================
    ''' <summary>
    ''' Serialisation of the tree  
    ''' </summary>
    ''' <remarks></remarks>
    Public Class SerialTreeXml
        Inherits LogEventManagement.ClassLogIt
        ''' <summary>
        ''' Initialize Serialization object with options
        ''' </summary>
        ''' <param name="traceActivity">Track Activity if true, default is no tracking</param>
        ''' <remarks></remarks>
        Public Sub New(Optional traceActivity As Boolean = False)
            MyBase.New()
            Try
                ' init properties
                logActivity = traceActivity
                ' Prefix for every error this object logs.
                InfoLabel = "SerialTreeXml"
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- new object|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        '==============================================================================================================================
        ''' <summary> Load the Tree from an XML file
        ''' </summary>
        ''' <param name="theTree">Tree to be loaded</param>
        ''' <param name="theFile">XML file that holds the Tree data</param>
        ''' <returns>True if properly done</returns>
        Public Function unserialTreeFromXmlFile(ByRef theTree As TreeView, theFile As String) As Boolean
            Dim bDone As Boolean = False ' intermediary result
            Dim theStream As System.IO.FileStream = Nothing
            Dim theReader As System.Xml.XmlTextReader = Nothing
            Dim theSerializer As System.Xml.Serialization.XmlSerializer = Nothing
            Dim theSerialTree As DataTree = Nothing
            Try
                ' A Nothing tree or an empty file name returns False without opening the file.
                ' PopulateTree's creation of a new TreeView is therefore never reached from here.
                If theTree Is Nothing Or Len(theFile) <= 0 Then Exit Try

                ' initialize serializer
                theSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataTree))
                ' With FileMode.Open a missing file makes the FileStream constructor throw. The
                ' catch logs it and False is returned.
                If theSerializer IsNot Nothing Then
                    ' seach the file to load the Xml data
                    theStream = New System.IO.FileStream(theFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    If theStream IsNot Nothing Then
                        ' Load the data from the Xml file reader
                        theReader = New System.Xml.XmlTextReader(theStream)
                        ' PopulateTree appends the stored nodes after any nodes the tree already
                        ' has. A file with no stored nodes gives False.
                        If theReader IsNot Nothing Then
                            ' no external resources resolved while reading
                            theReader.XmlResolver = Nothing
                            ' restore the Tree from the data Xml file loaded 
                            theSerialTree = theSerializer.Deserialize(theReader)
                            ' set the Tree from Sertial records
                            bDone = theSerialTree.PopulateTree(theTree)
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- unable to load serialized tree data: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                ' code after Try but always executed before closing function
            Finally
                ' close file
                If theReader IsNot Nothing Then theReader.Close()
                ' The stream is closed after the reader that wraps it; closing an already closed
                ' stream does nothing.
                If theStream IsNot Nothing Then theStream.Close()
                theReader = Nothing
                theStream = Nothing
                theSerializer = Nothing
            End Try
            unserialTreeFromXmlFile = bDone
        End Function
        ''' <summary>
        ''' Unserial the Serial tree data from Xml File to memory Tree structure
        ''' </summary>
        ''' <param name="theTree">Memory tree structure to store the data</param>
        ''' <param name="theFile">File name the data are stored in</param>
        ''' <returns>True if done</returns>
        ''' <remarks></remarks>
        Public Function unserialTreeFromXmlFile(ByRef theTree As DataTree, theFile As String) As Boolean
            Dim bDone As Boolean = False ' intermediary result
            Dim theStream As System.IO.FileStream = Nothing
            Dim theReader As System.Xml.XmlTextReader = Nothing
            Dim theSerializer As System.Xml.Serialization.XmlSerializer = Nothing
            Try
                If Len(theFile) <= 0 Then Exit Try

                ' initialize serializer
                theSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataTree))
                If theSerializer IsNot Nothing Then
                    ' seach the file to load the Xml data
                    theStream = New System.IO.FileStream(theFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                    If theStream IsNot Nothing Then
                        ' Load the data from the Xml file reader
                        theReader = New System.Xml.XmlTextReader(theStream)
                        ' theTree is replaced with the deserialized value only on success. If
                        ' Deserialize throws, it keeps its previous value.
                        If theReader IsNot Nothing Then
                            ' no external resources resolved while reading
                            theReader.XmlResolver = Nothing
                            ' restore the Tree from the data Xml file loaded 
                            theTree = theSerializer.Deserialize(theReader)
                            ' set the Tree from Sertial records
                            bDone = True
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- unable to load serialized tree data: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                ' code after Try but always executed before closing function
            Finally
                ' close file
                If theReader IsNot Nothing Then theReader.Close()
                If theStream IsNot Nothing Then theStream.Close()
                theReader = Nothing
                theStream = Nothing
                theSerializer = Nothing
            End Try
            unserialTreeFromXmlFile = bDone
        End Function
        ''' <summary> Save the Tree to an XML file
        ''' </summary>
        ''' <param name="theTree">Tree to be saved</param>
        ''' <param name="theFile">XML file name to save the Tree into</param>
        ''' <param name="aComment">Optional comment to add in the Xml file as first line</param>
        ''' <returns>True if properly done</returns>
        Public Function SerialTreeToXmlFile(ByVal theTree As TreeView, ByVal theFile As String,
                                            Optional aComment As String = Nothing) As Boolean
            Dim bDone As Boolean = False ' intermediary result
            Dim theStream As System.IO.FileStream = Nothing
            Dim theWriter As System.Xml.XmlTextWriter = Nothing
            Dim theSerializer As System.Xml.Serialization.XmlSerializer = Nothing
            Try
                If theTree Is Nothing Or Len(theFile) <= 0 Then Exit Try

                ' initialize serializer
                theSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataTree))
                ' FileMode.Create below empties an existing file as soon as it opens, before
                ' anything is serialized.
                If theSerializer IsNot Nothing Then
                    ' create a new Xml file
                    theStream = New System.IO.FileStream(theFile, System.IO.FileMode.Create)
                    If theStream IsNot Nothing Then
                        ' write the data in Xml file
                        theWriter = New System.Xml.XmlTextWriter(theStream, Nothing)
                        ' An XmlTextWriter given a Nothing encoding writes UTF-8. The optional
                        ' comment is written ahead of the serialized data.
                        If theWriter IsNot Nothing Then
                            ' use formatting for nice files disply
                            theWriter.Formatting = System.Xml.Formatting.Indented
                            ' add the comment if any
                            If Len(aComment) > 0 Then theWriter.WriteComment(aComment)
                            ' serialize main object to Xml file, declare(define) theserial variable
                            theSerializer.Serialize(theWriter, New DataTree(theTree))
                            bDone = True
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- unable to save serial tree data in file: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                ' code after Try but always executed before closing function
            Finally
                ' close file
                If theWriter IsNot Nothing Then theWriter.Close()
                If theStream IsNot Nothing Then theStream.Close()
                theWriter = Nothing
                theStream = Nothing
                theSerializer = Nothing
            End Try
            SerialTreeToXmlFile = bDone
        End Function
        ''' <summary> Save the Tree to an XML file
        ''' </summary>
        ''' <param name="theTree">Tree to be saved</param>
        ''' <param name="theFile">XML file name to save the Tree into</param>
        ''' <param name="aComment">Optional comment to add in the Xml file as first line</param>
        ''' <returns>True if properly done</returns>
        Public Function SerialTreeToXmlFile(ByVal theTree As DataTree, ByVal theFile As String,
                                            Optional aComment As String = Nothing) As Boolean
            Dim bDone As Boolean = False ' intermediary result
            Dim theStream As System.IO.FileStream = Nothing
            Dim theWriter As System.Xml.XmlTextWriter = Nothing
            Dim theSerializer As System.Xml.Serialization.XmlSerializer = Nothing
            Try
                ' A DataTree whose theNodes is Nothing is still written, as an empty tree.
                If Len(theFile) <= 0 Then Exit Try

                ' initialize serializer
                theSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataTree))
                If theSerializer IsNot Nothing Then
                    ' create a new Xml file
                    theStream = New System.IO.FileStream(theFile, System.IO.FileMode.Create)
                    If theStream IsNot Nothing Then
                        ' write the data in Xml file
                        theWriter = New System.Xml.XmlTextWriter(theStream, Nothing)
                        If theWriter IsNot Nothing Then
                            ' use formatting for nice files disply
                            theWriter.Formatting = System.Xml.Formatting.Indented
                            ' add the comment if any
                            If Len(aComment) > 0 Then theWriter.WriteComment(aComment)
                            ' serialize main object to Xml file, declare(define) theserial variable
                            theSerializer.Serialize(theWriter, theTree)
                            bDone = True
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- unable to save serial tree data in file: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                ' code after Try but always executed before closing function
            Finally
                ' close file
                If theWriter IsNot Nothing Then theWriter.Close()
                If theStream IsNot Nothing Then theStream.Close()
                theWriter = Nothing
                theStream = Nothing
                theSerializer = Nothing
            End Try
            SerialTreeToXmlFile = bDone
        End Function
        ''' <summary> Define the Tree class to be serialized
        ''' </summary>
        ''' <remarks></remarks>
        <Serializable()> Public Structure DataTree
            ''' <summary> Array of nodes array which compose the Tree
            ''' </summary>
            ''' <remarks></remarks>
            Public theNodes() As DataNode
            ''' <summary>Initialize the data tree with the Tree parameters
            ''' </summary>
            ''' <param name="theTree">Tree to serialize the content</param>
            Public Sub New(ByVal theTree As TreeView)
                Try
                    ' An empty or Nothing tree leaves theNodes Nothing, which PopulateTree later
                    ' reports as False.
                    If theTree IsNot Nothing Then
                        If theTree.Nodes.Count > 0 Then
                            ReDim theNodes(theTree.Nodes.Count - 1)
                            ' process down each node of the Tree with the recursive function NewSerialNode(), each node containing nodes array.
                            For NodeIndex As Integer = 0 To theTree.Nodes.Count - 1
                                theNodes(NodeIndex) = New DataNode(theTree.Nodes(NodeIndex))
                            Next
                        End If
                    End If
                Catch ex As Exception
                    ErrorListMgnt.AddError("TreeSerial- unable new serial TreeView|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End Try
            End Sub
            ''' <summary>Initialize the data tree with the Tree top nodes parameters
            ''' </summary>
            ''' <param name="theTree">Tree Node to serialize the content</param>
            ''' <param name="addRoot">Tree Root node to be added for the node, false if top node to be used</param>
            Public Sub New(ByVal theTree As TreeNode, Optional addRoot As Boolean = False)
                Try
                    ' add Root node and child nodes
                    If addRoot Then
                        ' With addRoot the node itself becomes the only entry and holds its
                        ' subtree. A node A with children B and C gives [A{B,C}]. Without addRoot
                        ' A is left out and the result is [B, C].
                        ReDim theNodes(0)
                        theNodes(0) = New DataNode(theTree)
                        ' only add top node and its child bode
                    ElseIf theTree.Nodes IsNot Nothing Then
                        If theTree.Nodes.Count > 0 Then
                            ReDim theNodes(theTree.Nodes.Count - 1)
                            ' process down each node of the Tree with the recursive function NewSerialNode(), each node containing nodes array.
                            For NodeIndex As Integer = 0 To theTree.Nodes.Count - 1
                                theNodes(NodeIndex) = New DataNode(theTree.Nodes(NodeIndex))
                            Next
                        End If
                    End If
                Catch ex As Exception
                    ErrorListMgnt.AddError("TreeSerial- unable new serial TreeNode|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End Try
            End Sub
            ''' <summary> Create the Tree with the serialized values
            ''' </summary>
            ''' <param name="theTreev">Tree to be populated</param>
            Public Function PopulateTree(ByRef theTreev As TreeView) As Boolean
                PopulateTree = False
                Try
                    ' Nothing stored means nothing is added and False is returned.
                    If theNodes Is Nothing OrElse theNodes.Length = 0 Then Exit Try
                    If theTreev Is Nothing Then
                        ' Only a caller passing Nothing directly gets a new TreeView back through
                        ' the ByRef parameter.
                        theTreev = New System.Windows.Forms.TreeView()
                    End If
                    If theTreev Is Nothing Then Exit Try

                    ' need the tree beginupdate to avoid updating the graphic interface
                    ' options that could be expected by user input or dialog, avoid user or dialog intrusion in a running operation
                    theTreev.BeginUpdate()
                    ' process each node of the Tree
                    For NodeIndex As Integer = 0 To theNodes.Length - 1
                        ' Nodes are appended; nodes already in the tree are kept.
                        theTreev.Nodes.Add(theNodes(NodeIndex).ToTreeNode())
                    Next
                    PopulateTree = True

                Catch ex As Exception
                    ErrorListMgnt.AddError("TreeSerial- unable to populate Tree|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

                    ' code after Try but always executed before closing function
                Finally
                    ' end up updating the graphic interface
                    If theTreev IsNot Nothing Then theTreev.EndUpdate()
                End Try
            End Function
        End Structure

        ''' <summary> Define the Node structure of the Tree to be serialized, this structure contains the Tree node parameters
        ''' and it can contain node structures. Recursively.
        ''' </summary>
        ''' <remarks></remarks>
        <Serializable()> Public Structure DataNode

            ''' <summary>  Name of the node
            ''' </summary>
            Public Name As String
            ''' <summary>  Text of the node
            ''' </summary>
            Public Text As String
            ''' <summary>   Tag of the node
            ''' </summary>
            Public Tag As System.Object
            ''' <summary> Array of nodes structure
            ''' </summary>
            Public theNodes() As DataNode
            ''' <summary>Initialize the data node with the node parameters
            ''' </summary>
            ''' <param name="theNode">Node to serialize the content</param>
            Public Sub New(ByVal theNode As TreeNode)
                ' Only Name, Text, Tag and children are captured. Icons, colours, font, tooltip,
                ' check and expansion state are not part of this form, unlike the XML kept by
                ' TreeXmlMgnt.
                Try
                    If theNode IsNot Nothing Then
                        Name = theNode.Name
                        Text = theNode.Text
                        ' test if tag is serializable
                        If theNode.Tag IsNot Nothing Then
                            ' A tag whose type is not marked serializable is dropped, leaving Tag
                            ' Nothing.
                            If theNode.Tag.GetType().IsSerializable Then Tag = theNode.Tag
                        End If
                        If theNode.Nodes IsNot Nothing AndAlso theNode.Nodes.Count > 0 Then
                            ReDim theNodes(theNode.Nodes.Count - 1)
                            ' process here recursively the nodes down the node
                            For NodeIndex As Integer = 0 To theNode.Nodes.Count - 1
                                theNodes(NodeIndex) = New DataNode(theNode.Nodes(NodeIndex))
                            Next
                        End If
                    End If
                Catch ex As Exception
                    ErrorListMgnt.AddError("NodeSerial- unable to new NodeData|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End Try
            End Sub
            ''' <summary>Initialize the data node with the node parameters
            ''' </summary>
            ''' <param name="theNode">Node to serialize the content</param>
            Public Sub New(ByVal theNode As DataNode)
                Try
                    Name = theNode.Name
                    Text = theNode.Text
                    ' test if tag is serializable
                    If theNode.Tag IsNot Nothing Then
                        If theNode.Tag.GetType().IsSerializable Then Tag = theNode.Tag
                    End If
                    If theNode.theNodes IsNot Nothing AndAlso theNode.theNodes.Length > 0 Then
                        ' New arrays are built, so the copy's child arrays are not shared with the
                        ' source.
                        ReDim theNodes(theNode.theNodes.Length - 1)
                        ' process here recursively the nodes down the node
                        For indice As Integer = 0 To theNode.theNodes.Length - 1
                            theNodes(indice) = New DataNode(theNode.theNodes(indice))
                        Next
                    End If
                Catch ex As Exception
                    ErrorListMgnt.AddError("NodeSerial- unable to new NodeData|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End Try
            End Sub
            ''' <summary> Create the Node with the serialized values
            ''' </summary>
            ''' <returns>TreeNode</returns>
            Public Function ToTreeNode() As TreeNode
                Dim theTreeNodev As TreeNode = Nothing
                Try
                    ' initialize the object
                    theTreeNodev = New TreeNode(Text)
                    ' Name is restored as well as text and tag. If an exception occurs partway,
                    ' the partly built node is returned.
                    If theTreeNodev IsNot Nothing Then
                        ' set the main properties of the node
                        theTreeNodev.Tag = Tag
                        theTreeNodev.Name = Name
                        ' add the child nodes if any
                        If theNodes IsNot Nothing AndAlso theNodes.Length > 0 Then
                            For NodeIndex As Integer = 0 To theNodes.Length - 1
                                theTreeNodev.Nodes.Add(theNodes(NodeIndex).ToTreeNode())
                            Next
                        End If
                    End If
                Catch ex As Exception
                    ErrorListMgnt.AddError("NodeSerial- unable to set NodeData|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

                End Try
                ToTreeNode = theTreeNodev
            End Function
        End Structure
    End Class
End Module
