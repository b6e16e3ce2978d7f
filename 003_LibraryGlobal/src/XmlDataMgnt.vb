Imports System.Xml

''' <summary>
''' XML file store used by preferences, logs, language databases, tree files, lists and tables.
''' Paths are written "/Root/Global/Option", "Root/Global/", "Global/Option" or, for a tree,
''' "TopNode\Category\Entry" (TreeView.FullPath): the separator is "\" when the path holds one,
''' otherwise "/". Empty parts are skipped, a first part that is not the root element's name is
''' read below the root, and each part goes through CheckNumericElement so that any text names an
''' element. When several elements match a part, the last one (the most recently added) is used.
''' </summary>
Public Module XmlDataMgnt

	''' <summary>
	''' Value of theNode's attribute theName, or of the first one of that name in another case;
	''' Nothing when there is none.
	''' </summary>
	Public Function GetAttribute(ByVal theNode As XmlNode, ByVal theName As String) As String
		GetAttribute = Nothing
		Try
			If theNode Is Nothing OrElse theNode.Attributes Is Nothing OrElse Len(theName) <= 0 Then Exit Function
			Dim theAttribute As XmlAttribute = theNode.Attributes(theName)
			If theAttribute Is Nothing Then
				For Each anAttribute As XmlAttribute In theNode.Attributes
					If String.Equals(anAttribute.Name, theName, StringComparison.OrdinalIgnoreCase) Then
						theAttribute = anAttribute
						Exit For
					End If
				Next
			End If
			If theAttribute IsNot Nothing Then GetAttribute = theAttribute.Value
		Catch ex As Exception
			AddError("XmlMgnt- getting attribute operation failed: " & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
		End Try
	End Function

	''' <summary>
	''' One XML document bound to a file (theXmlFile). The document is read from the file, or
	''' created, at its first use; SaveIt writes it back, encrypted when a key is known, with the
	''' backup options.
	''' </summary>
	Public Class XmlMgnt
		Inherits LogEventManagement.ClassLogIt

		''' <summary>Name of the elements written by the XmlPush... list functions.</summary>
		Private Const XmlListItem As String = "List"

		Private _xmlDoc As XmlDocument = Nothing
		Private _cryptKey As String = Nothing
		Private _checkBlanks As Boolean = False
		' State of the document versus the file: changed since the last load or save, which file it
		' was loaded from or saved to, and that file's time then.
		Private _dirty As Boolean = False
		Private _docFile As String = Nothing
		Private _docTime As Date = Date.MinValue

#Region "Properties"
		''' <summary>File read and written by this object.</summary>
		Public Property theXmlFile As String = Nothing
		''' <summary>Name of the root element of a new document.</summary>
		Public Property rootName As String = "Root"
		''' <summary>Caption of the data, written as a comment at the top of a new document.</summary>
		Public Property Caption As String = Nothing
		''' <summary>Read the file again before an operation when it changed on disk and nothing is unsaved.</summary>
		Public Property AutoFileLoading As Boolean = False
		''' <summary>Save the file after every change made through this object.</summary>
		Public Property AutoFileSaving As Boolean = False
		''' <summary>Back up the existing file every time SaveIt writes it.</summary>
		Public Property backupBeforeSaving As Boolean = False
		''' <summary>Folder of the backup copies; beside the file when empty.</summary>
		Public Property backupFolderTarget As String = Nothing
		''' <summary>Number of rotated backup copies (1_name.bak, 2_name.bak...); one copy name.bak when 1 or less.</summary>
		Public Property backupRotation As Integer = 1
		''' <summary>Also keep one backup copy per month (name_yyyy-MM.bak).</summary>
		Public Property backupMonth As Boolean = False

		''' <summary>The document in memory (read or created first if needed).</summary>
		Public ReadOnly Property theXmlDoc As XmlDocument
			Get
				CheckDocument()
				Return _xmlDoc
			End Get
		End Property
#End Region

#Region "Constructors"
		''' <summary>
		''' Object with no file yet: the document is read from theXmlFile, or created, at its first use.
		''' </summary>
		''' <param name="cryptIt">Save the file encrypted with cryptKey.</param>
		''' <param name="checkDoubleBlank">Reduce runs of blanks in the values written to one blank.</param>
		''' <param name="cryptKey">Key of the encrypted file.</param>
		Public Sub New(Optional ByVal cryptIt As Boolean = False, Optional ByVal checkDoubleBlank As Boolean = False, Optional ByVal cryptKey As String = Nothing)
			MyBase.New()
			InfoLabel = "XmlMgnt"
			If cryptIt Then _cryptKey = cryptKey
			_checkBlanks = checkDoubleBlank
		End Sub

		''' <summary>
		''' Object on theFile. With loadIt an existing file is read, otherwise a new document whose
		''' root is theRootName is started (an existing file is then replaced when saving).
		''' </summary>
		''' <param name="autoLoading">AutoFileLoading.</param>
		''' <param name="cryptKey">Key of the encrypted file, used to read and to save it.</param>
		''' <param name="backupFileBefore">backupBeforeSaving.</param>
		''' <param name="backupFolder">backupFolderTarget.</param>
		Public Sub New(ByVal theFile As String, ByVal autoLoading As Boolean, Optional ByVal theCaption As String = Nothing,
					   Optional ByVal theRootName As String = "Root", Optional ByVal traceActivity As Boolean = False,
					   Optional ByVal cryptKey As String = Nothing, Optional ByVal backupFileBefore As Boolean = False,
					   Optional ByVal backupFolder As String = Nothing, Optional ByVal loadIt As Boolean = True)
			MyBase.New()
			Try
				InfoLabel = "XmlMgnt"
				logActivity = traceActivity
				theXmlFile = theFile
				AutoFileLoading = autoLoading
				Caption = theCaption
				If Len(theRootName) > 0 Then rootName = theRootName
				_cryptKey = cryptKey
				backupBeforeSaving = backupFileBefore
				backupFolderTarget = backupFolder
				If loadIt Then
					CreateDefaultRoot(Nothing, Nothing)
				Else
					CreateRoot(Nothing, Nothing, Nothing)
				End If
			Catch ex As Exception
				AddError(InfoLabel & "- building object operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Sub
#End Region

#Region "Document and file"
		''' <summary>
		''' Starts a new document: the Xml declaration, the caption (theCaption or Caption) as a
		''' comment, and the root element (theRootName, which becomes rootName, or rootName). A
		''' cryptKey given becomes the key used when saving.
		''' </summary>
		Public Function CreateRoot(Optional ByVal theRootName As String = Nothing, Optional ByVal theCaption As String = Nothing,
								   Optional ByVal cryptKey As String = Nothing) As Boolean
			CreateRoot = False
			Try
				If Len(theRootName) > 0 Then rootName = theRootName
				If Len(rootName) <= 0 Then rootName = "Root"
				If Len(theCaption) <= 0 Then theCaption = Caption
				If Len(cryptKey) > 0 Then _cryptKey = cryptKey
				Dim newDoc As New XmlDocument
				newDoc.AppendChild(newDoc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
				' "--" may not stand in a comment.
				If Len(theCaption) > 0 Then newDoc.AppendChild(newDoc.CreateComment(" " & theCaption.Replace("--", "- -") & " "))
				newDoc.AppendChild(newDoc.CreateElement(CheckNumericElement(rootName, True)))
				SetDocument(newDoc, Nothing)
				CreateRoot = True
			Catch ex As Exception
				AddError(InfoLabel & "- creating Xml root operation failed: " & theRootName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' Makes sure there is a document: the one in memory, else theXmlFile when it exists and can
		''' be read, else a new one (see CreateRoot).
		''' </summary>
		Public Function CreateDefaultRoot(Optional ByVal theRootName As String = Nothing, Optional ByVal theCaption As String = Nothing) As Boolean
			CreateDefaultRoot = False
			Try
				If _xmlDoc IsNot Nothing AndAlso _xmlDoc.DocumentElement IsNot Nothing Then Return True
				If IO.File.Exists(theXmlFile) AndAlso LoadTheFile(theXmlFile, _cryptKey) Then Return True
				CreateDefaultRoot = CreateRoot(theRootName, theCaption, Nothing)
			Catch ex As Exception
				AddError(InfoLabel & "- creating default Xml root operation failed: " & theXmlFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' Reads theFile (theXmlFile when empty), which becomes theXmlFile. A file that does not
		''' start with "&lt;" is the encrypted form and needs cryptKey, or the key already known:
		''' without it, or with a wrong one, False is returned and the document in memory is kept.
		''' </summary>
		Public Function LoadTheFile(Optional ByVal theFile As String = Nothing, Optional ByVal cryptKey As String = Nothing) As Boolean
			LoadTheFile = False
			If Len(theFile) <= 0 Then theFile = theXmlFile
			Try
				If Not IO.File.Exists(theFile) Then
					AddError(InfoLabel & "- unable to load Xml file, it does not exist.|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
					Exit Try
				End If
				Dim newDoc As New XmlDocument
				Dim theText As String = IO.File.ReadAllText(theFile).Trim()
				If theText.Length = 0 OrElse theText.StartsWith("<") Then
					newDoc.Load(theFile)
				Else
					If Len(cryptKey) <= 0 Then cryptKey = _cryptKey
					If Len(cryptKey) <= 0 Then
						AddError(InfoLabel & "- unable to load encrypted Xml file without key.|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
						Exit Try
					End If
					theText = CryptText(theText, cryptKey, True)
					If theText Is Nothing OrElse Not theText.StartsWith("<") Then
						AddError(InfoLabel & "- unable to decrypt Xml file, the key is wrong.|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
						Exit Try
					End If
					newDoc.LoadXml(theText)
					_cryptKey = cryptKey
				End If
				SetDocument(newDoc, theFile)
				theXmlFile = theFile
				logIt("Xml file loaded: " & theFile, False, False, EventLogEntryType.Information)
				LoadTheFile = True
			Catch ex As Exception
				AddError(InfoLabel & "- loading Xml file operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' Writes the document to theFile (theXmlFile when empty). Unless forceSaving, nothing is
		''' written when that file already holds the document unchanged. cryptKey, or the key known
		''' from the constructor or the last load, writes the encrypted form; backupBefore or
		''' backupBeforeSaving first backs up the existing file; compactIt writes without
		''' indentation; silentIt writes nothing to the log.
		''' </summary>
		Public Function SaveIt(Optional ByVal forceSaving As Boolean = False, Optional ByVal cryptKey As String = Nothing,
							   Optional ByVal backupBefore As Boolean = False, Optional ByVal compactIt As Boolean = False,
							   Optional ByVal silentIt As Boolean = False, Optional ByVal theFile As String = Nothing) As Boolean
			SaveIt = False
			Try
				If Len(theFile) <= 0 Then theFile = theXmlFile
				If Not forceSaving AndAlso Not _dirty AndAlso _xmlDoc IsNot Nothing AndAlso Len(theFile) > 0 _
					AndAlso theFile = _docFile AndAlso IO.File.Exists(theFile) Then Return True
				If Len(cryptKey) > 0 Then _cryptKey = cryptKey
				SaveIt = WriteDocument(theFile, _cryptKey, backupBefore Or backupBeforeSaving, compactIt, silentIt)
			Catch ex As Exception
				AddError(InfoLabel & "- saving Xml file operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Drops the document from memory; it is read again from the file at its next use.</summary>
		Public Sub CloseXml()
			SetDocument(Nothing, Nothing)
		End Sub

		Private Function WriteDocument(ByVal theFile As String, ByVal cryptKey As String, ByVal backupIt As Boolean,
									   ByVal compactIt As Boolean, ByVal silentIt As Boolean) As Boolean
			WriteDocument = False
			Try
				If Len(theFile) <= 0 Then
					AddError(InfoLabel & "- unable to save Xml data without a file name.|" & rootName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
					Exit Try
				End If
				If Not CheckDocument() Then Exit Try
				Dim theFolder As String = IO.Path.GetDirectoryName(theFile)
				If Len(theFolder) > 0 AndAlso Not IO.Directory.Exists(theFolder) Then IO.Directory.CreateDirectory(theFolder)
				If backupIt Then MakeBackup(theFile)
				' A plain file must start with "<?xml" (readers tell it from the encrypted form so).
				If TypeOf _xmlDoc.FirstChild Is XmlDeclaration Then
					CType(_xmlDoc.FirstChild, XmlDeclaration).Encoding = "utf-8"
				Else
					_xmlDoc.PrependChild(_xmlDoc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
				End If
				Dim theBytes As Byte()
				Dim theSettings As New XmlWriterSettings With {.Encoding = New System.Text.UTF8Encoding(False), .Indent = Not compactIt}
				Using theStream As New IO.MemoryStream
					Using theWriter As XmlWriter = XmlWriter.Create(theStream, theSettings)
						_xmlDoc.Save(theWriter)
					End Using
					theBytes = theStream.ToArray()
				End Using
				If Len(cryptKey) > 0 Then
					Dim theText As String = CryptText(New System.Text.UTF8Encoding(False).GetString(theBytes), cryptKey, False)
					If Len(theText) <= 0 Then
						AddError(InfoLabel & "- unable to encrypt Xml data.|" & theFile, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
						Exit Try
					End If
					theBytes = System.Text.Encoding.ASCII.GetBytes(theText)
				End If
				IO.File.WriteAllBytes(theFile, theBytes)
				_dirty = False
				_docFile = theFile
				_docTime = IO.File.GetLastWriteTimeUtc(theFile)
				If Not silentIt Then logIt("Xml file saved: " & theFile, False, False, EventLogEntryType.Information)
				WriteDocument = True
			Catch ex As Exception
				AddError(InfoLabel & "- writing Xml file operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' Copies the existing file to backupFolderTarget (beside the file when empty): rotated
		''' copies 1_name.bak to n_name.bak when backupRotation is above 1, else name.bak, and
		''' name_yyyy-MM.bak too when backupMonth.
		''' </summary>
		Private Sub MakeBackup(ByVal theFile As String)
			Try
				If Not IO.File.Exists(theFile) Then Exit Sub
				If Len(backupFolderTarget) > 0 Then FileSystemLib.CreatePath(backupFolderTarget)
				If backupRotation > 1 Then
					FileSystemLib.RotaBackupFile(theFile, backupRotation, backupFolderTarget, "bak", False)
				Else
					FileSystemLib.BackupFile(theFile, "bak", False, False, backupFolderTarget)
				End If
				If backupMonth Then FileSystemLib.BackupFile(theFile, "bak", False, False, backupFolderTarget, "_" & Format(Now, "yyyy-MM"))
			Catch ex As Exception
				AddError(InfoLabel & "- backing up Xml file operation failed: " & theFile & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Sub

		''' <summary>Encrypts or decrypts with the library's TripleDES string cipher; Nothing on failure.</summary>
		Private Function CryptText(ByVal theText As String, ByVal cryptKey As String, ByVal uncryptIt As Boolean) As String
			Dim theCrypt As New CryptMgnt.TripleDEScryptData(cryptKey, logActivity)
			If uncryptIt Then Return theCrypt.DecryptData(theText)
			Return theCrypt.EncryptData(theText)
		End Function

		Private Sub SetDocument(ByVal newDoc As XmlDocument, ByVal theFile As String)
			If _xmlDoc IsNot Nothing Then
				RemoveHandler _xmlDoc.NodeInserted, AddressOf DocumentChanged
				RemoveHandler _xmlDoc.NodeRemoved, AddressOf DocumentChanged
				RemoveHandler _xmlDoc.NodeChanged, AddressOf DocumentChanged
			End If
			_xmlDoc = newDoc
			If _xmlDoc IsNot Nothing Then
				AddHandler _xmlDoc.NodeInserted, AddressOf DocumentChanged
				AddHandler _xmlDoc.NodeRemoved, AddressOf DocumentChanged
				AddHandler _xmlDoc.NodeChanged, AddressOf DocumentChanged
			End If
			_dirty = False
			_docFile = theFile
			_docTime = If(Len(theFile) > 0, IO.File.GetLastWriteTimeUtc(theFile), Date.MinValue)
		End Sub

		' Any change, also one made by a caller directly on a node, leaves the document unsaved.
		Private Sub DocumentChanged(ByVal sender As Object, ByVal e As XmlNodeChangedEventArgs)
			_dirty = True
		End Sub

		''' <summary>
		''' Document ready for an operation: read or created when missing, read again when
		''' AutoFileLoading and its file changed on disk while nothing is unsaved.
		''' </summary>
		Private Function CheckDocument() As Boolean
			If _xmlDoc Is Nothing OrElse _xmlDoc.DocumentElement Is Nothing Then Return CreateDefaultRoot(Nothing, Nothing)
			If AutoFileLoading AndAlso Not _dirty AndAlso Len(_docFile) > 0 AndAlso _docFile = theXmlFile _
				AndAlso IO.File.Exists(_docFile) AndAlso IO.File.GetLastWriteTimeUtc(_docFile) <> _docTime Then
				' An unreadable new content keeps the document and is not tried again.
				If Not LoadTheFile(_docFile, _cryptKey) Then _docTime = IO.File.GetLastWriteTimeUtc(_docFile)
			End If
			Return True
		End Function

		' After a change made through this object: saved at once when AutoFileSaving.
		Private Sub Modified()
			_dirty = True
			If AutoFileSaving Then WriteDocument(theXmlFile, _cryptKey, False, False, True)
		End Sub

		Private Function CheckValue(ByVal theValue As String) As String
			If _checkBlanks AndAlso theValue IsNot Nothing Then
				Do While theValue.Contains("  ")
					theValue = theValue.Replace("  ", " ")
				Loop
			End If
			Return theValue
		End Function
#End Region

#Region "Paths"
		''' <summary>
		''' Text made usable as an element name: a first character that cannot start a name (a digit
		''' for example) gets "_" before it, and with replaceChars every character that cannot stand
		''' in a name becomes "_" ("2 Bank/Home" gives "_2_Bank_Home"). A valid name is kept as it is.
		''' </summary>
		Public Function CheckNumericElement(ByVal theElement As String, Optional ByVal replaceChars As Boolean = False) As String
			CheckNumericElement = theElement
			Try
				If Len(theElement) <= 0 Then Exit Function
				Dim theName As New System.Text.StringBuilder(theElement.Length + 1)
				For Each theChar As Char In theElement
					theName.Append(If(replaceChars AndAlso Not XmlConvert.IsNCNameChar(theChar), "_"c, theChar))
				Next
				If Not XmlConvert.IsStartNCNameChar(theName(0)) Then theName.Insert(0, "_")
				CheckNumericElement = theName.ToString
			Catch ex As Exception
				AddError(InfoLabel & "- checking element name operation failed: " & theElement & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' thePath written from the root with "/" and element names: "Global" gives "/Root/Global",
		''' "Top\My entry" gives "/Root/Top/My_entry", Nothing gives "/Root".
		''' </summary>
		Public Function CheckRootPath(ByVal thePath As String) As String
			Return "/" & String.Join("/", PathParts(thePath).ToArray())
		End Function

		''' <summary>
		''' Number of child nodes (elements and text) of the element at thePath: 0 when it has none or
		''' does not exist (so "If isPathExist(path)" tests a non-empty element), -1 when it could not
		''' be created. addIt creates the missing elements, only below theStartPath when that is given
		''' and exists. theIndex (from 0) picks one of several elements matching the last part instead
		''' of the last one.
		''' </summary>
		Public Function isPathExist(ByVal thePath As String, Optional ByVal addIt As Boolean = False,
									Optional ByVal theStartPath As String = Nothing, Optional ByVal theIndex As Integer = -1) As Integer
			isPathExist = -1
			Try
				If addIt AndAlso Len(theStartPath) > 0 AndAlso WalkPath(theStartPath) Is Nothing Then Exit Try
				Dim theElement As XmlElement = WalkPath(thePath, addIt, theIndex)
				If theElement IsNot Nothing Then
					isPathExist = theElement.ChildNodes.Count
				ElseIf Not addIt Then
					isPathExist = 0
				End If
			Catch ex As Exception
				AddError(InfoLabel & "- checking Xml path operation failed: " & thePath & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Element at thePath, or Nothing.</summary>
		Public Function GetNode(ByVal thePath As String) As XmlNode
			GetNode = Nothing
			Try
				GetNode = WalkPath(thePath)
			Catch ex As Exception
				AddError(InfoLabel & "- getting Xml node operation failed: " & thePath & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>First child theName of thePath whose attribute theAttributeName is theAttributeValue, or Nothing.</summary>
		Public Function FindElement(ByVal thePath As String, ByVal theName As String, ByVal theAttributeName As String, ByVal theAttributeValue As String) As XmlNode
			FindElement = Nothing
			Try
				Dim theParent As XmlElement = WalkPath(thePath)
				If theParent Is Nothing Then Exit Try
				For Each theElement As XmlElement In ChildElements(theParent, CheckNumericElement(theName, True))
					If GetAttribute(theElement, theAttributeName) = theAttributeValue Then Return theElement
				Next
			Catch ex As Exception
				AddError(InfoLabel & "- finding Xml element operation failed: " & thePath & "/" & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		Private Function PathParts(ByVal thePath As String) As List(Of String)
			Dim theRoot As String = rootName
			If _xmlDoc IsNot Nothing AndAlso _xmlDoc.DocumentElement IsNot Nothing Then theRoot = _xmlDoc.DocumentElement.Name
			Dim theParts As New List(Of String)
			If Len(thePath) > 0 Then
				For Each aPart As String In thePath.Split(If(thePath.Contains("\"), "\"c, "/"c))
					If aPart.Length > 0 Then theParts.Add(CheckNumericElement(aPart, True))
				Next
			End If
			If theParts.Count = 0 OrElse theParts(0) <> theRoot Then theParts.Insert(0, theRoot)
			Return theParts
		End Function

		''' <summary>Element at thePath (the last of several matches, or match theIndex of the last part); createIt adds what is missing.</summary>
		Private Function WalkPath(ByVal thePath As String, Optional ByVal createIt As Boolean = False, Optional ByVal theIndex As Integer = -1) As XmlElement
			If Not CheckDocument() Then Return Nothing
			Dim theParts As List(Of String) = PathParts(thePath)
			Dim theElement As XmlElement = _xmlDoc.DocumentElement
			For ix As Integer = 1 To theParts.Count - 1
				Dim theMatches As List(Of XmlElement) = ChildElements(theElement, theParts(ix))
				If theMatches.Count = 0 Then
					If Not createIt Then Return Nothing
					theElement = CType(theElement.AppendChild(_xmlDoc.CreateElement(theParts(ix))), XmlElement)
				ElseIf ix = theParts.Count - 1 AndAlso theIndex >= 0 Then
					If theIndex >= theMatches.Count Then Return Nothing
					theElement = theMatches(theIndex)
				Else
					theElement = theMatches(theMatches.Count - 1)
				End If
			Next
			Return theElement
		End Function

		Private Shared Function ChildElements(ByVal theParent As XmlNode, Optional ByVal theName As String = Nothing) As List(Of XmlElement)
			Dim theList As New List(Of XmlElement)
			If theParent IsNot Nothing Then
				For Each aNode As XmlNode In theParent.ChildNodes
					If TypeOf aNode Is XmlElement AndAlso (Len(theName) <= 0 OrElse aNode.Name = theName) Then theList.Add(CType(aNode, XmlElement))
				Next
			End If
			Return theList
		End Function

		Private Shared Function LastChildElement(ByVal theParent As XmlNode, ByVal theName As String) As XmlElement
			Dim theList As List(Of XmlElement) = ChildElements(theParent, theName)
			If theList.Count = 0 Then Return Nothing
			Return theList(theList.Count - 1)
		End Function

		''' <summary>Text of the element itself, without that of its child elements.</summary>
		Private Shared Function OwnText(ByVal theElement As XmlNode) As String
			Dim theText As String = ""
			For Each aNode As XmlNode In theElement.ChildNodes
				If TypeOf aNode Is XmlText OrElse TypeOf aNode Is XmlCDataSection Then theText &= aNode.Value
			Next
			Return theText
		End Function

		''' <summary>Replaces the text of the element itself and keeps its child elements.</summary>
		Private Sub SetOwnText(ByVal theElement As XmlElement, ByVal theValue As String)
			For Each aNode As XmlNode In New List(Of XmlNode)(theElement.ChildNodes.Cast(Of XmlNode))
				If TypeOf aNode Is XmlText OrElse TypeOf aNode Is XmlCDataSection Then theElement.RemoveChild(aNode)
			Next
			theValue = CheckValue(theValue)
			If Len(theValue) > 0 Then theElement.PrependChild(theElement.OwnerDocument.CreateTextNode(theValue))
		End Sub
#End Region

#Region "Elements and attributes"
		''' <summary>
		''' Gives the child theName of thePath the value theValue: an existing child without child
		''' elements of its own is updated, otherwise a new one is added (so branches of the same
		''' name are all kept). createPath adds the missing elements of thePath.
		''' </summary>
		Public Function AddElement(ByVal thePath As String, ByVal theName As String, ByVal theValue As String, Optional ByVal createPath As Boolean = False) As Boolean
			AddElement = False
			Try
				Dim theParent As XmlElement = WalkPath(thePath, createPath)
				Dim theElementName As String = CheckNumericElement(theName, True)
				If theParent Is Nothing OrElse Len(theElementName) <= 0 Then
					logIt("Unable to add the element [" & theName & "] to path: " & thePath, False, False, EventLogEntryType.Information)
					Exit Try
				End If
				Dim theElement As XmlElement = LastChildElement(theParent, theElementName)
				If theElement Is Nothing OrElse theElement.SelectSingleNode("*") IsNot Nothing Then
					theElement = CType(theParent.AppendChild(_xmlDoc.CreateElement(theElementName)), XmlElement)
				End If
				SetOwnText(theElement, theValue)
				Modified()
				AddElement = True
			Catch ex As Exception
				AddError(InfoLabel & "- adding Xml element operation failed: " & thePath & "/" & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' Appends a new child theName with the value theValue to theNode. With theAttributeName the
		''' child gets that attribute, valued theAttributeValue or, when Nothing, its number (from 1)
		''' among the children of that name.
		''' </summary>
		Public Function AddElement(ByVal theNode As XmlNode, ByVal theName As String, ByVal theValue As String,
								   Optional ByVal theAttributeValue As String = Nothing, Optional ByVal theAttributeName As String = Nothing) As Boolean
			AddElement = False
			Try
				If theNode Is Nothing OrElse theNode.OwnerDocument Is Nothing OrElse Len(theName) <= 0 Then Exit Try
				Dim theElement As XmlElement = theNode.OwnerDocument.CreateElement(CheckNumericElement(theName, True))
				SetOwnText(theElement, theValue)
				theNode.AppendChild(theElement)
				If Len(theAttributeName) > 0 Then
					If theAttributeValue Is Nothing Then theAttributeValue = ChildElements(theNode, theElement.Name).Count.ToString
					theElement.SetAttribute(CheckNumericElement(theAttributeName, True), theAttributeValue)
				End If
				Modified()
				AddElement = True
			Catch ex As Exception
				AddError(InfoLabel & "- adding Xml element to node operation failed: " & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Appends theNode (taken from another document if needed) below thePath, which is created if missing.</summary>
		Public Function AddNode(ByVal thePath As String, ByVal theNode As XmlNode) As Boolean
			AddNode = False
			Try
				If theNode Is Nothing Then Exit Try
				Dim theParent As XmlElement = WalkPath(thePath, True)
				If theParent Is Nothing Then Exit Try
				If theNode.OwnerDocument IsNot _xmlDoc Then theNode = _xmlDoc.ImportNode(theNode, True)
				theParent.AppendChild(theNode)
				Modified()
				AddNode = True
			Catch ex As Exception
				AddError(InfoLabel & "- adding Xml node operation failed: " & thePath & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' New element theName (with the attribute theAttributeName=theAttributeValue when given),
		''' appended below thePath when that exists, else not yet placed; Nothing on failure.
		''' </summary>
		Public Function CreateNode(ByVal thePath As String, ByVal theName As String,
								   Optional ByVal theAttributeName As String = Nothing, Optional ByVal theAttributeValue As String = Nothing) As XmlNode
			CreateNode = Nothing
			Try
				If Not CheckDocument() OrElse Len(theName) <= 0 Then Exit Try
				Dim theElement As XmlElement = _xmlDoc.CreateElement(CheckNumericElement(theName, True))
				If Len(theAttributeName) > 0 Then theElement.SetAttribute(CheckNumericElement(theAttributeName, True), If(theAttributeValue, ""))
				Dim theParent As XmlElement = WalkPath(thePath)
				If theParent IsNot Nothing Then
					theParent.AppendChild(theElement)
					Modified()
				End If
				CreateNode = theElement
			Catch ex As Exception
				AddError(InfoLabel & "- creating Xml node operation failed: " & thePath & "/" & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' Removes the children theName of thePath, only those whose attribute theAttributeName is
		''' theAttributeValue when a name is given. True when one was removed.
		''' </summary>
		Public Function DeleteElement(ByVal thePath As String, ByVal theName As String,
									  Optional ByVal theAttributeName As String = Nothing, Optional ByVal theAttributeValue As String = Nothing) As Boolean
			DeleteElement = False
			Try
				Dim theParent As XmlElement = WalkPath(thePath)
				If theParent Is Nothing Then Exit Try
				For Each theElement As XmlElement In ChildElements(theParent, CheckNumericElement(theName, True))
					If Len(theAttributeName) <= 0 OrElse GetAttribute(theElement, theAttributeName) = theAttributeValue Then
						theParent.RemoveChild(theElement)
						DeleteElement = True
					End If
				Next
				If DeleteElement Then Modified()
			Catch ex As Exception
				AddError(InfoLabel & "- deleting Xml element operation failed: " & thePath & "/" & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Sets the text of the element at thePath and keeps its child elements; createPath adds it when missing.</summary>
		Public Function SetElementValue(ByVal thePath As String, ByVal theValue As String, Optional ByVal createPath As Boolean = False) As Boolean
			SetElementValue = False
			Try
				Dim theElement As XmlElement = WalkPath(thePath, createPath)
				If theElement Is Nothing Then Exit Try
				SetOwnText(theElement, theValue)
				Modified()
				SetElementValue = True
			Catch ex As Exception
				AddError(InfoLabel & "- setting Xml element value operation failed: " & thePath & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Text of the element at thePath itself (not that of its children); Nothing when it does not exist.</summary>
		Public Function GetElementValuePath(ByVal thePath As String) As String
			GetElementValuePath = Nothing
			Try
				Dim theElement As XmlElement = WalkPath(thePath)
				If theElement IsNot Nothing Then GetElementValuePath = OwnText(theElement)
			Catch ex As Exception
				AddError(InfoLabel & "- getting Xml element value operation failed: " & thePath & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>New attribute theName=theValue for SetAttribute(node, attribute).</summary>
		Public Function CreateAttribute(ByVal theName As String, ByVal theValue As String) As XmlAttribute
			CreateAttribute = Nothing
			Try
				If Not CheckDocument() Then Exit Try
				CreateAttribute = _xmlDoc.CreateAttribute(CheckNumericElement(theName, True))
				CreateAttribute.Value = If(theValue, "")
			Catch ex As Exception
				AddError(InfoLabel & "- creating Xml attribute operation failed: " & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Sets the attribute theName of the existing element at thePath; False when there is no such element.</summary>
		Public Function AddAttribute(ByVal thePath As String, ByVal theName As String, ByVal theValue As String) As Boolean
			AddAttribute = False
			Try
				Dim theElement As XmlElement = WalkPath(thePath)
				If theElement Is Nothing Then
					logIt("Unable to add the attribute [" & theName & "], path does not exist: " & thePath, False, False, EventLogEntryType.Information)
					Exit Try
				End If
				theElement.SetAttribute(CheckNumericElement(theName, True), If(theValue, ""))
				Modified()
				AddAttribute = True
			Catch ex As Exception
				AddError(InfoLabel & "- adding Xml attribute operation failed: " & thePath & "@" & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Sets the attribute theName of the element at thePath, which is created if missing.</summary>
		Public Function SetAttribute(ByVal thePath As String, ByVal theName As String, ByVal theValue As String) As Boolean
			SetAttribute = False
			Try
				Dim theElement As XmlElement = WalkPath(thePath, True)
				If theElement Is Nothing Then Exit Try
				theElement.SetAttribute(CheckNumericElement(theName, True), If(theValue, ""))
				Modified()
				SetAttribute = True
			Catch ex As Exception
				AddError(InfoLabel & "- setting Xml attribute operation failed: " & thePath & "@" & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Sets theAttribute on theNode, replacing one of the same name.</summary>
		Public Function SetAttribute(ByVal theNode As XmlNode, ByVal theAttribute As XmlAttribute) As Boolean
			SetAttribute = False
			Try
				If theNode Is Nothing OrElse theNode.Attributes Is Nothing OrElse theAttribute Is Nothing Then Exit Try
				If theAttribute.OwnerDocument IsNot theNode.OwnerDocument Then theAttribute = CType(theNode.OwnerDocument.ImportNode(theAttribute, True), XmlAttribute)
				theNode.Attributes.SetNamedItem(theAttribute)
				Modified()
				SetAttribute = True
			Catch ex As Exception
				AddError(InfoLabel & "- setting Xml node attribute operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Attribute theName of the element at thePath; Nothing when missing.</summary>
		Public Function GetAttributePath(ByVal thePath As String, ByVal theName As String) As String
			GetAttributePath = Nothing
			Try
				GetAttributePath = GetAttribute(WalkPath(thePath), theName)
			Catch ex As Exception
				AddError(InfoLabel & "- getting Xml attribute operation failed: " & thePath & "@" & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Attribute theName of the element at thePath as a number; 0 when missing or not a whole number.</summary>
		Public Function GetAttributeInt(ByVal thePath As String, ByVal theName As String) As Integer
			Dim theValue As Integer = 0
			If Not Integer.TryParse(GetAttributePath(thePath, theName), theValue) Then theValue = 0
			Return theValue
		End Function
#End Region

#Region "Lists"
		''' <summary>
		''' Fills theList (emptied first) with the children of thePath (only those named theChildName
		''' when given): element name, own text. False when thePath does not exist.
		''' </summary>
		Public Function GetValueList(ByVal thePath As String, ByRef theList As Dictionary(Of String, String), Optional ByVal theChildName As String = Nothing) As Boolean
			GetValueList = False
			Try
				If theList Is Nothing Then theList = New Dictionary(Of String, String)
				theList.Clear()
				Dim theParent As XmlElement = WalkPath(thePath)
				If theParent Is Nothing Then Exit Try
				For Each theElement As XmlElement In ChildElements(theParent, If(Len(theChildName) > 0, CheckNumericElement(theChildName, True), Nothing))
					theList(theElement.Name) = OwnText(theElement)
				Next
				GetValueList = True
			Catch ex As Exception
				AddError(InfoLabel & "- getting Xml value list operation failed: " & thePath & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' Fills theList (emptied first) from the first element thePrefix:theElement of the document
		''' (an xsl:stylesheet for example): for each child thePrefix:theChildName, the attribute
		''' theKeyAttribute and the text. False when there is no such element.
		''' </summary>
		Public Function GetValueList(ByVal thePrefix As String, ByVal theElement As String, ByRef theList As Dictionary(Of String, String),
									 ByVal theChildName As String, ByVal theKeyAttribute As String) As Boolean
			GetValueList = False
			Try
				If theList Is Nothing Then theList = New Dictionary(Of String, String)
				theList.Clear()
				If Not CheckDocument() Then Exit Try
				Dim thePrefixText As String = If(Len(thePrefix) > 0, thePrefix & ":", "")
				Dim theParents As XmlNodeList = _xmlDoc.GetElementsByTagName(thePrefixText & theElement)
				If theParents.Count = 0 Then Exit Try
				For Each aChild As XmlElement In ChildElements(theParents(0), thePrefixText & theChildName)
					Dim theKey As String = GetAttribute(aChild, theKeyAttribute)
					If Len(theKey) > 0 Then theList(theKey) = aChild.InnerText
				Next
				GetValueList = True
			Catch ex As Exception
				AddError(InfoLabel & "- getting Xml value list operation failed: " & thePrefix & ":" & theElement & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' Fills theList (emptied first) with the children of thePath: element name, value of its
		''' attribute theAttribute ("" when missing). False when thePath does not exist.
		''' </summary>
		Public Function GetAttributeList(ByVal thePath As String, ByRef theList As Dictionary(Of String, String), ByVal theAttribute As String) As Boolean
			GetAttributeList = False
			Try
				If theList Is Nothing Then theList = New Dictionary(Of String, String)
				theList.Clear()
				Dim theParent As XmlElement = WalkPath(thePath)
				If theParent Is Nothing Then Exit Try
				For Each theElement As XmlElement In ChildElements(theParent)
					theList(theElement.Name) = If(GetAttribute(theElement, theAttribute), "")
				Next
				GetAttributeList = True
			Catch ex As Exception
				AddError(InfoLabel & "- getting Xml attribute list operation failed: " & thePath & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' Fills theList (emptied first) with the children of thePath: element name, then the
		''' attributes theKeyAttribute, theAttribute1, theAttribute2 and the element's own text
		''' joined by theSeparator (a log entry gives "count]#[hour]#[date]#[message"). False when
		''' thePath does not exist.
		''' </summary>
		Public Function GetAttributesList(ByVal thePath As String, ByRef theList As Dictionary(Of String, String), ByVal theAttribute1 As String,
										  ByVal theAttribute2 As String, ByVal theSeparator As String, ByVal theKeyAttribute As String) As Boolean
			GetAttributesList = False
			Try
				If theList Is Nothing Then theList = New Dictionary(Of String, String)
				theList.Clear()
				Dim theParent As XmlElement = WalkPath(thePath)
				If theParent Is Nothing Then Exit Try
				For Each theElement As XmlElement In ChildElements(theParent)
					theList(theElement.Name) = GetAttribute(theElement, theKeyAttribute) & theSeparator & GetAttribute(theElement, theAttribute1) &
						theSeparator & GetAttribute(theElement, theAttribute2) & theSeparator & OwnText(theElement)
				Next
				GetAttributesList = True
			Catch ex As Exception
				AddError(InfoLabel & "- getting Xml attributes list operation failed: " & thePath & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' Writes theList under theNode as &lt;theName&gt;&lt;List id="0"&gt;value&lt;/List&gt;...,
		''' replacing an earlier theName. False when the list is empty. thePath only names theNode
		''' in the messages.
		''' </summary>
		Public Function XmlPushList(ByVal theNode As XmlNode, ByVal thePath As String, ByVal theList As List(Of String), ByVal theName As String) As Boolean
			XmlPushList = False
			Try
				If theList Is Nothing OrElse theList.Count = 0 Then Exit Try
				Dim theGroup As XmlElement = NewChild(theNode, theName)
				If theGroup Is Nothing Then Exit Try
				For ix As Integer = 0 To theList.Count - 1
					NewChild(theGroup, XmlListItem, False, "id", ix.ToString).InnerText = If(theList(ix), "")
				Next
				Modified()
				XmlPushList = True
			Catch ex As Exception
				AddError(InfoLabel & "- pushing list to Xml operation failed: " & thePath & "/" & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Writes theList under theNode as &lt;theName&gt;&lt;List key="key"&gt;value&lt;/List&gt;..., as XmlPushList.</summary>
		Public Function XmlPushDictionaryList(ByVal theNode As XmlNode, ByVal thePath As String, ByVal theList As Dictionary(Of String, String), ByVal theName As String) As Boolean
			XmlPushDictionaryList = False
			Try
				If theList Is Nothing OrElse theList.Count = 0 Then Exit Try
				Dim theGroup As XmlElement = NewChild(theNode, theName)
				If theGroup Is Nothing Then Exit Try
				For Each anItem As KeyValuePair(Of String, String) In theList
					NewChild(theGroup, XmlListItem, False, "key", anItem.Key).InnerText = If(anItem.Value, "")
				Next
				Modified()
				XmlPushDictionaryList = True
			Catch ex As Exception
				AddError(InfoLabel & "- pushing dictionary to Xml operation failed: " & thePath & "/" & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>
		''' Writes theList directly under theNode, one &lt;theName key="key"&gt; per entry holding one
		''' &lt;Value&gt; per string, replacing earlier theName children. False when the list is empty.
		''' </summary>
		Public Function XmlPushSortedList(ByVal theNode As XmlNode, ByVal thePath As String, ByVal theList As SortedList(Of Integer, String()), ByVal theName As String) As Boolean
			XmlPushSortedList = False
			Try
				If theNode Is Nothing OrElse theList Is Nothing OrElse theList.Count = 0 Then Exit Try
				For Each anOld As XmlElement In ChildElements(theNode, CheckNumericElement(theName, True))
					theNode.RemoveChild(anOld)
				Next
				For Each anItem As KeyValuePair(Of Integer, String()) In theList
					Dim theEntry As XmlElement = NewChild(theNode, theName, False, "key", anItem.Key.ToString)
					If anItem.Value Is Nothing Then Continue For
					For Each aValue As String In anItem.Value
						NewChild(theEntry, "Value", False).InnerText = If(aValue, "")
					Next
				Next
				Modified()
				XmlPushSortedList = True
			Catch ex As Exception
				AddError(InfoLabel & "- pushing sorted list to Xml operation failed: " & thePath & "/" & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Reads back into theList (created or emptied) what XmlPushList wrote as theName under theNode.</summary>
		Public Function XmlSetList(ByVal theNode As XmlNode, ByRef theList As List(Of String), ByVal theName As String) As Boolean
			XmlSetList = False
			Try
				Dim theGroup As XmlElement = LastChildElement(theNode, CheckNumericElement(theName, True))
				If theGroup Is Nothing Then Exit Try
				If theList Is Nothing Then theList = New List(Of String)
				theList.Clear()
				For Each anItem As XmlElement In ChildElements(theGroup, XmlListItem)
					theList.Add(anItem.InnerText)
				Next
				XmlSetList = True
			Catch ex As Exception
				AddError(InfoLabel & "- setting list from Xml operation failed: " & theName & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Reads back into theList (created or emptied) the group written by XmlPushDictionaryList, theNode being that group.</summary>
		Public Function XmlSetDictionaryList(ByVal theNode As XmlNode, ByRef theList As Dictionary(Of String, String)) As Boolean
			XmlSetDictionaryList = False
			Try
				If theNode Is Nothing Then Exit Try
				If theList Is Nothing Then theList = New Dictionary(Of String, String)
				theList.Clear()
				For Each anItem As XmlElement In ChildElements(theNode, XmlListItem)
					Dim theKey As String = GetAttribute(anItem, "key")
					If theKey IsNot Nothing Then theList(theKey) = anItem.InnerText
				Next
				XmlSetDictionaryList = True
			Catch ex As Exception
				AddError(InfoLabel & "- setting dictionary from Xml operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>Reads back into theList (created or emptied) the entries written by XmlPushSortedList under theNode.</summary>
		Public Function XmlSetSortedList(ByVal theNode As XmlNode, ByRef theList As SortedList(Of Integer, String())) As Boolean
			XmlSetSortedList = False
			Try
				If theNode Is Nothing Then Exit Try
				If theList Is Nothing Then theList = New SortedList(Of Integer, String())
				theList.Clear()
				Dim theKey As Integer
				For Each anEntry As XmlElement In ChildElements(theNode)
					If Not Integer.TryParse(GetAttribute(anEntry, "key"), theKey) Then Continue For
					theList(theKey) = ChildElements(anEntry, "Value").Select(Function(aValue) aValue.InnerText).ToArray()
				Next
				XmlSetSortedList = True
			Catch ex As Exception
				AddError(InfoLabel & "- setting sorted list from Xml operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
			End Try
		End Function

		''' <summary>New child theName of theNode (after removing the earlier ones when replaceIt), with an optional attribute; Nothing without a node.</summary>
		Private Function NewChild(ByVal theNode As XmlNode, ByVal theName As String, Optional ByVal replaceIt As Boolean = True,
								  Optional ByVal theAttributeName As String = Nothing, Optional ByVal theAttributeValue As String = Nothing) As XmlElement
			If theNode Is Nothing OrElse theNode.OwnerDocument Is Nothing Then Return Nothing
			Dim theElementName As String = CheckNumericElement(theName, True)
			If replaceIt Then
				For Each anOld As XmlElement In ChildElements(theNode, theElementName)
					theNode.RemoveChild(anOld)
				Next
			End If
			Dim theElement As XmlElement = theNode.OwnerDocument.CreateElement(theElementName)
			If Len(theAttributeName) > 0 Then theElement.SetAttribute(theAttributeName, theAttributeValue)
			theNode.AppendChild(theElement)
			Return theElement
		End Function
#End Region

	End Class

End Module
