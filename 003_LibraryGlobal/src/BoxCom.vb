' Requests a Box OAuth2 access token. The constructor passes the client credentials to SetID,
' which builds a URL-encoded form body and keeps it in the private request field. GetAccessToken
' later posts that body through HttpPost and turns the JSON reply into a BingMgnt.AdmAccessToken.
' SetID must have succeeded before GetAccessToken is called, or there is no body to send. Failures
' are logged through the inherited AddError and come back as False or Nothing rather than as
' exceptions.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.IO, System.Net
Imports System.Text, System.Web
Imports System.Runtime.Serialization.Json

Module BoxCom

    Private Const XmlBoxCom As String = "Box."

    Public Class BoxAuthentication
        Inherits LogEventManagement.ClassLogIt

        ''' <summary>
        ''' The trailing slash matters: appending "api/oauth2/token" gives both the default scope
        ''' value in SetID and the address that GetAccessToken posts to.
        ''' </summary>
        Public Const RootAccessUri As String = "https://www.box.com/"

        Private Property clientId As String = "YOUR_BOX_CLIENT_ID"
        Private Property clientSecret As String = "YOUR_BOX_CLIENT_SECRET"
        Private Property request As String = Nothing

        ''' <summary>
        ''' An empty or Nothing id or secret does not throw. It only logs a warning, and the object
        ''' keeps its default credentials and a Nothing request body.
        ''' </summary>
        Public Sub New(theClientId As String, theClientSecret As String)
            Try
                InfoLabel = "Box.Authentication"
                ' No authorization code is passed here, so the code field of the body stays blank
                ' until SetID is called again with one.
                If Not SetID(theClientId, theClientSecret, Nothing, RootAccessUri) Then
                    AddError(InfoLabel & "- warning: unable to use Box.com servive without clientId or clientSecret.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- newing Box.com Authentication operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Returns True only when both the id and the secret are non-empty. Len returns 0 for
        ''' Nothing, so a Nothing argument just gives False and leaves the earlier credentials and
        ''' body unchanged.
        ''' </summary>
        Public Function SetID(theClientId As String, theClientSecret As String, Optional ByVal authorizationCode As String = Nothing, Optional ByVal rootSite As String = RootAccessUri) As Boolean
            Dim results As Boolean = False

            Try
                If Len(theClientId) > 0 And Len(theClientSecret) > 0 Then
                    clientId = theClientId
                    clientSecret = theClientSecret
                    ' Only the id and the secret are URL-encoded. For example, a secret of "a b"
                    ' is sent as client_secret=a+b. The authorization code and rootSite are
                    ' inserted as given.
                    request = String.Format("grant_type=authorization_code&code={0}&client_id={1}&client_secret={2}&scope={3}api/oauth2/token", authorizationCode, HttpUtility.UrlEncode(clientId), HttpUtility.UrlEncode(clientSecret), rootSite)
                    results = True
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- setting IDs operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            Return results
        End Function

        ''' <summary>
        ''' Posts the body built by SetID to the token path under RootAccessUri and returns Nothing on any failure.
        ''' </summary>
        Public Function GetAccessToken() As BingMgnt.AdmAccessToken
            Dim results As BingMgnt.AdmAccessToken = Nothing

            Try
                ' The result stays Nothing when HttpPost has already logged a failure.
                results = HttpPost(RootAccessUri & "api/oauth2/token", request)
            Catch ex As Exception
                AddError(InfoLabel & "- getting Box.com Token operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            Return results
        End Function

        ''' <summary>
        ''' Sends one synchronous POST and deserializes a successful reply. An HTTP error or a
        ''' network failure is logged, and the method returns Nothing.
        ''' </summary>
        Private Function HttpPost(ByVal DatamarketAccessUri As String, ByVal requestDetails As String) As BingMgnt.AdmAccessToken
            Dim results As BingMgnt.AdmAccessToken = Nothing
            ' Content Type like: application/x-www-form-urlencoded

            Try
                'Prepare request parameters
                Dim tokenRequest As System.Net.HttpWebRequest = CType(System.Net.HttpWebRequest.Create(DatamarketAccessUri), System.Net.HttpWebRequest) 'Prepare OAuth request

                tokenRequest.ContentType = "application/x-www-form-urlencoded"
                tokenRequest.Method = "POST"
                ' The body is encoded as ASCII, which matches the form-encoded text this class
                ' builds.
                Dim bytes As Byte() = Encoding.ASCII.GetBytes(requestDetails)
                ' The length is set before the request stream is opened, because the header is
                ' fixed once writing begins.
                tokenRequest.ContentLength = bytes.Length
                Using outputStream As Stream = tokenRequest.GetRequestStream()
                    outputStream.Write(bytes, 0, bytes.Length)
                End Using

                Using tokenResponse As WebResponse = tokenRequest.GetResponse()
                    Dim serializer As DataContractJsonSerializer = New DataContractJsonSerializer(GetType(BingMgnt.AdmAccessToken))

                    'Get deserialized object from JSON stream
                    If serializer IsNot Nothing Then
                        ' The JSON fields are mapped onto the data contract declared by
                        ' AdmAccessToken.
                        results = CType(serializer.ReadObject(tokenResponse.GetResponseStream()), BingMgnt.AdmAccessToken)
                    End If
                    serializer = Nothing
                End Using
            Catch ex As WebException
                ' A non-success HTTP status arrives as a WebException. When the server sent a
                ' body, that text is read so the log shows its error message.
                Dim strResponse As String = Nothing

                ' The exception has no response when the request never got an answer, for example
                ' on a connection failure. The log then carries only the exception message.
                If ex.Response IsNot Nothing Then
                Using errorResponse As HttpWebResponse = CType(ex.Response, HttpWebResponse)
                    Using responseStream As System.IO.Stream = errorResponse.GetResponseStream()
                        Using sr As System.IO.StreamReader = New System.IO.StreamReader(responseStream, System.Text.Encoding.ASCII)
                            strResponse = sr.ReadToEnd()
                            If sr IsNot Nothing Then
                                sr.Close()
                            End If
                        End Using
                        If responseStream IsNot Nothing Then
                            responseStream.Close()
                        End If
                    End Using
                    If errorResponse IsNot Nothing Then
                        errorResponse.Close()
                    End If
                End Using
                End If
                AddError(InfoLabel & "- preparing Box.com Post operation failed: " & strResponse & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Catch ex As Exception
                AddError(InfoLabel & "- preparing Box.com Post operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            Return results
        End Function

    End Class

End Module
