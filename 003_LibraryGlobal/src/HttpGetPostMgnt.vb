Imports System.Net
Imports System.IO
Public Module HttpGetPostMgnt

    ''' <summary>
    ''' Prefix placed before every error message this module sends to AddError.
    ''' </summary>
    Private Const InfoLabel As String = "HttpMgnt"

    Public Function SimplyFileDownload(ByVal theUrl As String, Optional ByVal theFile As String = Nothing) As String

        Dim _result As String = Nothing
        Dim _destFile As String = theFile
        Dim _client As System.Net.WebClient = Nothing

        Try
            If Len(theUrl) > 0 Then

                Dim _foundedExtension As String = Path.GetExtension(theUrl)

                If Len(_destFile) <= 0 Then _destFile = GetTempFile(_foundedExtension, Nothing)
                ' Any existing file at the destination is removed before the download starts.
                If System.IO.File.Exists(_destFile) Then System.IO.File.Delete(_destFile)

                _client = New System.Net.WebClient
                _client.DownloadFile(theUrl, _destFile)

                _result = _destFile

            End If

        Catch ex As Exception
            AddError(InfoLabel & "- simply downloading file operation failed: " & theUrl & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            ' Only a path generated above is deleted after a failure, so a partial temporary file
            ' is cleaned up while a file path supplied by the caller is left alone.
            If Len(theFile) <= 0 And File.Exists(_destFile) Then File.Delete(_destFile)
        Finally
            ' The client is disposed on both the success and the failure path.
            If Not _client Is Nothing Then
            _client.Dispose()
            End If
            
        End Try

        Return _result

    End Function

    ''' <summary>
    ''' Returns True only when both the URL and the destination are non-empty and the download
    ''' completes. With replaceFile False, an existing file is first handed to RenameFile with
    ''' "previous_" plus its file name, so "C:\data\list.csv" is passed the new name
    ''' "previous_list.csv".
    ''' </summary>
    Public Function DownloadURLfile(ByVal theUrl As String, ByVal destinationFile As String, _
                                    Optional ByVal replaceFile As Boolean = True, _
                                    Optional ByVal displayProgess As Boolean = False, _
                                    Optional ByVal loginWeb As String = Nothing, _
                                    Optional ByVal passwdWeb As String = Nothing) As Boolean

        Dim result As Boolean = False

        Try

            If Len(theUrl) > 0 And Len(destinationFile) > 0 Then

                If System.IO.File.Exists(destinationFile) Then
                    If replaceFile = True Then
                        System.IO.File.Delete(destinationFile)
                    Else
                        Call RenameFile(destinationFile, "previous_" & System.IO.Path.GetFileName(destinationFile))
                    End If
                End If

                ' The login and password may be Nothing, displayProgess shows the download UI, 500
                ' is the connection timeout in milliseconds, and replaceFile is passed as the
                ' overwrite flag.
                My.Computer.Network.DownloadFile(theUrl, destinationFile, loginWeb, passwdWeb, displayProgess, 500, replaceFile)
                result = True

            End If


        Catch ex As Exception
            AddError(InfoLabel & "- downloading file operation failed: " & theUrl & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

    Public Function CheckURL(ByVal theUrl As String, Optional ByVal checkWWW As Boolean = False) As String

        Dim result As String = theUrl

        Try

            If Len(theUrl) > 0 Then

                Dim _lowUrl As String = theUrl.ToLower()

                If _lowUrl.StartsWith("https://" & If(checkWWW = True, "www.", "")) Or
                    _lowUrl.StartsWith("https://" & If(checkWWW = True, "www.", "")) Then
                    result = theUrl
                    Return result
                End If

                If _lowUrl.StartsWith("http://") Then

                    If Not checkWWW = True Then Exit Try

                    If _lowUrl.StartsWith("http://www.") Then
                        result = "https://www." & theUrl.Substring(11, theUrl.Length - 11)
                    Else
                        result = "https://www." & theUrl.Substring(7, theUrl.Length - 7)
                    End If

                    Return result

                    End If

                If _lowUrl.StartsWith("https://") Then

                    If Not checkWWW = True Then Exit Try

                    If _lowUrl.StartsWith("https://www.") Then
                        result = "https://" & theUrl.Substring(12, theUrl.Length - 12)
                    Else
                        result = "https://www." & theUrl.Substring(8, theUrl.Length - 8)
                    End If

                    Return result


                End If

                If _lowUrl.StartsWith("www.") Then
                    result = "https://www." & theUrl.Substring(4, theUrl.Length - 4)
                Else
                    result = "https://www." & theUrl
                End If

            End If

        Catch ex As Exception
            AddError(InfoLabel & "- checking url operation failed: " & theUrl & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Uploads theFile with a POST through WebClient.UploadFile, then reads the same URL with
    ''' OpenRead and discards the body. It returns True when both calls finish without an exception.
    ''' The user, Passwd and file query-string values are appended to the URL of each request the
    ''' client makes.
    ''' </summary>
    Public Function SamplePost(ByVal theUrl As String, ByVal theFile As String, ByVal theLogin As String, ByVal thePassword As String) As Boolean

        Dim result As Boolean = False

        Try
            Using client As WebClient = New WebClient()

            ' Add a user agent header in case the 
            ' requested URI contains a query.

            client.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")

            'Specified NameValueCollection Type 
            client.QueryString.Add("user", theLogin)
            client.QueryString.Add("Passwd", thePassword)
            client.QueryString.Add("file", theFile)

            Dim _sendedTo As String = theUrl

            client.UploadFile(_sendedTo, "POST", theFile)

            Using data As Stream = client.OpenRead(_sendedTo)
            Using reader As StreamReader = New StreamReader(data)
            reader.ReadToEnd()
            data.Close()
            reader.Close()
            End Using
            End Using

            result = True
            End Using

        Catch ex As Exception
            AddError(InfoLabel & "- posting file through operation failed: " & ex.Message & "|" & theFile)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Returns the body of a GET response as text, or Nothing on any failure. The timeout is in
    ''' milliseconds. A proxy is applied only when a non-empty host is given, and credentials only
    ''' when login is non-empty.
    ''' </summary>
    Private Function GetWebRequest(ByVal url As String, Optional ByVal cookies As String = "", Optional ByVal proxy As String = Nothing, Optional ByVal proxyport As Integer = 0, Optional ByVal timeout As Integer = 30000, Optional ByVal login As String = "", Optional ByVal password As String = "") As String
        Dim result As String = Nothing
        Try

            Dim request As HttpWebRequest = WebRequest.Create(url)
            request.Timeout = timeout
            ' A given proxy applies to this request only.
            If Not proxy = "" Then request.Proxy = New WebProxy(proxy, proxyport)
            Dim response As HttpWebResponse

            If login <> "" Then
                Dim credentials As New NetworkCredential(login, password)
                request.Credentials = credentials
            End If
            If Not cookies = "" Then
                request.CookieContainer = New CookieContainer
                request.CookieContainer.SetCookies(New Uri(New Uri(url).GetLeftPart(UriPartial.Authority)), cookies)
            End If
            ' An HTTP error status raises a WebException here, so error pages produce Nothing
            ' instead of their body.
            response = request.GetResponse

            Try
                Dim reader2 As New StreamReader(response.GetResponseStream)
                Dim page As String = reader2.ReadToEnd
                reader2.Close()

                result = page
            Finally
                ' The response is closed even if reading it fails, and the outer Catch then
                ' reports the error.
                response.Close()
            End Try
        Catch ex As Exception
        AddError(InfoLabel & "- getting http request operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Sends data as a form-urlencoded POST body and returns the response text, or Nothing on any
    ''' failure. Proxy, credentials and cookies are handled the same way as in GetWebRequest.
    ''' </summary>
    Private Function PostRequest(ByVal url As String, ByVal data As String, Optional ByVal cookies As String = "", Optional ByVal proxy As String = Nothing, Optional ByVal proxyport As Integer = 0, Optional ByVal timeout As Integer = 30000, Optional ByVal login As String = "", Optional ByVal password As String = "") As String
        Dim result As String = Nothing
        Dim html As String = ""
        Try

            Dim request As HttpWebRequest = HttpWebRequest.Create(url)
            If Not proxy = "" Then request.Proxy = New WebProxy(proxy, proxyport)
            Dim response As HttpWebResponse

            If login <> "" Then
                Dim credentials As New NetworkCredential(login, password)
                request.Credentials = credentials
            End If
            If Not cookies = "" Then
                request.CookieContainer = New CookieContainer
                request.CookieContainer.SetCookies(New Uri(New Uri(url).GetLeftPart(UriPartial.Authority)), cookies)
            End If

            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            ' ContentLength is set from the character count, so data is expected to be already
            ' URL-encoded ASCII, where characters and bytes match.
            request.ContentLength = data.Length

            Dim writer As New StreamWriter(request.GetRequestStream)
            writer.Write(data)
            ' Closing the writer completes the request body, and this has to happen before
            ' GetResponse is called.
            writer.Close()

            response = request.GetResponse

            Try
                Dim reader2 As New StreamReader(response.GetResponseStream)
                html = reader2.ReadToEnd
                reader2.Close()

                result = html
            Finally
                response.Close()
            End Try
        Catch ex As Exception
        AddError(InfoLabel & "- posting http request operation failed." & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return result

    End Function

End Module
