' A hand-driven SMTP client that sends one plain-text message over a raw TCP socket, stepping
' through the conversation as a small state machine. SendMail connects and starts a receive
' thread. Each server reply's three-digit code, read together with the current step in _etape,
' picks the next command: EHLO, MAIL FROM, RCPT TO, DATA, subject and body, then QUIT. Every
' command and reply is reported through events, and send and receive failures are raised as error
' events instead of being thrown. ServerSMTP, MailFrom, MailTo, Subject and Content must be set
' before SendMail, because the commands read them only as the replies arrive.
Imports LogEventManagement
Imports System
Imports System.Net.Sockets
Imports System.Net
Imports System.Convert

Public Module SMTPMgnt
    ''' <summary>
    ''' Prefix for the constructor's log entry.
    ''' </summary>
    Private Const InfoLabel As String = "SMTP"

    Public Class ClasseSMTP
        Inherits ClassLogIt
        Implements IDisposable

        Private _socketCommand As Socket = Nothing
        ''' <summary>
        ''' Conversation step: 1 connecting, 2 EHLO, 3 MAIL FROM, 4 RCPT TO, 5 DATA, 6 body sent, 7
        ''' QUIT. The receive loop reads it to tell which command a 250 reply answers.
        ''' </summary>
        Private _etape As Integer = 0

        Private _serverSMTP As String = Nothing
        Private _port As Integer = 0
        ''' <summary>
        ''' The message fields are read on the receive thread at the moment each command goes out,
        ''' so changing them during a send alters the message in flight.
        ''' </summary>
        Private _mailFrom As String = Nothing
        Private _mailTo As String = Nothing
        Private _subject As String = Nothing
        Private _content As String = Nothing

        ''' <summary>
        ''' Sent commands are reported with a "&gt; " prefix, server replies with "&lt; ", and
        ''' failures with "&gt;&lt;".
        ''' </summary>
        Public Event OnSendCommand(ByVal message As String)
        Public Event OnSendCommandError(ByVal message As String)
        Public Event OnReceiveMessage(ByVal message As String)
        Public Event OnReceiveMessageError(ByVal message As String)

        Public Property ServerSMTP() As String
            Get
                Return _serverSMTP
            End Get
            Set(ByVal value As String)
                _serverSMTP = value
            End Set
        End Property

        ''' <summary>
        ''' Fixed by the constructor, so the port can only be chosen when the object is created.
        ''' </summary>
        Public ReadOnly Property Port() As Integer
            Get
                Return _port
            End Get
        End Property

        Public Property MailFrom() As String
            Get
                Return _mailFrom
            End Get
            Set(ByVal value As String)
                _mailFrom = value
            End Set
        End Property

        Public Property MailTo() As String
            Get
                Return _mailTo
            End Get
            Set(ByVal value As String)
                _mailTo = value
            End Set
        End Property

        Public Property Subject() As String
            Get
                Return _subject
            End Get
            Set(ByVal value As String)
                _subject = value
            End Set
        End Property

        Public Property Content() As String
            Get
                Return _content
            End Get
            Set(ByVal value As String)
                _content = value
            End Set
        End Property

        ''' <summary>
        ''' If the socket cannot be created, the error is logged and _port stays 0.
        ''' </summary>
        Public Sub New(Optional ByVal thePort As Integer = 25)
            MyBase.New()
            Try
                _socketCommand = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                _port = thePort

            Catch ex As Exception
                ErrorListMgnt.AddError(InfoLabel + "- newing object: " & thePort & "|" & ex.Message, False, False, True, True, TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Returns once the connection is made and the receive thread is running. The rest of the
        ''' exchange happens on that thread, so returning does not mean the mail was accepted.
        ''' </summary>
        Public Sub SendMail()
            Try
                ConnectToServer()
            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub

        Private Sub ConnectToServer()
            Dim IPserver As IPEndPoint
            Dim newThread As Threading.Thread

            Try
                ' A new socket is made on every send, closing and replacing the one made in the constructor.
                If _socketCommand IsNot Nothing Then _socketCommand.Close()
                _etape = 1
                RaiseEvent OnSendCommand("> Asking for connection")
                ' Uses only the first address that DNS returns. A lookup or connect failure ends
                ' up in OnSendCommandError, and no receive thread is started.
                IPserver = New IPEndPoint((Dns.GetHostEntry(_serverSMTP).AddressList)(0), _port)
                ' The socket takes the endpoint's address family, so an IPv6 first address also
                ' works.
                _socketCommand = New Socket(IPserver.AddressFamily, SocketType.Stream, ProtocolType.Tcp)
                _socketCommand.Connect(IPserver)


                ' Started only after Connect succeeds, so the server's 220 greeting is the first
                ' reply the loop reads.
                newThread = New Threading.Thread(AddressOf ReceiveCommandResponse)
                newThread.Start()

            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub

        Private Sub SendEHLO()
            Try
                _etape = 2

                RaiseEvent OnSendCommand("> EHLO " & Dns.GetHostName)
                ' Characters 32, 13 and 10 are space, CR and LF; each SMTP command line ends with
                ' CRLF.
                _socketCommand.Send(System.Text.ASCIIEncoding.ASCII.GetBytes("EHLO" & Convert.ToChar(32) & Dns.GetHostName & Convert.ToChar(13) & Convert.ToChar(10)))

            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub

        Private Sub SendMAILFROM()
            Try
                _etape = 3
                ' CR and LF are turned into spaces so the address cannot end the command line
                ' early and begin another command.
                Dim mailFrom As String = SingleLine(_mailFrom)
                RaiseEvent OnSendCommand("> MAIL FROM: " & mailFrom)
                _socketCommand.Send(System.Text.ASCIIEncoding.ASCII.GetBytes("MAIL FROM:" & Convert.ToChar(32) & mailFrom & Convert.ToChar(13) & Convert.ToChar(10)))

            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub

        Private Sub SendMAILTO()
            Try
                _etape = 4

                Dim mailTo As String = SingleLine(_mailTo)
                RaiseEvent OnSendCommand("> RCPT TO: " & mailTo)
                _socketCommand.Send(System.Text.ASCIIEncoding.ASCII.GetBytes("RCPT TO:" & Convert.ToChar(32) & mailTo & Convert.ToChar(13) & Convert.ToChar(10)))

            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub

        Private Sub SendDATA()
            Try
                _etape = 5

                RaiseEvent OnSendCommand("> DATA")
                _socketCommand.Send(System.Text.ASCIIEncoding.ASCII.GetBytes("DATA" & Convert.ToChar(13) & Convert.ToChar(10)))

            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub

        Private Sub SendSubjectAndContent()
            Try
                _etape = 6

                Dim subject As String = SingleLine(_subject)
                RaiseEvent OnSendCommand("> SUBJECT : " & subject)
                ' The extra CRLF leaves a blank line, which ends the header section before the
                ' body starts.
                _socketCommand.Send(System.Text.ASCIIEncoding.ASCII.GetBytes("SUBJECT:" & Convert.ToChar(32) & subject & Convert.ToChar(13) & Convert.ToChar(10) & Convert.ToChar(13) & Convert.ToChar(10)))

                RaiseEvent OnSendCommand("> content : " & _content)
                _socketCommand.Send(System.Text.ASCIIEncoding.ASCII.GetBytes(DotStuff(_content) & Convert.ToChar(13) & Convert.ToChar(10)))

                RaiseEvent OnSendCommand("> .")
                ' The body already ends in CRLF, so this sends an empty line and then the lone "."
                ' line that ends DATA.
                _socketCommand.Send(System.Text.ASCIIEncoding.ASCII.GetBytes(Convert.ToChar(13) & Convert.ToChar(10) & "." & Convert.ToChar(13) & Convert.ToChar(10)))

            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Example: "a" CR LF "b" becomes "a  b", one space for each removed character.
        ''' </summary>
        Private Shared Function SingleLine(ByVal value As String) As String
            If value Is Nothing Then Return Nothing
            Return value.Replace(Convert.ToChar(13), Convert.ToChar(32)).Replace(Convert.ToChar(10), Convert.ToChar(32))
        End Function

        ''' <summary>
        ''' Doubles every dot that starts a line so the server does not read it as the end of DATA.
        ''' For example, "x" LF ".y" becomes "x" LF "..y", and ".z" becomes "..z". After CR LF, the
        ''' LF rule already catches the dot, so it is doubled only once.
        ''' </summary>
        Private Shared Function DotStuff(ByVal text As String) As String
            If text Is Nothing Then Return Nothing
            Dim result As String = text.Replace(Convert.ToChar(10) & ".", Convert.ToChar(10) & "..")
            result = result.Replace(Convert.ToChar(13) & ".", Convert.ToChar(13) & "..")
            If result.StartsWith(".") Then result = "." & result
            Return result
        End Function

        Private Sub Sendquit()
            Try
                ' Step 7 lets a following 221 end the receive loop and keeps later error codes
                ' from sending QUIT a second time.
                _etape = 7
                RaiseEvent OnSendCommand("> QUIT")
                _socketCommand.Send(System.Text.ASCIIEncoding.ASCII.GetBytes("QUIT" & Convert.ToChar(13) & Convert.ToChar(10)))

            Catch ex As Exception
                RaiseEvent OnSendCommandError(">< " & ex.Message)
            End Try
        End Sub


        ''' <summary>
        ''' Runs on its own thread, so every OnReceiveMessage and follow-up OnSendCommand event is
        ''' raised off the UI thread, and Windows Forms listeners must marshal back themselves.
        ''' Received bytes are gathered until one whole server reply, final line included, is in hand.
        ''' </summary>
        Private Sub ReceiveCommandResponse()
            ' Holds received text not yet consumed. Anything left after one reply is kept, so
            ' several replies arriving in one packet are each handled in turn.
            Dim pending As String = ""
            While True
                Try
                    ' In Visual Basic this declares 1025 bytes, indices 0 to 1024.
                    Dim RecBuffer(1024) As Byte
                    Dim bytesread As Integer
                    Dim BufferString As String = Nothing

                    BufferString = TakeReply(pending)
                    While BufferString Is Nothing
                        bytesread = _socketCommand.Receive(RecBuffer)
                        ' Zero bytes means the server closed the connection, so the thread ends.
                        If bytesread = 0 Then
                            Exit Sub
                        End If
                        For i As Integer = 0 To bytesread - 1
                            ' Each byte becomes one character, with no multi-byte decoding.
                            pending &= System.Convert.ToChar(RecBuffer(i)).ToString
                        Next
                        BufferString = TakeReply(pending)
                    End While
                    ' For a multi-line reply, the code is taken from the first line. A reply too
                    ' short or not numeric throws, and the error is reported below.
                    Dim returnCode As Integer = CInt(BufferString.Substring(0, 3))
                    RaiseEvent OnReceiveMessage("< " & BufferString)

                    ' Example: after EHLO (_etape 2) a 250 sends MAIL FROM. A code arriving at a
                    ' step not listed here is ignored, and the loop just waits for the next reply.
                    Select Case returnCode
                        Case 220
                            If _etape = 1 Then
                                SendEHLO()
                            End If
                        Case 221
                            If _etape = 7 Then
                                Exit Sub
                            End If
                        Case 250
                            Select Case _etape
                                Case 2
                                    SendMAILFROM()
                                Case 3
                                    SendMAILTO()
                                Case 4
                                    SendDATA()
                                ' A 250 at step 6 means the message was accepted. A 250 at step 5
                                ' or 7 does nothing.
                                Case 6
                                    Sendquit()
                            End Select
                        Case 354
                            If _etape = 5 Then
                                SendSubjectAndContent()
                            End If
                        ' Placed before the ">= 400" case because Select Case runs only the first
                        ' matching case.
                        Case 555
                            Sendquit()
                        ' Any other 4xx or 5xx reply aborts with QUIT, unless QUIT has already
                        ' been sent.
                        Case Is >= 400
                            If _etape <> 7 Then
                                Sendquit()
                            End If
                    End Select
                Catch ex As Exception
                    RaiseEvent OnReceiveMessageError(">< " & ex.Message)
                    ' After an error the loop keeps reading only while the socket is still
                    ' connected.
                    If Not _socketCommand.Connected Then
                        Exit Sub
                    End If
                End Try
            End While
        End Sub

        ''' <summary>
        ''' Removes and returns the first complete reply (up to its final line) from pending, or
        ''' Nothing when no complete reply has arrived yet.
        ''' </summary>
        Private Shared Function TakeReply(ByRef pending As String) As String
            ' Example: with pending "250-a" CRLF "250 b" CRLF "X", the first line has "-" at index
            ' 3 and is skipped. The second line is final, so both lines are returned and pending
            ' becomes "X".
            Dim crlf As String = Convert.ToChar(13) & Convert.ToChar(10)
            Dim start As Integer = 0
            Dim lineEnd As Integer = pending.IndexOf(crlf, start)
            While lineEnd >= 0
                ' A line shorter than four characters, or one without "-" after its code, is taken
                ' as the reply's final line.
                If lineEnd - start < 4 OrElse pending.Chars(start + 3) <> "-"c Then
                    Dim reply As String = pending.Substring(0, lineEnd + 2)
                    pending = pending.Substring(lineEnd + 2)
                    Return reply
                End If
                start = lineEnd + 2
                lineEnd = pending.IndexOf(crlf, start)
            End While
            Return Nothing
        End Function

#Region "IDisposable Support"
        Private disposedValue As Boolean = False

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            Try
                If Not Me.disposedValue Then
                    If disposing Then
                        ' Closing the socket also makes a Receive that is blocked on the receive
                        ' thread fail.
                        _socketCommand.Close()
                    End If
                End If
                ' Set even if Close threw, so a second Dispose call does nothing.
                Me.disposedValue = True
            Catch ex As Exception

            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                Dispose(True)
                GC.SuppressFinalize(Me)
            Catch ex As Exception

            End Try
        End Sub
#End Region

    End Class
End Module
