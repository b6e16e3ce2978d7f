' Finds a local Dropbox folder path and requests an OAuth access token over HTTP. GetDropBoxFolder
' decodes a path from a local data file and returns Nothing if anything fails.
' DropBoxAuthentication stores credentials through SetAuthorize, which the constructor calls and
' which builds the form body kept in the request field. GetAccessToken then posts that body
' through HttpPost and deserializes the JSON reply into an AdmAccessToken. Failures are logged
' through ErrorListMgnt rather than thrown, so callers must check for a Nothing token.
Imports System
Imports System.Net
Imports System.IO
Imports System.Runtime.Serialization.Json
Imports System.Text
Imports System.Web
Imports LogEventManagement
Imports LibraryGlobal.BingMgnt

Module DropBox

	''' <summary>
	''' Prefix for InfoLabel, so log entries from this module read as "DropBox.Authentication- ...".
	''' </summary>
	Private Const XmlDropBox = "DropBox."

	Public Function GetDropBoxFolder() As String
		Dim FolderPath As String = Nothing

        Try
            ' Takes index 1, which is the second line of host.db under the roaming application
            ' data folder, and Base64-decodes it. A missing file, a file with fewer than two lines
            ' or invalid Base64 all throw here.
            Dim bytes = Convert.FromBase64String(File.ReadAllLines(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Dropbox\host.db"))(1))
            FolderPath = System.Text.Encoding.ASCII.GetString(bytes)
        Catch ex1 As Exception
        End Try
        Return FolderPath
	End Function

    Public Class DropBoxAuthentication
		Inherits ClassLogIt

		Public Const RootAccessUri As String = "https://www.dropbox.com"

		Private Property clientId As String = "YOUR_CLIENT_ID"
		Private Property clientSecret As String = "YOUR_CLIENT_SECRET"
		Private Property request As String = Nothing

        Public Sub New(ByVal theClientId As String, ByVal theClientSecret As String)
            ' InfoLabel is set before SetAuthorize runs, so that method's log messages carry the
            ' label.
            Try : InfoLabel = XmlDropBox & "Authentication"
                ' If SetAuthorize returns False, request stays Nothing, and a later GetAccessToken
                ' posts an empty body.
                If SetAuthorize(theClientId, theClientSecret) = False Then
                    ErrorListMgnt.AddError(InfoLabel & "- warning: unable to use Box.com servive without clientId or clientSecret.", False, False, True, True, TypeOfLog.LogError)
                End If
            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- newing Box.com Authentication operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

		Public Function SetAuthorize(ByVal theClientId As String, ByVal theClientSecret As String, Optional ByVal authorizationCode As String = Nothing, Optional  ByVal redirectUri As String = Nothing) As Boolean
			Dim complete As Boolean = False

			Try
				' Len returns 0 for Nothing, so both missing and empty credentials are rejected,
				' and the stored values stay unchanged.
				If Len(theClientId) > 0 And Len(theClientSecret) > 0 Then
					clientId = theClientId
					clientSecret = theClientSecret
                    ' The client ID and secret are URL-encoded, so "a b" becomes "a+b", but
                    ' authorizationCode is inserted as is. When authorizationCode is Nothing,
                    ' String.Format writes it as empty, giving "code=&client_id=...".
                    request = String.Format("response_type=token&code={0}&client_id={1}&client_secret={2}&scope=" & RootAccessUri & "/1/oauth2/authorize", authorizationCode,
										 HttpUtility.UrlEncode(clientId), HttpUtility.UrlEncode(clientSecret))
					complete = True
				End If
			Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- setting IDs operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
			End Try

			Return complete
		End Function
		
        Public Function GetAccessToken() As AdmAccessToken
			Dim token As AdmAccessToken = Nothing

			Try
				' Posts the body prepared by SetAuthorize. The field is read at call time, so
				' calling SetAuthorize again changes what is sent.
				token = HttpPost(RootAccessUri, request)
			Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel & "- getting Box.com Token operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
			End Try

			Return token
		End Function

        Private Function HttpPost(ByVal DatamarketAccessUri As String, ByVal requestDetails As String) As AdmAccessToken
            Dim token As AdmAccessToken = Nothing
            Dim result As String = Nothing

            Try
                Dim request As HttpWebRequest = DirectCast(WebRequest.Create(DatamarketAccessUri), HttpWebRequest)
                request.ContentType = "application/x-www-form-urlencoded"
                request.Method = "POST"

                ' The body is ASCII-encoded. ContentLength must be set from this byte count before
                ' GetRequestStream, because the length header cannot be changed once the stream is
                ' open.
                Dim bytes As Byte() = Encoding.ASCII.GetBytes(requestDetails)
                request.ContentLength = bytes.Length

                Using outputStream As Stream = request.GetRequestStream()
                    outputStream.Write(bytes, 0, bytes.Length)
                End Using

                Using webResponse As WebResponse = request.GetResponse()
                    Dim serializer As DataContractJsonSerializer = New DataContractJsonSerializer(GetType(AdmAccessToken))

                    ' Get deserialized object from JSON Stream.
                    If serializer IsNot Nothing Then
                        ' Expects the response body to be JSON whose members map onto
                        ' AdmAccessToken's data contract.
                        token = DirectCast(serializer.ReadObject(webResponse.GetResponseStream()), AdmAccessToken)
                    End If

                    serializer = Nothing
                End Using
			Catch ex1 As WebException
                ' An HTTP error status arrives as a WebException that may carry the server's
                ' response. Its body is read so the server's error text appears in the log entry.
                If ex1.Response IsNot Nothing Then
                    Using webResponse1 As HttpWebResponse = DirectCast(ex1.Response, HttpWebResponse)
                        Using stream1 As Stream = webResponse1.GetResponseStream()
                            Using objReader As StreamReader = New StreamReader(stream1, Encoding.ASCII)
                                result = objReader.ReadToEnd()
                                objReader.Close()
                            End Using
                            stream1.Close()
                        End Using
                        webResponse1.Close()
                    End Using
                End If
                ErrorListMgnt.AddError(InfoLabel & "- preparing Box.com Post operation failed: " & result & "|" & ex1.Message, False, False, True, True, TypeOfLog.LogError)
            Catch ex As Exception
				ErrorListMgnt.AddError(InfoLabel & "- preparing Box.com Post operation failed.|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
			End Try

			' Returns Nothing on any failure, because each failure path is only logged.
			Return token
		End Function
    End Class

End Module
