' Sends email over SMTP and drives three dialogs: a single message, a feedback form and a bulk
' mailing run. Each dialog follows the same cycle. Settings are read from the preferences store
' into the form, the form is shown modally, and then it is saved back with the login and password
' encrypted by CryptMgnt.AEScryptData before the send. Single messages go through SendMailSMTP,
' which keeps the current MailMessage and SmtpClient in module fields until either the synchronous
' send returns or SendCompletedCallback frees them. Bulk mailing hands a ClassEmailMngt to a
' BackgroundWorker, whose DoWork loop builds one client and one message per recipient, while
' progress and per-recipient status reach a DialogListResult through ProgressChanged and Invoke.
Imports Microsoft.Win32
Imports System.Data.Odbc
Imports System.IO
Imports System.Management
Imports System.Windows
Imports System.ComponentModel
Imports System.Text
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Net.NetworkInformation
Imports System.Xml
Imports System.Net.Mail

Imports LibraryGlobal.StringMgnt
Imports LibraryGlobal.FileMgnt
Imports LibraryGlobal.ErrorListMgnt
Imports LibraryGlobal.LogEventManagement
Imports LibraryGlobal.PreferencesMgnt
Imports LibraryGlobal.LanguageMgnt
Imports System.Net

''' <summary>
''' Class module managing mail function
''' </summary>
Public Module EmailMgnt


    '/* XML constant Tag to display dialog form labels */
    ''' <summary>
    ''' XML Tag for EMAIL access parameters
    ''' </summary>
    Public Const XmlEmail As String = "Email"
    ''' <summary>
    ''' XML Tag for EMAIL2 access parameters
    ''' </summary>
    Public Const XmlEmail2 As String = "Email2"
    ''' <summary>
    ''' XML Tag for EMAILS message parameters
    ''' </summary>
    Public Const XmlEmails As String = "Emails"
    ''' <summary>
    ''' XML Tag for EMAILING message parameters
    ''' </summary>
    Public Const XmlEmailing As String = "Emailing"

    '/*Mail Character Management constants */
    ''' <summary>
    ''' Identifier for @
    ''' </summary>
    Public Const cArobase As String = "@"
    ''' <summary>
    ''' Identifier of EMAIL link
    ''' </summary>
    Public Const cEmailTo As String = "mailto:"
    ''' <summary>
    ''' Identifier of PHONE link
    ''' </summary>
    Public Const cTelTo As String = "tel:"
    ''' <summary>
    ''' Identifier of SKYPE link
    ''' </summary>
    Public Const cCallTo As String = "callto:"

    '/* Class name variables used for internal log of class */
    Private Const InfoLabel As String = "MailMgnt"

    ''' <summary>
    ''' Object handling background while send mail operation process is ongoing
    ''' </summary>
    Private mailSent As Boolean = False
    ''' <summary>
    ''' Module-wide state for SendMailSMTP. mailSent, SmtpAccess and EmailMessage hold the single
    ''' asynchronous send in flight, so that SendCompletedCallback can dispose the client and
    ''' message once the server answers. There is only one set of these fields, so a second
    ''' SendMailSMTP call made before the callback runs replaces them.
    ''' </summary>
    Private SmtpAccess As SmtpClient = Nothing
    ''' <summary>
    ''' Built fresh by every SendMailSMTP call and disposed either in that function's Finally block
    ''' or in SendCompletedCallback. The bulk mailing path keeps its messages in locals instead and
    ''' never touches this field.
    ''' </summary>
    Private EmailMessage As MailMessage = Nothing
    '/*Dialog for sending operation */
    ''' <summary>
    ''' Instatnce of the progress dialog to follow emailing process
    ''' </summary>
    Private theProgressDialog As DialogListResult = Nothing
    ''' <summary>
    ''' Object handling the background processing
    ''' </summary>
    Private WithEvents theBackWorker As BackgroundWorker = Nothing

    '/*************************************************************/
    '/* Log Management                                            */
    '/*************************************************************/
    ''' <summary>
    ''' Report information to the Log
    ''' </summary>
    ''' <param name="theInformation">Text containing formation to log</param>
    ''' <param name="displayIt">Boolean value to display information</param>
    Private Sub logIt(ByVal theInformation As String, Optional ByVal displayIt As Boolean = False)
        ' Writes through WriteTheLog under this module's InfoLabel. If logging itself throws, the
        ' text is kept by adding it to the error list instead, so a logging failure never reaches
        ' the caller.
        Try
            WriteTheLog(theInformation, InfoLabel, displayIt)
        Catch ex As Exception
            AddError(InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message)
        End Try
    End Sub

    '/*************************************************************/
    '/* GENERAL EMAIL MANAGEMENT                                  */
    '/*************************************************************/
    ''' <summary>
    ''' Verify email format
    ''' </summary>
    ''' <param name="theEmail">String containing email to verify</param>
    ''' <returns>Boolean value depending email format verification result</returns>
    Private Function ValidateEmailFrom(ByVal theEmail As String) As Boolean
        ValidateEmailFrom = False
        Try
            Dim theMail = New Regex(
                "^" &
                "(\s*,?\s*" &
                "[0-9a-zA-Z]([-.\w]*[0-9a-zA-Z])*" &
                "@([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,9})+" &
                "\s*" &
                "$")
            If theMail.IsMatch(theEmail) = False Then
                Return False
            End If
            Return True
        Catch ex As Exception
            AddError(InfoLabel & "- validating email operation failed: " & theEmail & "|" & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Verify if string format is a valid email
    ''' </summary>
    ''' <param name="theEmail">String to check</param>
    ''' <returns>Boolean value</returns>
    Public Function IsEmail(ByVal theEmail As String) As Boolean

        ' supported formats:
        '  - email@bla.com
        '  - email@bla.co.fr (2 characters)
        '  - email@bla.museum (6 characters)
        '  - email@bla.info (4 characters)
        '  - email@bl-a.com (with a dash)
        '  - momo.bobo@bla.com ( with a dot)

        IsEmail = False

        ' Blank or whitespace-only input returns False before any split, and Trim turns Nothing
        ' into an empty string, so Nothing is handled here too. Only the first entry of a
        ' semicolon-separated list is tested.
        Try
            Dim theTestEmail As String = Trim(theEmail)
            If Len(theTestEmail) <= 0 Then
                Exit Function
            End If

            Dim theTableAdresses() As String = Split(theEmail, ";")
            If theTableAdresses.Length > 0 Then
                theTestEmail = Trim(theTableAdresses(0))
            End If

            If InStrRegex(theTestEmail,
                        "^[a-zA-ZA-Z0-9._%+-]+" &
                        "@" &
                        "[a-zA-ZA-Z0-9.-]+" &
                        "\." &
                        "[a-zA-ZA-Z]{2,9}$", RegexOptions.None) >= 0 Then
                IsEmail = True
            End If

        Catch ex As Exception
            AddError(InfoLabel & "- display email dialog operation failed: " & theEmail & "|" & ex.Message)
        End Try

    End Function


    '/*************************************************************/
    '/* INTERNAL LOAD CLASS LABELS AND TOOLTIPS                   */
    '/*************************************************************/
    ''' <summary>
    ''' Load instance of forms to set labels and tips if defined
    ''' </summary>
    ''' <returns>Boolean value depending on success of operation</returns>
    Public Function LoadFormLabelsEmail(Optional ByVal traceActivity As Boolean = False) As Boolean
        ' Creates each of the three dialogs with its second constructor argument set to True and
        ' disposes it at once, without showing it. The result becomes True as soon as one
        ' construction succeeds. An exception in one constructor stops the remaining steps and is
        ' reported with display enabled. The function then returns whatever the earlier steps set,
        ' so True can come back even when a later dialog failed.
        LoadFormLabelsEmail = False
        Dim theForm As Form = Nothing
        Try
            ' Email
            theForm = Nothing
            theForm = New DialogEmail(traceActivity, True)
            If theForm IsNot Nothing Then
                theForm.Dispose()
                theForm = Nothing
                LoadFormLabelsEmail = True
            End If

            ' Opinion
            theForm = Nothing
            theForm = New DialogOpinion(traceActivity, True)
            If theForm IsNot Nothing Then
                theForm.Dispose()
                theForm = Nothing
                LoadFormLabelsEmail = True
            End If

            ' Emailing
            theForm = Nothing
            theForm = New DialogEmailing(traceActivity, True)
            If theForm IsNot Nothing Then
                theForm.Dispose()
                theForm = Nothing
                LoadFormLabelsEmail = True
            End If

        Catch ex As Exception
            AddError(InfoLabel & "- force loading Labels & Tips operation failed." & "|" & ex.Message, True)
        Finally
            ' Releases a form still held when an exception interrupts a step between creating it
            ' and disposing it. A constructor that throws leaves theForm at Nothing, so nothing is
            ' disposed in that case.
            If theForm IsNot Nothing Then
                theForm.Dispose()
            End If
            theForm = Nothing
        End Try
    End Function


    '/*************************************************************/
    '/*  SEND MAIL OBJECT                                         */
    '/*************************************************************/
    ''' <summary>
    ''' Send email directly through SMTP protocol
    ''' </summary>
    ''' <param name="theServer">String containing smtp server to use</param>
    ''' <param name="theLogin">String containing login to send email</param>
    ''' <param name="thePassword">String containing password to send email</param>
    ''' <param name="theSender">String containing email sender</param>
    ''' <param name="theSenderName">String containing email sender name </param>
    ''' <param name="theReceiver">String Containing email of the addressee</param>
    ''' <param name="theSubject">String containing subject of email</param>
    ''' <param name="theMessage">String containing message of email</param>
    ''' <param name="theAttachedFile">String containing attached file</param>
    ''' <param name="useSSL">Boolean value to define if SSL is use</param>
    ''' <param name="thePort">Integer value defining the SMTP port to use</param>
    ''' <param name="theTimeOut">Integer value defining the time out of data transfer</param>
    ''' <param name="isBodyHtml">Boolean value to defne if Body mail is in Html</param>
    ''' <param name="thePriority">Mail priority value</param>
    ''' <param name="displayEmailResult">Boolean value for display email result</param>
    ''' <param name="isAsyncSend">Boolean value for async file sending</param>
    ''' <param name="ccToSender">Boolean value for cc to sender</param>
    ''' <returns>Boolean value depending on success of operation</returns>
    Public Function SendMailSMTP(ByVal theServer As String,
                                 ByVal theLogin As String,
                                 ByVal thePassword As String,
                                 ByVal theSender As String,
                                 ByVal theSenderName As String,
                                 ByVal theReceiver As String,
                                 ByVal theSubject As String,
                                 ByVal theMessage As String,
                                 ByVal theAttachedFile As String,
                                 Optional ByVal useSSL As Boolean = True,
                                 Optional ByVal thePort As Integer = 587,
                                 Optional ByVal theTimeOut As Integer = 20,' second
                                 Optional ByVal isBodyHtml As Boolean = False,
                                 Optional ByVal thePriority As MailPriority = MailPriority.Normal,
                                 Optional ByVal displayEmailResult As Boolean = True,
                                 Optional ByVal isAsyncSend As Boolean = True,
                                 Optional ByVal ccToSender As Boolean = False
                                 ) As Boolean

        ' Returns True when the message has been handed to the server synchronously, or when an
        ' asynchronous send has been started. The outcome of an asynchronous send only reaches
        ' SendCompletedCallback. Every failure path returns False after logging through AddError
        ' or logIt.
        SendMailSMTP = False
        Try
            EmailMessage = New MailMessage()
            If EmailMessage Is Nothing Then
                logIt("Unable to allocate new Email: " & theReceiver)
                Exit Function
            End If

            ' Catches construction errors, such as a sender or receiver that MailAddress or the To
            ' collection rejects. The half-built message is disposed and the function returns
            ' False before any SMTP client exists.
            Try

                ' setting mail information
                ' Sender email
                EmailMessage.From = New MailAddress(theSender, theSenderName, Encoding.UTF8)
                ' Reply to sender email
                EmailMessage.ReplyToList.Add(New MailAddress(theSender))

                ' setting receiver email
                EmailMessage.To.Add(theReceiver)

                If ccToSender Then
                    EmailMessage.CC.Add(theSender)
                End If

                ' Priority comes from the caller. The delivery option set next asks the server for
                ' a status notice only when delivery fails.
                EmailMessage.Priority = thePriority
                ' block delivery report delays
                EmailMessage.DeliveryNotificationOptions = DeliveryNotificationOptions.OnFailure ' OnSuccess else
                ' Email subject
                EmailMessage.Subject = theSubject
                ' Subject and body are both marked UTF-8 so that accented text keeps its
                ' characters in transfer.
                EmailMessage.SubjectEncoding = Encoding.UTF8
                ' Email message
                EmailMessage.Body = theMessage
                EmailMessage.BodyEncoding = Encoding.UTF8
                ' The attachment block below runs only when the path names an existing file.
                ' File.Exists returns False for Nothing or an empty string, so callers pass
                ' Nothing to send without an attachment.
                EmailMessage.IsBodyHtml = isBodyHtml
                ' Email attached file
                If File.Exists(theAttachedFile) Then
                    ' add Attached File
                    Dim theStreamAttachment As Attachment = New Attachment(theAttachedFile)

                    ' add File DateTime to Attachment
                    With theStreamAttachment.ContentDisposition
                        ' Copies the file's creation, last write and last access times into the
                        ' Content-Disposition header, so the receiver sees the file's own dates
                        ' rather than the send time.
                        .CreationDate = System.IO.File.GetCreationTime(theAttachedFile)
                        .ModificationDate = System.IO.File.GetLastWriteTime(theAttachedFile)
                        .ReadDate = System.IO.File.GetLastAccessTime(theAttachedFile)
                    End With
                    EmailMessage.Attachments.Add(theStreamAttachment)
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- initializing email operation failed." & "|" & ex.Message, True)
                If EmailMessage IsNot Nothing Then
                    EmailMessage.Dispose()
                End If
                EmailMessage = Nothing
                Return False
            End Try

            ' Instantiate new SMTP object using default credentials
            SmtpAccess = New SmtpClient()
            If SmtpAccess IsNot Nothing Then
                ' SMTP server
                SmtpAccess.Host = theServer
                ' SMTP port
                SmtpAccess.Port = thePort
                ' Default credentials are turned off before Credentials is assigned, so the login
                ' and password given to this call are the ones presented to the server.
                SmtpAccess.UseDefaultCredentials = False
                ' SMTP time out
                SmtpAccess.EnableSsl = useSSL
                ' Timeout is in milliseconds. With the default theTimeOut of 20 this gives 20 *
                ' 1000 = 20,000.
                SmtpAccess.Timeout = theTimeOut * 1000
                ' SMTP attach call back
                If isAsyncSend Then
                    ' The handler is attached only for asynchronous sends. It is the one place
                    ' that frees the message and client in that case, so without it both would
                    ' stay alive after the send.
                    AddHandler SmtpAccess.SendCompleted, AddressOf SendCompletedCallback
                End If

                ' send it over the network to Smtp server
                SmtpAccess.DeliveryMethod = SmtpDeliveryMethod.Network
                ' display results clean memory after succesful/failed operation
                SmtpAccess.Credentials = New NetworkCredential(theLogin, thePassword)
                ' Credentials was just assigned a new object, so this test holds and the send goes
                ' ahead.
                If SmtpAccess.Credentials IsNot Nothing Then
                    Try
                        ' SMTP async call to handle UI
                        If isAsyncSend Then
                            ' mailSent is set before SendAsync so that the Finally block below
                            ' sees a send in flight and leaves EmailMessage and SmtpAccess for
                            ' SendCompletedCallback to dispose. The token is the receiver text
                            ' when the result should be shown, else an empty string. The callback
                            ' uses this to choose between a dialog and a log line.
                            mailSent = True
                            SmtpAccess.SendAsync(EmailMessage, If(displayEmailResult, theReceiver, ""))
                        Else
                            ' A synchronous send blocks for up to Timeout milliseconds. The
                            ' Finally block then disposes the client and the message.
                            SmtpAccess.Send(EmailMessage)
                        End If
                        Return True

                    Catch ex As Exception
                        ' A send that throws, for example an SmtpException for a refused login or
                        ' a timeout, is logged with the subject, and the function returns False.
                        AddError(InfoLabel & "- Send email error: " & theSubject & "|" & ex.Message)
                    End Try
                Else
                    logIt("Unable to allocate Email access: " & theLogin)
                End If

            Else
                logIt("Unable to allocate SMTP access: " & theServer)
            End If

        Catch ex As Exception
            AddError(InfoLabel & "- sending email operation failed." & "|" & ex.Message)

        Finally
            ' es-ce asynchrone 
            If Not (mailSent) Or Not (isAsyncSend) Then
                ' Disposal happens here unless an asynchronous send is in flight. For a
                ' synchronous call, or when mailSent is still False because setup failed before
                ' SendAsync, the message and client are released now. With isAsyncSend True and
                ' SendAsync reached, mailSent is True, so both objects survive until
                ' SendCompletedCallback.
                If EmailMessage IsNot Nothing Then
                    EmailMessage.Dispose()
                End If
                EmailMessage = Nothing

                If SmtpAccess IsNot Nothing Then
                    SmtpAccess.Dispose()
                End If
                SmtpAccess = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Async call back
    ''' <param name="sender">String containing name of sender</param>
    ''' <param name="e">Argument type for asynchrone completed event</param>
    ''' </summary>
    Private Sub SendCompletedCallback(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        ' Runs when the SmtpClient finishes an asynchronous send started by SendMailSMTP.
        ' UserState carries the string passed to SendAsync: the receiver when a result dialog was
        ' wanted, otherwise an empty string.
        Try
            ' Get the unique identifier for this asynchronous operation.
            Dim theMessage As String = e.UserState
            ' A cancellation is only logged here; the error test that follows still runs for the
            ' same event.
            If e.Cancelled Then
                logIt("Send canceled to: " & theMessage)

            End If

            ' The error is recorded with the exception's full ToString text, which includes any
            ' inner exceptions.
            If e.Error IsNot Nothing Then
                AddError(InfoLabel & " - processing email operation failed to: " & theMessage & "|" & e.Error.ToString())
            Else
                ' mail correctly sent
                If Len(theMessage) > 0 Then
                    ' Shows GetMessage(97) followed by the receiver in a dialog. With an empty
                    ' token the success goes to the log only.
                    DialogMessage(GetMessage(97) & theMessage)
                Else
                    logIt("Email sent...")
                End If

            End If
        Catch ex As Exception
            AddError(InfoLabel & "- ending email send operation failed." & "|" & ex.Message, True)
        Finally
            ' Clears mailSent and disposes the shared message and client whatever the outcome, so
            ' the next SendMailSMTP call starts from empty fields.
            mailSent = False
            If EmailMessage IsNot Nothing Then
                EmailMessage.Dispose()
            End If
            EmailMessage = Nothing
            If SmtpAccess IsNot Nothing Then
                SmtpAccess.Dispose()
            End If
            SmtpAccess = Nothing
        End Try
    End Sub


    '/*************************************************************/
    '/* EMAIL DIALOG                                              */
    '/*************************************************************/
    ''' <summary>
    ''' Read parameters of Email dialog
    ''' </summary>
    ''' <param name="theForm">DialogEMail to operate</param>
    ''' <param name="emailList">String containing list of email</param>
    ''' <param name="extLabel">String containing XML node to write to</param>
    ''' <returns>Boolean value depending on success of operation</returns>
    Public Function ReadEmailConfiguration(ByVal theForm As DialogEmail, _
                                           Optional ByVal emailList As String = Nothing, _
                                           Optional ByVal extLabel As String = Nothing) As Boolean

        ' Fills the email dialog from the preferences store. Each GetPreferences call passes the
        ' control's current value as the fallback, so a key missing from the store leaves the
        ' designer value in place. SMTP settings sit in the XmlEmail section, while subject and
        ' message sit in XmlEmail & extLabel. With extLabel Nothing that is plain 'Email'; with
        ' 'Opinion' it is 'EmailOpinion'. Returns False only when the store or form is missing or
        ' a read throws.
        ReadEmailConfiguration = False
        Dim thePwd As CryptMgnt.AEScryptData = Nothing
        Dim encryptedString As String = Nothing
        Try
            If theAppPrefs Is Nothing Or theForm Is Nothing Then
                Exit Function
            End If

            With theForm
                '/* SMTP Access */
                .TextSMTP.Text = GetPreferences(.TextSMTP.Name, .TextSMTP.Text, XmlEmail)
                .CheckSSL.Checked = GetPreferences(.CheckSSL.Name, .CheckSSL.Checked, XmlEmail)
                .TextPort.Text = GetPreferences(.TextPort.Name, .TextPort.Text, XmlEmail)
                .TextTimeOut.Text = GetPreferences(.TextTimeOut.Name, .TextTimeOut.Text, XmlEmail)
                .CheckPassword.Checked = GetPreferences(.CheckPassword.Name, .CheckPassword.Checked, XmlEmail)
                .CheckPasswordDisplay.Checked = GetPreferences(.CheckPasswordDisplay.Name, .CheckPasswordDisplay.Checked, XmlEmail)
                ' password crypting
                thePwd = New CryptMgnt.AEScryptData(My.Application.Info.Title, False, False)
                ' Every read and save routine in this module builds the cipher from the
                ' application title with the same two False flags. These arguments must stay
                ' identical on both sides for stored values to be decrypted with the settings they
                ' were encrypted with.
                If thePwd IsNot Nothing Then
                    ' user Login
                    encryptedString = GetPreferences(.TextLogin.Name, vbNullString, XmlEmail)
                    ' The login is read with vbNullString as its fallback, so an absent key gives
                    ' an empty string and the field keeps its current text. A stored value that
                    ' decrypts to nothing is reported but does not stop the read.
                    If Len(encryptedString) > 0 Then
                        .TextLogin.Text = thePwd.UncryptString(encryptedString)
                        If Len(.TextLogin.Text) <= 0 Then
                            AddError("Uncrypting email access operaion failed - configuration.")
                        End If
                    End If
                    ' user Password
                    If .CheckPassword.Checked Then
                        ' The password is looked up only when the remember-password checkbox, just
                        ' restored from the store, is ticked. This matches the save side, which
                        ' writes the password only in that case.
                        encryptedString = GetPreferences(.TextPassword.Name, vbNullString, XmlEmail)
                        If Len(encryptedString) > 0 Then
                            .TextPassword.Text = thePwd.UncryptString(encryptedString)
                            If Len(.TextPassword.Text) <= 0 Then
                                AddError("Uncrypting email access operaion failed - configuration.")
                            End If
                        End If
                    End If

                End If

                '/* Email message */
                .ToolBarAttachedFile.Text = GetPreferences(.ToolBarAttachedFile.Name, .ToolBarAttachedFile.Text, XmlEmail)
                ' Sender address, sender name, signature and copy flag are read from plain
                ' XmlEmail whatever extLabel is; only subject and message follow extLabel.
                .TextFrom.Text = GetPreferences(.TextFrom.Name, .TextFrom.Text, XmlEmail)
                .TextFromName.Text = GetPreferences(.TextFromName.Name, .TextFromName.Text, XmlEmail)
                .TextSubject.Text = GetPreferences(.TextSubject.Name, .TextSubject.Text, XmlEmail & extLabel)
                .TextMessage.Text = GetPreferences(.TextMessage.Name, .TextMessage.Text, XmlEmail & extLabel)
                .TextSignature.Text = GetPreferences(.TextSignature.Name, .TextSignature.Text, XmlEmail)
                .CheckCopyMsg.Checked = GetPreferences(.CheckCopyMsg.Name, .CheckCopyMsg.Checked, XmlEmail)

                ' The To field always takes emailList, even when the store holds a saved value, so
                ' an omitted list leaves it empty. SaveEmailConfiguration writes TextTo, but this
                ' read does not restore it.
                .TextTo.Text = emailList

                Return True

            End With
        Catch ex As Exception
            AddError(InfoLabel & "- reading email dialog configuration operation failed." & "|" & ex.Message)
        Finally
            thePwd = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Save Smtp Configuration parameters
    ''' </summary>
    ''' <param name="theForm">DialogEMail to operate</param>
    Private Sub SaveSmtpConfiguration(ByVal theForm As DialogEmail)
        ' Writes the SMTP part of the email dialog to the XmlEmail section. Login and password are
        ' first deleted from the store and then added back, encrypted, only when present. An empty
        ' login, or an unticked remember-password box, leaves no stored value, so unticking the
        ' box erases a saved password at the next save. Nothing is flushed here;
        ' SaveEmailConfiguration calls SavPreferences afterwards.
        Dim thePwd As CryptMgnt.AEScryptData = Nothing

        Try
            If theAppPrefs Is Nothing Or theForm Is Nothing Then
                Exit Sub
            End If

            With theForm
                '/* SMTP Access */
                SetPreferences(.TextSMTP.Name, .TextSMTP.Text, XmlEmail)
                SetPreferences(.CheckSSL.Name, .CheckSSL.Checked, XmlEmail)
                SetPreferences(.TextPort.Name, .TextPort.Text, XmlEmail)
                SetPreferences(.TextTimeOut.Name, .TextTimeOut.Text, XmlEmail)
                ' password cryptage
                thePwd = New CryptMgnt.AEScryptData(My.Application.Info.Title, False, False)
                ' user Login
                theAppPrefs.DeleteOption(.TextLogin.Name, XmlEmail)
                theAppPrefs.DeleteOption(.TextPassword.Name, XmlEmail)
                SetPreferences(.CheckPassword.Name, .CheckPassword.Checked, XmlEmail)
                '/* Smtp access password not recorded */
                If Len(.TextLogin.Text) > 0 And thePwd IsNot Nothing Then
                    SetPreferences(.TextLogin.Name, thePwd.CryptString(.TextLogin.Text), XmlEmail)
                End If
                ' user Password
                If .CheckPassword.Checked Then
                    ' The password is stored only when the box is ticked and the text is not
                    ' empty. Only the CryptString output is ever written, as for the login above.
                    If Len(.TextPassword.Text) > 0 And thePwd IsNot Nothing Then
                        SetPreferences(.TextPassword.Name, thePwd.CryptString(.TextPassword.Text), XmlEmail)
                    End If
                End If
            End With
        Catch ex As Exception
            AddError(InfoLabel & "- saving email SMTP configuration operation failed." & "|" & ex.Message)
        Finally
            thePwd = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Save parameters of Email dialog
    ''' </summary>
    ''' <param name="theForm">DialogEMail to operate</param>
    ''' <param name="extLabel">String containing XML node to write to</param>
    Public Sub SaveEmailConfiguration(ByVal theForm As DialogEmail, _
                                      Optional ByVal extLabel As String = Nothing)
        ' Saves the whole email dialog: SMTP settings through SaveSmtpConfiguration first, then
        ' the message fields, then SavPreferences persists the store. Subject and message use
        ' XmlEmail & extLabel, matching ReadEmailConfiguration, so both must get the same extLabel
        ' or the values land in a section the reader does not look at. Errors are only logged,
        ' since there is no return value.
        Try
            If theAppPrefs Is Nothing Or theForm Is Nothing Then
                Exit Sub
            End If
            ' save SMTP configuration (factorizing code)
            SaveSmtpConfiguration(theForm)
            With theForm
                SetPreferences(.TextFrom.Name, .TextFrom.Text, XmlEmail)
                SetPreferences(.TextFromName.Name, .TextFromName.Text, XmlEmail)
                SetPreferences(.TextTo.Name, .TextTo.Text, XmlEmail)
                SetPreferences(.TextSubject.Name, .TextSubject.Text, XmlEmail & extLabel)
                SetPreferences(.TextMessage.Name, .TextMessage.Text, XmlEmail & extLabel)
                SetPreferences(.TextSignature.Name, .TextSignature.Text, XmlEmail)
                SetPreferences(.CheckCopyMsg.Name, .CheckCopyMsg.Checked, XmlEmail)
                SavPreferences()
            End With
        Catch ex As Exception
            AddError(InfoLabel & "- saving email dialog configuration operation failed." & "|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Display Email dialog to initialize form
    ''' </summary>
    ''' <param name="theServer">String containing smtp server to use</param>
    '''<param name="theLogin">String containing login to send email</param>
    '''<param name="thePassword">String containing password to send email</param>
    ''' <param name="theSender">String containing email sender</param>
    ''' <param name="theReceiver">String containing email of the addressee</param>
    ''' <param name="theSubject">String containing email subject</param>
    ''' <param name="theMessage">String containing email</param>
    ''' <param name="theAttachedFile">String containing attached file</param>
    ''' <param name="logSoftwareEmail">Boolean value if logging software email </param>
    ''' <param name="traceActivity">Boolean value if logging activity </param>
    ''' <param name="theHelpUrl">String containing help Url</param>
    ''' <returns>Boolean value depending on success of operation</returns>
    Public Function DisplaySendMail(Optional ByVal theServer As String = Nothing, _
                                    Optional ByVal theLogin As String = Nothing, _
                                    Optional ByVal thePassword As String = Nothing, _
                                    Optional ByVal theSender As String = Nothing, _
                                    Optional ByVal theReceiver As String = Nothing, _
                                    Optional ByVal theSubject As String = Nothing, _
                                    Optional ByVal theMessage As String = Nothing, _
                                    Optional ByVal theAttachedFile As String = Nothing, _
                                    Optional ByVal logSoftwareEmail As Boolean = False, _
                                    Optional ByVal traceActivity As Boolean = False, _
                                    Optional ByVal theHelpUrl As String = Nothing) As Boolean

        ' Runs one complete email exchange. It builds the dialog, loads stored settings with
        ' theReceiver as the To list, overlays any non-empty argument and shows the form. On OK it
        ' saves the settings and sends synchronously. Returns False when reading settings fails,
        ' when the user cancels or when sending fails, and True only when SendMailSMTP reports
        ' success.
        DisplaySendMail = False
        Dim theDialog As DialogEmail = Nothing
        Try
            theDialog = New DialogEmail(traceActivity, False, theHelpUrl)
            If theDialog IsNot Nothing Then
                If ReadEmailConfiguration(theDialog, theReceiver) = False Then
                    Exit Function
                End If

                ' overload of argument value
                If Len(theServer) > 0 Then
                    ' An argument overrides the form only when it is non-empty, so Nothing or an
                    ' empty string keeps the stored value. The sender display name has no
                    ' overriding argument and comes from the store or the form.
                    theDialog.TextSMTP.Text = theServer
                End If
                If Len(theLogin) > 0 Then
                    theDialog.TextLogin.Text = theLogin
                End If
                If Len(thePassword) > 0 Then
                    theDialog.TextPassword.Text = thePassword
                End If
                '--------------------------------------
                If Len(theSender) > 0 Then
                    theDialog.TextFrom.Text = theSender
                End If
                If Len(theSubject) > 0 Then
                    theDialog.TextSubject.Text = theSubject
                End If
                If Len(theMessage) > 0 Then
                    theDialog.TextMessage.Text = theMessage
                End If
                If Len(theAttachedFile) > 0 Then
                    theDialog.TextAttachedFile.Text = theAttachedFile
                End If

                ' In software-report mode the To and Subject fields are locked. The attachment
                ' field is locked only when it names an existing file, so a missing report file
                ' can still be replaced by the user.
                If logSoftwareEmail Then
                    theDialog.TextTo.Enabled = False
                    theDialog.TextSubject.Enabled = False
                    If System.IO.File.Exists(theDialog.TextAttachedFile.Text) Then
                        theDialog.TextAttachedFile.Enabled = False
                    End If
                End If

                If theDialog.ShowDialog() = DialogResult.OK Then

                    ' The busy indicator is raised only after OK. The Finally block below clears
                    ' it on every path, including cancel, where it was never raised.
                    BusyMgnt.Busy("Email...")

                    ' save configuration
                    SaveEmailConfiguration(theDialog)

                    ' Settings are saved before sending, so edits persist even when the send
                    ' fails. The body is the message plus a new line and the signature when one
                    ' exists: 'Hello' with signature 'Regards' gives 'Hello', vbNewLine,
                    ' 'Regards'. Port and timeout text convert implicitly to Integer; non-numeric
                    ' text throws and is caught below, returning False. The trailing arguments ask
                    ' for plain text, normal priority and a synchronous send, and for a copy to
                    ' the sender when that box is ticked. The result flag only matters for
                    ' asynchronous sends.
                    Return SendMailSMTP(theDialog.TextSMTP.Text,
                                        theDialog.TextLogin.Text,
                                        theDialog.TextPassword.Text,
                                        theDialog.TextFrom.Text,
                                        theDialog.TextFromName.Text,
                                        theDialog.TextTo.Text,
                                        theDialog.TextSubject.Text,
                                        theDialog.TextMessage.Text &
                                            If(Len(theDialog.TextSignature.Text) > 0,
                                                vbNewLine & theDialog.TextSignature.Text, ""),
                                        theDialog.TextAttachedFile.Text,
                                        theDialog.CheckSSL.Checked,
                                        theDialog.TextPort.Text,
                                        theDialog.TextTimeOut.Text,
                                        False,
                                        MailPriority.Normal,
                                        True,
                                        False,
                                        theDialog.CheckCopyMsg.Checked)
                End If
            End If

        Catch ex As Exception
            AddError(InfoLabel & "- displaying email dialog operation failed." & "|" & ex.Message)
        Finally
            ' The dialog is disposed only after the synchronous send has returned, so none of its
            ' controls are read afterwards.
            If theDialog IsNot Nothing Then
                theDialog.Dispose()
            End If
            theDialog = Nothing
            BusyMgnt.NotBusy()
        End Try
    End Function


    '/*************************************************************/
    '/* OPINION DIALOG                                            */
    '/*************************************************************/

    ''' <summary>
    ''' Read parameters of Opinion dialog
    ''' </summary>
    ''' <param name="theForm">Dialog opinion to operate</param>
    ''' <param name="emailList">String containing list of email</param>
    ''' <param name="extLabel">String containing XML node to write to</param>
    ''' <returns>Boolean value depending on success of operation</returns>
    Public Function ReadOpinionConfiguration(ByVal theForm As DialogOpinion, _
                                             Optional ByVal emailList As String = Nothing, _
                                             Optional ByVal extLabel As String = "Opinion") As Boolean

        ' Same read cycle as ReadEmailConfiguration, applied to the opinion dialog, with extLabel
        ' defaulting to 'Opinion'. It also restores the default-mail-program checkbox and the
        ' three feedback fields, and keeps the copy and system-info flags per extLabel. Keys are
        ' the control names under XmlEmail, so the three dialogs share one stored SMTP
        ' configuration wherever their control names match.
        ReadOpinionConfiguration = False
        Dim thePwd As CryptMgnt.AEScryptData = Nothing
        Dim encryptedString As String = Nothing
        Try
            If theAppPrefs Is Nothing Or theForm Is Nothing Then
                Exit Function
            End If

            With theForm
                '/* Smtp Access */
                .CheckDefaultEmail.Checked = GetPreferences(.CheckDefaultEmail.Name, .CheckDefaultEmail.Checked, XmlEmail)
                .TextSMTP.Text = GetPreferences(.TextSMTP.Name, .TextSMTP.Text, XmlEmail)
                .CheckSSL.Checked = GetPreferences(.CheckSSL.Name, .CheckSSL.Checked, XmlEmail)
                .TextPort.Text = GetPreferences(.TextPort.Name, .TextPort.Text, XmlEmail)
                .TextTimeOut.Text = GetPreferences(.TextTimeOut.Name, .TextTimeOut.Text, XmlEmail)
                .CheckPassword.Checked = GetPreferences(.CheckPassword.Name, .CheckPassword.Checked, XmlEmail)
                .CheckPasswordDisplay.Checked = GetPreferences(.CheckPasswordDisplay.Name, .CheckPasswordDisplay.Checked, XmlEmail)
                ' Password Crypting
                thePwd = New CryptMgnt.AEScryptData(My.Application.Info.Title, False, False)
                If thePwd IsNot Nothing Then
                    ' User Login
                    encryptedString = GetPreferences(.TextLogin.Name, vbNullString, XmlEmail)
                    If Len(encryptedString) > 0 Then
                        .TextLogin.Text = thePwd.UncryptString(encryptedString)
                        If Len(.TextLogin.Text) <= 0 Then
                            AddError("Uncrypting email access operation failed - opinion.")
                        End If
                    End If
                    ' User Password
                    If .CheckPassword.Checked Then
                        encryptedString = GetPreferences(.TextPassword.Name, vbNullString, XmlEmail)
                        If Len(encryptedString) > 0 Then
                            .TextPassword.Text = thePwd.UncryptString(encryptedString)
                            If Len(.TextPassword.Text) <= 0 Then
                                AddError("Uncrypting email access operation failed - opinion.")
                            End If
                        End If
                    End If
                End If
                '/* Opinion Message */
                .TextFrom.Text = GetPreferences(.TextFrom.Name, .TextFrom.Text, XmlEmail)
                .TextFromName.Text = GetPreferences(.TextFromName.Name, .TextFromName.Text, XmlEmail)
                ' TextTo is read here from the opinion section, but emailList overwrites it a few
                ' lines further on.
                .TextTo.Text = GetPreferences(.TextTo.Name, .TextTo.Text, XmlEmail & extLabel)
                .TextUseful.Text = GetPreferences(.TextUseful.Name, .TextUseful.Text, XmlEmail & extLabel)
                .TextNotUseful.Text = GetPreferences(.TextNotUseful.Name, .TextNotUseful.Text, XmlEmail & extLabel)
                .TextMissing.Text = GetPreferences(.TextMissing.Name, .TextMissing.Text, XmlEmail & extLabel)
                .TextSubject.Text = GetPreferences(.TextSubject.Name, .TextSubject.Text, XmlEmail & extLabel)
                .TextMessage.Text = GetPreferences(.TextMessage.Name, .TextMessage.Text, XmlEmail & extLabel)
                .TextSignature.Text = GetPreferences(.TextSignature.Name, .TextSignature.Text, XmlEmail)
                .CheckCopyMsg.Checked = GetPreferences(.CheckCopyMsg.Name, .CheckCopyMsg.Checked, XmlEmail & extLabel)
                .CheckSystemInfo.Checked = GetPreferences(.CheckSystemInfo.Name, .CheckSystemInfo.Checked, XmlEmail & extLabel)

                ' emailList is Nothing when the call comes from DisplaySendOpinion, which then
                ' sets its own receiver after this read.
                .TextTo.Text = emailList

                Return True
            End With
        Catch ex As Exception
            AddError(InfoLabel & "- reading email dialog configuration operation failed." & "|" & ex.Message)
        Finally
            thePwd = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Save Smtp Opinion Configuration
    ''' </summary>
    ''' <param name="theForm">Opinion form to operate</param>
    Private Sub SaveSmtpOpinionConfiguration(ByVal theForm As DialogOpinion)
        ' Mirror of SaveSmtpConfiguration for the opinion dialog that also stores the
        ' default-mail-program checkbox. The keys are the same control names under XmlEmail, so
        ' saving here overwrites the SMTP values the email dialog reads. It also deletes the
        ' stored login and password before adding them back when present.
        Dim thePwd As CryptMgnt.AEScryptData = Nothing
        Try
            If theAppPrefs Is Nothing Or theForm Is Nothing Then
                Exit Sub
            End If

            With theForm
                '/* Smtp Access */
                SetPreferences(.CheckDefaultEmail.Name, .CheckDefaultEmail.Checked, XmlEmail)
                SetPreferences(.TextSMTP.Name, .TextSMTP.Text, XmlEmail)
                SetPreferences(.CheckSSL.Name, .CheckSSL.Checked, XmlEmail)
                SetPreferences(.TextPort.Name, .TextPort.Text, XmlEmail)
                SetPreferences(.TextTimeOut.Name, .TextTimeOut.Text, XmlEmail)
                ' Password crypting
                thePwd = New CryptMgnt.AEScryptData(My.Application.Info.Title, False, False)
                ' User Login
                theAppPrefs.DeleteOption(.TextLogin.Name, XmlEmail)
                theAppPrefs.DeleteOption(.TextPassword.Name, XmlEmail)
                SetPreferences(.CheckPassword.Name, .CheckPassword.Checked, XmlEmail)
                '/* Smtp access password not recorded */
                If Len(.TextLogin.Text) > 0 And thePwd IsNot Nothing Then
                    SetPreferences(.TextLogin.Name, thePwd.CryptString(.TextLogin.Text), XmlEmail)
                End If
                ' User Password
                If .CheckPassword.Checked Then
                    If Len(.TextPassword.Text) > 0 And thePwd IsNot Nothing Then
                        SetPreferences(.TextPassword.Name, thePwd.CryptString(.TextPassword.Text), XmlEmail)
                    End If
                End If
            End With
        Catch ex As Exception
            AddError(InfoLabel & "- saving email SMTP configuration operation failed." & "|" & ex.Message)
        Finally
            thePwd = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Save parameters of Opinion dialog
    ''' </summary>
    ''' <param name="theForm">Dialog opinion to opbject</param>
    ''' <param name="extLabel">String containing xml node to write to</param>
    Public Sub SaveOpinionConfiguration(ByVal theForm As DialogOpinion, _
                                        Optional ByVal extLabel As String = "Opinion")
        ' Saves the SMTP settings, then the feedback fields, then flushes with SavPreferences.
        ' extLabel must match the value given to ReadOpinionConfiguration; both default to
        ' 'Opinion', which gives the 'EmailOpinion' section.
        Try
            If theAppPrefs Is Nothing Or theForm Is Nothing Then
                Exit Sub
            End If

            ' save SMTP configuration (factorizing code)
            SaveSmtpOpinionConfiguration(theForm)

            With theForm
                '/* Opinion message */
                SetPreferences(.TextFrom.Name, .TextFrom.Text, XmlEmail)
                SetPreferences(.TextFromName.Name, .TextFromName.Text, XmlEmail)
                SetPreferences(.TextTo.Name, .TextTo.Text, XmlEmail & extLabel)
                SetPreferences(.TextUseful.Name, .TextUseful.Text, XmlEmail & extLabel)
                SetPreferences(.TextNotUseful.Name, .TextNotUseful.Text, XmlEmail & extLabel)
                SetPreferences(.TextMissing.Name, .TextMissing.Text, XmlEmail & extLabel)
                SetPreferences(.TextSubject.Name, .TextSubject.Text, XmlEmail & extLabel)
                SetPreferences(.TextMessage.Name, .TextMessage.Text, XmlEmail & extLabel)
                SetPreferences(.TextSignature.Name, .TextSignature.Text, XmlEmail)
                SetPreferences(.CheckCopyMsg.Name, .CheckCopyMsg.Checked, XmlEmail & extLabel)
                SetPreferences(.CheckSystemInfo.Name, .CheckSystemInfo.Checked, XmlEmail & extLabel)
                SavPreferences()
            End With
        Catch ex As Exception
            AddError(InfoLabel & "- saving opinion dialog configuration operation failed." & "|" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Display Opinion dialog to initialize form
    ''' </summary>
    ''' <param name="traceActivity">Boolean value if logging activity </param>
    ''' <returns>Boolean value depending on success of operation</returns>
    Public Function DisplaySendOpinion(Optional ByVal traceActivity As Boolean = False) As Boolean

        ' Shows the feedback dialog and delivers the result either through the user's default mail
        ' program or by SMTP. Returns True only on a successful SMTP send. Cancelling, a failure,
        ' or the mail program path all leave False.
        DisplaySendOpinion = False
        Dim theDialog As DialogOpinion = Nothing
        Try
            theDialog = New DialogOpinion(traceActivity)

            If theDialog IsNot Nothing Then

                Dim savedSubject As String = theDialog.TextSubject.Text
                If ReadOpinionConfiguration(theDialog, , "Opinion") = False Then
                    Exit Function
                End If

                ' The receiver is fixed here, after the read, and replaces whatever emailList or
                ' the store supplied.
                theDialog.TextTo.Text = "contact@feedback.example"

                theDialog.TextSubject.Text = savedSubject & " " & Application.ProductName & " " & Application.ProductVersion

                If theDialog.ShowDialog() = DialogResult.OK Then

                    BusyMgnt.Busy("Email...")

                    ' save configuration
                    SaveOpinionConfiguration(theDialog)

                    ' With the default-program option, the feedback is packed into a mailto URI
                    ' and opened through the shell. No SMTP settings are used and nothing is sent
                    ' by this code; the user finishes in the mail client.
                    If theDialog.CheckDefaultEmail.Checked Then
                        ' default Email program
                        Dim theContent As StringBuilder = New StringBuilder
                        theContent.Append(cEmailTo & theDialog.TextTo.Text)
                        ' Every subject and body part is escaped with Uri.EscapeDataString, so a
                        ' space becomes %20 and a new line %0D%0A. Unescaped, an '&' or '?' in the
                        ' user's text would split the query into wrong parameters.
                        theContent.Append("?subject=" & Uri.EscapeDataString(theDialog.TextSubject.Text))
                        theContent.Append("&body=")
                        ' The three feedback answers are numbered 1 to 3 and wrapped in brackets.
                        ' The message and the signature follow, each in brackets on its own line.
                        theContent.Append(Uri.EscapeDataString("1 [" & theDialog.TextUseful.Text & "]" & Environment.NewLine))
                        theContent.Append(Uri.EscapeDataString("2 [" & theDialog.TextNotUseful.Text & "]" & Environment.NewLine))
                        theContent.Append(Uri.EscapeDataString("3 [" & theDialog.TextMissing.Text & "]" & Environment.NewLine))
                        theContent.Append(Uri.EscapeDataString(vbNewLine & "[" & theDialog.TextMessage.Text & "]" & Environment.NewLine))
                        theContent.Append(Uri.EscapeDataString(vbNewLine & "[" & theDialog.TextSignature.Text & "]" & Environment.NewLine))
                        If theDialog.CheckSystemInfo.Checked Then
                            ' GetSystemInformation's text is added, in brackets, only when the
                            ' user ticked the system-info box.
                            theContent.Append(Uri.EscapeDataString(vbNewLine & "[" & GetSystemInformation() & "]" & Environment.NewLine))
                        End If
                        ' Process.Start hands the URI to the program the system has registered for
                        ' mailto links. If none can be started, the exception is logged by the
                        ' catch below.
                        System.Diagnostics.Process.Start(theContent.ToString)
                    Else
                        ' The SMTP body keeps the same order as the mailto variant but uses '1) '
                        ' numbering, with a separator line from StringChar between the answers and
                        ' the free message.
                        Dim messageContent As String = "1) " & theDialog.TextUseful.Text & Environment.NewLine &
                            "2) " & theDialog.TextNotUseful.Text & Environment.NewLine &
                            "3) " & theDialog.TextMissing.Text & Environment.NewLine & Environment.NewLine &
                            StringChar("-", 75) & vbNewLine &
                            theDialog.TextMessage.Text & Environment.NewLine &
                            theDialog.TextSignature.Text & Environment.NewLine
                        ' With system info requested, a second separator and the system
                        ' information follow the signature. The send that follows passes Nothing
                        ' as the attachment, so no file is added, and runs synchronously.
                        If theDialog.CheckSystemInfo.Checked Then
                            messageContent &= Environment.NewLine &
                                StringChar("-", 75) & Environment.NewLine & Environment.NewLine &
                                GetSystemInformation()
                        End If
                        ' smtp mail
                        Return SendMailSMTP(theDialog.TextSMTP.Text,
                                        theDialog.TextLogin.Text,
                                        theDialog.TextPassword.Text,
                                        theDialog.TextFrom.Text,
                                        theDialog.TextFromName.Text,
                                        theDialog.TextTo.Text,
                                        theDialog.TextSubject.Text,
                                        messageContent,
                                        Nothing,
                                        theDialog.CheckSSL.Checked,
                                        theDialog.TextPort.Text,
                                        theDialog.TextTimeOut.Text,
                                        False,
                                        MailPriority.Normal,
                                        True,
                                        False,
                                        theDialog.CheckCopyMsg.Checked)
                    End If

                End If

            End If

        Catch ex As Exception
            AddError(InfoLabel & "- displaying opinion dialog operation failed." & "|" & ex.Message)
        Finally
            If theDialog IsNot Nothing Then
                theDialog.Dispose()
            End If
            theDialog = Nothing
            BusyMgnt.NotBusy()
        End Try
    End Function


    '/*************************************************************/
    '/* EMAILING DIALOG                                           */
    '/*************************************************************/
    ''' <summary>
    ''' Calling backgroung for Async Email
    ''' </summary>
    ''' <param name="sender">String containing sender name</param>
    ''' <param name="e">Asynchrone event</param>
    Private Sub AsyncEmailCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
        ' SendCompleted handler that ClassSmtpAccess.GetSMTPaccess attaches to each client used in
        ' bulk mailing; UserState is the receiver or an empty string, as passed by SendMail. Each
        ' outcome posts a 'receiver]|[status' string to the progress dialog through Invoke,
        ' because this handler may run off the dialog's thread. The status text is
        ' GetClassLabel(XmlEmailing, n), with 5 for cancelled, 6 for failed and 7 for sent,
        ' matching the labels ClassEmailMngt registers.
        Try
            Dim theReceiver As String = e.UserState
            If e.Cancelled Then
                logIt("Send cancelled to: " & theReceiver)
                ' display info
                theProgressDialog.Invoke(theProgressDialog.myDelegate, _
                                         theReceiver & "]|[" & GetClassLabel(XmlEmailing, 5))
            ElseIf e.Error IsNot Nothing Then
                theProgressDialog.Invoke(theProgressDialog.myDelegate, _
                                         theReceiver & "]|[" & GetClassLabel(XmlEmailing, 6))
                AddError(InfoLabel & " - processing email operation failed to: " & theReceiver & "|" & e.Error.ToString)
            Else
                ' mail correctly sent
                If Len(theReceiver) > 0 Then
                    ' display info
                    theProgressDialog.Invoke(theProgressDialog.myDelegate, _
                                             theReceiver & "]|[" & GetClassLabel(XmlEmailing, 7))
                    ' Status is shown and logged with the receiver only when the token is not
                    ' empty. With displayEmailResult False the token is empty, and the success is
                    ' logged generically.
                    logIt(GetMessage(97) & theReceiver)
                Else
                    logIt("Email sent.")
                End If

            End If
        Catch ex As Exception
            AddError(InfoLabel & "- ending email send operation failed." & "|" & ex.Message, True)
        End Try
    End Sub

    ''' <summary>
    ''' Send Mail with a list
    ''' </summary>
    ''' <param name="EmailAndConf">Object containing class email attributes for send mailling</param>
    ''' <param name="logActivity">Boolean value for trace activity </param>
    ''' <returns>Boolean value depending on success of operation</returns>
    Public Function SendMailling(ByVal EmailAndConf As ClassEmailMngt, _
                                 Optional ByVal logActivity As Boolean = False) As Boolean

        ' Starts a bulk mailing and blocks on the modal progress dialog until the user closes it.
        ' The worker receives EmailAndConf through RunWorkerAsync, and the dialog gets the message
        ' count and the worker itself. Returns True for OK or Cancel. It returns False for Abort,
        ' for any other dialog result and for an early exit such as a missing list or SMTP
        ' settings.
        SendMailling = False

        Try
            If EmailAndConf Is Nothing Then Exit Function
            If EmailAndConf.theMessageList Is Nothing Then Exit Function
            If EmailAndConf.theSmtpAccess Is Nothing Then Exit Function

            ' init backgroundworker
            theBackWorker = New BackgroundWorker()
            ' The assignment above goes to the WithEvents field, which hooks theBackWorkerStart,
            ' theBackWorkerProgressed and theBackWorkerCompleted through their Handles clauses.
            If theBackWorker Is Nothing Then
                Exit Function
            End If
            ' Both flags must be on before the run starts, because ReportProgress and CancelAsync
            ' throw InvalidOperationException when their flag is off.
            theBackWorker.WorkerReportsProgress = True
            theBackWorker.WorkerSupportsCancellation = True
            ' init dialog
            theProgressDialog = New DialogListResult(EmailAndConf.theMessageList.Count,
                                                     theBackWorker,
                                                     logActivity)
            If theProgressDialog Is Nothing Then
                Exit Function
            End If

            ' launch process
            theBackWorker.RunWorkerAsync(EmailAndConf)
            ' RunWorkerAsync is called just before ShowDialog, so the work is already running when
            ' the modal loop starts. The dialog has to exist first, because the worker and the
            ' completion handler both write to theProgressDialog.
            Select Case theProgressDialog.ShowDialog()
                Case DialogResult.OK
                    logIt("Emailing list ending with successful.")
                    Return True
                Case DialogResult.Cancel
                    logIt("Emailing list cancelling.")
                    Return True
                Case DialogResult.Abort
                    logIt("Emailing list aborting.")
                    Return False
            End Select

        Catch ex As Exception
            AddError(InfoLabel & "- sending email object operation failed." & "|" & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Sends one prepared message with a given client. For an asynchronous send, a handler is added
    ''' that disposes both the message and the client once SendCompleted fires, so each client may
    ''' carry one message only; GetSMTPaccess builds a fresh client per call to fit this. A
    ''' synchronous send disposes the message at once and leaves the client to the caller. Returns
    ''' True once the send has completed or started; failures are logged and return False.
    ''' </summary>
    Private Function SendMail(ByVal theClient As SmtpClient, _
                              ByVal theMessage As ClassEmailMessage, _
                              Optional ByVal isAsyncSend As Boolean = False) As Boolean

        SendMail = False

        Try
            Dim EmailMessage As MailMessage = Nothing

            If theClient Is Nothing Or theMessage Is Nothing Then
                logIt("Unable to send Email with empty object.")
                Exit Function
            End If

            Try

                ' GetMailMessage logs its own error and returns Nothing on failure, so this branch
                ' exits with False.
                EmailMessage = theMessage.GetMailMessage()
                If EmailMessage Is Nothing Then
                    Exit Function
                End If

                If isAsyncSend Then
                    ' The lambda captures this call's EmailMessage and theClient, so each
                    ' asynchronous send frees its own pair. Handlers fire in the order they were
                    ' added, so it runs after AsyncEmailCompleted, which GetSMTPaccess attached
                    ' when building the client.
                    AddHandler theClient.SendCompleted, Sub(s As Object, ev As AsyncCompletedEventArgs)
                                                            EmailMessage.Dispose()
                                                            theClient.Dispose()
                                                        End Sub
                    ' This token becomes UserState in AsyncEmailCompleted: the receiver when
                    ' displayEmailResult is True, otherwise an empty string.
                    theClient.SendAsync(EmailMessage, If(theMessage.displayEmailResult, theMessage.theReceiver, ""))
                Else
                    theClient.Send(EmailMessage)
                    ' A synchronous send frees the message right away. The client is left to the
                    ' caller, and theBackWorkerStart only uses the asynchronous path.
                    EmailMessage.Dispose()
                    EmailMessage = Nothing
                End If

                Return True

            Catch ex As Exception
                AddError(InfoLabel & "- send email error: " & theMessage.theSubject & "|" & ex.Message)
                If EmailMessage IsNot Nothing Then
                    EmailMessage.Dispose()
                End If
                EmailMessage = Nothing
            End Try

        Catch ex As Exception
            AddError(InfoLabel & "- sending email operation failed." & "|" & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Background work started
    ''' </summary>
    ''' <param name="sender">String containing name of sender</param>
    ''' <param name="e">Argument for dowork event</param>
    Private Sub theBackWorkerStart(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles theBackWorker.DoWork
        ' DoWork handler running on a worker thread. It walks the message list in order, checks
        ' for cancellation around each message and reports percentage progress. It also posts a
        ' pending status line to the dialog and starts an asynchronous send per message with a
        ' fresh SMTP client. e.Result holds the number of non-Nothing messages for which a send
        ' was attempted, not the number the server confirmed. GetStep records the last checkpoint
        ' reached, so a logged exception shows where it happened.
        Dim GetStep As Integer = 0
        Try
            ' init result and status
            Dim returnOfEmail As Integer = 0

            ' get email attributes
            Dim theEmailClass As ClassEmailMngt = CType(e.Argument, ClassEmailMngt)
            If theEmailClass IsNot Nothing Then

                ' init Message list and report progress
                Dim i As Integer = 0
                Dim theMailCount As Integer = theEmailClass.theMessageList.Count
                ' This local, cast from sender, hides the module field of the same name within
                ' this method.
                Dim theBackWorker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)

                For Each theEmailMessage As ClassEmailMessage In theEmailClass.theMessageList
                    If theBackWorker IsNot Nothing Then
                        GetStep = 1

                        ' A cancellation seen at the top of the loop leaves without setting
                        ' e.Cancel, unlike the check at the end of an iteration, which sets it.
                        If theBackWorker.CancellationPending Then
                            Exit For
                        End If
                    End If

                    ' report progress
                    i += 1
                    Try
                        GetStep = 2
                        ' Report progress
                        If theBackWorker IsNot Nothing Then
                            ' The percentage is i over the total, times 100, rounded by CInt with
                            ' banker's rounding. For 8 messages the first gives 12.5, reported as
                            ' 12, and the third gives 37.5, reported as 38. The loop body only
                            ' runs when the list has items, so the divisor is never zero here.
                            theBackWorker.ReportProgress(CInt(i / theMailCount * 100))
                        End If
                    Catch ex As Exception
                        logIt("Reporting background emailing progress operation failed." & vbNewLine & ex.Message)
                    End Try

                    If theEmailMessage IsNot Nothing Then
                        GetStep = 5

                        ' report progress
                        returnOfEmail += 1
                        ' The pending line uses the same 'receiver]|[status' shape as
                        ' AsyncEmailCompleted, with '...' as the status. Invoke blocks this thread
                        ' until the dialog thread has handled it.
                        Try
                            GetStep = 6
                            If theProgressDialog IsNot Nothing Then
                                GetStep = 7
                                ' display results asyncrone sending
                                theProgressDialog.Invoke(theProgressDialog.myDelegate, _
                                                         theEmailMessage.theReceiver & "]|[" & "...")
                            End If
                        Catch ex As Exception
                            logIt("Invoking background emailing operation failed." & vbNewLine & ex.Message)
                        End Try

                        ' send email
                        GetStep = 8
                        ' A new client is built on each iteration and later disposed by SendMail's
                        ' completion handler. A False result is only logged, and the loop goes on
                        ' with the next message.
                        If Not SendMail(theEmailClass.theSmtpAccess.GetSMTPaccess, theEmailMessage, True) Then
                            logIt("Starting smtp email launch operation failed: " & theEmailMessage.theReceiver)
                        Else
                            logIt("Starting smtp email launch operation successful: " & theEmailMessage.theReceiver)
                        End If
                        GetStep = 9

                    End If

                    GetStep = 10

                    ' Check for cancel
                    If theBackWorker IsNot Nothing Then
                        If theBackWorker.CancellationPending Then
                            ' Setting e.Cancel makes RunWorkerCompleted report Cancelled, which
                            ' theBackWorkerCompleted turns into the cancelled label.
                            e.Cancel = True
                            Exit For
                        End If
                    End If
                Next
            End If
            GetStep = 13
            'report result
            e.Result = returnOfEmail
        Catch ex As Exception
            ' An exception leaves e.Result unset and is logged with GetStep. Because it is caught
            ' here, RunWorkerCompleted sees neither an error nor a cancellation.
            AddError(InfoLabel & "- processing background emailing operation failed: " & GetStep & "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Progress background results
    ''' </summary>
    ''' <param name="sender">String containing sender name</param>
    ''' <param name="e">Progress data event argument</param>
    Private Sub theBackWorkerProgressed(ByVal sender As System.Object, _
                                        ByVal e As System.ComponentModel.ProgressChangedEventArgs) _
                                        Handles theBackWorker.ProgressChanged
        ' ProgressChanged is raised through the synchronization context captured by
        ' RunWorkerAsync, which is the UI thread when SendMailling is called from it. That is why
        ' the dialog controls are set directly here, without Invoke.
        Try
            'update progress dialog
            If theProgressDialog IsNot Nothing Then
                ' The worker's values stay within 0 to 100, since i runs from 1 to the list count;
                ' 1 of 300 gives 0.33, reported as 0. The label repeats the bar value with a
                ' percent sign, such as '38%'.
                theProgressDialog.theProgressBar.Value = e.ProgressPercentage
                theProgressDialog.LabelProgressInfo.Text = theProgressDialog.theProgressBar.Value.ToString() & "%"
            End If

        Catch ex As Exception
            AddError(InfoLabel & "- progressing background emailling operation failed." & "|" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Ending background results
    ''' </summary>
    ''' <param name="sender">String containing sender name</param>
    ''' <param name="e">Background worker event argument</param>
    Private Sub theBackWorkerCompleted(ByVal sender As Object, _
                                       ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
                                       Handles theBackWorker.RunWorkerCompleted
        ' Builds the final status line and re-enables the dialog's OK button. The AndAlso order
        ' matters: e.Result is read only when the run neither failed nor was cancelled, because
        ' RunWorkerCompletedEventArgs.Result throws in those cases. With the English labels, a
        ' normal run of 5 messages gives 'Successful internal emailing operation. Number of sent
        ' emails: 5'.
        Try
            Dim theCompletionMessage As String = Nothing
            If Not e.Cancelled AndAlso e.Error Is Nothing AndAlso e.Result IsNot Nothing Then
                theCompletionMessage = " " & GetClassLabel(XmlEmailing, 1) & e.Result.ToString()
            End If

            ' Failures and cancellations are both reported through AddError, while a normal end is
            ' only logged. The dialog's Error button then follows theErrorList.stateErrorList.
            If e.Error IsNot Nothing Then
                theCompletionMessage = GetClassLabel(XmlEmailing, 2) & theCompletionMessage
                AddError(InfoLabel & "- " & theCompletionMessage & "|" & e.Error.Message)
            ElseIf e.Cancelled Then
                theCompletionMessage = GetClassLabel(XmlEmailing, 3) & theCompletionMessage
                AddError(InfoLabel & "- " & theCompletionMessage)
            Else
                theCompletionMessage = GetClassLabel(XmlEmailing, 4) & theCompletionMessage
                logIt(theCompletionMessage)
            End If

            If theProgressDialog IsNot Nothing Then
                theProgressDialog.LabelProgressMsg.Text = theCompletionMessage
                ' After completion only OK stays usable. Cancel is disabled because there is no
                ' work left to stop.
                theProgressDialog.OK_Button.Enabled = True
                theProgressDialog.Cancel_Button.Enabled = False
                If theErrorList IsNot Nothing Then
                    theProgressDialog.Error_Button.Enabled = theErrorList.stateErrorList
                End If
            End If

        Catch ex As Exception
            AddError(InfoLabel & "- ending background emailing operation failed." & "|" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Read parameters of Emailing dialog
    ''' </summary>
    ''' <param name="theForm">DialogEmailing to operate</param>
    ''' <param name="emailList">String containing list of email</param>
    ''' <param name="extLabel">String containing XML node to write to</param>
    ''' <returns>Boolean value depending on success of operation</returns>
    Public Function ReadEmailingConfiguration(ByVal theForm As DialogEmailing, _
                                              Optional ByVal emailList As String = Nothing, _
                                              Optional ByVal extLabel As String = Nothing) As Boolean

        ' Read cycle for the bulk mailing dialog. SMTP values and the encrypted login come from
        ' the shared XmlEmail keys, and the message settings come from XmlEmailing, with subject
        ' and message under XmlEmailing & extLabel. As in the other readers, the To field is set
        ' from emailList at the end.
        ReadEmailingConfiguration = False
        Dim thePwd As CryptMgnt.AEScryptData = Nothing
        Dim encryptedString As String = Nothing
        Try
            If theAppPrefs Is Nothing Or theForm Is Nothing Then
                Exit Function
            End If

            With theForm
                '/* SMTP Access */
                .TextSMTP.Text = GetPreferences(.TextSMTP.Name, .TextSMTP.Text, XmlEmail)
                .CheckSSL.Checked = GetPreferences(.CheckSSL.Name, .CheckSSL.Checked, XmlEmail)
                .TextPort.Text = GetPreferences(.TextPort.Name, .TextPort.Text, XmlEmail)
                .TextTimeOut.Text = GetPreferences(.TextTimeOut.Name, .TextTimeOut.Text, XmlEmail)
                .CheckPassword.Checked = GetPreferences(.CheckPassword.Name, .CheckPassword.Checked, XmlEmail)
                .CheckPasswordDisplay.Checked = GetPreferences(.CheckPasswordDisplay.Name, .CheckPasswordDisplay.Checked, XmlEmail)
                ' password crypting
                thePwd = New CryptMgnt.AEScryptData(My.Application.Info.Title, False, False)
                If thePwd IsNot Nothing Then
                    ' User Login
                    encryptedString = GetPreferences(.TextLogin.Name, vbNullString, XmlEmail)
                    If Len(encryptedString) > 0 Then
                        .TextLogin.Text = thePwd.UncryptString(encryptedString)
                        If Len(.TextLogin.Text) <= 0 Then
                            AddError("Uncrypting email access operation failed - emailing.")
                        End If
                    End If
                    ' User Password
                    If .CheckPassword.Checked Then
                        encryptedString = GetPreferences(.TextPassword.Name, vbNullString, XmlEmail)
                        If Len(encryptedString) > 0 Then
                            .TextPassword.Text = thePwd.UncryptString(encryptedString)
                            If Len(.TextPassword.Text) <= 0 Then
                                AddError("Uncrypting email access operation failed - emailing.")
                            End If
                        End If
                    End If
                End If

                '/* Message configuration */
                .ToolBarAttachedFile.Text = GetPreferences(.ToolBarAttachedFile.Name, .ToolBarAttachedFile.Text, XmlEmailing)
                .TextFrom.Text = GetPreferences(.TextFrom.Name, .TextFrom.Text, XmlEmailing)
                .TextFromName.Text = GetPreferences(.TextFromName.Name, .TextFromName.Text, XmlEmailing)
                .TextSubject.Text = GetPreferences(.TextSubject.Name, .TextSubject.Text, XmlEmailing & extLabel)
                .TextMessage.Text = GetPreferences(.TextMessage.Name, .TextMessage.Text, XmlEmailing & extLabel)
                .TextSignature.Text = GetPreferences(.TextSignature.Name, .TextSignature.Text, XmlEmailing)

                .TextTo.Text = emailList

                Return True
            End With
        Catch ex As Exception
            AddError(InfoLabel & "- reading emailing dialog configuration operation failed." & "|" & ex.Message)
        Finally
            thePwd = Nothing
        End Try
    End Function
    ''' <summary>
    '''  Save Smtp Configuration
    ''' </summary>
    ''' <param name="theForm">Emailing form to operate</param>
    Private Sub SaveSmtpEmailingConfiguration(ByVal theForm As DialogEmailing)
        ' Mirror of SaveSmtpConfiguration for the emailing dialog, writing the same XmlEmail keys.
        ' Login and password are cleared and then stored again, encrypted, only when present, and
        ' the password only when the remember box is ticked.
        Dim thePwd As CryptMgnt.AEScryptData = Nothing
        Try
            If theAppPrefs Is Nothing Or theForm Is Nothing Then
                Exit Sub
            End If
            With theForm
                '/* SMTP Access */
                SetPreferences(.TextSMTP.Name, .TextSMTP.Text, XmlEmail)
                SetPreferences(.CheckSSL.Name, .CheckSSL.Checked, XmlEmail)
                SetPreferences(.TextPort.Name, .TextPort.Text, XmlEmail)
                SetPreferences(.TextTimeOut.Name, .TextTimeOut.Text, XmlEmail)
                ' password crypting
                thePwd = New CryptMgnt.AEScryptData(My.Application.Info.Title, False, False)
                ' User Login
                theAppPrefs.DeleteOption(.TextLogin.Name, XmlEmail)
                theAppPrefs.DeleteOption(.TextPassword.Name, XmlEmail)
                SetPreferences(.CheckPassword.Name, .CheckPassword.Checked, XmlEmail)
                '/* Smtp access password not recorded */
                If Len(.TextLogin.Text) > 0 And thePwd IsNot Nothing Then
                    SetPreferences(.TextLogin.Name, thePwd.CryptString(.TextLogin.Text), XmlEmail)
                End If
                ' User Password
                If .CheckPassword.Checked Then
                    If Len(.TextPassword.Text) > 0 And thePwd IsNot Nothing Then
                        SetPreferences(.TextPassword.Name, thePwd.CryptString(.TextPassword.Text), XmlEmail)
                    End If
                End If
            End With
        Catch ex As Exception
            AddError(InfoLabel & "- saving email SMTP configuration operation failed." & "|" & ex.Message)
        Finally
            thePwd = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Save parameters of Emailing dialog
    ''' </summary>
    ''' <param name="theForm">DialogEmailing to operate</param>
    ''' <param name="extLabel">String containing XML node to write to</param>
    ''' <returns>Boolean value depending on success of operation</returns>
    Public Function SaveEmailingConfiguration(ByVal theForm As DialogEmailing, _
                                              Optional ByVal extLabel As String = Nothing) As Boolean
        ' Saves the SMTP settings first and then the message settings under XmlEmailing. It
        ' returns the result of SavPreferences. False therefore comes from a missing store or
        ' form, from an exception, or from whatever SavPreferences reports.
        SaveEmailingConfiguration = False
        Try
            If theAppPrefs Is Nothing Or theForm Is Nothing Then
                Exit Function
            End If

            ' save SMTP configuration (factorizing code)
            SaveSmtpEmailingConfiguration(theForm)
            '/* Save message configuration */
            With theForm
                '/* Message Configuration */
                SetPreferences(.ToolBarAttachedFile.Name, .ToolBarAttachedFile.Text, XmlEmailing & extLabel)
                SetPreferences(.TextFrom.Name, .TextFrom.Text, XmlEmailing)
                SetPreferences(.TextFromName.Name, .TextFromName.Text, XmlEmailing)
                SetPreferences(.TextSubject.Name, .TextSubject.Text, XmlEmailing & extLabel)
                SetPreferences(.TextMessage.Name, .TextMessage.Text, XmlEmailing & extLabel)
                SetPreferences(.TextSignature.Name, .TextSignature.Text, XmlEmailing)

                Return SavPreferences()
            End With
        Catch ex As Exception
            AddError(InfoLabel & "- saving emailing dialog configuration operation failed." & "|" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Class to define SMTP access
    ''' </summary>
    Public Class ClassSmtpAccess

        ''' <summary>
        ''' String containing smtp server
        ''' </summary>
        Public Property theServer() As String
        ''' <summary>
        ''' String containing smtp login name
        ''' </summary>
        Public Property theLogin() As String
        ''' <summary>
        ''' String containing smtp password
        ''' </summary>
        Public Property thePassword() As String
        ''' <summary>
        ''' Boolean value if SSL is used
        ''' </summary>
        Public Property useSSL() As Boolean
        ''' <summary>
        ''' Integer value defining SMTP port number
        ''' </summary>
        Public Property thePort() As Integer
        ''' <summary>
        ''' Integer value defining timeout for data tranfer
        ''' </summary>
        Public Property theTimeOut() As Integer
        ''' <summary>
        ''' Boolean value if file sending is asynchrone
        ''' </summary>
        Public Property isAsyncSend() As Boolean

        ''' <summary>
        ''' Class constructor
        ''' </summary>
        Public Sub New()
            ' Defaults: no server or login, SSL on, port 587, a timeout of 300 seconds and
            ' asynchronous sending. Callers normally overwrite these through SetValueFrom before
            ' calling GetSMTPaccess.
            theServer = Nothing
            theLogin = Nothing
            thePassword = Nothing
            useSSL = True
            thePort = 587
            ' The default time-out is multiplied by 1000 in GetSMTPaccess before use; see there.
            theTimeOut = 300
            isAsyncSend = True
        End Sub

        ''' <summary>
        ''' Function allocating smtp access
        ''' </summary>
        ''' <returns>SmtpClient object for sending email</returns>
        Public Function GetSMTPaccess() As SmtpClient
            ' Builds a new SmtpClient from the current properties on every call, and the caller
            ' owns it. AsyncEmailCompleted is attached so that bulk mailing progress is reported
            ' for each send. Any exception disposes the partial client and returns Nothing, which
            ' makes SendMail log and skip that message.
            GetSMTPaccess = Nothing
            Try
                GetSMTPaccess = New SmtpClient()
                If GetSMTPaccess Is Nothing Then
                    logIt("Unable to allocate new SMTP client: " & theServer)
                    Exit Function
                End If

                ' SMTP Access
                GetSMTPaccess.Host = theServer
                GetSMTPaccess.Port = thePort
                ' Timeout is in milliseconds. With the constructor default theTimeOut of 300, the
                ' value set below is 300 * 1000 = 300,000.
                GetSMTPaccess.EnableSsl = useSSL
                ' SMTP time out
                GetSMTPaccess.Timeout = theTimeOut * 1000
                GetSMTPaccess.DeliveryMethod = SmtpDeliveryMethod.Network
                ' display results clean memory after succesful/failed operation
                AddHandler GetSMTPaccess.SendCompleted, AddressOf AsyncEmailCompleted
                ' With a login, default credentials are switched off before Credentials is
                ' assigned. With an empty login only default credentials are used, and thePassword
                ' plays no part.
                If Len(theLogin) > 0 Then
                    GetSMTPaccess.UseDefaultCredentials = False
                    GetSMTPaccess.Credentials = New NetworkCredential(theLogin, thePassword)
                Else
                    GetSMTPaccess.UseDefaultCredentials = True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- building smtp client operation failed: " & _
                         theServer & "|" & ex.Message)
                If GetSMTPaccess IsNot Nothing Then
                    GetSMTPaccess.Dispose()
                End If
                GetSMTPaccess = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Set Value from form
        ''' </summary>
        ''' <param name="theForm">Form to operate</param>
        ''' <returns>Boolean value depending on success of operation</returns>
        Public Function SetValueFrom(ByVal theForm As DialogEmailing) As Boolean
            ' Copies the SMTP settings from the emailing dialog in order: server, login, password,
            ' port, timeout, SSL. Port and timeout text convert implicitly to Integer. Text such
            ' as 'abc' throws, which is caught and returns False; fields after the failing one
            ' keep their previous values.
            SetValueFrom = False
            Try
                If theForm Is Nothing Then
                    Exit Function
                End If
                With theForm
                    theServer = .TextSMTP.Text
                    theLogin = .TextLogin.Text
                    thePassword = .TextPassword.Text
                    thePort = .TextPort.Text
                    theTimeOut = .TextTimeOut.Text
                    useSSL = .CheckSSL.Checked
                End With
                Return True

            Catch ex As Exception
                AddError(InfoLabel & "- setting smtp client values operation failed." & _
                         "|" & ex.Message)
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Holds one recipient's message data for bulk mailing and turns it into a MailMessage on
    ''' demand. Defaults are plain text, normal priority and displayEmailResult True. The last one
    ''' makes SendMail pass the receiver as the completion token, so AsyncEmailCompleted can show
    ''' per-recipient status.
    ''' </summary>
    Public Class ClassEmailMessage

        ''' <summary>
        ''' String containing sender email address
        ''' </summary>
        Public Property theSender() As String
        ''' <summary>
        ''' String containing sender name 
        ''' </summary>
        Public Property theSenderName() As String
        ''' <summary>
        ''' String containing receiver email address
        ''' </summary>
        Public Property theReceiver() As String
        ''' <summary>
        ''' String containing subject of email
        ''' </summary>
        Public Property theSubject() As String
        ''' <summary>
        ''' String Containing message of email 
        ''' </summary>
        Public Property theMessage() As String
        ''' <summary>
        ''' String containing attached file
        ''' </summary>
        Public Property theAttachedFile() As String
        ''' <summary>
        ''' Boolean if Message in Html format 
        ''' </summary>
        Public Property isBodyHtml() As Boolean
        ''' <summary>
        ''' Mail priority attribute
        ''' </summary>
        Public Property thePriority() As MailPriority
        ''' <summary>
        ''' Boolean value to handle SMTP delivery of email 
        ''' </summary>
        Public Property displayEmailResult() As Boolean

        ''' <summary>
        ''' Class constructor
        ''' </summary>
        Public Sub New()
            theSender = Nothing
            theSenderName = Nothing
            theReceiver = Nothing
            theSubject = Nothing
            theMessage = Nothing
            theAttachedFile = Nothing
            isBodyHtml = False
            thePriority = MailPriority.Normal
            displayEmailResult = True
        End Sub


        ''' <summary>
        ''' Build Mail message object
        ''' </summary>
        ''' <returns>MailMessage object for sending email</returns>
        Public Function GetMailMessage() As MailMessage
            ' Builds a new MailMessage on each call, with the same headers as SendMailSMTP but no
            ' copy to the sender. The caller owns and must dispose it, as SendMail does.
            ' MailAddress throws for a Nothing or empty sender, and To.Add for a Nothing or empty
            ' receiver. Such data therefore ends in the catch, which disposes the partial message
            ' and returns Nothing.
            GetMailMessage = Nothing
            Try
                GetMailMessage = New MailMessage()
                If GetMailMessage Is Nothing Then
                    logIt("Unable to allocate new Email: " & theReceiver)
                    Exit Function
                End If

                ' setting mail information
                ' Sender email
                GetMailMessage.From = New MailAddress(theSender, theSenderName, Encoding.UTF8)
                ' Reply to sender email
                GetMailMessage.ReplyToList.Add(New MailAddress(theSender))
                ' setting receiver email
                GetMailMessage.To.Add(theReceiver)
                GetMailMessage.Priority = thePriority
                ' block delivery report delays
                GetMailMessage.DeliveryNotificationOptions = DeliveryNotificationOptions.OnFailure ' OnSuccess else
                ' Email subject
                GetMailMessage.Subject = theSubject
                GetMailMessage.SubjectEncoding = Encoding.UTF8
                ' Email message
                GetMailMessage.Body = theMessage
                GetMailMessage.BodyEncoding = Encoding.UTF8
                GetMailMessage.IsBodyHtml = isBodyHtml
                ' Email attached file
                If File.Exists(theAttachedFile) Then
                    ' add Attached File
                    Dim theStreamAttachment As Attachment = New Attachment(theAttachedFile)
                    If theStreamAttachment IsNot Nothing Then
                        ' add File DateTime to Attachment
                        With theStreamAttachment.ContentDisposition
                            .CreationDate = System.IO.File.GetCreationTime(theAttachedFile)
                            .ModificationDate = System.IO.File.GetLastWriteTime(theAttachedFile)
                            .ReadDate = System.IO.File.GetLastAccessTime(theAttachedFile)
                        End With
                        GetMailMessage.Attachments.Add(theStreamAttachment)
                    End If
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- building email message operation failed: " & theReceiver & "|" & ex.Message)
                If GetMailMessage IsNot Nothing Then
                    GetMailMessage.Dispose()
                End If
                GetMailMessage = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Set Value from form
        ''' </summary>
        ''' <param name="theForm">Form to operate</param>
        ''' <returns>Boolean value depending on success of operation</returns>
        Public Function SetValueFrom(ByVal theForm As DialogEmailing) As Boolean
            ' Copies sender, receiver, subject, body and attachment from the emailing dialog, and
            ' adds a new line and the signature to the body only when a signature exists. The
            ' receiver is the whole To text, which GetMailMessage hands to To.Add, so a
            ' comma-separated list there becomes several recipients of one message.
            SetValueFrom = False
            Try
                If theForm Is Nothing Then
                    Exit Function
                End If
                With theForm
                    ' setting mail information
                    ' Sender email
                    theSender = .TextFrom.Text
                    theSenderName = .TextFromName.Text
                    ' setting receiver email
                    theReceiver = .TextTo.Text
                    ' Email subject
                    theSubject = .TextSubject.Text
                    ' Email message
                    theMessage = .TextMessage.Text &
                                If(Len(.TextSignature.Text) > 0,
                                    vbNewLine & .TextSignature.Text, "")
                    ' Email attached file
                    theAttachedFile = .TextAttachedFile.Text
                End With
                Return True

            Catch ex As Exception
                AddError(InfoLabel & "- setting message values operation failed." & _
                         "|" & ex.Message)
            End Try
        End Function

    End Class

    ''' <summary>
    ''' Bundles one SMTP configuration with the list of messages that SendMailling passes to the
    ''' worker. It also registers the emailing labels that the status and completion handlers read
    ''' with GetClassLabel.
    ''' </summary>
    Public Class ClassEmailMngt
        Inherits ClassLogIt

        ''' <summary>
        ''' Instance of SMTP access definition
        ''' </summary>
        Public Property theSmtpAccess As ClassSmtpAccess
        ''' <summary>
        ''' List of address to broad cast
        ''' </summary>
        Public Property theMessageList As List(Of ClassEmailMessage)

        ''' <summary>
        ''' class constructor
        ''' </summary>
        ''' <param name="traceActivity">Boolean value to know if logging activity </param>
        ''' <param name="updateMsg">Boolean value to update language message</param>
        Public Sub New(Optional ByVal traceActivity As Boolean = False, _
                       Optional ByVal updateMsg As Boolean = False)

            ' Both members are created before the Try block, so they exist even when label setup
            ' fails. Callers then add messages to theMessageList and fill theSmtpAccess.
            theSmtpAccess = New ClassSmtpAccess
            theMessageList = New List(Of ClassEmailMessage)

            ' The InfoLabel assigned below is reached through the class, not the module constant,
            ' which cannot be assigned. It takes XmlEmailing, so the labels registered by
            ' SetDefaultLabels sit under the key that GetClassLabel(XmlEmailing, n) reads in the
            ' module.
            Try
                ' activity logging
                '------------------
                logActivity = traceActivity

                ' set informative class Label (public used)
                InfoLabel = XmlEmailing

                ' set static default labels
                ' reserved attributes
                '--------------------------
                SetDefaultLabels(updateMsg)

            Catch ex As Exception
                AddError(InfoLabel & "- building Emailing object manager operation failed." _
                     & "|" & ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Set default labels
        ''' </summary>
        ''' <param name="updateMsg">Boolean value to update language message</param>
        ''' <returns>Boolean value depending on success of operation</returns>
        Private Function SetDefaultLabels(Optional ByVal updateMsg As Boolean = False) As Boolean
            ' Registers the class title and seven messages for two language tags through
            ' currentLanguage, passing updateMsg to every call. Messages 1 to 4 build the
            ' completion text in theBackWorkerCompleted: count prefix, failed, cancelled and
            ' succeeded. Messages 5 to 7 give the per-recipient status in AsyncEmailCompleted:
            ' cancelled, failed and sent. Returns False, registering nothing, when no language is
            ' loaded.
            SetDefaultLabels = False
            Try
                ' init XML if defined
                If currentLanguage IsNot Nothing Then

                    ' set default class title
                    '-------------------------
                    Dim theTag As String = "France"
                    If Not currentLanguage.SetClassTitle(InfoLabel, "Gestion Emails", theTag, True, updateMsg) Then
                        ' A failed title registration is logged, but the messages below are still
                        ' registered.
                        AddError(InfoLabel & "- unable to set default class title." & "|" & updateMsg)
                    End If

                    ' set default messages
                    '---------------------
                    currentLanguage.SetClassMessage(InfoLabel, 1, "Nombre d'emails envoyés : ", theTag, True, updateMsg)
                    currentLanguage.SetClassMessage(InfoLabel, 2, "Echec du traitement d'emailing.", theTag, True, updateMsg)
                    currentLanguage.SetClassMessage(InfoLabel, 3, "Annulation du traitement d'emailing.", theTag, True, updateMsg)
                    currentLanguage.SetClassMessage(InfoLabel, 4, "Traitement interne d'emailing réalisé avec succès.", theTag, True, updateMsg)

                    '/* Set default emailing reports */
                    currentLanguage.SetClassMessage(InfoLabel, 5, "Annulé", theTag, True, updateMsg)
                    currentLanguage.SetClassMessage(InfoLabel, 6, "Echec", theTag, True, updateMsg)
                    currentLanguage.SetClassMessage(InfoLabel, 7, "Envoyé", theTag, True, updateMsg)

                    ' english
                    '---------
                    theTag = "English"

                    ' set default class title
                    '-------------------------
                    If Not currentLanguage.SetClassTitle(InfoLabel, "Emails List Manager", theTag, True, updateMsg) Then
                        AddError(InfoLabel & "- unable to set default class title." & "|" & updateMsg)
                    End If
                    ' set default messages
                    '-----------------------
                    currentLanguage.SetClassMessage(InfoLabel, 1, "Number of sent emails: ", theTag, True, updateMsg)
                    currentLanguage.SetClassMessage(InfoLabel, 2, "Emailing operation failed.", theTag, True, updateMsg)
                    currentLanguage.SetClassMessage(InfoLabel, 3, "Emailing operation cancelled.", theTag, True, updateMsg)
                    currentLanguage.SetClassMessage(InfoLabel, 4, "Successful internal emailing operation.", theTag, True, updateMsg)

                    '/* default emailing reports */
                    currentLanguage.SetClassMessage(InfoLabel, 5, "Cancelled", theTag, True, updateMsg)
                    currentLanguage.SetClassMessage(InfoLabel, 6, "Failed", theTag, True, updateMsg)
                    currentLanguage.SetClassMessage(InfoLabel, 7, "Sent", theTag, True, updateMsg)

                    Return True
                End If

            Catch ex As Exception
                AddError(InfoLabel & "- setting default Emailing class labels operation failed." _
                         & "|" & ex.Message)
            End Try
        End Function

    End Class

End Module
