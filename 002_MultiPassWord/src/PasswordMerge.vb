' Shows a modal dialog where the user picks a second password database to merge into the one
' already open, and returns OK or Cancel to the caller. The browse button opens a file chooser
' filtered by the extension in cPwd. It rejects paths that are empty, missing or the same as the
' current file, and asks for a password when the file does not start with an XML header. The
' chosen path goes into DatabaseMergeFileText and any password into that control's Tag, so the
' caller reads both after the dialog closes. Each non-empty handler and constructor catches its
' exceptions and passes them to ErrorListMgnt.
Imports System.IO
Imports LibraryTool
Imports LibraryGlobal
Public Class PasswordMerge
    Private Const InfoLabel = "PwdMergeDlg"
    Public Property logActivity As Boolean = False
    Public Property addTitleInfo As Boolean = False
    Public Property cPwd As String = "pwd"
    Public Property currentFile As String = Nothing
    Public Property defaultMainDir As String = Nothing
    Public Property theFormName As String = Nothing
    ''' <summary>
    ''' Writes only when logActivity is true; a logging failure is added to the error list instead
    ''' of propagating, so handlers can call this without risk of it throwing.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If (logActivity) Then
                LogEventManagement.WriteTheLog(theInformation, PasswordMerge.InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("PwdMergeDlg- unable to log information: " + theInformation + "|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try
        Return
    End Sub
    ''' <summary>
    ''' directorySrc becomes the chooser's starting folder and fileExt its filter extension.
    ''' currentDBfile is kept so that picking the open database can be refused. logActivity is set
    ''' first, so label-loading failures below are logged when tracing was requested.
    ''' </summary>
    Public Sub New(directorySrc As String, fileExt As String, formName As String, Optional currentDBfile As String = Nothing, Optional traceActivity As Boolean = False)

        ' Cet appel est requis par le concepteur.
        Try
            InitializeComponent()
            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
            logActivity = traceActivity
            defaultMainDir = directorySrc
            cPwd = fileExt
            theFormName = formName
            currentFile = currentDBfile
            ' Replace labels
            If (LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) = False) Then
                logIt("Unable to read Window's labels and messages: " + Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("PwdMergeDlg- unable to build new dialog.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try
    End Sub
    ''' <summary>
    ''' Leaves defaultMainDir, currentFile and theFormName at Nothing and cPwd at "pwd". With
    ''' forceLabels, the form's labels are loaded through GetObjectForm before ReadLabelWindow
    ''' replaces them.
    ''' </summary>
    Public Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        ' Cet appel est requis par le concepteur.
        Try
            InitializeComponent()
            ' Ajoutez une initialisation quelconque après l'appel InitializeComponent().
            logActivity = traceActivity
            If (forceLabels = True) Then
                logIt("Force loading Labels from Form: " + Me.Name)
                If (LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) = False) Then
                    logIt("Unable to force current Form's labels loading: " + Me.Name)
                End If
            End If
            ' Replace labels
            If (LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) = False) Then
                logIt("Unable to read Window's labels and messages: " + Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("PwdMergeDlg- unable to build new dialog.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try
    End Sub
    ''' <summary>
    ''' Every key release goes to the language manager, which may reload the window labels;
    ''' addTitleInfo is forwarded to it. The Finally clears the busy state even when that reload
    ''' fails.
    ''' </summary>
    Private Sub PasswordFusion_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            ' Relecture des titres de formulaire
            If (LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) = False) Then
                logIt("Unable to reload Windows' Labels: " + Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("PwdMergeDlg- opening language window operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        Finally
            BusyMgnt.NotBusy(False, False)
        End Try
        Return
    End Sub
    Private Sub PasswordFusion_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' Change Dialog flag
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ErrorListMgnt.AddError("PwdMergeDlg- validating Form operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Try
            ' Change Dialog flag
            Me.DialogResult = DialogResult.Cancel
        Catch ex As Exception
            ErrorListMgnt.AddError("PwdMergeDlg- cancelling Form operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try
    End Sub

    ''' <summary>
    ''' OK is disabled first and turned back on only when File.Exists succeeds, so an empty or
    ''' partly typed path keeps it off.
    ''' </summary>
    Private Sub DatabaseMergeFileText_TextChanged(sender As Object, e As EventArgs) Handles DatabaseMergeFileText.TextChanged
        Try
            ' Check if entry is OK and File exists
            OK_Button.Enabled = False
            If (File.Exists(DatabaseMergeFileText.Text) = True) Then
                OK_Button.Enabled = True
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("PwdMergeDlg- editing label operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try
    End Sub

    Private Sub DatabaseMergeFileButton_Click(sender As Object, e As EventArgs) Handles DatabaseMergeFileButton.Click
        Try
            ' With the default cPwd "pwd", the filter shows the product name followed by "(*.pwd)"
            ' and lists only "*.pwd" files.
            Dim mergeDB As String = DialogMgnt.DialogFileOpen(Application.ProductName + " (*." + cPwd + ")|*." + cPwd, cPwd, defaultMainDir, My.Application.Info.Title, Nothing, False, False, True, True)
            If (Len(mergeDB) <= 0) Then
                logIt("Unable to merge empty database filename.")
                Return
            End If
            ' Check File
            If (File.Exists(mergeDB) = False) Then
                ErrorListMgnt.AddError("PwdMergeDlg- merging this database operation failed. File does not exist.|" + mergeDB, False, False, True, True, LogEventManagement.TypeOfLog.Application)
                Return
            End If
            ' Plain string comparison, so the same file written with different case or path form
            ' is not matched. When currentFile is Nothing, this never matches a non-empty path.
            If (Me.currentFile = mergeDB) Then
                ErrorListMgnt.AddError("PwdMergeDlg- unable to merge current database itselft.|" + mergeDB, False, False, True, True, LogEventManagement.TypeOfLog.Application)
                Return
            End If
            ' Stays Nothing for a plain XML file. The test below reads as many bytes as "<?xml"
            ' has (five) and compares them case-insensitively; any other start is treated as
            ' encrypted and a password is requested.
            Dim cryptedYN As String = Nothing
            ' Check if is encrypted or not
            If (FileMgnt.GetBytesFile(mergeDB, Len("<?xml"), True).ToUpper <> "<?xml".ToUpper) Then
                ' Ask for password
                Dim theMsg As String = LanguageMgnt.GetMessage(MessageNumber.Password_decrypt, Nothing)
                ' Get password from User
                cryptedYN = DialogMgnt.DialogText(theMsg, IO.Path.GetFileName(mergeDB), Nothing, True, Nothing, True, False, False)
                ' An empty or cancelled password entry abandons the selection, leaving the text
                ' box and its Tag as they were.
                If (Len(cryptedYN) <= 0) Then
                    Return
                End If
            End If
            ' Tag is set before Text because changing Text raises TextChanged, which may enable
            ' OK; the password is therefore already stored by the time the user can confirm.
            Me.DatabaseMergeFileText.Tag = cryptedYN
            Me.DatabaseMergeFileText.Text = mergeDB
        Catch ex As Exception
            ErrorListMgnt.AddError("PwdMergeDlg- selecting file operation failed.|" + ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.Application)
        End Try
    End Sub
End Class
