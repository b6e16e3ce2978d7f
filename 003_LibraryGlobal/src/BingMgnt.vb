Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Json
Imports System.Text
Imports System.Web
Imports System.Xml

''' <summary>
''' Keeps translator settings (source and destination language codes, client ID and secret) in
''' module-level fields and saves or loads them through the BingTranslator preference section. It
''' also wraps a translation web service. BingAdmAuthentication posts the client credentials to an
''' OAuth endpoint and deserializes the JSON reply into an AdmAccessToken. TranslatorBing uses that
''' token as a Bearer header on each detect or translate request. It can also translate whole
''' collections of string lists on a BackgroundWorker, with a modal DialogProgress that shows
''' progress and closes on completion. Every operation logs failures through AddError and returns a
''' neutral value instead of throwing.
''' </summary>
Module BingMgnt
    Const XmlBing As String = "Bing"
    ''' <summary>
    ''' Name of the preference section that holds all four settings; also used elsewhere because it
    ''' is public.
    ''' </summary>
    Public Const BingTranslator = "BingTranslator"
    Const SrcLanguage = "SourceLanguage"
    Const DstLanguage = "DestinationLanguage"
    Const XmlClientID As String = "ClientID"
    Const XmlClientSecret As String = "ClientSecret"

    ''' <summary>
    ''' Credentials stay Nothing until GetBingPreferences or SetBingPreferencesID fills them; Len
    ''' treats Nothing and "" alike, so both count as unset throughout.
    ''' </summary>
    Public BingID As String = Nothing
    Public BingSECRET As String = Nothing
    ''' <summary>
    ''' Fallback language codes, replaced by GetBingPreferences or by the selection dialogs.
    ''' </summary>
    Public BingDefaultSource As String = "fr"
    Public BingDefaultDestination As String = "en"

    ''' <summary>
    ''' An empty argument keeps the current default, so callers can change one language and pass the
    ''' other unchanged; both values are then written back to the preference section.
    ''' </summary>
    Public Function SetBingPreferencesLanguage(Optional theSource As String = "fr", Optional theDestination As String = "en") As Boolean
        SetBingPreferencesLanguage = False
        Try
            If Len(theSource) > 0 Then BingDefaultSource = theSource
            If Len(theDestination) > 0 Then BingDefaultDestination = theDestination
            SetPreferences(SrcLanguage, BingDefaultSource, BingTranslator)
            SetPreferences(DstLanguage, BingDefaultDestination, BingTranslator)
        Catch ex As Exception
            AddError("Bing- saving Bing preferences operation failed: |" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' Updates only the non-empty arguments, writes both values back and returns True only when
    ''' both the ID and the secret are set after the update, even if one came from an earlier call.
    ''' </summary>
    Public Function SetBingPreferencesID(Optional theId As String = Nothing, Optional theSecret As String = Nothing) As Boolean
        SetBingPreferencesID = False
        Try
            If Len(theId) > 0 Then BingID = theId
            If Len(theSecret) > 0 Then BingSECRET = theSecret
            SetPreferences(XmlClientID, BingID, BingTranslator)
            SetPreferences(XmlClientSecret, BingSECRET, BingTranslator)
            If Len(BingID) > 0 And Len(BingSECRET) > 0 Then SetBingPreferencesID = True
        Catch ex As Exception
            AddError("Bing- saving ID Bing preferences operation failed: |" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function
    ''' <summary>
    ''' Reads all four values from the BingTranslator section, passing each current in-memory value
    ''' to GetPreferences and storing what it returns.
    ''' </summary>
    Public Function GetBingPreferences() As Boolean
        GetBingPreferences = False
        Try
            BingDefaultSource = GetPreferences(SrcLanguage, BingDefaultSource, BingTranslator)
            BingDefaultDestination = GetPreferences(DstLanguage, BingDefaultDestination, BingTranslator)
            BingID = GetPreferences(XmlClientID, BingID, BingTranslator)
            BingSECRET = GetPreferences(XmlClientSecret, BingSECRET, BingTranslator)
        Catch ex As Exception
            AddError("Bing- reading Bing preferences operation failed: |" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Opens a two-field text dialog pre-filled with the current ID and secret; if it is confirmed,
    ''' the result is whatever SetBingPreferencesID reports, so clearing a field in the dialog keeps
    ''' the old value.
    ''' </summary>
    Public Function BingConfiguration() As Boolean
        BingConfiguration = False
        Try
            Dim theIdBing As String = BingID
            Dim theSecretBing As String = BingSECRET
            If DialogTextTextResult(theIdBing, theSecretBing, "Bing Client ID", "Bing Client Secret", Nothing, Nothing, "Microsoft Translator", Nothing, Nothing, False, False) Then
                BingConfiguration = SetBingPreferencesID(theIdBing, theSecretBing)
            End If
        Catch ex As Exception
            AddError("Bing- configuring Bing ID operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Returns the current source code unchanged unless the language list builds and the user picks
    ''' something; a pick is persisted through SetBingPreferencesLanguage, keeping the destination
    ''' as it is.
    ''' </summary>
    Public Function SelectSourceLanguage(Optional theMsg As String = Nothing) As String
        SelectSourceLanguage = BingDefaultSource
        Dim theLists As Collection = Nothing
        Try
            theLists = New Collection
            If theLists Is Nothing Then Exit Function
            If SetCollectionLanguage(theLists, False) Then
                ' The dialog preselects the label of the current default; the chosen label goes
                ' through GetLanguageCode before it is stored.
                Dim theValue As String = GetLanguageCode(DialogList(theMsg, theLists, Nothing, GetLanguageLabel(BingDefaultSource, Nothing), ComboBoxStyle.DropDownList, Nothing), Nothing)
                If Len(theValue) > 0 Then SetBingPreferencesLanguage(theValue, BingDefaultDestination)
                SelectSourceLanguage = BingDefaultSource
            End If
        Catch ex As Exception
            AddError("Bing- selecting Bing source language operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The Finally block empties the collection whether or not the dialog or the save
            ' failed.
            If theLists IsNot Nothing Then theLists.Clear()
            theLists = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Mirror of SelectSourceLanguage for the destination: a non-empty pick is saved with the
    ''' current source kept, and the resulting default is returned.
    ''' </summary>
    Public Function SelectDestinationLanguage(Optional theMsg As String = Nothing) As String
        SelectDestinationLanguage = BingDefaultDestination
        Try
            Dim theLists As New Collection
            If SetCollectionLanguage(theLists, False) Then
                Dim theValue As String = GetLanguageCode(DialogList(theMsg, theLists, Nothing, GetLanguageLabel(BingDefaultDestination, Nothing), ComboBoxStyle.DropDownList, Nothing), Nothing)
                If Len(theValue) > 0 Then SetBingPreferencesLanguage(BingDefaultSource, theValue)
            End If
            ' Clearing happens only on the normal path; an exception skips it and leaves the
            ' initial default as the result.
            theLists.Clear()
            theLists = Nothing
            SelectDestinationLanguage = BingDefaultDestination
        Catch ex As Exception
            AddError("Bing- selecting Bing destination language operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Function

    ''' <summary>
    ''' Data contract for the OAuth JSON reply; DataContractJsonSerializer matches these property
    ''' names to the JSON keys, so renaming a property breaks deserialization.
    ''' </summary>
    <DataContractAttribute()>
    Public Class AdmAccessToken
        <DataMemberAttribute()>
        Public Property access_token() As String
            Get
                Return m_access_token
            End Get
            Set(ByVal value As String)
                m_access_token = value
            End Set
        End Property
        <DataMemberAttribute()>
        Public Property token_type() As String
            Get
                Return m_token_type
            End Get
            Set(ByVal value As String)
                m_token_type = value
            End Set
        End Property
        ''' <summary>
        ''' Kept as a string, exactly as deserialized; nothing here parses it or tracks token
        ''' expiry.
        ''' </summary>
        <DataMemberAttribute()>
        Public Property expires_in() As String
            Get
                Return m_expires_in
            End Get
            Set(ByVal value As String)
                m_expires_in = value
            End Set
        End Property
        <DataMemberAttribute()>
        Public Property scope() As String
            Get
                Return m_scope
            End Get
            Set(ByVal value As String)
                m_scope = value
            End Set
        End Property
        Private m_access_token As String
        Private m_token_type As String
        Private m_expires_in As String
        Private m_scope As String
    End Class
    ''' <summary>
    ''' Turns a client ID and secret into a URL-encoded client_credentials request body, posts it to
    ''' the token endpoint on demand and returns the parsed token or Nothing.
    ''' </summary>
    Public Class BingAdmAuthentication
        Inherits ClassLogIt

        Public Const DataMarketAccessUri As String = "https://datamarket.accesscontrol.windows.net/v2/OAuth2-13"
        Private clientId As String = Nothing
        Private clientSecret As String = Nothing
        ''' <summary>
        ''' Form body built by SetID; stays Nothing when either credential was empty, and
        ''' GetAccessToken posts whatever it holds.
        ''' </summary>
        Private request As String = Nothing
        ''' <summary>
        ''' A missing ID or secret is only logged; the object is still built so the caller can
        ''' supply credentials later through SetID.
        ''' </summary>
        Public Sub New(ByVal theClientId As String, ByVal theClientSecret As String)
            Try
                InfoLabel = "BingAuthentication"
                If Not SetID(theClientId, theClientSecret) Then
                    AddError(InfoLabel & "- warning: unable to use translator servive without clientId or clientSecret.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- newing MS Bing Authentication operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Both values must be non-empty; otherwise the stored credentials and request body are
        ''' left unchanged and False is returned.
        ''' </summary>
        Public Function SetID(ByVal theClientId As String, ByVal theClientSecret As String) As Boolean
            SetID = False
            Try
                If Len(theClientId) > 0 And Len(theClientSecret) > 0 Then
                    Me.clientId = theClientId
                    Me.clientSecret = theClientSecret
                    ' Each credential is URL-encoded so characters such as "&" or "=" in a secret
                    ' cannot split the form body into extra fields.
                    request = String.Format("grant_type=client_credentials&client_id={0}&client_secret={1}&scope=http://api.microsofttranslator.com", HttpUtility.UrlEncode(clientId), HttpUtility.UrlEncode(clientSecret))
                    SetID = True
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- setting IDs operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function
        ''' <summary>
        ''' Issues a new POST on every call; no token is cached here, so each caller that needs a
        ''' token pays a network round trip.
        ''' </summary>
        Public Function GetAccessToken() As AdmAccessToken
            GetAccessToken = Nothing
            Try
                GetAccessToken = HttpPost(DataMarketAccessUri, Me.request)
            Catch ex As Exception
                AddError(InfoLabel & "- getting MS Bing Token operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function
        ''' <summary>
        ''' Sends requestDetails as an ASCII form-encoded POST body and deserializes the JSON reply
        ''' into AdmAccessToken; any failure is logged and Nothing is returned.
        ''' </summary>
        Private Function HttpPost(ByVal DatamarketAccessUri As String, ByVal requestDetails As String) As AdmAccessToken
            HttpPost = Nothing
            Try
                Dim request As HttpWebRequest = CType(WebRequest.Create(DatamarketAccessUri), HttpWebRequest)
                ' Prepare OAuth request
                request.ContentType = "application/x-www-form-urlencoded"
                request.Method = "POST"
                Dim bytes As Byte() = Encoding.ASCII.GetBytes(requestDetails)
                ' ContentLength must match the written byte count, which is why the body is
                ' encoded to bytes first.
                request.ContentLength = bytes.Length
                Using outputStream As Stream = request.GetRequestStream()
                    outputStream.Write(bytes, 0, bytes.Length)
                End Using
                Using webResponse As WebResponse = request.GetResponse()
                    Dim serializer As New DataContractJsonSerializer(GetType(AdmAccessToken))
                    ' Get deserialized object from JSON
                    If serializer IsNot Nothing Then HttpPost = DirectCast(serializer.ReadObject(webResponse.GetResponseStream()), AdmAccessToken)
                    serializer = Nothing
                End Using
            Catch webException As WebException
                Dim strResponse As String = Nothing
                ' An HTTP error status arrives as a WebException that carries the server's error
                ' body; it is read so the log shows the service's own explanation.
                If webException.Response IsNot Nothing Then
                Using webResponse As HttpWebResponse = DirectCast(webException.Response, HttpWebResponse)
                    Using str As Stream = webResponse.GetResponseStream()
                        Using sr As StreamReader = New StreamReader(str, System.Text.Encoding.ASCII)
                            strResponse = sr.ReadToEnd()
                            If sr IsNot Nothing Then sr.Close()
                        End Using
                        If str IsNot Nothing Then str.Close()
                    End Using
                    If webResponse IsNot Nothing Then webResponse.Close()
                End Using
                End If
                ' Logged with the response body, or nothing when there was no response at all (for
                ' example, a connection failure).
                AddError(InfoLabel & "- waiting MS Bing response operation failed: " & strResponse & "|" & webException.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Catch ex As Exception
                ' Any non-web failure, such as a bad URI or a serialization error, lands here and
                ' also leaves the result Nothing.
                AddError(InfoLabel & "- preparing MS Bing Post operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function
    End Class
    ''' <summary>
    ''' Translator client: each public operation first gets a fresh token through CheckTokenAccess,
    ''' which stores it in admToken, then sends GET requests with a Bearer header and reads XML
    ''' replies.
    ''' </summary>
    Public Class TranslatorBing
        Inherits ClassLogIt

        Private Const BingServiceURL As String = "http://api.microsofttranslator.com/v2/Http.svc/"
        Private Const BingHeader As String = "Bearer "
        ''' <summary>
        ''' Marker put in front of each translated list entry during a background run, so entries
        ''' already done (and copied duplicates) are skipped; TranslateTextList removes it
        ''' afterwards.
        ''' </summary>
        Private Const translateTag As String = "[#]"

        ''' <summary>
        ''' Reset at the start of TranslateText and TranslateTextList, then increased by
        ''' DirectTranslateText by the length of each text it sends, with "&amp;" removed.
        ''' </summary>
        Public numberOfTranslatedChar As Long = 0

        Public Property clientID() As String = ""
        Public Property clientSecret() As String = ""
        ''' <summary>
        ''' Not a cached flag: every read requests a new token from the service.
        ''' </summary>
        Public ReadOnly Property isAuthenticated() As Boolean
            Get
                Return CheckTokenAccess()
            End Get
        End Property

        ''' <summary>
        ''' Built lazily by LanguageList; Nothing means not built yet, or the last attempt failed.
        ''' </summary>
        Private langList As List(Of LanguageCode)
        Private admAuth As BingAdmAuthentication = Nothing
        ''' <summary>
        ''' Set by CheckTokenAccess; DirectTranslateText reads it without checking, so a token must
        ''' have been fetched first.
        ''' </summary>
        Private admToken As AdmAccessToken = Nothing

        ''' <summary>
        ''' Arguments override the empty-string property defaults only when non-empty; missing
        ''' credentials are logged as a warning, but construction goes on.
        ''' </summary>
        Public Sub New(Optional IDclient As String = Nothing, Optional SECRETclient As String = Nothing, Optional activateLog As Boolean = True)
            Try
                logActivity = activateLog
                InfoLabel = XmlBing
                If Len(IDclient) > 0 Then clientID = IDclient
                If Len(SECRETclient) > 0 Then clientSecret = SECRETclient
                If Len(clientID) <= 0 Or Len(clientSecret) <= 0 Then logIt("Warning: unable to use translator servive correctly without clientId or clientSecret.", False, False, EventLogEntryType.Information)
                ' The auth object is created once with the credentials known now; later changes to
                ' clientID or clientSecret are not passed on to it.
                admAuth = New BingAdmAuthentication(clientID, clientSecret)
                If admAuth Is Nothing Then logIt("Unable to allocate new MS Bing Authentication.", False, False, EventLogEntryType.Information)
            Catch ex As Exception
                AddError(InfoLabel & "- new MS Bing Translator object.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Builds the list on first access and caches it; if PopulateLanguageList fails, the list
        ''' goes back to Nothing, so the next access tries again.
        ''' </summary>
        Public ReadOnly Property LanguageList() As List(Of LanguageCode)
            Get
                LanguageList = langList
                Try
                    If langList IsNot Nothing Then Exit Property
                    If langList Is Nothing Then langList = New List(Of LanguageCode)
                    If langList IsNot Nothing Then
                        If Not PopulateLanguageList(langList) Then
                            langList.Clear()
                            langList = Nothing
                            AddError(InfoLabel & "- unable to build Bing language list.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        End If
                        ' Sorted with the default comparer of LanguageCode; a sort failure is
                        ' caught below and logged.
                        If langList IsNot Nothing Then langList.Sort()
                        LanguageList = langList
                    End If
                Catch ex As Exception
                    AddError(InfoLabel & "- MS Bing getting language list operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End Try
            End Get
        End Property
        ''' <summary>
        ''' Gets a new token and stores it in admToken for the request methods that follow; returns
        ''' False with a log entry when there is no auth object or no token came back.
        ''' </summary>
        Private Function CheckTokenAccess() As Boolean
            CheckTokenAccess = False
            Try
                If admAuth Is Nothing Then
                    ' The message says "No Access ID" when either credential is empty, which helps
                    ' tell a configuration gap from a service failure.
                    AddError(InfoLabel & "- authenticating is wrong, unable to use translation service.|" & If(Len(clientID) > 0 And Len(clientSecret) > 0, " ", "No ") & "Access ID", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If
                admToken = admAuth.GetAccessToken()
                If admToken Is Nothing Then
                    AddError(InfoLabel & "- getting access token operation failed.|" & If(Len(clientID) > 0 And Len(clientSecret) > 0, " ", "No ") & "Authentication", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    Exit Function
                End If
                CheckTokenAccess = True
            Catch ex As Exception
                AddError(InfoLabel & "- MS Bing detecting language operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function
        ''' <summary>
        ''' Returns the service's language code for the text, or Nothing when the text is skipped or
        ''' the request fails.
        ''' </summary>
        Public Function DetectLanguage(theText As String) As String
            DetectLanguage = Nothing
            Dim response As WebResponse = Nothing
            Try
                ' Texts of zero or one character, numbers and date-like strings are never sent,
                ' since they give no useful language signal.
                If Len(theText) <= 1 Then Exit Function
                If IsNumeric(theText) Then Exit Function
                If IsDate(theText) Then Exit Function
                If Not CheckTokenAccess() Then Exit Function
                Dim headerValue As String = BingHeader & admToken.access_token
                ' The text is URL-encoded into the query string; the reply is an XML-serialized
                ' string.
                Dim request As System.Net.WebRequest = System.Net.WebRequest.Create("http://api.microsofttranslator.com/v2/Http.svc/Detect?text=" & HttpUtility.UrlEncode(theText))
                request.Headers.Add("Authorization", headerValue)
                response = request.GetResponse()
                Using stream = response.GetResponseStream()
                    ' DataContractSerializer for String reads the single serialized string element
                    ' that makes up the reply.
                    Dim theSerializer As New System.Runtime.Serialization.DataContractSerializer(System.Type.GetType("System.String"))
                    If theSerializer IsNot Nothing Then DetectLanguage = theSerializer.ReadObject(stream).ToString()
                    theSerializer = Nothing
                End Using
            Catch ex As Exception
                AddError(InfoLabel & "- MS Bing detecting language operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                ' The response is closed in Finally so that a failed read does not leave the
                ' connection open.
                If response IsNot Nothing Then response.Close()
                response = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Translates one string, returning the input unchanged on any skip or failure. It uses
        ''' admToken as it stands, so the caller must run CheckTokenAccess first; TranslateText and
        ''' TranslateTextList both do.
        ''' </summary>
        Private Function DirectTranslateText(ByVal textToTranslate As String, Optional fromLang As String = "fr", Optional ByVal toLang As String = "en") As String
            DirectTranslateText = textToTranslate
            Dim response As WebResponse = Nothing
            Try
                ' Single characters, empty language codes, numbers and dates are returned as given
                ' without a request.
                If Len(textToTranslate) <= 1 Then Exit Function
                If Len(fromLang) <= 0 Or Len(toLang) <= 0 Then Exit Function
                If IsNumeric(textToTranslate) Then Exit Function
                If IsDate(textToTranslate) Then Exit Function
                ' Every "&" is removed, not only a leading one; e.g. "&Open" is sent as "Open",
                ' and "A&B" is sent as "AB" and comes back without the ampersand.
                Dim theString As String = textToTranslate.Replace("&", "") ' Allowing translation of strings starting with &
                Dim headerValue As String = BingHeader & admToken.access_token
                Dim request As System.Net.WebRequest = System.Net.WebRequest.Create("http://api.microsofttranslator.com/v2/Http.svc/Translate?text=" & HttpUtility.UrlEncode(theString) & "&from=" & fromLang & "&to=" & toLang)
                request.Headers.Add("Authorization", headerValue)
                response = request.GetResponse()
                Dim str As Stream = response.GetResponseStream()
                Dim sr As StreamReader = New StreamReader(str, System.Text.Encoding.GetEncoding("utf-8"))
                Dim xDoc As XmlDocument = New XmlDocument
                ' The reply is an XML element whose inner text is the translation.
                xDoc.LoadXml(sr.ReadToEnd())
                DirectTranslateText = xDoc.InnerText
                ' Only a leading "&" is restored; e.g. "&Open" with a reply of "Ouvrir" returns
                ' "&Ouvrir".
                If Left(textToTranslate, 1) = "&" Then DirectTranslateText = "&" & DirectTranslateText
                ' Counts the length of the text that was sent, so "&Open" adds 4.
                numberOfTranslatedChar += Len(theString)
                sr = Nothing
            Catch ex As Exception
                AddError(InfoLabel & "- MS Bing translating text operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                If response IsNot Nothing Then response.Close()
                response = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Public single-string entry point: resets the character counter, applies the same skips
        ''' as DirectTranslateText, fetches a token, then delegates.
        ''' </summary>
        Public Function TranslateText(ByVal theText As String, Optional ByVal fromLang As String = "fr", Optional ByVal toLang As String = "en") As String
            TranslateText = theText
            numberOfTranslatedChar = 0
            Try
                ' Unlike DirectTranslateText, a one-character text gets past this check, but
                ' DirectTranslateText then returns it unchanged.
                If Len(theText) <= 0 Then Exit Function
                If IsNumeric(theText) Then Exit Function
                If IsDate(theText) Then Exit Function
                If Not CheckTokenAccess() Then Exit Function
                TranslateText = DirectTranslateText(theText, fromLang, toLang)
            Catch ex As Exception
                AddError(InfoLabel & "- MS Bing translating operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Function
        ''' <summary>
        ''' Created per TranslateTextList call and disposed in its Finally; WithEvents connects the
        ''' three handlers below to it.
        ''' </summary>
        Private WithEvents theBackWorker As BackgroundWorker = Nothing
        ''' <summary>
        ''' Runs on the worker thread and translates, in place, every untagged entry of every
        ''' List(Of String) in the collection. Each result is tagged so it is skipped later. The
        ''' total length of the originals becomes e.Result.
        ''' </summary>
        Private Sub theBackWorkerStart(sender As Object, e As DoWorkEventArgs) Handles theBackWorker.DoWork
            ' Records the last step reached so the error log can say where an exception happened;
            ' the exception is then rethrown so e.Error reaches the completion handler.
            Dim theStage As Integer = 0
            Try
                Dim lenBuffer As Integer = 0
                Dim theLists As Collection = CType(e.Argument, Collection)
                If theLists IsNot Nothing Then
                    ' The total across all lists is the denominator for progress; when it is 0 the
                    ' inner loop never runs, so no division by zero happens.
                    Dim nbTot As Integer = 0
                    Dim actIndex As Integer = 0
                    For Each theList As List(Of String) In CType(theLists, Collection)
                        nbTot += theList.Count
                    Next
                    Dim theWorker As BackgroundWorker = CType(sender, BackgroundWorker)
                    For Each theList As List(Of String) In CType(theLists, Collection)
                        If theWorker IsNot Nothing Then
                            theStage = 1
                            ' Cancellation is checked only between lists, before and after each
                            ' one, so a cancel request takes effect once the current list is
                            ' finished.
                            If theWorker.CancellationPending Then Exit For
                        End If
                        For i As Integer = 0 To theList.Count - 1
                            actIndex += 1
                            Try
                                theStage = 2
                                ' Percent is computed from the running index across all lists;
                                ' e.g. entry 3 of 4 in total reports CInt(75) = 75.
                                If theWorker IsNot Nothing Then theWorker.ReportProgress(CInt(actIndex / nbTot * 100))
                            Catch ex As Exception
                                logIt("Reporting background translation progress operation failed." & vbCrLf & ex.Message, False, False, EventLogEntryType.Information)
                            End Try
                            theStage = 3
                            Dim theOriData As String = theList(i)
                            theStage = 4
                            If Len(theOriData) > 0 Then
                                theStage = 41
                                ' Entries already carrying the tag were translated earlier in this
                                ' run, usually as a copied duplicate, and are skipped.
                                If Not theOriData.StartsWith(translateTag) Then
                                    theStage = 5
                                    lenBuffer += Len(theOriData)
                                    Try
                                        theStage = 6
                                        If theProgressDialog IsNot Nothing Then
                                            theStage = 7
                                            ' Invoke marshals the current text to the dialog's UI
                                            ' thread through its delegate; a failure there is only
                                            ' logged and translation goes on.
                                            theProgressDialog.Invoke(theProgressDialog.myDelegate, theOriData)
                                        End If
                                    Catch ex As Exception
                                        logIt("Invoking background translation text operation failed." & vbCrLf & ex.Message, False, False, EventLogEntryType.Information)
                                    End Try
                                    theStage = 8
                                    ' The tag is added even when DirectTranslateText returned the
                                    ' original text unchanged, so failed or skipped entries are
                                    ' not retried in this run.
                                    theList(i) = translateTag & DirectTranslateText(theOriData, fromLangWorker, toLangWorker)
                                    theStage = 9
                                    ' Copies the tagged result into the first later entry equal to
                                    ' the original, and only that one, saving one request.
                                    ' Starting at i is safe because entry i now carries the tag
                                    ' and no longer matches.
                                    For j As Integer = i To theList.Count - 1
                                        theStage = 91
                                        If theList(j) = theOriData Then
                                            theStage = 92
                                            theList(j) = theList(i)
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        Next
                        theStage = 10
                        If theWorker IsNot Nothing Then
                            ' A cancel seen after a list sets e.Cancel so the completion handler
                            ' reports Cancelled, not success.
                            If theWorker.CancellationPending Then
                                e.Cancel = True
                                Exit For
                            End If
                        End If
                    Next
                End If
                theStage = 13
                ' The total length of untranslated originals processed, ampersands included,
                ' reported by the completion handler.
                e.Result = lenBuffer
            Catch ex As Exception
                AddError(InfoLabel & "- starting background translation operation failed: " & theStage & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Runs on the UI thread; copies the percentage to the progress bar and its label.
        ''' </summary>
        Private Sub theBackWorkerProgressed(sender As Object, e As ProgressChangedEventArgs) Handles theBackWorker.ProgressChanged
            Try
                If theProgressDialog IsNot Nothing Then
                    theProgressDialog.theProgressBar.Value = e.ProgressPercentage
                    theProgressDialog.LabelProgressInfo.Text = theProgressDialog.theProgressBar.Value.ToString & "%"
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- progressing background Bing translation operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Maps the worker's outcome to the dialog's DialogResult: error gives Abort, cancel gives
        ''' Cancel, anything else gives OK. Setting DialogResult closes the modal dialog and ends
        ''' ShowDialog in TranslateTextList.
        ''' </summary>
        Private Sub theBackWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles theBackWorker.RunWorkerCompleted
            Try
                ' The character count is logged only for a run that was neither cancelled nor
                ' failed.
                If Not e.Cancelled AndAlso e.Error Is Nothing AndAlso e.Result IsNot Nothing Then logIt("Process finished." & vbCrLf & "Number of translated characters: " & e.Result.ToString, False, False, EventLogEntryType.Information)
                If e.Error IsNot Nothing Then
                    AddError(InfoLabel & "- translating text from Bing service operation failed.|" & e.Error.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    If theProgressDialog IsNot Nothing Then theProgressDialog.DialogResult = DialogResult.Abort
                Else
                    If e.Cancelled Then
                        AddError(InfoLabel & "- Bing translating operation cancelled.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                        If theProgressDialog IsNot Nothing Then theProgressDialog.DialogResult = DialogResult.Cancel
                    Else
                        logIt("Successful translating operation.", False, False, EventLogEntryType.Information)
                        If theProgressDialog IsNot Nothing Then theProgressDialog.DialogResult = DialogResult.OK
                    End If
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- ending background Bing translation operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub
        ''' <summary>
        ''' Language codes copied here by TranslateTextList because the DoWork handler reads fields,
        ''' not arguments.
        ''' </summary>
        Dim fromLangWorker As String = "fr"
        Dim toLangWorker As String = "en"
        ''' <summary>
        ''' Shared between TranslateTextList, which creates and shows it, and the worker handlers,
        ''' which update and close it.
        ''' </summary>
        Dim theProgressDialog As DialogProgress = Nothing
        ''' <summary>
        ''' Translates every entry of every list in the collection in place, on a background worker,
        ''' while a modal progress dialog blocks the caller. Returns True for completion or user
        ''' cancellation and False for an error, missing input, identical languages or no token.
        ''' </summary>
        Public Function TranslateTextList(ByRef theLists As Collection, Optional fromLang As String = "fr", Optional ByVal toLang As String = "en") As Boolean
            TranslateTextList = False
            numberOfTranslatedChar = 0
            Try
                If theLists Is Nothing Then Exit Function
                ' Identical source and destination languages return False without touching the
                ' lists.
                If fromLang = toLang Then Exit Function
                Dim nbTot As Integer = 0
                For Each theList As List(Of String) In CType(theLists, Collection)
                    nbTot += theList.Count
                Next
                Busy("Launching translation of sentenses: #" & nbTot, False, False)
                If Len(fromLang) > 0 Then fromLangWorker = fromLang
                If Len(toLang) > 0 Then toLangWorker = toLang

                ' Fetches the token that DirectTranslateText will read from the worker thread;
                ' without it no worker is started.
                If Not CheckTokenAccess() Then Exit Function
                theBackWorker = New BackgroundWorker
                If theBackWorker IsNot Nothing Then
                    theBackWorker.WorkerReportsProgress = True
                    theBackWorker.WorkerSupportsCancellation = True
                    ' The dialog gets the item count and the worker so it can drive cancellation;
                    ' it must exist before RunWorkerAsync, since the handlers use it.
                    theProgressDialog = New DialogProgress(nbTot, theBackWorker, logActivity, False)
                    If theProgressDialog IsNot Nothing Then
                        ' The worker starts before ShowDialog, so progress and text callbacks may
                        ' arrive while the dialog is still opening.
                        theBackWorker.RunWorkerAsync(theLists)
                        Select Case theProgressDialog.ShowDialog()
                            Case DialogResult.OK
                                TranslateTextList = True
                                logIt("Translation list ending with successful.", False, False, EventLogEntryType.Information)
                            Case DialogResult.Cancel
                                ' A cancelled run still returns True, leaving the lists partly
                                ' translated: entries done before the cancel keep their
                                ' translation.
                                TranslateTextList = True
                                logIt("Translation list cancelling.", False, False, EventLogEntryType.Information)
                            Case DialogResult.Abort
                                TranslateTextList = False
                                logIt("Translation list aborting.", False, False, EventLogEntryType.Information)
                        End Select
                        ' Passes every entry through StrAfter with the tag, which the worker added
                        ' to each translated entry, so callers get plain text back even after a
                        ' cancel or abort.
                        For Each theList As List(Of String) In CType(theLists, Collection)
                            For i As Integer = 0 To theList.Count - 1
                                theList(i) = StrAfter(theList(i), translateTag)
                            Next
                        Next
                    End If
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- MS Bing translating text List operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                ' Both objects are disposed and cleared on every path, so each call starts with a
                ' new worker and a new dialog.
                If theBackWorker IsNot Nothing Then theBackWorker.Dispose()
                theBackWorker = Nothing
                If theProgressDialog IsNot Nothing Then theProgressDialog.Dispose()
                theProgressDialog = Nothing
            End Try
        End Function
    End Class
End Module
