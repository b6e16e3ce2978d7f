' Looks up translations of a term with the WordReference JSON API and offers a dialog for it.
' DisplayTranslatorWR shows a French-to-English WordReferenceDialog and returns its translated
' text on OK, or the input otherwise. WordRefJSON.LaunchTranslation builds the request URL, sends
' a GET request, and passes the whole reply to ParseJSON, which fills TranslatedTerms using
' regular expressions. currentURL keeps the last requested URL with the key hidden. Failures are
' logged through AddError and reported as False.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.IO, System.Net
Imports System.Runtime.Serialization.Json
Imports System.Text.RegularExpressions

Module WordReferenceMgnt

    ''' <summary>
    ''' Used as the log prefix in DisplayTranslatorWR and as the InfoLabel of each WordRefJSON.
    ''' </summary>
    Private Const _InfoLabel As String = "WordRefMgnt"

    Private Const WordReferenceKey As String = "YOUR_WORDREFERENCE_KEY"
    Private Const WordReferenceVersion As String = "0.8"
    Public Const WordReferenceUrl As String = "api.wordreference.com"

    ''' <summary>
    ''' Returns theValue unchanged when the dialog is cancelled or anything fails.
    ''' </summary>
    Public Function DisplayTranslatorWR(theValue As String) As String
        Dim results As String = theValue
        Dim aTrans As WordReferenceDialog = Nothing
        Try
            ' Setup references
            aTrans = New WordReferenceDialog(theValue, "French", "English", False, False, False)
            If aTrans IsNot Nothing Then
                ' ShowDialog is modal, so the translated text is read only after the user closes
                ' the window with OK.
                If aTrans.ShowDialog = DialogResult.OK Then
                    results = aTrans.TextTranslatedLanguage.Text
                End If
            End If
        Catch ex As Exception
            AddError(_InfoLabel & "- displaying translator window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Dispose runs in Finally, so the form is released even when ShowDialog throws.
            If aTrans IsNot Nothing Then
                aTrans.Dispose()
            End If
            aTrans = Nothing
        End Try
        Return results
    End Function

    Public Class WordRefJSON
        Inherits LogEventManagement.ClassLogIt

        Private _TranslatedTerms As List(Of String) = Nothing
        Private _currentURL As String = Nothing

        Public Property TranslatedTerms As List(Of String)
            Get
                Return _TranslatedTerms
            End Get
            Set(value As List(Of String))
                _TranslatedTerms = value
            End Set
        End Property
        Public ReadOnly Property currentURL As String
            Get
                Return _currentURL
            End Get
        End Property

        '
        ' Constructor
        '
        Public Sub New(Optional activateLog As Boolean = False)
            Try
                logActivity = activateLog
                InfoLabel = _InfoLabel
            Catch ex As Exception
                AddError(_InfoLabel & "- new WordRef object: " & CStr(activateLog) & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
        End Sub

        ''' <summary>
        ''' Returns True only when at least one term was extracted. Empty or Nothing input returns
        ''' False without clearing the list, so terms from an earlier call remain.
        ''' </summary>
        Private Function ParseJSON(theData As String) As Boolean
            Dim results As Boolean = False

            Try
                If Len(theData) > 0 Then
                    If TranslatedTerms Is Nothing Then
                        TranslatedTerms = New List(Of String)
                    End If
                    ' Clearing here stops terms from earlier calls from piling up.
                    TranslatedTerms.Clear()
                    ' The reply is split on carriage returns only. Each piece gives at most one
                    ' term, so a reply with no CR characters yields one term at most.
                    Dim myData As String() = theData.Split(CChar(vbCr))
                    Dim findTranslations As Regex = New Regex("""[a-zA-Z]+Translation""", RegexOptions.IgnoreCase Or RegexOptions.Compiled)
                    ' For the line {"FirstTranslation" : {"term" : "maison", "POS" : "nf"}, the
                    ' match is "term" : "maison" (quotes included), and the Replace calls reduce
                    ' it to maison.
                    Dim extractTerms As Regex = New Regex("""term"" : ""([\w\s,]+)\b""", RegexOptions.IgnoreCase Or RegexOptions.Compiled)
                    For Each oneString As String In myData
                        ' The term counts only when it sits on the same line as a key ending in
                        ' Translation.
                        If findTranslations.IsMatch(oneString) And extractTerms.IsMatch(oneString) Then
                            TranslatedTerms.Add(extractTerms.Match(oneString).Value.Replace("""term"" : """, "").Replace("""", ""))
                        End If
                    Next
                    findTranslations = Nothing
                    extractTerms = Nothing
                    If TranslatedTerms.Count > 0 Then
                        results = True
                    End If
                End If
            Catch ex As Exception
                AddError(InfoLabel & "- parsing text operation failed: " & CStr(Len(theData)) & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End Try
            Return results
        End Function

        Public Function LaunchTranslation(theTerm As String, Optional fromLang As String = "fr", Optional toLang As String = "en", Optional WRkey As String = Nothing, Optional WRversion As String = "0.8", Optional WRurl As String = "api.wordreference.com") As Boolean
            Dim results As Boolean = False
            Dim respGTranslate As WebResponse = Nothing

            Try
                Dim myUrl As String = "http://" & WRurl & "/" & WRversion & "/" & If(Len(WRkey) > 0, WRkey, WordReferenceKey) & "/json/" & fromLang & toLang & "/" & System.Uri.EscapeDataString(If(theTerm, ""))
                ' This is set before the request is sent, so it shows the last attempted URL even
                ' if that request fails. #KEY# stands where the key would be.
                _currentURL = "http://" & WRurl & "/" & WRversion & "/#KEY#/json/" & fromLang & toLang & "/" & System.Uri.EscapeDataString(If(theTerm, ""))
                Dim WRrequest As HttpWebRequest = DirectCast(WebRequest.Create(myUrl), HttpWebRequest)

                ' Send request / get response
                respGTranslate = WRrequest.GetResponse()

                Dim streamGTresp As StreamReader = New StreamReader(respGTranslate.GetResponseStream())
                If streamGTresp IsNot Nothing Then
                    ' The parse result becomes the return value, so a reply with no matching terms
                    ' also gives False.
                    results = ParseJSON(streamGTresp.ReadToEnd)
                End If
                streamGTresp = Nothing
            Catch ex As Exception
                AddError(InfoLabel & "- getting WordReference translation operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
            Finally
                ' Closing the response in Finally releases the connection and the stream under the
                ' reader, on success or failure.
                If respGTranslate IsNot Nothing Then
                    respGTranslate.Close()
                End If
                respGTranslate = Nothing
            End Try
            Return results
        End Function
    End Class

End Module
