Imports LibraryGlobal.LanguageMgnt

''' <summary>
''' Dialog returning a translation. DialogResult OK comes only from ButtonOK, which is enabled only
''' when TextTranslatedLanguage is not empty, and the accepted text stays in that box.
''' </summary>
Public Class WordReferenceDialog
    ''' <summary>
    ''' This prefix is added to every log and error message of this dialog.
    ''' </summary>
    Private Const InfoLabel As String = "TranslateDlg"

    ''' <summary>
    ''' Logging is off by default, and the constructors set it from traceActivity.
    ''' </summary>
    Public Property logActivity As Boolean = False

    ''' <summary>
    ''' log information text
    ''' </summary>
    ''' <param name="theInformation">information to log</param>
    Private Sub logIt(ByVal theInformation As String)
        Try
            ' Some activity
            If logActivity Then
                WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ' Logging failures are reported through AddError even when logActivity is False.
            AddError(InfoLabel & "- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Constuctor: in charge of treating labels and messages
    ''' </summary>
    ''' <param name="traceActivity">If true, log the activity</param>
    ''' <param name="forceLabels">If true, force the labels</param>
    ''' <param name="modeDebug">If true, Debug mode On</param>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False, Optional ByVal modeDebug As Boolean = False)
        Try
            ' Cette méthode est requise par le concepteur.
            InitializeComponent()

            ' This is set before the label loading below, so its logging follows the caller's
            ' choice.
            logActivity = traceActivity

            ' Eventually force Labels loading from defined file
            If forceLabels Then
                Me.logIt("Force loading Labels from Form: " & Me.Name)
                If Not GetObjectForm(Me, Me.components, Nothing, True, False) Then
                    Me.logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' If the language changes when this forms is active...
            If Not ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                Me.logIt("Unable to read Window's labels and messages: " & Me.Name)
            End If

            ' Debug mode!
            Me.ButtonOptionsKey.Visible = modeDebug
            Me.LinkTranslatedLanguage.Visible = modeDebug

        Catch ex As Exception
            AddError(InfoLabel & "- building window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Constuctor: in charge of treating labels and messages
    ''' </summary>
    ''' <param name="OriginalText">source text to translate</param>
    ''' <param name="defaultLanguage">Lanuage selected</param>
    ''' <param name="defaultTranslation">Translation to be given</param>
    ''' <param name="traceActivity">If true, log the activity</param>
    ''' <param name="forceLabels">If true, force the labels</param>
    ''' <param name="modeDebug">If true, Debug mode On</param>
    Public Sub New(ByVal OriginalText As String, Optional ByVal defaultLanguage As String = "French", Optional ByVal defaultTranslation As String = "English", Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False, Optional ByVal modeDebug As Boolean = False)
        Try
            ' Cette méthode est requise par le concepteur.
            InitializeComponent()

            Me.TextOriginalLanguage.Text = OriginalText
            ' Tag keeps the text as passed in, so later edits in the box do not change it.
            Me.TextOriginalLanguage.Tag = OriginalText

            logActivity = traceActivity

            ' Eventually force Labels loading from defined file
            If forceLabels Then
                Me.logIt("Force loading Labels from Form: " & Me.Name)
                If Not GetObjectForm(Me, Me.components, Nothing, True, False) Then
                    Me.logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' If the language changes when this forms is active...
            If Not ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                Me.logIt("Unable to read Window's labels and messages: " & Me.Name)
            End If

            ' Fill the combo language
            TranslatorMgnt.SetComboLanguage(Me.ListOriginalLanguage, True)
            TranslatorMgnt.SetComboLanguage(Me.ListTranslatedLanguage, True)
            ' Index 1 stays selected whenever defaultTranslation is not an item of the list.
            Me.ListTranslatedLanguage.SelectedIndex = 1

            ' The text is set only when the name is an item, otherwise the list keeps its current
            ' selection.
            If Me.ListOriginalLanguage.Items.Contains(defaultLanguage) Then
                Me.ListOriginalLanguage.Text = defaultLanguage
            End If

            If Me.ListTranslatedLanguage.Items.Contains(defaultTranslation) Then
                Me.ListTranslatedLanguage.Text = defaultTranslation
            End If

            ' Debug mode!
            Me.ButtonOptionsKey.Visible = modeDebug
            ' The link shows the request address with the key in it, and it is visible only in
            ' debug mode.
            Me.LinkTranslatedLanguage.Visible = modeDebug

        Catch ex As Exception
            AddError(InfoLabel & "- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Help Button 
    ''' </summary>
    Private Sub ButtonHelp_Click(sender As Object, e As EventArgs) Handles ButtonHelp.Click
        Try
            ' The help address is kept in the button's Tag, set in the designer.
            Process.Start(Me.ButtonHelp.Tag.ToString)

        Catch ex As Exception
            AddError(InfoLabel & "- opening help url operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' OK Button 
    ''' </summary>
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' ButtonOK is the AcceptButton, so Enter runs this too once the button is enabled.
        Try
            ' OK result
            Me.DialogResult = DialogResult.OK

            ' Close de window
            Me.Close()

        Catch ex As Exception
            AddError(InfoLabel & "- closing window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel Button 
    ''' </summary>
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Try
            ' OK result (Cx boutons, inutile!)
            Me.DialogResult = DialogResult.Cancel

            ' Close de window
            Me.Close()

        Catch ex As Exception
            AddError(InfoLabel & "- cancelling window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Form Activation
    ''' </summary>
    Private Sub TranslateDialog_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try

        Catch ex As Exception
            AddError(InfoLabel & "- activating window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Refresh the language used when F5 is pressed. This will refresh the visibility mode as well!
    ''' </summary>
    Private Sub TranslateDialog_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        ' NotBusy runs on every key release, not only on F5.
        Try
            ' Evnetually reload translations: F5
            If Not CheckDisplayLanguageKeyPress(Me, Me.components, e, False, False) Then
                Me.logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            AddError(InfoLabel & "- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Free Busy cursor in any case!
            NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Form loading
    ''' </summary>
    Private Sub TranslateDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Translation Button 
    ''' </summary>
    Private Sub ButtonTranslate_Click(sender As Object, e As EventArgs) Handles ButtonTranslate.Click
        ' This stays False unless at least one request succeeds; the Finally block reads it.
        Dim result As Boolean = False
        Dim wordObj As WordReferenceMgnt.WordRefJSON = Nothing

        Try
            ' Do we have a network to check?
            If Not My.Computer.Network.Ping("www.wordreference.com") Then
                Exit Sub
            End If

            ' Do we have a source language to be selected?
            If Len(Me.ListOriginalLanguage.Text) <= 0 Then
                Exit Sub
            End If

            ' Do we have a destination language to be selected?
            If Len(Me.ListTranslatedLanguage.Text) <= 0 Then
                Exit Sub
            End If


            ' Get Key for WordReference
            Dim key As String = Nothing
            If Me.ButtonOptionsKey.Tag IsNot Nothing Then
                key = Me.ButtonOptionsKey.Tag.ToString
            End If
            ' Len returns 0 for Nothing, so a missing tag and an empty one both stop here.
            If Len(key) <= 0 Then
                Exit Sub
            End If

            ' Get URL for WordReference
            Dim Url As String = Nothing
            If Me.ButtonOptionsURL.Tag IsNot Nothing Then
                Url = Me.ButtonOptionsURL.Tag.ToString
            End If
            If Len(Url) <= 0 Then
                Exit Sub
            End If

            ' Something to be translated?
            Dim source As String = Me.TextOriginalLanguage.Text
            ' A selection takes priority over the whole text.
            If Me.TextOriginalLanguage.SelectionLength > 0 Then
                source = Me.TextOriginalLanguage.SelectedText
            End If
            If Len(source) <= 0 Then
                Exit Sub
            End If

            ' From now, start the busy cursor
            Busy(Nothing, False, False)

            ' Bad pic on Link
            Me.LinkTranslatedLanguage.Enabled = False
            Me.LinkTranslatedLanguage.Text = GetMessage(47, Nothing)
            Me.LinkTranslatedLanguage.Image = Me.ImageIconValidate.Images(0)

            ' No response for the time being
            Me.ListTranslatedLanguageResult.Items.Clear()
            Me.ListTranslatedLanguageResult.Enabled = False
            Me.TextTranslatedLanguage.Text = Nothing
            ' Lets the cleared fields and busy cursor repaint before the blocking request starts.
            Application.DoEvents()

            ' Process new translation
            wordObj = New WordReferenceMgnt.WordRefJSON(logActivity)
            If wordObj IsNot Nothing Then
                ' Word by word translation?
                If Me.ButtonOptionsWordByWord.Checked Then
                    ' If the length of the sentence is lower to 2048 cahracters and no error, continue
                    ' Translate word by word
                    Dim WordList() As String = Split(source, " ", -1, CompareMethod.Binary)
                    ' Words whose request fails are skipped without notice. Each success appends
                    ' its first term plus a space, so the result ends with a space. The
                    ' alternatives list stays empty and disabled in this mode.
                    For Each Word As String In WordList
                        If wordObj.LaunchTranslation(Word, TranslatorMgnt.GetLanguageCode(Me.ListOriginalLanguage.Text, Nothing), TranslatorMgnt.GetLanguageCode(Me.ListTranslatedLanguage.Text, Nothing), key, "0.8", Url) Then
                            result = True

                            ' Get the result
                            Me.TextTranslatedLanguage.Text += wordObj.TranslatedTerms(0) + " "

                            ' Get the URL
                            Me.LinkTranslatedLanguage.Text = wordObj.currentURL.Replace("#KEY#", key)

                            ' Validate icon
                            Me.LinkTranslatedLanguage.Image = Me.ImageIconValidate.Images(1)
                        End If
                    Next
                Else
                    ' If the length of the sentence is lower to 2048 cahracters and no error, continue
                    If wordObj.LaunchTranslation(source, TranslatorMgnt.GetLanguageCode(Me.ListOriginalLanguage.Text, Nothing), TranslatorMgnt.GetLanguageCode(Me.ListTranslatedLanguage.Text, Nothing), key, "0.8", Url) Then
                        result = True

                        ' Get the URL
                        Me.LinkTranslatedLanguage.Text = wordObj.currentURL.Replace("#KEY#", key)

                        ' Get the result
                        Me.TextTranslatedLanguage.Text = wordObj.TranslatedTerms(0)

                        ' Get the alternative answers
                        For Each AlternateAnswer As String In wordObj.TranslatedTerms
                            ' Add alternative translation to the combobox
                            If Not Me.ListTranslatedLanguageResult.Items.Contains(AlternateAnswer) Then
                                Me.ListTranslatedLanguageResult.Items.Add(AlternateAnswer)
                            End If
                        Next
                        Me.ListTranslatedLanguageResult.Enabled = result
                        ' Setting Text on this drop-down list selects the matching item and raises
                        ' SelectedValueChanged, which writes the same term back into
                        ' TextTranslatedLanguage.
                        Me.ListTranslatedLanguageResult.Text = wordObj.TranslatedTerms(0)

                        ' Validate icon
                        Me.LinkTranslatedLanguage.Image = Me.ImageIconValidate.Images(1)
                    End If
                End If
            End If

        Catch ex As Exception
            AddError(InfoLabel & "- translating text operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' A False result also covers the early exits and exceptions, and the link text is
            ' reset to the address kept in its Tag.
            If result = False Then
                ' Bad pic on Link
                Me.LinkTranslatedLanguage.Image = Me.ImageIconValidate.Images(0)
                Me.LinkTranslatedLanguage.Text = Me.LinkTranslatedLanguage.Tag.ToString
            End If

            ' Link enabled
            Me.LinkTranslatedLanguage.Enabled = True

            ' object killing
            wordObj = Nothing

            ' Free Busy cursor in any case!
            NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Option for a word-by-word translation
    ''' </summary>
    Private Sub ButtonOptionsWordByWord_Click(sender As Object, e As EventArgs) Handles ButtonOptionsWordByWord.Click
        Try
            ' Option for a word-by-word translation
            Me.ButtonOptionsWordByWord.Checked = Not Me.ButtonOptionsWordByWord.Checked

        Catch ex As Exception
            AddError(InfoLabel & "- setting translation word-by-word operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Option to get the Key for WordReference
    ''' </summary>
    Private Sub ButtonOptionsKey_Click(sender As Object, e As EventArgs) Handles ButtonOptionsKey.Click
        Try
            ' Get Key for WordReference
            Dim Key As String = Nothing
            If Me.ButtonOptionsKey.Tag IsNot Nothing Then
                Key = Me.ButtonOptionsKey.Tag.ToString
            End If

            ' Do we select a code? 
            If DialogTextResult(Key, Nothing, Nothing, False, Nothing, Nothing) Then
                ' Dialog validated, we get the good result
                Me.ButtonOptionsKey.Tag = Key
                ' The Tag, not the menu text, is what ButtonTranslate_Click reads.
                Me.ButtonOptionsKey.Text = StrBefore(Me.ButtonOptionsKey.Text, ":") & ": " & Key
            End If

        Catch ex As Exception
            AddError(InfoLabel & "- setting WordRef Key operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Option to get the Url for the onme taking evidence ta WordReference
    ''' The default one "api.wordreference.com"
    ''' </summary>
    Private Sub ButtonOptionsURL_Click(sender As Object, e As EventArgs) Handles ButtonOptionsURL.Click
        Try
            ' Get Key for WordReference
            Dim Url As String = "api.wordreference.com"
            If Me.ButtonOptionsURL.Tag IsNot Nothing Then
                Url = Me.ButtonOptionsURL.Tag.ToString
            End If

            ' Do we select a code? 
            If DialogTextResult(Url, Nothing, Nothing, False, Nothing, Nothing) Then
                ' Dialog validated, we get the good result
                Me.ButtonOptionsURL.Tag = Url
                ' The Tag is what ButtonTranslate_Click reads as the address.
                Me.ButtonOptionsURL.Text = StrBefore(Me.ButtonOptionsURL.Text, ":") & ": " & Url
            End If

        Catch ex As Exception
            AddError(InfoLabel & "- setting WordRef Url operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' List alternative translation for a given word: selected index
    ''' </summary>
    Private Sub ListTranslatedLanguageResult_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListTranslatedLanguageResult.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' List alternative translation for a given word: selected value 
    ''' </summary>
    Private Sub ListTranslatedLanguageResult_SelectedValueChanged(sender As Object, e As EventArgs) Handles ListTranslatedLanguageResult.SelectedValueChanged
        Try
            ' Set the translated term
            Me.TextTranslatedLanguage.Text = Me.ListTranslatedLanguageResult.Text

        Catch ex As Exception
            AddError(InfoLabel & "- selecting WordRef term operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Translated Text changed
    ''' </summary>
    Private Sub TextTranslatedLanguage_TextChanged(sender As Object, e As EventArgs) Handles TextTranslatedLanguage.TextChanged
        Try
            ' OK button availability
            Me.ButtonOK.Enabled = Len(Me.TextTranslatedLanguage.Text) > 0

        Catch ex As Exception
            AddError(InfoLabel & "- changing translated text operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Translated Url Link
    ''' </summary>
    Private Sub LinkTranslatedLanguage_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkTranslatedLanguage.LinkClicked
        Try
            ' This opens whatever the link text holds: the last request address, or the Tag
            ' address after a failure.
            Process.Start(Me.LinkTranslatedLanguage.Text)
        Catch ex As Exception
            AddError(InfoLabel & "- opening translated Url operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

End Class
