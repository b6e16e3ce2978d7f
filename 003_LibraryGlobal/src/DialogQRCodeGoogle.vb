Imports System.IO
Imports System.Net
Imports System.Web

Imports LibraryTool.Model.Tools
Imports LibraryTool.View.Tools

''' <summary>
''' Dialog whose labels follow the current language; closing it with Cancel or Escape returns
''' DialogResult.Cancel.
''' </summary>
Public Class DialogQRCodeGoogle
    Private Const InfoLabel As String = "QRCodeGoogleDlg"
    ''' <summary>
    ''' Passed to CheckDisplayLanguageKeyPress; nothing here sets it, so it stays False.
    ''' </summary>
    Private Property logActivity As Boolean = False
    Private Property addTitleInfo As Boolean = False

    ''' <summary>
    ''' Replace returns a new string, so this template itself never changes.
    ''' </summary>
    Const _GOOGLE_URL As String = "http://chart.googleapis.com/chart?chs={WIDTH}x{HEIGHT}&cht=qr&chl={DATA}"

    Private _DATA As String = String.Empty
    Public Property Data As String
        Get
            Return Me._DATA
        End Get
        Set(value As String)
            Me._DATA = value
        End Set
    End Property

    ''' <summary>
    ''' Retourne l'uri du QRCode Google
    ''' </summary>
    Private Function getQRURI() As String
        Dim theResult As String = Nothing

        Try
            _GOOGLE_URL.Replace("{WIDTH}", Me.Width.ToString()).
                            Replace("{HEIGHT}", Me.Height.ToString())
        Catch ex As Exception
        End Try

        Return theResult
    End Function

    ''' <summary>
    ''' log an item of information
    ''' </summary>
    ''' <param name="theInformation"></param>
    ''' <remarks></remarks>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity Then
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ' A logging failure goes to the error list and is not rethrown, so logIt never throws.
            ErrorListMgnt.AddError("QRCodeGoogleDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Ouvre le dialogue, trace l'activité si demandé et force le chargement des labels si demandé (cas de la compilation)
    ''' </summary>
    ''' <param name="traceActivity">true if the TraceOn setting must trigger the logging of activity</param>
    ''' <param name="forceLabels">true if the labels of the Form must be read from the current language (True) or not (False). false by default</param>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        ' InitializeComponent runs first so the controls exist before labels are loaded.
        ' logActivity is set before the first logIt call, so label-loading messages are kept only
        ' when traceActivity is True. Any failure is recorded, not thrown, so the caller still
        ' gets the form.
        Try
            'tout charger maintenant
            Me.InitializeComponent()

            ' tracer l'activité?
            logActivity = traceActivity

            ' forcer le chargement des labels
            If forceLabels Then
                ' tracer l'information
                logIt("Force loading Labels from Form: " & Me.Name)

                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) Then
                    ' Erreur de lecture du Titre de la fenêtre
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' Runs whether or not forceLabels is set, after any forced loading.
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                'Erreur de lecture du Titre de la fenêtre
                logIt("Unable to read labels' List choice dialog: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("QRCodeGoogleDlg- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Valider le choix
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' Refresh repaints at once and raises PictureBox1.Paint, where the drawing is done.
        Try
            ' Créer le QRCode Google
            PictureBox1.Refresh()

        Catch ex As Exception
            ErrorListMgnt.AddError("QRCodeGoogleDlg- validating selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Annuler la fenêtre
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' Fermer le Dialogue
            Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Catch ex As Exception
            ErrorListMgnt.AddError("QRCodeGoogleDlg- cancelling selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Valider les actions clavier
    ''' </summary>
    Private Sub DialogQRCodeGoogle_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' KeyPreview is True, so keys released while TextBox1 has focus also reach this handler.
        Try
            ' Répond au touches Levée
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components,
                                                             e,
                                                             Me.addTitleInfo, False) Then
                ' Erreur de lecture du Titre de la fenêtre
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("QRCodeGoogleDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)

        Finally
            ' Runs on every key release, even when the language check fails.
            BusyMgnt.NotBusy(False, False)
        End Try

    End Sub

    ''' <summary>
    '''Dessiner le QRCode GOOGLE
    ''' </summary>
    Private Sub PictureBox1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim m As MemoryStream = Nothing

        Try
            ' With empty text nothing is drawn; Len of Nothing is 0.
            If Len(TextBox1.Text) > 0 Then
                MyBase.OnPaint(e)

                'URI du QRCode Google
                Me.Data = TextBox1.Text
                Dim theURL As String = _GOOGLE_URL.Replace("{WIDTH}", PictureBox1.Width.ToString()).
                                    Replace("{HEIGHT}", PictureBox1.Height.ToString()).
                                    Replace("{DATA}", Uri.EscapeDataString(Me.Data))

                Dim client As New WebClient
                Dim bytes() As Byte = Nothing
                Try
                    bytes = client.DownloadData(theURL)
                Finally
                    client.Dispose()
                End Try

                m = New MemoryStream(bytes)
                Dim bitmap_temp As Bitmap = Image.FromStream(m)
                e.Graphics.DrawImage(bitmap_temp, 0, 0)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("QRCodeGoogleDlg- drawing QRCode operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The stream is released even when drawing fails. A failure leaves the box blank
            ' and is recorded in the error list.
            If m IsNot Nothing Then
                m.Dispose()
            End If
        End Try
    End Sub

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub DialogQRCodeGoogle_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    End Sub
End Class
