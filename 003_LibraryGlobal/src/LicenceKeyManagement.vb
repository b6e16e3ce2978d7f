Imports LibraryGlobal.GridViewMgnt
Imports LibraryGlobal.StringMgnt
Imports LibraryGlobal.LanguageMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.CryptMgnt
Imports LibraryGlobal.LogEventManagement
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
#Disable Warning IDE1006 ' Naming Styles
''' <summary>
''' Manages software licences: a ClassLicence holds customer labels and two encrypted key strings,
''' and their decrypted content gives the version, an edition serial, an expiry date and an option.
''' ClassEdition turns an edition into a numeric serial and checks a serial against it. The edition
''' flags IsNone to IsEnterprise compare the stored serial through ClassEdition. A licence is filled
''' by SetValues or the dialog, written or read as a single-row DataSet XML file by SaveKeys and
''' OpenKeys, and validated by CheckLicence, which runs CheckValues before CheckVersion. AppLicences
''' is an XmlSerializer-friendly list, and ClassLicenceList wraps it with lookups, grid filling and
''' persistence to a default file.
''' </summary>
Public Module LicenceKeyManagement
    Public Const cLic As String = "lic"
    Public Const cLicExt As String = "." & cLic
#Enable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Used as the InfoLabel of ClassLicence, as the label class its dialog messages are registered
    ''' under, and as the DataTable name written by SaveKeys.
    ''' </summary>
    Public Const cXmlLicence As String = "Licence"
    ''' <summary>
    ''' Joins cXmlLicence with cLicExt, which gives the default file name "Licence.lic".
    ''' </summary>
    Public Const cDefaultLicenceFile As String = cXmlLicence & cLicExt
#Disable Warning IDE1006 ' Naming Styles
    Public Const cXmlFreeware As String = "Freeware"
#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Default text of AppEdition. GetLabelEdition also writes it verbatim, not translated, for
    ''' licences whose serial is a None serial.
    ''' </summary>
    Public Const cXmlShareware As String = "Shareware"
#Disable Warning IDE1006 ' Naming Styles
    Public Const cXmlLabel As String = "Label"
    Public Const cXmlKey As String = "Key"
    Public Const cXmlApplication As String = "Application"
    Public Const cXmlName As String = "Name"
    Public Const cXmlVersion As String = "Version"
    ''' <summary>
    ''' Column name that SaveKeys adds for the public key only when addPublicKey is True. OpenKeys
    ''' reads that column by position, not by this name.
    ''' </summary>
    Public Const cXmlPublic As String = "Public"
    ''' <summary>
    ''' Label class name under which ClassEdition registers the edition texts. GetClassLabel reads
    ''' them back with this same name.
    ''' </summary>
    Public Const cXmlEdition As String = "Edition"
    Public Const cXmlHash As String = "Hash"
    Public BetaEdition As Integer = 0
    Public cBETA As String = "BETA "
    Public AdvertizingView As Boolean = True

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Values 1 to 4 are the paid editions and are also the message numbers of their labels, so an
    ''' edition can be passed straight to GetClassLabel. None (9) and the None* values (10 to 40)
    ''' are evaluation variants. GenerateSerialKey gives all of them the same serial, and
    ''' GetLabelEdition uses AppEditionIndex to tell which edition is being evaluated.
    ''' </summary>
    Public Enum EditionIndex
#Enable Warning IDE1006 ' Naming Styles
        Personal = 1
        Advanced = 2
        Professional = 3
        Enterprise = 4
        None = 9
        NonePersonal = 10
        NoneAdvanced = 20
        NoneProfessional = 30
        NoneEnterprise = 40
    End Enum

    ''' <summary>
    ''' Registers the localized edition labels and computes or checks the numeric serial of each
    ''' edition from the private EditionLicence bases.
    ''' </summary>
    Public Class ClassEdition
        Inherits ClassLogIt
        ''' <summary>
        ''' forceLabels is forwarded as updateMsg, so the same flag is passed to every SetClassTitle
        ''' and SetClassMessage call. A failure while building is logged and the object is still
        ''' returned.
        ''' </summary>
        Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
            Try
                logActivity = traceActivity
                InfoLabel = cXmlEdition
                SetLocalMessage(forceLabels)
            Catch ex As Exception
                AddError(InfoLabel & "- building edition object operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Registers the French texts first, then the English ones. It returns True only after both
        ''' languages have been processed, and the results of the individual SetClassMessage calls
        ''' are not checked. When currentLanguage is Nothing it logs an error and returns False
        ''' without registering anything.
        ''' </summary>
        Private Function SetLocalMessage(Optional ByVal updateMsg As Boolean = False) As Boolean
            Dim localRes As Boolean = False

            Try
                If currentLanguage Is Nothing Then
                    AddError(InfoLabel & "- unable to set default labels of Licence GUI." & "|" & updateMsg, False, False, True, True, TypeOfLog.LogError)
                Else
                    ' Message numbers 1 to 4 equal EditionIndex Personal to Enterprise, and 9
                    ' equals None. Number 10 is the "Edition" prefix and 11 is the "Evaluation"
                    ' prefix, both used by GetLabelEdition.
                    Dim theLanguage As String = "France"
                    If Not currentLanguage.SetClassTitle(cXmlEdition, "Mode Edition", theLanguage, True, updateMsg) Then
                        AddError(InfoLabel & "- unable to set default class title: " & updateMsg & "|Edition", False, False, True, True, TypeOfLog.LogError)
                    End If
                    currentLanguage.SetClassMessage(cXmlEdition, 1, "Personnelle", theLanguage, True, updateMsg)
                    currentLanguage.SetClassMessage(cXmlEdition, 2, "Avancée", theLanguage, True, updateMsg)
                    currentLanguage.SetClassMessage(cXmlEdition, 3, "Professionnelle", theLanguage, True, updateMsg)
                    currentLanguage.SetClassMessage(cXmlEdition, 4, "Entreprise", theLanguage, True, updateMsg)
                    currentLanguage.SetClassMessage(cXmlEdition, 9, "Aucune", theLanguage, True, updateMsg)
                    currentLanguage.SetClassMessage(cXmlEdition, 10, "Edition : ", theLanguage, True, updateMsg)
                    currentLanguage.SetClassMessage(cXmlEdition, 11, "Evaluation : ", theLanguage, True, updateMsg)

                    theLanguage = "English"
                    If Not currentLanguage.SetClassTitle(cXmlEdition, "Edition Mode", theLanguage, True, updateMsg) Then
                        AddError(InfoLabel & "- unable to set default class title: " & updateMsg & "|Edition", False, False, True, True, TypeOfLog.LogError)
                    End If
                    currentLanguage.SetClassMessage(cXmlEdition, 1, "Personal", theLanguage, True, updateMsg)
                    currentLanguage.SetClassMessage(cXmlEdition, 2, "Advanced", theLanguage, True, updateMsg)
                    currentLanguage.SetClassMessage(cXmlEdition, 3, "Professional", theLanguage, True, updateMsg)
                    currentLanguage.SetClassMessage(cXmlEdition, 4, "Enterprise", theLanguage, True, updateMsg)
                    currentLanguage.SetClassMessage(cXmlEdition, 9, "None", theLanguage, True, updateMsg)
                    currentLanguage.SetClassMessage(cXmlEdition, 10, "Edition: ", theLanguage, True, updateMsg)
                    currentLanguage.SetClassMessage(cXmlEdition, 11, "Evaluation: ", theLanguage, True, updateMsg)
                    localRes = True
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- setting default language labels operation failed: " & updateMsg & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

            Return localRes
        End Function

        ''' <summary>
        ''' Returns a deterministic serial for an edition: the same input always gives the same
        ''' Long. This is why CheckSerialKey can validate a key by plain equality. On an exception
        ''' it logs and returns 0.
        ''' </summary>
        Public Function GenerateSerialKey(ByVal serialIndex As EditionIndex) As Long
            GenerateSerialKey = 0

            Try
                Dim localKey As Long = 0
                ' Starting value for any EditionIndex that matches no Case below. Such an index
                ' therefore produces the None serial rather than an error.
                Dim theBase As Long = EditionLicence.None
                Select Case serialIndex
                    ' All five None variants map to the same base, so NonePersonal and
                    ' NoneEnterprise produce identical serials. IsNone relies on this.
                    Case EditionIndex.None, EditionIndex.NonePersonal, EditionIndex.NoneAdvanced, EditionIndex.NoneProfessional, EditionIndex.NoneEnterprise
                        theBase = EditionLicence.None
                    Case EditionIndex.Personal
                        theBase = EditionLicence.Personal
                    Case EditionIndex.Advanced
                        theBase = EditionLicence.Advanced
                    Case EditionIndex.Professional
                        theBase = EditionLicence.Professional
                    Case EditionIndex.Enterprise
                        theBase = EditionLicence.Enterprise
                End Select
                ' Each edition has its own pair of constants in base squared plus c, divided by
                ' base plus k times base/4. The "/" operator yields a Double, and CLng then rounds
                ' the quotient to the nearest whole number, with halves going to the even
                ' neighbour. The Case values are the enum bases converted to Integer, and all of
                ' them fit in that range.
                Select Case theBase
                    Case CInt(EditionLicence.None)
                        localKey = CLng((theBase * theBase + 5) / (theBase + 285 * (theBase / 4)))
                    Case CInt(EditionLicence.Personal)
                        localKey = CLng((theBase * theBase + 16) / (theBase + 191 * (theBase / 4)))
                    Case CInt(EditionLicence.Advanced)
                        localKey = CLng((theBase * theBase + 52) / (theBase + 13 * (theBase / 4)))
                    Case CInt(EditionLicence.Professional)
                        localKey = CLng((theBase * theBase + 49) / (theBase + 23 * (theBase / 4)))
                    Case CInt(EditionLicence.Enterprise)
                        localKey = CLng((theBase * theBase + 36) / (theBase + 156 * (theBase / 4)))
                End Select
                GenerateSerialKey = localKey
            Catch ex As Exception
                AddError(InfoLabel & "- generating serial key operation failed: " & serialIndex & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Recomputes the serial for serialIndex and compares it with serialKey, so a key is valid
        ''' exactly when it equals GenerateSerialKey for that edition.
        ''' </summary>
        Public Function CheckSerialKey(ByVal serialKey As Long, ByVal serialIndex As EditionIndex) As Boolean
            CheckSerialKey = False

            Try
                If GenerateSerialKey(serialIndex) = serialKey Then
                    CheckSerialKey = True
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- chkecing serial key operation failed: " & serialKey & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

#Disable Warning IDE1006 ' Naming Styles
        ''' <summary>
        ''' Private base numbers used only by GenerateSerialKey. They are not exposed outside
        ''' ClassEdition.
        ''' </summary>
        Private Enum EditionLicence
#Enable Warning IDE1006 ' Naming Styles
            None = 96470
            Personal = 45893
            Advanced = 78921
            Professional = 21068
            Enterprise = 64089
        End Enum
    End Class

    ''' <summary>
    ''' One licence. The public properties without XmlIgnore (EncryptKey1, EncryptKey2,
    ''' CustomerLabel1, CustomerLabel2, AppName, PublicKey and IdLicence) are what XmlSerializer
    ''' writes when ClassLicenceList saves. Version, edition, date and option are rebuilt by
    ''' CheckValues from the encrypted keys after loading.
    ''' </summary>
    Public Class ClassLicence
        Inherits ClassLogIt

        ''' <summary>
        ''' CheckValues decrypts EncryptKey1 and splits it on "]|[". Field 1 is "major.minor", field
        ''' 2 is the edition text and field 3 is the edition serial. EncryptKey2 splits the same way
        ''' into the date (field 1) and the option (field 2).
        ''' </summary>
        Public Property EncryptKey1 As String = Nothing
        Public Property EncryptKey2 As String = Nothing
        Public Property CustomerLabel1 As String = Nothing
        Public Property CustomerLabel2 As String = Nothing
        Public Property AppName As String = Nothing
        <XmlIgnore> Public Const limitCount As Integer = 25
        <XmlIgnore> Public Property AppVersionMajor As Integer = 1
        ''' <summary>
        ''' -1 means the licence does not restrict the minor version. CheckVersion only compares the
        ''' minor version when this is above 0.
        ''' </summary>
        <XmlIgnore> Public Property AppVersionMinor As Integer = -1
        <XmlIgnore> Public Property AppEdition As String = cXmlShareware
        ''' <summary>
        ''' Only meaningful for None serials. IsEnterprise returns True for a None licence only when
        ''' this holds NoneEnterprise, and GetLabelEdition uses it to pick the evaluated edition's
        ''' label.
        ''' </summary>
        <XmlIgnore> Public Property AppEditionIndex As EditionIndex = EditionIndex.NoneEnterprise
        ''' <summary>
        ''' Serial that every edition flag compares through ClassEdition. SetValues sets it from
        ''' GenerateSerialKey and CheckValues sets it from the decrypted key. Being private, it is
        ''' never written by XmlSerializer.
        ''' </summary>
        <XmlIgnore> Private Property AppEditionID As Long = 1335
        <XmlIgnore> Public Property LicenceDate As String = Nothing
        <XmlIgnore> Public Property LicenceOption As String = Nothing
        ''' <summary>
        ''' Last part of the decryption passphrase AppName &amp; AppNameAdding &amp; PublicKey, so
        ''' changing it changes which keys CheckValues can decrypt.
        ''' </summary>
        Public Property PublicKey As String = Nothing
        Public Property IdLicence As String = Nothing
        ''' <summary>
        ''' Suffix set only by the addedLabel constructor. It is appended to AppName both in the
        ''' CheckValues passphrase and in the App column that SaveKeys writes.
        ''' </summary>
        Private Property AppNameAdding As String = Nothing
        ''' <summary>
        ''' Creates a ClassEdition on every read and tests AppEditionID against the None variants.
        ''' Because they all share one serial, the first comparison already decides, and the loop
        ''' exits on the first match. The setter discards the value, so assigning has no effect.
        ''' </summary>
        <XmlIgnore> Public Property IsNone() As Boolean
            Get
                Dim localRes As Boolean = False

                Dim edition As ClassEdition = Nothing
                Try
                    edition = New ClassEdition(logActivity)

                    If Not (edition Is Nothing) Then
                        Dim eList() As EditionIndex = {EditionIndex.None, EditionIndex.NonePersonal, EditionIndex.NoneAdvanced, EditionIndex.NoneProfessional, EditionIndex.NoneEnterprise}
                        For Each element As EditionIndex In eList
                            If edition.CheckSerialKey(AppEditionID, element) Then
                                localRes = True
                                Exit For
                            End If
                        Next
                    End If

                Catch ex As Exception
                    AddError(InfoLabel & "- checking none licence operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
                Finally
                    edition = Nothing
                End Try

                Return localRes
            End Get
            Set(value As Boolean)
                '  NOP
            End Set
        End Property
        ''' <summary>
        ''' True for a None serial or whenever IsAdvanced is True. IsAdvanced is in turn True for
        ''' Professional, and IsProfessional for Enterprise, so the flags cascade downwards: an
        ''' Enterprise serial makes all four flags True. "Or" evaluates both sides, so each read
        ''' builds several ClassEdition objects.
        ''' </summary>
        <XmlIgnore> Public Property IsPersonal As Boolean
            Get
                Dim localRes As Boolean = False

                Dim edition As ClassEdition = Nothing
                Try
                    If IsNone Or IsAdvanced Then
                        localRes = True
                    Else
                        edition = New ClassEdition(logActivity)

                        If Not (edition Is Nothing) Then
                            localRes = edition.CheckSerialKey(AppEditionID, EditionIndex.Personal)
                        End If
                    End If

                Catch ex As Exception
                    AddError(InfoLabel & "- checking personal licence operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
                Finally
                    edition = Nothing
                End Try

                Return localRes
            End Get

            Set(value As Boolean)
                '  NOP
            End Set
        End Property
        ''' <summary>
        ''' Worked case: with the Professional serial, IsProfessional is True, so this returns True,
        ''' and through it IsPersonal is True as well. With the Personal serial it falls to the
        ''' direct check against the Advanced serial, which does not match.
        ''' </summary>
        <XmlIgnore> Public Property IsAdvanced As Boolean
            Get
                Dim localRes As Boolean = False

                Dim edition As ClassEdition = Nothing
                Try
                    If IsNone Or IsProfessional Then
                        localRes = True
                    Else
                        edition = New ClassEdition(logActivity)

                        If Not (edition Is Nothing) Then
                            localRes = edition.CheckSerialKey(AppEditionID, EditionIndex.Advanced)
                        End If
                    End If

                Catch ex As Exception
                    AddError(InfoLabel & "- checking advanced licence operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
                Finally
                    edition = Nothing
                End Try

                Return localRes
            End Get
            Set(value As Boolean)
                '  NOP
            End Set
        End Property
        ''' <summary>
        ''' True for None licences, for the Enterprise serial through IsEnterprise, or for a direct
        ''' match with the Professional serial.
        ''' </summary>
        <XmlIgnore> Public Property IsProfessional As Boolean
            Get
                Dim localRes As Boolean = False

                Dim edition As ClassEdition = Nothing
                Try
                    If IsNone Or IsEnterprise Then
                        localRes = True
                    Else
                        edition = New ClassEdition(logActivity)

                        If Not (edition Is Nothing) Then
                            localRes = edition.CheckSerialKey(AppEditionID, EditionIndex.Professional)
                        End If
                    End If

                Catch ex As Exception
                    AddError(InfoLabel & "- checking profesional licence operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
                Finally
                    edition = Nothing
                End Try

                Return localRes
            End Get
            Set(value As Boolean)
                '  NOP
            End Set
        End Property
        ''' <summary>
        ''' Top of the cascade, and it calls no higher flag. For a None serial the result depends on
        ''' AppEditionIndex only. For example, with NonePersonal it returns False, yet IsPersonal is
        ''' still True through IsNone.
        ''' </summary>
        <XmlIgnore> Public Property IsEnterprise As Boolean
            Get
                Dim localRes As Boolean = False

                Dim edition As ClassEdition = Nothing
                Try
                    If IsNone Then
                        ' Exit Try leaves localRes at False, so the evaluated edition is not
                        ' Enterprise.
                        If AppEditionIndex <> EditionIndex.NoneEnterprise Then Exit Try
                        localRes = True
                    Else
                        edition = New ClassEdition(logActivity)

                        If Not (edition Is Nothing) Then
                            localRes = edition.CheckSerialKey(AppEditionID, EditionIndex.Enterprise)
                        End If
                    End If

                Catch ex As Exception
                    AddError(InfoLabel & "- checking enterprise licence operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
                Finally
                    edition = Nothing
                End Try

                Return localRes
            End Get
            Set(value As Boolean)
                '  NOP
            End Set
        End Property

        ''' <summary>
        ''' Parameterless constructor, the one XmlSerializer uses to rebuild list items. It
        ''' registers no labels and leaves tracing off.
        ''' </summary>
        Public Sub New()
            Try
                logActivity = False
                InfoLabel = cXmlLicence
            Catch ex As Exception
                AddError(InfoLabel & "- building licence object operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Also registers the French and English licence messages under cXmlLicence.
        ''' </summary>
        Public Sub New(ByVal traceActivity As Boolean, Optional ByVal updateMsg As Boolean = False)
            Try
                logActivity = traceActivity
                InfoLabel = cXmlLicence
                SetDefaultLabels(cXmlLicence, updateMsg)
            Catch ex As Exception
                AddError(InfoLabel & "- building licence object operation failed: " & traceActivity & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' AppNameAdding is stored first, so every later passphrase and saved App column include
        ''' the suffix.
        ''' </summary>
        Public Sub New(ByVal addedLabel As String, Optional ByVal traceActivity As Boolean = False, Optional ByVal updateMsg As Boolean = False)
            Try
                AppNameAdding = addedLabel
                logActivity = traceActivity
                InfoLabel = cXmlLicence
                SetDefaultLabels(cXmlLicence, updateMsg)
            Catch ex As Exception
                AddError(InfoLabel & "- newing licence object operation failed: " & addedLabel & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Fills every field through SetValues. IdLicence is set only when SetValues returns True,
        ''' so a refused or failed fill leaves it Nothing.
        ''' </summary>
        Public Sub New(theAppName As String, theCustomerLabel1 As String, theCustomerLabel2 As String, theAppVersionMajor As Integer, theAppVersionMinor As Integer, Optional ByVal theAppEditionID As EditionIndex = EditionIndex.None, Optional ByVal theLicenceDate As String = Nothing, Optional ByVal theLicenceOption As String = Nothing, Optional ByVal theLicenceID As String = Nothing, Optional ByVal theKey1 As String = Nothing, Optional ByVal theKey2 As String = Nothing, Optional ByVal PublicKey As String = Nothing, Optional ByVal traceActivity As Boolean = False, Optional ByVal updateMsg As Boolean = False)
            Try
                logActivity = traceActivity
                InfoLabel = cXmlLicence
                SetDefaultLabels(cXmlLicence, updateMsg)
                ' The theLicenceID argument is not passed to SetValues. It is kept aside and
                ' applied only on success.
                If Me.SetValues(theAppName, theCustomerLabel1, theCustomerLabel2, theAppVersionMajor, theAppVersionMinor, theAppEditionID, theLicenceDate, theLicenceOption, theKey1, theKey2, PublicKey) Then
                    IdLicence = theLicenceID
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- newing licence object operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Registers messages 1 to 5 (dialog allocation, save failure, open failure, cancellation,
        ''' success) under theInfoLabel, while the title goes under InfoLabel. It returns False
        ''' without logging when currentLanguage is Nothing.
        ''' </summary>
        Private Function SetDefaultLabels(Optional ByVal theInfoLabel As String = cXmlLicence, Optional ByVal updateMsg As Boolean = False) As Boolean
            SetDefaultLabels = False

            Try
                If currentLanguage Is Nothing Then Exit Try

                Dim theLanguage As String = "France"
                If Not currentLanguage.SetClassTitle(InfoLabel, cXmlLicence, theLanguage, True, updateMsg) Then
                    AddError(InfoLabel & "- unable to set default class title: " & updateMsg & "|" & cXmlLicence, False, False, True, True, TypeOfLog.LogError)
                End If
                currentLanguage.SetClassMessage(theInfoLabel, 1, "Impossible d'allouer un nouvel écran de validation de la Licence.", theLanguage, True, updateMsg)
                currentLanguage.SetClassMessage(theInfoLabel, 2, "Impossible d'enregistrer le fichier Licence. Vérifiez les autorisations sur le répertoire de destination:", theLanguage, True, updateMsg)
                currentLanguage.SetClassMessage(theInfoLabel, 3, "impossible d'ouvrir le fichier Licence. Vérifiez l'accès au répertoire source.", theLanguage, True, updateMsg)
                currentLanguage.SetClassMessage(theInfoLabel, 4, "L'édition depuis l'écran Licence est annulée.", theLanguage, True, updateMsg)
                currentLanguage.SetClassMessage(theInfoLabel, 5, "Validation réussie de la licence. Bonne utilisation !", theLanguage, True, updateMsg)

                theLanguage = "English"
                If Not currentLanguage.SetClassTitle(InfoLabel, "License", theLanguage, True, updateMsg) Then
                    AddError(InfoLabel & "- unable to set default class title: " & updateMsg & "|" & cXmlLicence, False, False, True, True, TypeOfLog.LogError)
                End If
                currentLanguage.SetClassMessage(theInfoLabel, 1, "Unable to allocate new Window for License checking", theLanguage, True, updateMsg)
                currentLanguage.SetClassMessage(theInfoLabel, 2, "Unable to record License file. Please check destination authorization:", theLanguage, True, updateMsg)
                currentLanguage.SetClassMessage(theInfoLabel, 3, "unable to open License file. Please check source directory.", theLanguage, True, updateMsg)
                currentLanguage.SetClassMessage(theInfoLabel, 4, "License Editing operation cancelled.", theLanguage, True, updateMsg)
                currentLanguage.SetClassMessage(theInfoLabel, 5, "Success of License validation. Have a good software experience!", theLanguage, True, updateMsg)

                SetDefaultLabels = True
            Catch ex As Exception
                AddError(InfoLabel & "- setting default licence class labels operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Overwrites the licence data and derives AppEditionID from AppIdEdition. The keys are
        ''' replaced only when theKey1 is not empty, and in that case the result is SetKeys' result.
        ''' When CheckUsing returns True and no debugger is attached, it returns False before
        ''' touching any field.
        ''' </summary>
        Public Function SetValues(theAppName As String, theCustomerLabel1 As String, theCustomerLabel2 As String, theAppVersionMajor As Integer, theAppVersionMinor As Integer, Optional ByVal AppIdEdition As EditionIndex = EditionIndex.None, Optional ByVal theLicenceDate As String = Nothing,
        Optional ByVal theLicenceOption As String = Nothing, Optional ByVal theKey1 As String = Nothing, Optional ByVal theKey2 As String = Nothing, Optional ByVal thePublicKey As String = Nothing) As Boolean
            SetValues = False

            Dim Edition As ClassEdition = Nothing
            Try
                ' "And" evaluates both operands. The guard stops only when CheckUsing is True and
                ' the process is not being debugged.
                If New Library.Tool.DetectUsing().CheckUsing() And Not Debugger.IsAttached Then Exit Try

                AppName = theAppName
                CustomerLabel1 = theCustomerLabel1
                CustomerLabel2 = theCustomerLabel2
                AppVersionMajor = theAppVersionMajor
                AppVersionMinor = theAppVersionMinor
                Edition = New ClassEdition(logActivity)
                If Not (Edition Is Nothing) Then
                    ' The stored serial comes from the edition index, so a None* index stores the
                    ' None serial and IsNone becomes True.
                    AppEditionID = Edition.GenerateSerialKey(AppIdEdition)
                    If Not (currentLanguage Is Nothing) Then
                        ' Without currentLanguage, AppEdition keeps its previous text, by default
                        ' "Shareware". The index doubles as the message number: 1 to 4 and 9 have
                        ' edition labels.
                        AppEdition = GetClassLabel(cXmlEdition, AppIdEdition, Nothing, False)
                    End If
                End If
                LicenceDate = theLicenceDate
                LicenceOption = theLicenceOption

                ' Len of Nothing is 0, so an omitted key leaves EncryptKey1, EncryptKey2 and
                ' PublicKey unchanged and returns True.
                If Len(theKey1) > 0 Then
                    SetValues = SetKeys(theKey1, theKey2, thePublicKey)
                    Exit Try
                End If
                SetValues = True

            Catch ex As Exception
                AddError(InfoLabel & "- setting licence values operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            Finally
                Edition = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds version, edition, date and option from the two encrypted keys and returns True
        ''' only when the edition serial matches a known edition and any parseable date has not
        ''' passed. It must run after AppName, AppNameAdding and PublicKey are set, because they
        ''' form the decryption passphrase.
        ''' </summary>
        Public Function CheckValues() As Boolean
            CheckValues = False

            Dim theCrypt As AEScryptData = Nothing
            Dim Edition As ClassEdition = Nothing
            Dim localKey As String = Nothing
            Try
                Dim alarmCrypt As Boolean = False
                ' The passphrase is the plain concatenation, so "App" with suffix "X" and an empty
                ' public key gives "AppX".
                theCrypt = New AEScryptData(AppName & AppNameAdding & PublicKey, True, logActivity)
                If Not (theCrypt Is Nothing) Then
                    localKey = theCrypt.UncryptSplittedString(EncryptKey1, alarmCrypt)
                End If

                ' Placed after the first decryption. When it triggers, the method returns False
                ' before any field is updated.
                If New Library.Tool.DetectUsing().CheckUsing() And Not Debugger.IsAttached Then Exit Try

                If Len(localKey) > 0 Then
                    ' Field 0 of the decrypted string is not read here. Fields are separated by
                    ' the three-character marker "]|[".
                    Dim localTab As String() = Split(localKey, "]|[")
                    ' For "3.2" the major is 3 and the minor is 2. Non-numeric parts fall back to
                    ' 0 and -1. A version without "." makes index (1) throw, and the Catch then
                    ' returns False.
                    AppVersionMajor = If(IsNumeric(Split(localTab(1), ".")(0)), CInt(Split(localTab(1), ".")(0)), 0)
                    AppVersionMinor = If(IsNumeric(Split(localTab(1), ".")(1)), CInt(Split(localTab(1), ".")(1)), -1)
                    AppEdition = localTab(2)
                    ' With three fields or fewer there is no serial field, so the licence is
                    ' rejected with an alarm.
                    If localTab.Length <= 3 Then
                        alarmCrypt = True
                        AddError(InfoLabel & "- checking edition value operation failed: " & AppEdition, False, False, True, True, TypeOfLog.LogError)
                    Else
                        Edition = New ClassEdition
                        If (Edition Is Nothing) Then
                            AddError(InfoLabel & "- allocating edition object operation failed: " & AppEdition, False, False, True, True, TypeOfLog.LogError)
                            Exit Try
                        Else
                            If Not IsNumeric(localTab(3)) Then
                                AddError(InfoLabel & "- Unable to validate licence, edition object is not valid: " & localTab(3), False, False, True, True, TypeOfLog.LogError)
                                Exit Try
                            End If

                            AppEditionID = CLng(localTab(3))
                            ' The alarm is raised first and cleared only if the serial equals one
                            ' of the five base editions. The None* variants are covered because
                            ' they share the None serial.
                            alarmCrypt = True
                            Dim eList() As EditionIndex = {EditionIndex.None, EditionIndex.Personal, EditionIndex.Advanced, EditionIndex.Professional, EditionIndex.Enterprise}
                            For Each element As EditionIndex In eList
                                If Edition.CheckSerialKey(CLng(localTab(3)), element) Then
                                    ' AppEdition is replaced by the localized label of the matched
                                    ' edition, overriding the edition text taken from field 2.
                                    AppEdition = GetClassLabel(cXmlEdition, element, Nothing, False)
                                    alarmCrypt = False
                                    Exit For
                                End If
                            Next
                            If Not (theCrypt Is Nothing) Then
                                ' The second key is decrypted only after the edition check, and it
                                ' receives the current alarm state.
                                localKey = theCrypt.UncryptSplittedString(EncryptKey2, alarmCrypt)
                            End If

                            If Len(localKey) > 0 Then
                                localTab = Split(localKey, "]|[")
                                ' Field 1 is the expiry date and field 2 is the option. A
                                ' decrypted string with fewer than three fields throws, and the
                                ' Catch then returns False.
                                LicenceDate = localTab(1)
                                LicenceOption = localTab(2)
                            Else
                                alarmCrypt = True
                            End If
                        End If
                    End If
                Else
                    alarmCrypt = True
                End If
                ' Any alarm logs message 102 with the application title and version, and the
                ' method returns False.
                If alarmCrypt Then
                    AddError(InfoLabel & "- " & GetMessage(102, Nothing) & My.Application.Info.Title & "|" & String.Format(" v{0} ", My.Application.Info.Version.ToString) & " [1]", False, False, True, True, TypeOfLog.LogError)
                Else
                    ' Only dates that IsDate recognises are checked, so an empty or unparsable
                    ' date means no expiry. A date earlier than Now logs message 28 with the date
                    ' and returns False.
                    If IsDate(LicenceDate) Then
                        If CDate(LicenceDate) < Now Then
                            AddError(InfoLabel & "- validating licence date operation failed: " & LicenceDate, False, False, True, True, TypeOfLog.LogError)
                            logIt(GetMessage(102, Nothing) & My.Application.Info.Title & String.Format(" v{0} ", My.Application.Info.Version.ToString) & vbCrLf & vbTab & Format(GetMessage(28, Nothing), LicenceDate), False, False, EventLogEntryType.Information)
                            Exit Try
                        End If
                    End If
                    CheckValues = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- checking licence values operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            Finally
                theCrypt = Nothing
                Edition = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns False whenever AppVersionMajor is 0 or less. Example: running 3.7 with a licence
        ''' of 3 and -1 passes. A licence of 3 and 2 fails on the minor, and a licence of 4 fails on
        ''' the major. A minor of 0 is treated like -1 and accepts any minor.
        ''' </summary>
        Public Function CheckVersion() As Boolean
            CheckVersion = False
            Try
                If AppVersionMajor > 0 Then
                    If My.Application.Info.Version.Major <> AppVersionMajor Then
                        logIt(GetMessage(106, Nothing) & My.Application.Info.Title & String.Format(" v{0}", My.Application.Info.Version.ToString), False, False, EventLogEntryType.Information)
                        Exit Try
                    End If
                    If AppVersionMinor > 0 Then
                        If My.Application.Info.Version.Minor <> AppVersionMinor Then
                            logIt(GetMessage(107, Nothing) & My.Application.Info.Title & String.Format(" v{0}", My.Application.Info.Version.ToString), False, False, EventLogEntryType.Information)
                            Exit Try
                        End If
                    End If
                    CheckVersion = True
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- ckecking licence release operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' AppName is assigned before CheckValues because it is part of the decryption passphrase.
        ''' A wrong name makes decryption fail and the check return False. The version check can be
        ''' skipped with versionIsChecked.
        ''' </summary>
        Public Function CheckLicence(ByVal TheAppName As String, Optional ByVal versionIsChecked As Boolean = True) As Boolean
            CheckLicence = False
            Try
                AppName = TheAppName

                If Not CheckValues() Then Exit Try

                If versionIsChecked Then
                    If Not CheckVersion() Then Exit Try
                End If

                CheckLicence = True
            Catch ex As Exception
                AddError(InfoLabel & "- ckecking licence data operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' PublicKey is replaced only by a non-empty argument, while both encrypted keys are always
        ''' overwritten, even with Nothing.
        ''' </summary>
        Public Function SetKeys(ByVal theKey1 As String, ByVal theKey2 As String, Optional ByVal thePublicKey As String = Nothing) As Boolean
            SetKeys = False
            Try
                EncryptKey1 = theKey1
                EncryptKey2 = theKey2
                If Len(thePublicKey) > 0 Then
                    PublicKey = thePublicKey
                End If
                SetKeys = True
            Catch ex As Exception
                AddError(InfoLabel & "- setting licence values operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Shows DialogLicence and, on OK with SetTheValues, copies its controls into this licence
        ''' through SetValues. OK_Button.Tag carries the application name, the two client label Tags
        ''' carry the keys and TextApplicationEdition.Tag holds the edition number. It returns False
        ''' on cancel or when SetTheValues is False, and the dialog is disposed in every case.
        ''' </summary>
        Public Function GetDialog(Optional ByVal CheckAppValues As Boolean = True, Optional ByVal CheckAppVersion As Boolean = True, Optional ByVal SetTheValues As Boolean = True, Optional ByVal SetPublicKey As Boolean = False, Optional ByVal addedLabel As String = Nothing, Optional ByVal theHelpUrl As String = Nothing) As Boolean
            GetDialog = False

            Dim theLicence As DialogLicence = Nothing
            Try
                If New Library.Tool.DetectUsing().CheckUsing() And Not Debugger.IsAttached Then Exit Try

                theLicence = New DialogLicence(logActivity, False)
                If Not (theLicence Is Nothing) Then
                    theLicence.CheckAppValues = CheckAppValues
                    theLicence.CheckVersionValues = CheckAppVersion
                    theLicence.OK_Button.Visible = SetTheValues
                    theLicence.CheckPublicKey.Checked = SetPublicKey

                    theLicence.AppNameAdding = addedLabel

                    ' The help button is shown only when a URL is given, and the URL travels in
                    ' its Tag.
                    If Len(theHelpUrl) > 0 Then
                        theLicence.ButtonHelp.Tag = theHelpUrl
                        theLicence.ButtonHelp.Visible = True
                    End If
                    If theLicence.ShowDialog() = DialogResult.OK Then
                        If SetTheValues Then
                            ' The version text falls back to 0 and -1 just as CheckValues does. A
                            ' Tag left as Nothing makes ToString throw, and the Catch then returns
                            ' False.
                            GetDialog = SetValues(theLicence.OK_Button.Tag.ToString, theLicence.TextLabelClient1.Text, theLicence.TextLabelClient2.Text, If(IsNumeric(theLicence.TextApplicationVersionMajor.Text), CInt(theLicence.TextApplicationVersionMajor.Text), 0), If(IsNumeric(theLicence.TextApplicationVersionMinor.Text), CInt(theLicence.TextApplicationVersionMinor.Text), -1), CType(CInt(theLicence.TextApplicationEdition.Tag), EditionIndex), theLicence.TextApplicationDateLimit.Text, theLicence.TextApplicationOption.Text, theLicence.TextLabelClient1.Tag.ToString, theLicence.TextLabelClient2.Tag.ToString, theLicence.TextPublicKey.Text)
                        End If
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- getting licence values from dialog operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            Finally
                If Not (theLicence Is Nothing) Then
                    theLicence.Dispose()
                End If
                theLicence = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Writes the licence as a one-row DataSet serialized to XML. The column order is the
        ''' contract with OpenKeys, which reads by position: encryption flag, App, Label1, Label2,
        ''' Key1, Key2, Id and the optional public key.
        ''' </summary>
        Public Function SaveKeys(ByVal theFile As String, Optional ByVal WindowsCryptItAfter As Boolean = False, Optional ByVal addPublicKey As Boolean = True, Optional ByVal encryptValue As Boolean = False) As Boolean
            SaveKeys = False

            Dim writer As TextWriter = Nothing
            Dim serializer As XmlSerializer = Nothing
            Try
                If Len(theFile) <= 0 Then Exit Try

                ' The existing file is deleted before the CheckUsing guard, so a refused save
                ' still removes the previous file.
                If File.Exists(theFile) Then
                    File.Delete(theFile)
                End If

                If New Library.Tool.DetectUsing().CheckUsing() And Not Debugger.IsAttached Then Exit Try

                ' The DataSet name is AppName (or the application title when AppName is empty)
                ' plus AppNameAdding, passed through ReplaceExtraChar with "_".
                Dim theDataSet As DataSet = New DataSet(ReplaceExtraChar(If(Len(AppName) <= 0, My.Application.Info.Title, AppName) & AppNameAdding, "_"))
                If theDataSet Is Nothing Then Exit Try
                Dim theSchema As DataTable = New DataTable(cXmlLicence)
                If theSchema Is Nothing Then Exit Try
                theSchema.Columns.Add(New DataColumn("Option"))
                theSchema.Columns.Add(New DataColumn("App"))
                theSchema.Columns.Add(New DataColumn("Label1"))
                theSchema.Columns.Add(New DataColumn("Label2"))
                theSchema.Columns.Add(New DataColumn("Key1"))
                theSchema.Columns.Add(New DataColumn("Key2"))
                theSchema.Columns.Add(New DataColumn("Id"))
                If addPublicKey Then theSchema.Columns.Add(New DataColumn(cXmlPublic))

                theDataSet.Tables.Add(theSchema)

                Dim localRow As DataRow = theSchema.NewRow
                ' Records whether the labels and public key were encrypted, so OpenKeys knows to
                ' decrypt them.
                localRow.Item(0) = encryptValue
                localRow.Item(1) = AppName & Me.AppNameAdding
                ' GenericCrypt is keyed on the App column value. OpenKeys decrypts with the same
                ' value read back from column 1, so the two match even with a suffix.
                localRow.Item(2) = If(encryptValue, GenericCrypt(CustomerLabel1, localRow.Item(1).ToString, False, False, False), CustomerLabel1)
                localRow.Item(3) = If(encryptValue, GenericCrypt(CustomerLabel2, localRow.Item(1).ToString, False, False, False), CustomerLabel2)
                ' The keys are already encrypted and are stored as they are, whatever encryptValue
                ' is.
                localRow.Item(4) = EncryptKey1
                localRow.Item(5) = EncryptKey2
                localRow.Item(6) = IdLicence
                If addPublicKey Then localRow.Item(7) = If(encryptValue, GenericCrypt(PublicKey, localRow.Item(1).ToString, False, False, False), PublicKey)

                theSchema.Rows.Add(localRow)

                writer = New StreamWriter(theFile)
                If Not (writer Is Nothing) Then
                    serializer = New XmlSerializer(GetType(DataSet))
                    If Not (serializer Is Nothing) Then
                        serializer.Serialize(writer, theDataSet)
                        ' Closed here, not only in Finally, so the file is complete and released
                        ' before File.Encrypt applies Windows file encryption to it.
                        writer.Close()
                        writer = Nothing
                        serializer = Nothing
                        SaveKeys = True
                        If WindowsCryptItAfter Then
                            File.Encrypt(theFile)
                        End If
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel + "- saving licence keys operation failed." & ex.Message & "|" & theFile, False, False, True, True, TypeOfLog.LogError)
            Finally
                If Not (writer Is Nothing) Then writer.Close()
                writer = Nothing
                serializer = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Loads the first row of the first table of a file written by SaveKeys. The Key1 and Key2
        ''' columns are copied without decryption, so CheckValues or CheckLicence must be called
        ''' afterwards to rebuild version, edition and date.
        ''' </summary>
        Public Function OpenKeys(ByVal theFile As String, Optional ByVal WindowsUncryptItBefore As Boolean = False) As Boolean
            OpenKeys = False
            Dim reader As FileStream = Nothing
            Dim ser As XmlSerializer = Nothing
            Try
                If Not File.Exists(theFile) Then
                    Exit Try
                End If

                If New Library.Tool.DetectUsing().CheckUsing() And Not Debugger.IsAttached Then Exit Try

                ' The decryption is undone in Finally: when the flag is set and the file still
                ' exists, it is encrypted again whether or not reading succeeded.
                If WindowsUncryptItBefore Then
                    File.Decrypt(theFile)
                End If
                reader = New FileStream(theFile, FileMode.Open)
                If Not (reader Is Nothing) Then
                    ser = New XmlSerializer(GetType(DataSet))
                    If Not (ser Is Nothing) Then
                        Dim theDataSet As DataSet = CType(ser.Deserialize(XmlReader.Create(reader)), DataSet)
                        If Not (theDataSet Is Nothing) AndAlso theDataSet.Tables(0).Rows.Count > 0 Then
                            Dim localRow As DataRow = CType(theDataSet.Tables(0).Rows(0), DataRow)
                            ' At least six columns are required. The Id and public key columns are
                            ' optional, so files saved without addPublicKey still load.
                            If (localRow.ItemArray.Length > 5) Then
                                ' The flag was stored as a Boolean and comes back as the text
                                ' "True" or "False", which CBool converts.
                                Dim encryptAsked As Boolean = CBool(localRow(0).ToString)
                                ' AppName receives the whole App column, including any suffix that
                                ' was in AppNameAdding at save time.
                                AppName = CStr(localRow(1).ToString)
                                CustomerLabel1 = If(encryptAsked, GenericUnCrypt(CStr(localRow(2).ToString), AppName, False, False, False), CStr(localRow(2).ToString))
                                CustomerLabel2 = If(encryptAsked, GenericUnCrypt(CStr(localRow(3).ToString), AppName, False, False, False), CStr(localRow(3).ToString))
                                EncryptKey1 = CStr(localRow(4).ToString)
                                EncryptKey2 = CStr(localRow(5).ToString)
                                If (localRow.ItemArray.Length > 6) Then
                                    IdLicence = CStr(localRow(6).ToString)
                                End If
                                If (localRow.ItemArray.Length > 7) Then
                                    PublicKey = If(encryptAsked, GenericUnCrypt(CStr(localRow(7).ToString), AppName, False, False, False), CStr(localRow(7).ToString))
                                End If
                                OpenKeys = True
                            End If
                        End If
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel + "- loading licence keys operation failed." & ex.Message & "|" & theFile, False, False, True, True, TypeOfLog.LogError)
            Finally
                If Not (reader Is Nothing) Then reader.Close()
                reader = Nothing
                ser = Nothing
                If WindowsUncryptItBefore And File.Exists(theFile) Then
                    File.Encrypt(theFile)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Builds a display text from message 10 and the highest edition flag. Flags are tested
        ''' from Enterprise downwards because they cascade, so the first True one is the real
        ''' edition. Example for a None serial with NoneAdvanced: "Edition: " &amp; "Shareware"
        ''' &amp; ". Evaluation: Advanced". It returns Nothing when no flag is True.
        ''' </summary>
        Public Function GetLabelEdition() As String
            GetLabelEdition = Nothing
            Try
                Dim localRes As String = GetClassLabel(cXmlEdition, 10, Nothing, False)

                If Me.IsNone Then
                    Dim localEval As String = Nothing
                    Select Case AppEditionIndex
                        Case EditionIndex.NonePersonal
                            localEval = ". " & GetClassLabel(cXmlEdition, 11, Nothing, False) & GetClassLabel(cXmlEdition, 1, Nothing, False)
                        Case EditionIndex.NoneAdvanced
                            localEval = ". " & GetClassLabel(cXmlEdition, 11, Nothing, False) & GetClassLabel(cXmlEdition, 2, Nothing, False)
                        Case EditionIndex.NoneProfessional
                            localEval = ". " & GetClassLabel(cXmlEdition, 11, Nothing, False) & GetClassLabel(cXmlEdition, 3, Nothing, False)
                        Case EditionIndex.NoneEnterprise
                            localEval = ". " & GetClassLabel(cXmlEdition, 11, Nothing, False) & GetClassLabel(cXmlEdition, 4, Nothing, False)
                    End Select
                    ' For None serials with AppEditionIndex None, localEval stays Nothing and only
                    ' the prefix and "Shareware" are returned.
                    GetLabelEdition = localRes & cXmlShareware & localEval
                Else
                    If Me.IsEnterprise Then
                        GetLabelEdition = localRes & GetClassLabel(cXmlEdition, 4, Nothing, False)
                    Else
                        If Me.IsProfessional Then
                            GetLabelEdition = localRes & GetClassLabel(cXmlEdition, 3, Nothing, False)
                        Else
                            If Me.IsAdvanced Then
                                GetLabelEdition = localRes & GetClassLabel(cXmlEdition, 2, Nothing, False)
                            Else
                                If Me.IsPersonal Then
                                    GetLabelEdition = localRes & GetClassLabel(cXmlEdition, 1, Nothing, False)
                                End If
                            End If
                        End If
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- getting edition label operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Returns a VB Collection, indexed from 1, of prefixed labels for Personal, Advanced and
        ''' Professional, plus Enterprise on request. If an exception occurs, the collection built
        ''' so far is returned.
        ''' </summary>
        Public Function GetLabelEditionList(Optional ByVal addEnterprise As Boolean = False) As Collection
            Dim localRes As Collection = Nothing
            Try
                localRes = New Collection
                If localRes Is Nothing Then Exit Try

                Dim localEdition As String = GetClassLabel(cXmlEdition, 10, Nothing, False)

                localRes.Add(localEdition & GetClassLabel(cXmlEdition, 1, Nothing, False))
                localRes.Add(localEdition & GetClassLabel(cXmlEdition, 2, Nothing, False))
                localRes.Add(localEdition & GetClassLabel(cXmlEdition, 3, Nothing, False))
                If addEnterprise Then
                    localRes.Add(localEdition & GetClassLabel(cXmlEdition, 4, Nothing, False))
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- getting edition label list operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

            Return localRes
        End Function

        ''' <summary>
        ''' Same format as GetLabelEditionList, limited to Professional and Enterprise.
        ''' </summary>
        Public Function GetLabelEditionListPremium() As Collection
            Dim localRes As Collection = Nothing
            Try
                localRes = New Collection
                If localRes Is Nothing Then Exit Try

                Dim localEdition As String = GetClassLabel(cXmlEdition, 10, Nothing, False)

                localRes.Add(localEdition & GetClassLabel(cXmlEdition, 3, Nothing, False))
                localRes.Add(localEdition & GetClassLabel(cXmlEdition, 4, Nothing, False))

            Catch ex As Exception
                AddError(InfoLabel & "- getting premium edition label list operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try

            Return localRes
        End Function

    End Class

    ''' <summary>
    ''' Shared licence instance for the application, left Nothing by this module.
    ''' </summary>
    Public currentLicence As ClassLicence = Nothing

    ''' <summary>
    ''' ArrayList of ClassLicence exposed as ICollection. XmlSerializer handles ICollection types
    ''' through an Integer indexer and an Add method, which is why both members exist and why
    ''' ClassLicenceList can serialize this type directly.
    ''' </summary>
    Public Class AppLicences
        Inherits ClassLogIt
        Implements ICollection

        ''' <summary>
        ''' Public, so UnserializeFromXmlFile can iterate it directly after loading.
        ''' </summary>
        Public licenceArray As ArrayList = New ArrayList
        Default Public ReadOnly Property Item(ByVal index As Integer) As ClassLicence
            Get
                Item = Nothing

                If licenceArray Is Nothing Then Exit Property

                ' An index outside 0 to Count - 1 throws from the ArrayList and is not caught
                ' here.
                Item = CType(licenceArray.Item(index), ClassLicence)
            End Get
        End Property

        Public Sub New()
            Try
                ' Tracing is always on for this list, whatever the owner's setting.
                logActivity = True
                InfoLabel = "AppLicences"
            Catch ex As Exception
                AddError(InfoLabel & "- building new licence list operation failed: " & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Copies the licences into destList starting at index. A Nothing array is ignored, and
        ''' copy errors are logged rather than thrown.
        ''' </summary>
        Public Sub CopyTo(destList As Array, index As Integer) Implements ICollection.CopyTo
            Try
                If destList Is Nothing Or licenceArray Is Nothing Then
                    Exit Try
                End If

                licenceArray.CopyTo(destList, index)
            Catch ex As Exception
                AddError(InfoLabel & "- copying licence operation failed: " & index & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        Public ReadOnly Property Count() As Integer Implements ICollection.Count
            Get
                Count = 0

                If Not (licenceArray Is Nothing) Then
                    Count = licenceArray.Count
                End If

            End Get
        End Property
        ''' <summary>
        ''' Returns the collection itself, and IsSynchronized is False: no locking is done, so
        ''' callers that share the list across threads must lock it themselves.
        ''' </summary>
        Public ReadOnly Property SyncRoot() As Object Implements ICollection.SyncRoot
            Get
                SyncRoot = Me
            End Get
        End Property
        Public ReadOnly Property IsSynchronized() As Boolean Implements ICollection.IsSynchronized
            Get
                IsSynchronized = False
            End Get
        End Property
        ''' <summary>
        ''' Lets callers such as ClassLicenceList use For Each over the licences. On failure, for
        ''' example when licenceArray is Nothing, it returns Nothing after logging.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            GetEnumerator = Nothing
            Try
                GetEnumerator = licenceArray.GetEnumerator()

            Catch ex As Exception
                AddError(InfoLabel & "- getting licence enumerator operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Returns the new count, which is the 1-based position of the added licence, or -1 when
        ''' the licence or the list is Nothing.
        ''' </summary>
        Public Function Add(newLicence As ClassLicence) As Integer
            Add = -1
            Try
                If newLicence Is Nothing Or licenceArray Is Nothing Then
                    Exit Try
                End If

                licenceArray.Add(newLicence)

                Add = licenceArray.Count
            Catch ex As Exception
                AddError(InfoLabel & "- adding licence operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Delegates to ArrayList.Remove, which removes the first equal item. It returns True even
        ''' when the licence was not in the list.
        ''' </summary>
        Public Function Remove(ByRef theLicence As ClassLicence) As Boolean
            Remove = False
            Try
                If theLicence Is Nothing Or licenceArray Is Nothing Then
                    Exit Try
                End If

                licenceArray.Remove(theLicence)

                Remove = True
            Catch ex As Exception
                AddError(InfoLabel & "- removing licence operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Scans for the first licence whose Id equals idLicence and removes it. The inner Remove
        ''' call resolves to the ClassLicence overload because its argument is a ClassLicence, and
        ''' Exit Try stops the loop before the shrunk list is indexed.
        ''' </summary>
        Public Function Remove(ByVal idLicence As Long) As Boolean
            Remove = False
            Try
                If idLicence <= 0 Or licenceArray Is Nothing Then
                    Exit Try
                End If

                For index As Integer = 0 To licenceArray.Count - 1 Step 1
                    If CType(licenceArray(index), ClassLicence).Id = idLicence Then
                        Remove(CType(licenceArray(index), ClassLicence))
                        Remove = True
                        Exit Try
                    End If
                Next

            Catch ex As Exception
                AddError(InfoLabel & "- removing licence operation failed: " & idLicence & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Replaces the ArrayList with a new instance, so any reference to the old licenceArray
        ''' taken earlier no longer sees changes.
        ''' </summary>
        Public Function Clear() As Boolean
            Clear = False
            Try
                licenceArray.Clear()
                licenceArray = Nothing
                licenceArray = New ArrayList
                Clear = True
            Catch ex As Exception
                AddError(InfoLabel & "- removing licence operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Keeps the application licences in memory and persists them as XML to _DefaultDataFile.
    ''' IsChanged is True while edits have not been written successfully.
    ''' </summary>
    Public Class ClassLicenceList
        Inherits ClassLogIt

        Public Property IsChanged As Boolean = False
        Private LicencesList As AppLicences = New AppLicences

        Public Sub New(Optional ByVal traceActivity As Boolean = False)
            Try
                logActivity = traceActivity
                InfoLabel = Me.GetType.ToString
            Catch ex As Exception
                AddError(InfoLabel & "- newing licence list object operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' The file name is stored even when the file does not exist yet, so a later WriteData
        ''' creates it. An existing file is loaded at once.
        ''' </summary>
        Public Sub New(ByVal theFile As String, Optional ByVal traceActivity As Boolean = False)
            Try
                logActivity = traceActivity
                InfoLabel = Me.GetType.ToString

                _DefaultDataFile = theFile
                ' First, read data of the file if exist
                If File.Exists(theFile) Then
                    If Not ReadData(theFile) Then
                        AddError(InfoLabel & "- opening licence file operation failed." & "|" & theFile, False, False, True, True, TypeOfLog.LogError)
                    End If
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- newing licence list object operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub


        ''' <summary>
        ''' Counts licences whose AppName equals the argument exactly, case-sensitively. An empty
        ''' name gives 0.
        ''' </summary>
        Public Function Count(ByVal AppName As String) As Integer
            Count = 0
            Try
                If Len(AppName) > 0 And Not (LicencesList Is Nothing) Then
                    For Index As Integer = 0 To LicencesList.Count - 1 Step 1
                        If LicencesList(Index).AppName = AppName Then
                            Count += 1
                        End If
                    Next
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- counting Application exist operation failed: " & AppName & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        Public Function AppExist(ByVal AppName As String) As Boolean
            AppExist = False
            Try
                If Len(AppName) > 0 And Not (LicencesList Is Nothing) Then
                    For Index As Integer = 0 To LicencesList.Count - 1 Step 1
                        If LicencesList(Index).AppName = AppName Then
                            AppExist = True
                            Exit Try
                        End If
                    Next
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- checking Application exist operation failed: " & AppName & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Every licence named oldAppName is renamed. The method returns False, with nothing
        ''' renamed, when AppExist(newAppName) is False.
        ''' </summary>
        Public Function AppRename(ByVal oldAppName As String, ByVal newAppName As String) As Boolean
            AppRename = False
            Try
                If LicencesList Is Nothing Then
                    Exit Try
                End If

                If Not AppExist(newAppName) Then
                    Exit Try
                End If

                For Index As Integer = 0 To LicencesList.Count - 1 Step 1
                    If LicencesList(Index).AppName = oldAppName Then
                        LicencesList(Index).AppName = newAppName
                    End If
                Next
                AppRename = True
            Catch ex As Exception
                AddError(InfoLabel & "- renaming Application label operation failed: " & oldAppName & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Compares names case-insensitively and removes only the first match. Exit Try also
        ''' prevents indexing past the end after the list shrinks.
        ''' </summary>
        Public Function AppRemove(ByVal AppName As String) As Boolean
            AppRemove = False
            Try
                If Len(AppName) <= 0 Or LicencesList Is Nothing Then
                    Exit Try
                End If

                For Index As Integer = 0 To LicencesList.Count - 1 Step 1
                    If LicencesList(Index).AppName.ToUpper = AppName.ToUpper Then
                        AppRemove = LicencesList.Remove(LicencesList(Index))
                        Exit Try
                    End If
                Next
            Catch ex As Exception
                AddError(InfoLabel & "- removing Application list operation failed: " & AppName & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Builds a licence with labels registered, fills it and adds it before writing. If
        ''' WriteData fails, the licence stays in memory, IsChanged stays True and 0 is returned. On
        ''' success, the new licence's Id is returned.
        ''' </summary>
        Public Function Add(ByVal AppName As String, ByVal CustomerLabel1 As String, ByVal CustomerLabel2 As String, ByVal AppVersionMajor As Integer, ByVal AppVersionMinor As Integer, Optional ByVal AppEditionIndex As EditionIndex = EditionIndex.None, Optional ByVal LicenceDate As String = Nothing, Optional ByVal LicenceOption As String = Nothing, Optional ByVal theKey1 As String = Nothing, Optional ByVal theKey2 As String = Nothing, Optional ByVal thePublicKey As String = Nothing) As Long
            Add = 0
            Try
                Dim newLicence As ClassLicence = New ClassLicence(logActivity)
                If newLicence Is Nothing Then Exit Try

                If newLicence.SetValues(AppName, CustomerLabel1, CustomerLabel2, AppVersionMajor, AppVersionMinor, AppEditionIndex, LicenceDate, LicenceOption, theKey1, theKey2, thePublicKey) Then
                    IsChanged = True
                    LicencesList.Add(newLicence)

                    If WriteData() Then
                        Add = newLicence.Id
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- adding application licence operation failed: " & AppName & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Locates the licence by Id through LicenceExist and refills it with SetValues, then
        ''' writes the file. AppName is passed on as given, so a call that omits it sets the
        ''' licence's AppName to Nothing.
        ''' </summary>
        Public Function Change(ByVal idLicence As Long, ByVal CustomerLabel1 As String, ByVal CustomerLabel2 As String, ByVal AppVersionMajor As Integer, ByVal AppVersionMinor As Integer, Optional ByVal AppEditionIndex As EditionIndex = EditionIndex.None, Optional ByVal LicenceDate As String = Nothing, Optional ByVal LicenceOption As String = Nothing, Optional ByVal AppName As String = Nothing, Optional ByVal theKey1 As String = Nothing, Optional ByVal theKey2 As String = Nothing, Optional ByVal PublicKey As String = Nothing) As Boolean
            Change = False
            Try
                Dim localID As Integer = LicenceExist(LicencesList, idLicence)

                If localID >= 0 Then
                    If LicencesList(localID) Is Nothing Then
                        AddError(InfoLabel & "- unable to access licence ID." & "|" & idLicence, False, False, True, True, TypeOfLog.LogError)
                        Exit Try
                    End If
                    If LicencesList(localID).SetValues(AppName, CustomerLabel1, CustomerLabel2, AppVersionMajor, AppVersionMinor, AppEditionIndex, LicenceDate, LicenceOption, theKey1, theKey2, PublicKey) Then
                        IsChanged = True
                        Change = WriteData()
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- changing application licence operation failed: " & idLicence & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        Public Function Remove(ByVal idLicence As Long, Optional ByVal AppName As String = Nothing, Optional ByVal removingPriority As Boolean = True, Optional ByVal dontWriteData As Boolean = False) As Boolean
            Remove = False
            Try
                If idLicence <= 0 Or LicencesList.Count <= 0 Then
                    Exit Try
                End If

                IsChanged = True
                If LicencesList.Remove(idLicence) Then
                    If dontWriteData Then
                        Remove = WriteData()
                    Else
                        Remove = True
                    End If
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- removing application licence operation failed: " & idLicence & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Returns the 0-based index of the first licence whose Id equals ID, or -1 when none
        ''' matches.
        ''' </summary>
        Public Function LicenceExist(ByVal theLicences As AppLicences, ByVal ID As Long) As Integer
            LicenceExist = -1
            Try
                If theLicences Is Nothing Or theLicences.Count <= 0 Then
                    Exit Try
                End If

                For Index As Integer = 0 To theLicences.Count - 1 Step 1
                    If theLicences(Index).Id = ID Then
                        LicenceExist = Index
                        Exit Try
                    End If
                Next
            Catch ex As Exception
                AddError(InfoLabel & "- existing application licence ID operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Clears the grid and adds one row per licence of AppName. The grid needs at least ten
        ''' columns, because fewer makes the rowContent assignments throw, which the Catch logs as a
        ''' failure. A row that AddRow rejects is logged and the loop goes on.
        ''' </summary>
        Public Function SetDataGridView(ByRef theDGV As DataGridView, ByVal AppName As String) As Boolean
            SetDataGridView = False
            Try
                If Len(AppName) <= 0 Or (theDGV Is Nothing) Then
                    Exit Try
                End If
                If theDGV.ColumnCount <= 0 Then
                    Exit Try
                End If

                theDGV.Rows.Clear()

                Dim rowContent(theDGV.ColumnCount - 1) As String
                For Each element As ClassLicence In LicencesList
                    If element.AppName = AppName Then
                        rowContent(0) = element.Id.ToString
                        rowContent(1) = element.CustomerLabel1
                        rowContent(2) = element.CustomerLabel2
                        ' A major of 3 with a minor of -1 shows "3", and with a minor of 2 shows
                        ' "3.2".
                        rowContent(3) = element.AppVersionMajor.ToString & If(element.AppVersionMinor < 0, "", "." & element.AppVersionMinor.ToString)
                        rowContent(4) = element.AppEdition
                        rowContent(5) = element.LicenceDate
                        rowContent(6) = element.LicenceOption
                        rowContent(7) = element.EncryptKey1
                        rowContent(8) = element.EncryptKey2
                        ' The last column joins the application name and the public key with the
                        ' same "]|[" marker used inside the decrypted keys.
                        rowContent(9) = AppName & "]|[" & element.PublicKey
                        If AddRow(theDGV, rowContent, False) < 0 Then
                            AddError(InfoLabel & "- adding licence to DGV operation failed: " & AppName & "|" & element.Id.ToString, False, False, True, True, TypeOfLog.LogError)
                        End If
                    End If
                Next
                SetDataGridView = True
            Catch ex As Exception
                AddError(InfoLabel & "- setting licence DGV content operation failed: " & AppName & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Returns each non-empty AppName once, in order of first appearance. The Contains check is
        ''' case-sensitive.
        ''' </summary>
        Public Function GetAppList() As List(Of String)
            GetAppList = New List(Of String)
            Try
                For Each element As ClassLicence In LicencesList
                    If Len(element.AppName) > 0 And Not GetAppList.Contains(element.AppName) Then
                        GetAppList.Add(element.AppName)
                    End If
                Next
            Catch ex As Exception
                AddError(InfoLabel & "- getting application list operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Attached to XmlSerializer.UnknownNode while loading. Elements the serializer does not
        ''' map are logged as information and otherwise ignored.
        ''' </summary>
        Protected Sub UnserializeFromXmlFile_UnknownNode(sender As Object, e As XmlNodeEventArgs)
            Try
                logIt("Unknown Node:" & e.Name & vbTab & e.Text, False, False, EventLogEntryType.Information)
            Catch ex As Exception
                AddError(InfoLabel & "- Unserializing node operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Logs each unmapped XML attribute with its name and value, and loading continues.
        ''' </summary>
        Protected Sub UnserializeFromXmlFile_UnknownAttribute(sender As Object, e As XmlAttributeEventArgs)
            Try
                Dim attr As XmlAttribute = e.Attr
                logIt("Unknown attribute " & attr.Name & "='" & attr.Value & "'", False, False, EventLogEntryType.Information)
            Catch ex As Exception
                AddError(InfoLabel & "- Unserializing attribute operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Replaces LicencesList with the deserialized collection, then runs CheckValues on each
        ''' licence so the XmlIgnore fields are rebuilt from the encrypted keys. The CheckValues
        ''' results are not used, so licences that fail validation stay in the list with default
        ''' values.
        ''' </summary>
        Protected Function UnserializeFromXmlFile(ByVal theFile As String) As Boolean
            UnserializeFromXmlFile = False

            Dim reader As FileStream = Nothing
            Dim serializer As XmlSerializer = Nothing
            Try
                reader = New FileStream(theFile, FileMode.Open)
                If Not (reader Is Nothing) Then
                    'Create an instance of the XmlSerializer class;
                    'specify the type of object to deserialize.
                    serializer = New XmlSerializer(GetType(AppLicences))
                    If Not (serializer Is Nothing) Then
                        ' If the XML document has been altered with unknown 
                        ' nodes or attributes, handle them with the 
                        ' UnknownNode and UnknownAttribute events.
                        AddHandler serializer.UnknownNode, AddressOf UnserializeFromXmlFile_UnknownNode
                        AddHandler serializer.UnknownAttribute, AddressOf UnserializeFromXmlFile_UnknownAttribute

                        ' The assignment happens only after a successful Deserialize. If it
                        ' throws, the previous list is kept and False is returned.
                        LicencesList = CType(serializer.Deserialize(reader), AppLicences)

                        For Each element As ClassLicence In LicencesList.licenceArray
                            element.CheckValues()
                        Next

                        UnserializeFromXmlFile = True
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to read data serialized in file: " & theFile & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            Finally
                If Not (reader Is Nothing) Then
                    reader.Close()
                End If
                reader = Nothing
                serializer = Nothing
            End Try
        End Function

        ''' <summary>
        ''' StreamWriter replaces any existing file content with the serialized AppLicences. An
        ''' empty file name or a Nothing list returns False without touching the file.
        ''' </summary>
        Protected Function SerializeToXmlFile(ByVal theFile As String) As Boolean
            SerializeToXmlFile = False

            Dim writer As TextWriter = Nothing
            Dim serializer As XmlSerializer = Nothing
            Try
                If LicencesList Is Nothing Or Len(theFile) <= 0 Then
                    Exit Try
                End If

                writer = New StreamWriter(theFile)
                If Not (writer Is Nothing) Then
                    serializer = New XmlSerializer(GetType(AppLicences))
                    If Not (serializer Is Nothing) Then
                        serializer.Serialize(writer, LicencesList)
                        SerializeToXmlFile = True
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- unable to save serial Dictionary Collection in file: " & theFile & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            Finally
                If Not (writer Is Nothing) Then
                    writer.Close()
                End If
                writer = Nothing
                serializer = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Writes to the file set by the constructor or LicenceFile. With no file set, it returns
        ''' False and IsChanged is left unchanged.
        ''' </summary>
        Public Function WriteData() As Boolean
            WriteData = False
            Try
                WriteData = WriteData(_DefaultDataFile)

            Catch ex As Exception
                AddError(InfoLabel & "- writing licence data operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        Public Function WriteData(ByVal theFile As String) As Boolean
            WriteData = False
            Try
                If Len(theFile) > 0 Then
                    WriteData = SerializeToXmlFile(theFile)
                    ' A successful write clears IsChanged, and a failed one sets it, so unsaved
                    ' state is reported even when it was False before.
                    IsChanged = Not WriteData
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- writing licence data operation failed: " & theFile & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        Public Function ReadData() As Boolean
            ReadData = False
            Try
                ReadData = Me.ReadData(_DefaultDataFile)

            Catch ex As Exception
                AddError(InfoLabel & "- reading licence data operation failed." & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' A missing file returns False and keeps the current list. Otherwise the list is replaced
        ''' by the file content.
        ''' </summary>
        Public Function ReadData(ByVal theFile As String) As Boolean
            ReadData = False
            Try
                If Not File.Exists(theFile) Then
                    Exit Try
                End If

                ReadData = UnserializeFromXmlFile(theFile)

            Catch ex As Exception
                AddError(InfoLabel & "- reading licence data operation failed: " & theFile & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Function

        ''' <summary>
        ''' Target of the parameterless WriteData and ReadData.
        ''' </summary>
        Private _DefaultDataFile As String = Nothing
        ''' <summary>
        ''' Setting a new file marks the list as changed, but nothing is written until WriteData is
        ''' called.
        ''' </summary>
        Public Property LicenceFile As String
            Get
                Return _DefaultDataFile
            End Get
            Set(value As String)
                IsChanged = True
                _DefaultDataFile = value
            End Set
        End Property

    End Class
End Module
