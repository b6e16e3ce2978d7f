' Wraps three FTP operations built on FtpWebRequest: downloading a remote file to a local path,
' deleting a remote file, and listing the names of the non-directory entries in a remote
' directory. Each operation first checks that the address uses the ftp scheme. It attaches a
' NetworkCredential only when a login is given. Any failure is reported through
' ErrorListMgnt.AddError instead of being thrown, so callers only ever see False or Nothing. Apart
' from the InfoLabel constant, used as the log source for deletions, no state is kept between
' calls.
Imports System.Net
Imports System.IO

Module FtpMgnt

    ''' <summary>
    ''' Log source name passed to LogEventManagement.WriteTheLog when a deletion result is recorded.
    ''' </summary>
    Const InfoLabel As String = "FTP"

    Private Function FTPfileDownload(ByVal FtpUriFile As String, ByVal DestinationFile As String,
                                     ByVal FTPlogin As String, ByVal FTPpassword As String) As Boolean
        Dim bReturn As Boolean = False

        Dim ftpStream As Stream = Nothing
        Dim ftpFileStream As FileStream = Nothing
        Dim strReaderFtpFile As StreamReader = Nothing
        Try
            Dim uriFTP = New Uri(FtpUriFile)
            ' A non-ftp scheme is rejected before any connection or local file is created; Exit
            ' Function returns False, and the Finally block still runs.
            If uriFTP.Scheme <> Uri.UriSchemeFtp Then
                ErrorListMgnt.AddError("FTP- FTP file Uri is not valid. Unable to download it.|Please check FTP source.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If
            Dim uriFile = New Uri(DestinationFile)
            If uriFile.Scheme <> Uri.UriSchemeFile Then
                ErrorListMgnt.AddError("FTP- FTP local file destination is not valid.|Please check it", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            Dim ftpReq As FtpWebRequest
            ftpReq = CType(WebRequest.Create(uriFTP), FtpWebRequest)
            ' Length is used as a Boolean here: any non-empty login attaches credentials, and an
            ' empty one leaves Credentials unset.
            If FTPlogin.Length Then
                Dim netCredential As New NetworkCredential(FTPlogin, FTPpassword)
                ftpReq.Credentials = netCredential
            End If
            Dim ftpResponse As FtpWebResponse = ftpReq.GetResponse
            ftpStream = ftpResponse.GetResponseStream()
            ' File.Create replaces any existing file at the destination, so a download that fails
            ' partway leaves a partly written file there.
            ftpFileStream = File.Create(uriFile.LocalPath.ToString)
            ' VB array bounds are upper indexes, so this buffer holds 1025 bytes; each Read
            ' returns at most that many, and the loop ends when Read returns 0 at the end of the
            ' stream.
            Dim byteBuffer() As Byte = New Byte(1024) {}
            Dim bytesDownLoaded As Integer = ftpStream.Read(byteBuffer, 0, byteBuffer.Length)
            While bytesDownLoaded > 0
                ftpFileStream.Write(byteBuffer, 0, bytesDownLoaded)
                bytesDownLoaded = ftpStream.Read(byteBuffer, 0, byteBuffer.Length)
            End While
            bReturn = True
        Catch ex As UriFormatException
            ErrorListMgnt.AddError("FTP- uri formating operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As WebException
            ' GetResponse reports failed connections, rejected logins and error replies from the
            ' server as WebException.
            ErrorListMgnt.AddError("FTP- ftp access operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Catch ex As IOException
            ErrorListMgnt.AddError("FTP- ftp IO operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As Exception
            ErrorListMgnt.AddError("FTP- ftp file downloading operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If strReaderFtpFile IsNot Nothing Then strReaderFtpFile.Close()
            strReaderFtpFile = Nothing
            If ftpStream IsNot Nothing Then ftpStream.Close()
            ftpStream = Nothing
            If ftpFileStream IsNot Nothing Then ftpFileStream.Close()
            ftpFileStream = Nothing
        End Try

        Return bReturn
    End Function

    ''' <summary>
    ''' Sends an FTP delete for one remote file and returns True when GetResponse completes; the
    ''' server's status text is then logged as information. An error reply raises WebException from
    ''' GetResponse, so the log line and the True result are only reached after the server has
    ''' accepted the request.
    ''' </summary>
    Public Function FTPfileDelete(ByVal FtpUriFile As String, ByVal FTPlogin As String, ByVal FTPpassword As String) As Boolean
        Dim bReturn As Boolean = False

        Try
            Dim uriFTP = New Uri(FtpUriFile)
            If uriFTP.Scheme <> Uri.UriSchemeFtp Then
                ErrorListMgnt.AddError("FTP- FTP file Uri is not valid. Unable to delete it.|Please check FTP source.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            Dim ftpReq As FtpWebRequest
            ftpReq = CType(WebRequest.Create(FtpUriFile), FtpWebRequest)
            ftpReq.Method = WebRequestMethods.Ftp.DeleteFile
            If FTPlogin.Length Then
                Dim netCredential As New NetworkCredential(FTPlogin, FTPpassword)
                ftpReq.Credentials = netCredential
            End If

            Dim ftpResponse As FtpWebResponse = ftpReq.GetResponse
            LogEventManagement.WriteTheLog("FTP file deleting result: " & ftpResponse.StatusDescription, InfoLabel, False, False, EventLogEntryType.Information, False)
            ftpResponse.Close()

            bReturn = True
        Catch ex As UriFormatException
            ErrorListMgnt.AddError("FTP- formating uri operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As WebException
            ErrorListMgnt.AddError("FTP- file access operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As Exception
            ErrorListMgnt.AddError("FTP- ftp file deleting operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

        Return bReturn
    End Function

    Public Function FtpDirectoryContentList(ByVal FtpUriDirectory As String, ByVal FTPlogin As String, ByVal FTPpassword As String) As Array
        Dim arReturn As Array = Nothing

        Dim ftpStream As Stream = Nothing
        Dim strReaderFtpFile As StreamReader = Nothing
        Try
            Dim uriFTP = New Uri(FtpUriDirectory)
            If uriFTP.Scheme <> Uri.UriSchemeFtp Then
                ErrorListMgnt.AddError("FTP- FTP directory Uri is not valid. Unable to list it.|Please check FTP source.", False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            Dim ftpReq As FtpWebRequest
            ftpReq = CType(WebRequest.Create(uriFTP), FtpWebRequest)
            ftpReq.Method = WebRequestMethods.Ftp.ListDirectoryDetails
            If FTPlogin.Length Then
                Dim netCredential As New NetworkCredential(FTPlogin, FTPpassword)
                ftpReq.Credentials = netCredential
            End If
            Dim ftpResponse As FtpWebResponse = ftpReq.GetResponse
            strReaderFtpFile = New StreamReader(ftpResponse.GetResponseStream, System.Text.Encoding.Default())
            Dim lineList As String = strReaderFtpFile.ReadToEnd()
            Dim arTempReturn() As String = lineList.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
            Dim lstReturn As New List(Of String)
            For intCounter As Integer = 0 To arTempReturn.Length - 1
                ' Lines starting with "d" are treated as directories and skipped; every other
                ' line, including link entries, is reduced to a name.
                If arTempReturn(intCounter).StartsWith("d") = False Then
                    ' The name is the text after the first eight fields. For example, a line ending in "
                    ' 512 Jan 01 12:00 data.csv" yields "data.csv", and a name containing spaces is kept
                    ' whole. A line with fewer fields yields the text after its last space.
                    Dim mName As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(arTempReturn(intCounter), "^(?:\S+\s+){8}(.+)$")
                    If mName.Success Then
                        lstReturn.Add(mName.Groups(1).Value)
                    Else
                        lstReturn.Add(arTempReturn(intCounter).Substring(arTempReturn(intCounter).LastIndexOf(" ") + 1))
                    End If
                End If
            Next
            arReturn = lstReturn.ToArray

        Catch ex As UriFormatException
            ErrorListMgnt.AddError("FTP- formating uri operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Catch ex As WebException
            ErrorListMgnt.AddError("FTP- ftp directory access operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Exit Function
        Catch ex As Exception
            ErrorListMgnt.AddError("FTP- ftp directory content listing operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            If ftpStream IsNot Nothing Then ftpStream.Close()
            ftpStream = Nothing
            If strReaderFtpFile IsNot Nothing Then strReaderFtpFile.Close()
            strReaderFtpFile = Nothing
        End Try

        Return arReturn
    End Function

End Module
