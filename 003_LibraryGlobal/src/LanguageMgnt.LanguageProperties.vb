' Stores the text for one language and provides the outer Language class that holds one such store
' per country. A LabelLanguage keeps three sorted dictionaries: control entries grouped per form
' name, labels keyed by integer id, and class labels keyed by a class string. Its Count properties
' add up the entries across those dictionaries. Its three Clone methods copy each dictionary into
' a target passed ByRef, create that target when it is Nothing, compare counts afterwards and log
' any mismatch through AddError, yet still return True. Language keeps the per-country dictionary,
' the active country name, a two-part file version and backup settings that are forwarded to an
' XmlMgnt instance. Its constructors build the dictionary first and then call OpenFromFile, and
' they differ in what they do before and after that call.
Imports System.IO
Imports System.Xml
Imports System.Windows.Forms
Imports System.Management
Imports System.Security.Principal

Imports XmlDataMgnt
Imports ControlMgnt
Imports ErrorMgnt
Imports SmartError
Imports FileMgnt
Imports CultureMgnt
Imports LogEventManagement
Imports LibraryTool
Imports GoogleTranslator

Partial Public Module LanguageMgnt

    Partial Public Class LabelLanguage
        Inherits ClassLogIt

#Region "Information"
        ' *******************************************************************************************
        '   Information
        ' *******************************************************************************************
        ''' <summary>
        ''' Information text, the change date is updated when asked
        ''' </summary>
        ''' <param name="updateDate">True => set the change date on modification</param>
        Public Property Information(Optional ByVal updateDate As Boolean = True) As String
            Get
                ' Returns the backing field as it is; only the setter decides whether Changed
                ' moves.
                Return _Information
            End Get
            Set(ByVal value As String)
                ' The guard compares the texts first, so assigning the text already stored leaves
                ' both _Information and Changed untouched.
                If _Information <> value Then
                    ' With updateDate False the text is replaced but Changed keeps its previous
                    ' value, so callers can set the text without marking the object as modified.
                    If updateDate Then
                        Changed = Now()
                    End If
                    _Information = value
                End If
            End Set
        End Property

#End Region
#Region "FormList Property"

        ' *******************************************************************************************
        '   FormList
        ' *******************************************************************************************

        ''' <summary>
        ''' formList lists, key is form name, values are sorted list of control type + name and his tips
        ''' </summary>
        Public Property formList As SortedDictionary(Of String, LabelControl)
            Get
                ' The getter returns the dictionary itself, not a copy, so callers that add or
                ' remove forms through it change this object directly.
                Return _formList
            End Get
            Set(ByVal value As SortedDictionary(Of String, LabelControl))
                _formList = value
            End Set
        End Property

        ''' <summary>
        ''' Number of forms, not of entries; it returns 0 while formList is Nothing instead of
        ''' throwing.
        ''' </summary>
        Public ReadOnly Property CountFormList As Integer
            Get
                If formList IsNot Nothing Then
                    Return formList.Count
                End If
                Return 0
            End Get
        End Property


        ''' <summary>
        ''' Total of the per-form counts. For example, two forms whose LabelControl objects report 3
        ''' and 5 give 8. It returns 0 while formList is Nothing.
        ''' </summary>
        Public ReadOnly Property CountFormLabel As Integer
            Get
                Dim _Count As Integer = 0

                If formList IsNot Nothing Then
                    For Each theKey In formList.Keys
                        ' Each key is looked up again to reach its LabelControl, whose own Count
                        ' supplies that form's share of the total.
                        _Count += formList(theKey).Count
                    Next
                End If

                Return _Count
            End Get
        End Property

#End Region
#Region "LabelList Property"
        ' *******************************************************************************************
        '   LabelList
        ' *******************************************************************************************

        ''' <summary>
        ''' labelList lists, key is id, values are their labels
        ''' </summary>
        Public Property labelList As SortedDictionary(Of Integer, String)
            Get
                ' Keys are integer ids, so the SortedDictionary enumerates labels in ascending id
                ' order.
                Return _labelList
            End Get
            Set(ByVal value As SortedDictionary(Of Integer, String))
                _labelList = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to the moment of construction; the constructor replaces it when a parsable
        ''' defaultDate string is given.
        ''' </summary>
        Private _labelListChanged As Date = Now()

        Public Property labelListChanged As Date
            Get
                ' This date is kept apart from the inherited Changed date, so editing labelList
                ' and stamping Changed are tracked independently.
                Return _labelListChanged
            End Get
            Set(ByVal value As Date)
                _labelListChanged = value
            End Set
        End Property

        Public ReadOnly Property CountLabel As Integer
            Get
                ' Returns 0 when no label dictionary is allocated, which keeps Count from
                ' throwing.
                If labelList IsNot Nothing Then Return labelList.Count
                Return 0
            End Get
        End Property

#End Region
#Region "classList Property"
        ' *******************************************************************************************
        '   classList
        ' *******************************************************************************************


        ' -------------------------------------------------------------------------------------------
        '   classList
        ' -------------------------------------------------------------------------------------------
        ''' <summary>
        ''' sorted dictionary of labels on class.<br />
        ''' Key: class name + class type<br />
        ''' value: class labels
        ''' </summary>
        Public Property classList As SortedDictionary(Of String, LabelClass)
            Get
                ' classList is not allocated by the LabelLanguage constructor, so this can return
                ' Nothing until a caller or CloneClassLabels assigns a dictionary.
                Return _classList
            End Get
            Set(ByVal value As SortedDictionary(Of String, LabelClass))
                _classList = value
            End Set
        End Property

        ''' <summary>
        ''' Number of items in classList
        ''' </summary>
        Public ReadOnly Property CountclassList As Integer
            Get
                ' Number of class keys, not of labels inside them; 0 while classList is Nothing.
                If classList IsNot Nothing Then
                    Return classList.Count
                End If
                Return 0
            End Get
        End Property


        ''' <summary>
        ''' Sums each LabelClass's Count. For example, classes holding 2 and 4 labels give 6. It
        ''' stays 0 for a fresh object because classList starts as Nothing.
        ''' </summary>
        Public ReadOnly Property CountClassLabel As Integer
            Get
                Dim _Count As Integer = 0

                If classList IsNot Nothing Then
                    For Each theKey In classList.Keys
                        _Count += classList(theKey).Count
                    Next
                End If

                Return _Count
            End Get
        End Property

#End Region
#Region "Count"

        ''' <summary>
        ''' Grand total over the three stores. For example, 8 form entries, 20 id labels and 6 class
        ''' labels give 34. Each part already handles its own Nothing case, so this never throws on
        ''' an empty object.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return CountFormLabel + CountLabel + CountClassLabel
            End Get
        End Property

#End Region
        ' =============================================================================================
        '   Constructor - Destructor
        ' =============================================================================================

        ''' <summary>
        ''' Construit l'objet label
        ''' </summary>
        Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional defaultDate As String = Nothing)

            ' All setup runs inside one Try, so a failure is only logged and the caller still gets
            ' an object that may be partly initialised.
            Try
                logActivity = traceActivity
                ' InfoLabel is set before anything else so that any AddError message raised below
                ' carries this prefix.
                InfoLabel = XmlLabelLanguage

                ' Lists are created only when absent, so any list already present is kept. Only
                ' formList and labelList are created here, not classList.
                If formList Is Nothing Then
                    formList = New SortedDictionary(Of String, LabelControl)
                End If
                If formList Is Nothing Then
                    AddError(Me.InfoLabel & "- unable to allocate Form List memory|Form", False, False, True, True, TypeOfLog.LogError)
                End If
                If labelList Is Nothing Then
                    labelList = New SortedDictionary(Of Integer, String)
                End If
                If labelList Is Nothing Then
                    AddError(Me.InfoLabel & "- unable to allocate Label List memory|Label", False, False, True, True, TypeOfLog.LogError)
                End If

                ' defaultDate is a string parsed with IsDate and CDate, so it follows the current
                ' culture's date format. Nothing or unparsable text leaves the three dates at
                ' their defaults.
                If IsDate(defaultDate) Then
                    labelListChanged = CDate(defaultDate)
                End If
                If IsDate(defaultDate) Then
                    ' Created and Changed receive the same value as labelListChanged, so all three
                    ' dates start from the one given instant.
                    Created = CDate(defaultDate)
                    Changed = CDate(defaultDate)
                End If

            Catch ex As Exception
                AddError(Me.InfoLabel & "- new object label list|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Sub

        ' -------------------------------------------------------------------------------------------
        '   Clone
        ' -------------------------------------------------------------------------------------------
        ''' <summary>
        '''  Duplication du label
        ''' </summary>
        ''' <param name="theClone">Clone du label a copier</param>
        ''' <returns>True => Done
        '''          False => errors</returns>
        Public Function CloneFormLabels(ByRef theClone As LanguageMgnt.LabelLanguage) As Boolean

            ' The function result starts as False; only the Return True at the end turns it into
            ' True, so an exception or an early Exit Function reports failure.
            CloneFormLabels = False

            Try

                ' Because theClone is ByRef, a Nothing argument is replaced by a new LabelLanguage
                ' that has the same logging flag, and the caller receives that new object.
                If theClone Is Nothing Then
                    ' The constructor of the new object allocates formList, so the Add calls below
                    ' have a dictionary to fill.
                    theClone = New LanguageMgnt.LabelLanguage(logActivity)
                    If theClone Is Nothing Then
                        AddError(Me.InfoLabel & "- unable to allocate clone memory|Label", False, False, True, True, TypeOfLog.LogError)
                        Exit Function
                    End If
                End If

                ' *******************************************************************************************
                'Clone
                ' *******************************************************************************************
                For Each iFrom In formList.Keys
                    ' Each LabelControl copies itself into dataClone through its own Clone method.
                    ' When that fails, the form is logged and skipped and the loop moves on to the
                    ' next form.
                    Dim dataClone As LanguageMgnt.LabelControl = Nothing

                    ' On success the copy is added under the same form name. If the target already
                    ' holds that name, Dictionary.Add throws an ArgumentException, the Catch below
                    ' runs, and the forms added before that point stay in the target.
                    If Not formList(iFrom).Clone(dataClone) Then
                        AddError(Me.InfoLabel & "- unable to duplicate new Controls list.|" & iFrom, False, False, True, True, TypeOfLog.LogError)
                    Else
                        ' --------------------------------------------------------------------
                        '  Ajout dans une control
                        ' --------------------------------------------------------------------
                        theClone.formList.Add(iFrom, dataClone)

                        ' --------------------------------------------------------------------
                        '  verification de la copie result egal valeur
                        ' --------------------------------------------------------------------
                        If theClone.formList(iFrom).CountControlList <> formList(iFrom).CountControlList Then
                            ' The control, tip and message counts of each copied form are checked
                            ' against the source. A mismatch is only logged and does not change
                            ' the result.
                            AddError(Me.InfoLabel & "- error on label cloning, different Control number.|" & theClone.formList(iFrom).CountControlList & ":" & formList(iFrom).CountControlList, False, False, True, True, TypeOfLog.LogError)
                        End If
                        ' --------------------------------------------------------------------
                        '  verification de la copie result egal valeur
                        ' --------------------------------------------------------------------
                        If theClone.formList(iFrom).CountTipList <> formList(iFrom).CountTipList Then
                            AddError(Me.InfoLabel & "- error on label cloning, different Tip number.|" & theClone.formList(iFrom).CountTipList & ":" & formList(iFrom).CountTipList, False, False, True, True, TypeOfLog.LogError)
                        End If
                        ' --------------------------------------------------------------------
                        '  verification de la copie result egal valeur
                        ' --------------------------------------------------------------------
                        If theClone.formList(iFrom).CountMessageList <> formList(iFrom).CountMessageList Then
                            AddError(Me.InfoLabel & "- error on label cloning, different Message number.|" & theClone.formList(iFrom).CountMessageList & ":" & formList(iFrom).CountMessageList, False, False, True, True, TypeOfLog.LogError)
                        End If
                    End If
                Next
                ' This form-count check catches forms skipped above; for example, 4 source forms
                ' with one failed Clone logs "3:4". A target that already held extra forms also
                ' triggers it. The function still returns True after these checks.
                If theClone.CountFormList <> Me.CountFormList Then
                    AddError(Me.InfoLabel & "- error on Form label cloning, different Form number.|" & theClone.CountFormList & ":" & Me.CountFormList, False, False, True, True, TypeOfLog.LogError)
                End If

                ' *******************************************************************************************
                '   return
                ' *******************************************************************************************
                Return True

            Catch ex As Exception
                ' Reached on any exception, including a NullReferenceException when this object's
                ' formList is Nothing. The result stays False.
                AddError(Me.InfoLabel & "- unable to clone Form labels.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Function

        ' ---------------------------------------------------------------------------------------
        '  Copy
        ' ---------------------------------------------------------------------------------------
        ''' <summary>
        '''  Duplication du label
        ''' </summary>
        ''' <param name="theClone">Clone du label a copier</param>
        ''' <returns>True => Done
        '''          False => errors</returns>
        Public Function CloneClassLabels(ByRef theClone As LanguageMgnt.LabelLanguage) As Boolean

            ' Same result rule as CloneFormLabels: False unless the final Return True is reached.
            CloneClassLabels = False

            Try

                ' A Nothing target is replaced through the ByRef parameter by a new LabelLanguage
                ' with the same logging flag.
                If theClone Is Nothing Then
                    theClone = New LanguageMgnt.LabelLanguage(logActivity)
                    If theClone Is Nothing Then
                        AddError(Me.InfoLabel & "- unable to allocate clone memory.|Label", False, False, True, True, TypeOfLog.LogError)
                        Exit Function
                    End If
                End If

                ' A new LabelLanguage has no class list yet: it is created here.
                If theClone.classList Is Nothing Then theClone.classList = New SortedDictionary(Of String, LabelClass)

                ' The loop enumerates this object's classList. If it is Nothing, For Each throws
                ' and the Catch returns False.
                For Each iFrom In classList.Keys
                    Dim itemList As LanguageMgnt.LabelClass = Nothing

                    ' LabelClass copies itself into itemList. On failure the class key is logged
                    ' and skipped, and the other classes are still copied.
                    If Not classList(iFrom).Clone(itemList) Then
                        AddError(Me.InfoLabel & "- unable to allocate new Class list.|" & iFrom, False, False, True, True, TypeOfLog.LogError)
                    Else
                        ' If the key is already in the target, Add throws and ends the whole copy
                        ' with False.
                        theClone.classList.Add(iFrom, itemList)
                        ' Unlike the form copy, every class added stamps the target's Changed with
                        ' the current time, so the target ends up dated at the last class copied.
                        theClone.Changed = Now()
                        ' The number of labels in each copied class is checked against the source;
                        ' a difference is only logged.
                        If theClone.classList(iFrom).Count <> classList(iFrom).Count Then
                            AddError(Me.InfoLabel & "- error on Class label cloning, different Message number.|" & theClone.classList(iFrom).Count & ":" & classList(iFrom).Count, False, False, True, True, TypeOfLog.LogError)
                        End If
                    End If
                Next
                ' Compares the number of class keys. Skipped classes, or keys the target already
                ' held, show up here as a logged difference, and True is still returned.
                If theClone.CountclassList <> Me.CountclassList Then
                    AddError(Me.InfoLabel & "- error on label cloning, different Class number|" & theClone.CountclassList & ":" & Me.CountclassList, False, False, True, True, TypeOfLog.LogError)
                End If

                ' ========================================================================================
                '   Return true si pas d'erreurs
                ' ========================================================================================
                Return True

            Catch ex As Exception
                AddError(Me.InfoLabel & "- unable to clone Form labels|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Function

        ' ---------------------------------------------------------------------------------------
        '  Copy for theMessages
        ' ---------------------------------------------------------------------------------------
        ''' <summary>
        '''  Duplication du label
        ''' </summary>
        ''' <param name="theClone">Clone du label</param>
        ''' <returns>True => Done
        '''          False => errors</returns>
        Public Function CloneMessages(ByRef theClone As SortedDictionary(Of Integer, String)) As Boolean

            ' Starts as False so that an exception or the allocation branch reports failure.
            CloneMessages = False

            Try

                ' Unlike the other two clone methods, the target here is a plain id-to-text
                ' dictionary, and a new one is created when the caller passes Nothing.
                If theClone Is Nothing Then
                    theClone = New SortedDictionary(Of Integer, String)
                    If theClone Is Nothing Then
                        AddError(Me.InfoLabel & "- unable to allocate clone memory|Message", False, False, True, True, TypeOfLog.LogError)
                        Exit Function
                    End If
                End If

                ' *******************************************************************************************
                'Clone
                ' *******************************************************************************************
                For Each iFrom In labelList.Keys

                    ' Values are Strings, which cannot be changed in place, so later edits to
                    ' either dictionary's entries do not affect the other. A duplicate id already
                    ' in the target makes Add throw, which ends the copy with False and keeps the
                    ' ids added so far.
                    theClone.Add(iFrom, labelList(iFrom))

                Next
                ' The whole target is compared with the source, so a target that already held
                ' entries is logged even when every id was copied. For example, 2 existing plus 5
                ' copied gives "7:5".
                If theClone.Count <> labelList.Count Then
                    AddError(Me.InfoLabel & "- error on messages cloning, different number|" & theClone.Count & ":" & labelList.Count, False, False, True, True, TypeOfLog.LogError)
                End If

                ' *******************************************************************************************
                '   return
                ' *******************************************************************************************
                Return True

            Catch ex As Exception
                ' A Nothing labelList also ends here, because For Each throws on it.
                AddError(Me.InfoLabel & "- unable to clone messages|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Function

    End Class

    ' #######################################################################################
    '   LABEL MANAGEMENT
    ' #######################################################################################

    ' ---------------------------------------------------------------------------------------
    '  Class language definition
    ' ---------------------------------------------------------------------------------------
    ''' <summary>
    ''' Class d'accès au moteur de traduction et gestion de la base de données de label, message, menu, attribut dans
    ''' toutes les langues
    ''' </summary>
    Partial Public Class Language
        Inherits ClassLogIt
        Implements IDisposable
#Region "xmlData"
        ' -----------------------------------------------------------------------
        '  xmlData
        ' -----------------------------------------------------------------------
        ''' <summary>
        ''' xmlData
        ''' </summary>
        Private Property _XmlData As XmlMgnt = Nothing

#End Region
#Region "dataFile"

        ' *******************************************************************************************
        ' dataFile
        ' *******************************************************************************************
        ''' <summary>
        ''' Fichier xmlLanguage
        ''' </summary>
        Private _dataFile As String = Nothing

        ''' <summary>
        ''' Holds the file path as given; the setter does not check that the file exists.
        ''' </summary>
        Public Property dataFile() As String
            Get
                Return _dataFile
            End Get

            Set(ByVal value As String)
                _dataFile = value
            End Set
        End Property

#End Region
#Region "versionFile"
        ' -----------------------------------------------------------------------
        '  version file
        ' -----------------------------------------------------------------------
        ''' <summary>
        ''' Version number class in file:<br />
        ''' - versionFile(0): Major<br />
        ''' - versionFile(1): Minor
        ''' </summary>
        Private versionFile() As Integer = {1, 0}

#End Region
#Region "major"
        ' ---------------------------------------------------------------------------------------
        '  Major
        ' ---------------------------------------------------------------------------------------
        ''' <summary>
        ''' Major value in file
        ''' </summary>
        Public Property Major() As Integer
            Get
                ' Major and Minor read and write the two slots of versionFile, which starts as {1,
                ' 0}, meaning version 1.0 until something assigns new values.
                Return versionFile(0)
            End Get
            Set(ByVal value As Integer)
                versionFile(0) = value
            End Set
        End Property

#End Region
#Region "minor"
        ' ---------------------------------------------------------------------------------------
        '  Minor
        ' ---------------------------------------------------------------------------------------
        ''' <summary>
        ''' Minor value in file
        ''' </summary>
        Public Property Minor() As Integer
            Get
                Return versionFile(1)
            End Get
            Set(ByVal value As Integer)
                versionFile(1) = value
            End Set
        End Property

#End Region
#Region "LabelsByCountry Property"
        ''' <summary>
        ''' One LabelLanguage per country name. Both constructors create it before any file is
        ''' opened.
        ''' </summary>
        Private Property _LabelsByCountry As Dictionary(Of String, LabelLanguage)

#End Region
#Region "_currentCountry"

        'Country actif
        Private _currentCountry As String = cDefaultCountryName

        ''' <summary>
        ''' Starts at cDefaultCountryName. The setter takes any string and does not check that
        ''' _LabelsByCountry holds that country.
        ''' </summary>
        Public Property currentCountry() As String
            Get
                Return _currentCountry
            End Get
            Set(ByVal value As String)
                _currentCountry = value
            End Set
        End Property

#End Region
#Region "theBusyDialog"
        ' *******************************************************************************************
        '   dialog box
        ' *******************************************************************************************

#End Region
#Region "theStatusLabelObject"
        ' *******************************************************************************************
        '   status
        ' *******************************************************************************************
        ''' <summary>
        ''' Status label (text info display on filling data)
        ''' </summary>
        Private theStatusLabelObject As ToolStripStatusLabel = Nothing

#End Region
#Region "theStripLabelObject"

        ' *******************************************************************************************
        '   strip
        ' *******************************************************************************************
        ''' <summary>
        ''' Status strip label
        ''' </summary>
        Private theStripLabelObject As ToolStripLabel = Nothing

#End Region
#Region "Properties"

        ''' <summary>
        ''' Read-only access to the inherited Created date, so callers can read it but cannot set it
        ''' through this class.
        ''' </summary>
        Public ReadOnly Property GetCreated As Date
            Get
                Return Created
            End Get
        End Property

        ''' <summary>
        ''' Read-only access to the inherited Changed date.
        ''' </summary>
        Public ReadOnly Property GetChanged As Date
            Get
                Return Changed
            End Get
        End Property

        ' ---------------------------------------------------------------------------------------
        '  backupBeforeSaving
        ' ---------------------------------------------------------------------------------------
        ''' <summary>
        ''' Set or get the XML backup flag
        ''' </summary>
        ''' <remarks>Link to XML Backup Flag</remarks>
        Public Property backupBeforeSaving() As Boolean
            Get
                ' All four backup properties forward to _XmlData. Without it, the getters return
                ' fixed defaults (False, Nothing, 1, False) and the setters discard the value.
                If _XmlData IsNot Nothing Then
                    Return _XmlData.backupBeforeSaving
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If _XmlData IsNot Nothing Then
                    _XmlData.backupBeforeSaving = value
                End If
            End Set
        End Property

        ' ---------------------------------------------------------------------------------------
        '  backupFolderTarget
        ' ---------------------------------------------------------------------------------------
        ''' <summary>
        ''' Getting the backup target folder
        ''' </summary>
        ''' <remarks>Link to XML Target Folder</remarks>
        Public Property backupFolderTarget() As String
            Get
                If _XmlData IsNot Nothing Then
                    Return _XmlData.backupFolderTarget
                End If
                Return Nothing
            End Get
            Set(ByVal value As String)
                If _XmlData IsNot Nothing Then
                    ' A folder is accepted only if Directory.Exists is true at the time of
                    ' assignment; any other path, Nothing included, is dropped and the previous
                    ' target is kept.
                    If Directory.Exists(value) Then _XmlData.backupFolderTarget = value
                End If
            End Set
        End Property

        ' ---------------------------------------------------------------------------------------
        '  backupRotation
        ' ---------------------------------------------------------------------------------------
        ''' <summary>
        ''' Set or get the XML backup rotation flag
        ''' </summary>
        ''' <remarks>Link to XML Backup Rotation Number Flag</remarks>
        Public Property backupRotation() As Integer
            Get
                If _XmlData IsNot Nothing Then
                    Return _XmlData.backupRotation
                End If
                ' With no XML object, a rotation of 1 is reported rather than 0.
                Return 1
            End Get
            Set(ByVal value As Integer)
                If _XmlData IsNot Nothing Then
                    _XmlData.backupRotation = value
                End If
            End Set
        End Property

        ' ---------------------------------------------------------------------------------------
        '  backupMonth
        ' ---------------------------------------------------------------------------------------
        ''' <summary>
        ''' Set or get the XML backup month flag
        ''' </summary>
        ''' <remarks>Link to XML Backup Monthly Flag</remarks>
        Public Property backupMonth() As Boolean
            Get
                If _XmlData IsNot Nothing Then
                    Return _XmlData.backupMonth
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If _XmlData IsNot Nothing Then
                    _XmlData.backupMonth = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' The two BackgroundWorker fields are declared WithEvents so that methods with Handles
        ''' clauses receive their events once an instance is assigned; both start as Nothing.
        ''' </summary>
        Private WithEvents LoadFromFileBackWorker As System.ComponentModel.BackgroundWorker = Nothing

        Private WithEvents WriteToFileBackWorker As System.ComponentModel.BackgroundWorker = Nothing

#End Region
#Region "Constructors - Destructor"
#Region "Constructor Manage"
        ' *******************************************************************************************
        '   New Manage
        ' *******************************************************************************************
        ''' <summary>
        ''' Class Manage Language
        ''' </summary>
        Public Sub New(ByVal theFile As String,
                       Optional ByVal activateLog As Boolean = True)

            ' Order: set logging and the InfoLabel prefix, create the country dictionary, open the
            ' file, and only then read the file's information.
            Try
                ' ===========================================================================================
                '   Initialized the object
                ' ===========================================================================================
                ' *******************************************************************************************
                '   XML access
                ' *******************************************************************************************
                logActivity = activateLog
                ' "Language" becomes the prefix for every log and error message this object
                ' writes.
                InfoLabel = "Language"

                ' *******************************************************************************************
                '   create
                ' *******************************************************************************************
                _LabelsByCountry = New Dictionary(Of String, LabelLanguage)

                ' *******************************************************************************************
                '   memory
                ' *******************************************************************************************
                If _LabelsByCountry Is Nothing Then
                    ' The error names the file that was requested, so the log shows which
                    ' construction call failed.
                    AddError(Me.InfoLabel & "- unable to allocate memory.|" & theFile, False, False, True, True, TypeOfLog.LogError)
                End If

                ' ===========================================================================================
                '   Open the file
                ' ===========================================================================================
                If Not OpenFromFile(theFile) Then
                    '   Don't show error - control done by caller
                    logIt("New Language object without file initialization.")
                    ' When OpenFromFile reports failure, the constructor leaves early without an
                    ' error. GetInfoFromXML runs only after a successful open, and the dictionary
                    ' stays as created.
                    Exit Sub
                End If

                ' ===========================================================================================
                '   get info
                ' ===========================================================================================

                GetInfoFromXML()

            Catch ex As Exception
                AddError(Me.InfoLabel & "- new Language object.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Sub
#End Region
#Region "New management"
        ' *******************************************************************************************
        '   New Manage
        ' *******************************************************************************************
        ''' <summary>
        ''' Class gestion des langues
        ''' </summary>
        Public Sub New(Optional ByVal theFile As String = Nothing,
                       Optional ByVal theCaption As String = Nothing,
                       Optional ByVal activateLog As Boolean = True,
                       Optional ByVal backupFileBefore As Boolean = False,
                       Optional ByVal backupFolder As String = Nothing,
                       Optional ByVal addDefaultMessages As Boolean = True,
                       Optional ByVal dontRunBack As Boolean = True)

            ' This overload loads the default messages before the file instead of reading file
            ' information afterwards, and it passes caption, backup and dontRunBack settings
            ' through to OpenFromFile.
            Try
                ' ===========================================================================================
                '   Initialized the object
                ' ===========================================================================================
                ' *******************************************************************************************
                '   XML access
                ' *******************************************************************************************
                logActivity = activateLog
                ' Set before the first logIt call so that the build message below carries the
                ' "Language" prefix.
                InfoLabel = "Language"

                ' ===========================================================================================
                '  create the database
                ' ===========================================================================================
                logIt("Building new language DB...", False)

                ' *******************************************************************************************
                '   create
                ' *******************************************************************************************
                _LabelsByCountry = New Dictionary(Of String, LabelLanguage)

                ' *******************************************************************************************
                '   memory
                ' *******************************************************************************************
                If _LabelsByCountry Is Nothing Then
                    AddError(Me.InfoLabel & "- unable to allocate memory.|" & theFile, False, False, True, True, TypeOfLog.LogError)
                End If

                ' ===========================================================================================
                '   Add the default Messages and label
                ' ===========================================================================================
                If addDefaultMessages Then
                    logIt("Adding default Messages and Labels...", False)
                    ' The default messages go in before OpenFromFile runs, so they are already
                    ' present when the file is opened. GetInfoFromXML is not called by this
                    ' constructor.
                    AddDefaultMessage(False)
                Else
                    ' With addDefaultMessages False, the object starts with only what OpenFromFile
                    ' provides.
                    logIt("New language DB without default messages and labels.", False)
                End If

                ' ===========================================================================================
                '   Open the file
                ' ===========================================================================================
                If Not OpenFromFile(theFile, theCaption, backupFileBefore, backupFolder, dontRunBack) Then
                    '   Don't show error - control done by caller
                    logIt("New Language object without file initialization.")
                    ' As in the other constructor, a failed open is only logged; the caller is
                    ' expected to check the object's state.
                    Exit Sub
                End If

            Catch ex As Exception
                AddError(Me.InfoLabel & "- new Language object.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Sub

#End Region

        ' ======================================================================================
        '   _dispose
        ' ======================================================================================
        ''' <summary>
        ''' Dispose Language
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposes the busy dialog only when one exists and then clears the reference, so a
            ' second Dispose call skips it.
            Try
                If theBusyDialog IsNot Nothing Then theBusyDialog.Dispose()
                theBusyDialog = Nothing

                ' GC.SuppressFinalize tells the runtime not to run a finalizer for this object
                ' after an explicit Dispose.
                GC.SuppressFinalize(Me)
            Catch ex As Exception
                AddError(Me.InfoLabel & "- disposing Language object operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

#End Region
#Region "LogIIt"
        ' =================================================================================================
        '  LogTrace - add the trace to the logger
        ' =================================================================================================
        ''' <summary>
        ''' Tracing function to logger 
        ''' </summary>
        ''' <param name="theInformation">text to log</param>
        ''' <param name="displayIt">Yes display it in a message box</param>
        ''' <param name="addEventSystem">Yes want an SystemApplication Event display. False avoid the event display with msgbox</param>
        Public Sub logIt(ByVal theInformation As String, Optional ByVal displayIt As Boolean = False, Optional ByVal addEventSystem As Boolean = False)

            Try
                ' Nothing is written when logActivity is False; the flag comes from the
                ' constructor's activateLog argument.
                If logActivity Then
                    ' Every entry is written as an Information event with InfoLabel as its source
                    ' label. displayIt and addEventSystem are passed through unchanged.
                    WriteTheLog(theInformation, Me.InfoLabel,
                                displayIt, addEventSystem,
                                EventLogEntryType.Information, False)
                End If

            Catch ex As Exception
                ' A failure to write the log is turned into an AddError entry that carries the
                ' text that could not be logged.
                AddError(Me.InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

        End Sub

#End Region

    End Class

End Module
