Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Runtime.Serialization.Json
Imports System.Text
Imports System.Xml

Namespace Global.GoogleTranslator

	''' <summary>
	''' Asks a Google-Translate-like web service for the translation of a text.
	''' Request (HTTP GET, UTF-8):
	'''   [service URL]?client=gtx&amp;sl=[source code]&amp;tl=[destination code]&amp;dt=t&amp;q=[text, URL-encoded]
	''' ("&amp;" instead of "?" when the service URL already holds a query).
	''' Answer: the JSON array of the service, whose first element lists the translated pieces
	''' [[["translated piece","source piece",...],...],...]; the translation is the first strings
	''' of these pieces put end to end. An answer that is not such an array holds no translation.
	''' </summary>
	Public Class TranslatorG

		Private Const InfoLabel As String = "GoogleTranslator"
		''' <summary>Default address of the translation service.</summary>
		Public Const GoogleUrlService As String = "https://translate.googleapis.com/translate_a/single"
		''' <summary>Preferences category holding the service address and the chosen languages.</summary>
		Public Const GoogleTitlePrefs As String = "GoogleTranslator"
		''' <summary>Time allowed to the service for one answer, in milliseconds.</summary>
		Private Const cTimeOut As Integer = 20000

		''' <summary>Language names offered to the user, with the codes sent to the service.</summary>
		Private Shared ReadOnly _languageCodes As New SortedDictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
			{"Afrikaans", "af"}, {"Albanian", "sq"}, {"Arabic", "ar"}, {"Basque", "eu"}, {"Bulgarian", "bg"},
			{"Catalan", "ca"}, {"Chinese (Simplified)", "zh-CN"}, {"Chinese (Traditional)", "zh-TW"},
			{"Croatian", "hr"}, {"Czech", "cs"}, {"Danish", "da"}, {"Dutch", "nl"}, {"English", "en"},
			{"Estonian", "et"}, {"Finnish", "fi"}, {"French", "fr"}, {"Galician", "gl"}, {"German", "de"},
			{"Greek", "el"}, {"Hebrew", "iw"}, {"Hindi", "hi"}, {"Hungarian", "hu"}, {"Icelandic", "is"},
			{"Indonesian", "id"}, {"Irish", "ga"}, {"Italian", "it"}, {"Japanese", "ja"}, {"Korean", "ko"},
			{"Latvian", "lv"}, {"Lithuanian", "lt"}, {"Malay", "ms"}, {"Norwegian", "no"}, {"Persian", "fa"},
			{"Polish", "pl"}, {"Portuguese", "pt"}, {"Romanian", "ro"}, {"Russian", "ru"}, {"Serbian", "sr"},
			{"Slovak", "sk"}, {"Slovenian", "sl"}, {"Spanish", "es"}, {"Swedish", "sv"}, {"Thai", "th"},
			{"Turkish", "tr"}, {"Ukrainian", "uk"}, {"Vietnamese", "vi"}, {"Welsh", "cy"}}

		''' <summary>
		''' Names of the languages the user can choose (e.g. "French", "English"), in alphabetical
		''' order. Translate takes these names (or the codes themselves).
		''' </summary>
		Public Shared ReadOnly Property Languages As IEnumerable(Of String)
			Get
				Return _languageCodes.Keys.ToList()
			End Get
		End Property

		Public Sub New()
		End Sub

		''' <summary>
		''' Code of a language given by its name ("French" gives "fr"); a value that is no known
		''' name is taken as a code already ("fr" stays "fr").
		''' </summary>
		Private Shared Function LanguageCode(ByVal theLanguage As String) As String
			If Len(theLanguage) = 0 Then Return Nothing
			Dim theCode As String = Nothing
			If _languageCodes.TryGetValue(theLanguage.Trim, theCode) Then Return theCode
			Return theLanguage.Trim
		End Function

		''' <summary>
		''' Translates a text through the service.
		''' </summary>
		''' <param name="theText">text to translate</param>
		''' <param name="theSource">source language, name or code; empty lets the service detect it</param>
		''' <param name="theDestination">destination language, name or code</param>
		''' <param name="theServiceUrl">service address; empty uses GoogleUrlService</param>
		''' <returns>the translation, or Nothing when there is none (the caller keeps its text)</returns>
		Public Function Translate(ByVal theText As String, ByVal theSource As String, ByVal theDestination As String, ByVal theServiceUrl As String) As String
			Dim theAnswer As String = Nothing
			Try
				If Len(Trim(theText)) = 0 Then Exit Try
				Dim destinationCode As String = LanguageCode(theDestination)
				If Len(destinationCode) = 0 Then Exit Try
				Dim sourceCode As String = LanguageCode(theSource)
				If Len(sourceCode) = 0 Then sourceCode = "auto"

				Dim theUrl As String = If(Len(Trim(theServiceUrl)) > 0, theServiceUrl.Trim, GoogleUrlService)
				If Not theUrl.Contains("?") Then
					theUrl &= "?"
				ElseIf Not (theUrl.EndsWith("?") OrElse theUrl.EndsWith("&")) Then
					theUrl &= "&"
				End If
				theUrl &= "client=gtx&sl=" & Uri.EscapeDataString(sourceCode) &
						  "&tl=" & Uri.EscapeDataString(destinationCode) &
						  "&dt=t&q=" & Uri.EscapeDataString(theText)

				Dim theRequest As HttpWebRequest = CType(WebRequest.Create(theUrl), HttpWebRequest)
				theRequest.Method = "GET"
				theRequest.Timeout = cTimeOut
				theRequest.UserAgent = "Mozilla/5.0"
				Dim theBody As String
				Using theResponse As HttpWebResponse = CType(theRequest.GetResponse(), HttpWebResponse)
					Using theReader As New StreamReader(theResponse.GetResponseStream(), Encoding.UTF8)
						theBody = theReader.ReadToEnd()
					End Using
				End Using

				theAnswer = ReadAnswer(theBody)
			Catch ex As Exception
				Global.LibraryGlobal.ErrorListMgnt.AddError(InfoLabel & "- translating text operation failed: " & theText & "|" & ex.Message, False, False, True, True, Global.LibraryGlobal.LogEventManagement.TypeOfLog.LogError)
				theAnswer = Nothing
			End Try
			Return theAnswer
		End Function

		''' <summary>
		''' Translation held by the service's answer (see the class summary).
		''' </summary>
		Private Shared Function ReadAnswer(ByVal theBody As String) As String
			If theBody Is Nothing Then Return Nothing
			theBody = theBody.Trim
			If Not theBody.StartsWith("[") Then Return Nothing

			' The JSON reader of the framework turns the arrays into <item type="array"> elements.
			Dim theRoot As XElement
			Try
				Using theReader As XmlDictionaryReader = JsonReaderWriterFactory.CreateJsonReader(Encoding.UTF8.GetBytes(theBody), XmlDictionaryReaderQuotas.Max)
					theRoot = XElement.Load(theReader)
				End Using
			Catch ex As Exception
				Return Nothing
			End Try
			Dim thePieces As XElement = theRoot.Elements().FirstOrDefault()
			If thePieces Is Nothing Then Return Nothing
			Dim theText As New StringBuilder
			For Each thePiece As XElement In thePieces.Elements()
				Dim theFirst As XElement = thePiece.Elements().FirstOrDefault()
				If theFirst IsNot Nothing AndAlso CStr(theFirst.Attribute("type")) = "string" Then theText.Append(theFirst.Value)
			Next
			Return If(theText.Length > 0, theText.ToString, Nothing)
		End Function

	End Class

	''' <summary>
	''' Small window showing a text and its translation by TranslatorG. The translation can be
	''' edited; it (in translatedText) is what the caller keeps on OK.
	''' </summary>
	Public Class GoogleTranslatorFrm
		Inherits Form

		Private Const InfoLabel As String = "GoogleTranslatorFrm"

		Private components As IContainer = New Container
		Friend WithEvents LabelSource As New Label
		Friend WithEvents TextSource As New TextBox
		Friend WithEvents LabelTranslated As New Label
		Friend WithEvents TextTranslated As New TextBox
		Friend WithEvents OK_Button As New Button
		Friend WithEvents Cancel_Button As New Button

		Private ReadOnly _sourceLanguage As String
		Private ReadOnly _destinationLanguage As String
		Private ReadOnly _serviceUrl As String
		Private _translatedText As String = Nothing

		''' <summary>
		''' Translation accepted with OK (Nothing before OK or after Cancel).
		''' </summary>
		Public ReadOnly Property translatedText As String
			Get
				Return _translatedText
			End Get
		End Property

		''' <param name="theText">text to translate</param>
		''' <param name="theSource">source language (name such as "French", or code)</param>
		''' <param name="theDestination">destination language</param>
		''' <param name="theServiceUrl">address of the translation service</param>
		Public Sub New(ByVal theText As String, ByVal theSource As String, ByVal theDestination As String, ByVal theServiceUrl As String)
			Try
				_sourceLanguage = theSource
				_destinationLanguage = theDestination
				_serviceUrl = theServiceUrl
				InitializeComponent()
				TextSource.Text = theText
				' Stored labels of this window, if any, replace the default texts; the language
				' names below are set afterwards.
				Global.LibraryGlobal.LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False)
				LabelSource.Text = theSource & " :"
				LabelTranslated.Text = theDestination & " :"
			Catch ex As Exception
				Global.LibraryGlobal.ErrorListMgnt.AddError(InfoLabel & "- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, Global.LibraryGlobal.LogEventManagement.TypeOfLog.LogError)
			End Try
		End Sub

		Private Sub InitializeComponent()
			SuspendLayout()
			Name = "GoogleTranslatorFrm"
			Text = "Google Translator"
			ClientSize = New Size(480, 300)
			MinimumSize = New Size(360, 260)
			FormBorderStyle = FormBorderStyle.Sizable
			StartPosition = FormStartPosition.CenterParent
			ShowInTaskbar = False
			MinimizeBox = False
			MaximizeBox = False
			AcceptButton = OK_Button
			CancelButton = Cancel_Button

			LabelSource.Name = "LabelSource"
			LabelSource.SetBounds(10, 8, 460, 16)
			LabelSource.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
			TextSource.Name = "TextSource"
			TextSource.Multiline = True
			TextSource.ScrollBars = ScrollBars.Vertical
			TextSource.SetBounds(10, 26, 460, 90)
			TextSource.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right

			LabelTranslated.Name = "LabelTranslated"
			LabelTranslated.SetBounds(10, 124, 360, 16)
			LabelTranslated.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
			TextTranslated.Name = "TextTranslated"
			TextTranslated.Multiline = True
			TextTranslated.ScrollBars = ScrollBars.Vertical
			TextTranslated.SetBounds(10, 146, 460, 106)
			TextTranslated.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

			OK_Button.Name = "OK_Button"
			OK_Button.Text = "OK"
			OK_Button.SetBounds(280, 262, 90, 30)
			OK_Button.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
			Cancel_Button.Name = "Cancel_Button"
			Cancel_Button.Text = "Annuler"
			Cancel_Button.SetBounds(380, 262, 90, 30)
			Cancel_Button.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
			Cancel_Button.DialogResult = DialogResult.Cancel

			Controls.AddRange(New Control() {LabelSource, TextSource, LabelTranslated, TextTranslated, OK_Button, Cancel_Button})
			ResumeLayout(False)
		End Sub

		''' <summary>
		''' Puts the translation of the source text in the translation box; it stays empty when
		''' the service gave none.
		''' </summary>
		Private Sub TranslateSource()
			Try
				UseWaitCursor = True
				TextTranslated.Text = New TranslatorG().Translate(TextSource.Text, _sourceLanguage, _destinationLanguage, _serviceUrl)
			Catch ex As Exception
				Global.LibraryGlobal.ErrorListMgnt.AddError(InfoLabel & "- translating text operation failed.|" & ex.Message, False, False, True, True, Global.LibraryGlobal.LogEventManagement.TypeOfLog.LogError)
			Finally
				UseWaitCursor = False
			End Try
		End Sub

		Private Sub GoogleTranslatorFrm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
			Refresh()
			TranslateSource()
			TextTranslated.Focus()
		End Sub

		Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
			Try
				_translatedText = TextTranslated.Text
				DialogResult = DialogResult.OK
			Catch ex As Exception
				Global.LibraryGlobal.ErrorListMgnt.AddError(InfoLabel & "- OK button operation failed.|" & ex.Message, False, False, True, True, Global.LibraryGlobal.LogEventManagement.TypeOfLog.LogError)
			End Try
		End Sub

		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			Try
				If disposing AndAlso components IsNot Nothing Then components.Dispose()
			Finally
				MyBase.Dispose(disposing)
			End Try
		End Sub

	End Class

End Namespace
