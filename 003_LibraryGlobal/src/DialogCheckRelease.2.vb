' A dialog that checks online whether a newer program release exists. DisplayCheckStatus has to
' run first, because it stores the check URL, the result messages and the caller's labels and
' link. The button click then gets the release record through RetrieveString and picks the message
' to show from the result of AppMgnt.CheckVersionProgram. RetrieveString first tries a plain
' WebClient download. If that throws or returns a page starting with "<!", it falls back to an
' HtmlDataMgnt.HtmlTable load. A new shared theWebAccess client is created on each click and
' disposed when the click ends.
Imports System.Net

Partial Public Class DialogCheckRelease
    Inherits System.Windows.Forms.Form

    Dim theCheckURL As String = ""
    Dim theDetailsLink As LinkLabel
    Dim theDateLabel As Windows.Forms.Label
    Dim theNumLabel As Windows.Forms.Label
    Dim OKmsg As String = ""
    Dim NOKmsg As String = ""

    ''' <summary>
    ''' Only stores references and strings. The click handler reads theCheckURL, OKmsg and NOKmsg,
    ''' so they stay empty strings until this has been called.
    ''' </summary>
    Public Sub DisplayCheckStatus(TheVersionBox As Windows.Forms.Label, TheDateBox As Windows.Forms.Label,
                                  TheCheckURL2 As String, TheOKmsg As String,
                                  ByVal NOKmsg As String, theDetails As LinkLabel)
        theDateLabel = TheDateBox
        theNumLabel = TheVersionBox
        theCheckURL = TheCheckURL2

        Me.OKmsg = TheOKmsg
        Me.NOKmsg = NOKmsg
        theDetailsLink = theDetails

    End Sub


    Private Async Sub CheckRelease_Button_Click(sender As System.Object, e As System.EventArgs) Handles CheckRelease_Button.Click
        Try
            ' The Async handler returns to the UI at the Await, so disabling the button stops a
            ' second click from replacing theWebAccess while a download is running.
            CheckRelease_Button.Enabled = False
            LabelInfoMsg.Text = LanguageMgnt.GetMessage(47)
            theProgressBar.Style = ProgressBarStyle.Marquee
            theWebAccess = New WebClient
            If theWebAccess IsNot Nothing Then
                ' This is Nothing when both retrieval modes fail, and it is still passed on to
                ' CheckVersionProgram.
                Dim ReleaseRecord As String = Await RetrieveString(theCheckURL)

                Dim ReleaseFound As String = ReleaseRecord
                Dim theVersion As String = ReleaseFound
                ' The tag is reset to 0 and set to 1 only in the Yes case, so it marks whether a
                ' newer release was reported.
                LabelInfoMsg.Tag = 0
                Select Case AppMgnt.CheckVersionProgram(theVersion)
                    Case MsgBoxResult.Yes
                        LabelInfoMsg.Tag = 1
                        LabelInfoMsg.Text = OKmsg & vbCrLf & "v" & theVersion
                    Case MsgBoxResult.No

                        LabelInfoMsg.Text = NOKmsg
                    'no date or error
                    Case MsgBoxResult.Retry
                        ' In the Retry case, the retrieved text itself is shown as the message.
                        LabelInfoMsg.Text = theVersion

                    Case MsgBoxResult.Abort
                        LabelInfoMsg.Text = LanguageMgnt.GetMessage(68) 'no any Web access

                End Select


            End If


        Catch ex As Exception
            AddError("CheckReleaseDlg- starting check release operation failed." & "|" & ex.Message, False, False, True)
        Finally
            theProgressBar.Style = ProgressBarStyle.Blocks
            CheckRelease_Button.Enabled = True
            ' The client is disposed and cleared on every exit path, so the next click starts with
            ' a fresh one.
            If theWebAccess IsNot Nothing Then theWebAccess.Dispose()

            theWebAccess = Nothing
        End Try
    End Sub

    Private Async Function RetrieveString(theUrl As String) As Task(Of String)
        Dim theContent As String = Nothing
        Try
            Dim downloadTaskString = theWebAccess.DownloadStringTaskAsync(theUrl)


            theContent = Await downloadTaskString

            ' Content beginning with "<!", such as a doctype HTML page, is not returned as a
            ' release record, so the second mode runs instead.
            If Microsoft.VisualBasic.Left(theContent, 2) <> "<!" Then
                Return theContent
            End If
            theContent = Nothing

        Catch ex As Exception
            ' A download failure is only logged here; execution falls through to the second mode.
            logIt("CheckReleaseDlg- checking release with classic mode operation failed: " & ex.Message)
        End Try

        Dim theWebRetrieval As HtmlDataMgnt.HtmlTable
        Try
            'second mode  check release
            theWebRetrieval = New HtmlDataMgnt.HtmlTable(AddressOf logActivity)
            If theWebRetrieval IsNot Nothing Then

                If theWebRetrieval.LoadHtmlUrl(theUrl, HtmlDataMgnt.HtmlDataProcess.VersionData) = False Then
                    logIt("CheckReleaseDlg- unable to load the web page to check the software version with other method.")
                Else
                    'loop until allow to end
                    Do Until theWebRetrieval.isLoaded = True Or theWebRetrieval.isError = True

                        ' Pumps UI messages while polling, so the form stays responsive until the
                        ' table reports loaded or error.
                        Application.DoEvents()
                    Loop
                    ' Any of these counts as failure and leaves theContent Nothing.
                    If Len(theWebRetrieval.theContent) <= 0 Or theWebRetrieval.theContent = "ERROR" Or theWebRetrieval.isError Then
                        logIt("CheckReleaseDlg- unable to check application version web: " & theWebRetrieval.GetContent())
                    Else
                        theContent = theWebRetrieval.GetContent
                    End If
                End If
            End If

        Catch ex As Exception
            AddError("CheckReleaseDlg- checking release with second mode operation failed." & "|" & ex.Message, False, False, True)

        Finally
            'clean data 
            theWebRetrieval = Nothing
        End Try

        ' Nothing when neither mode produced content.
        Return theContent
    End Function
End Class
