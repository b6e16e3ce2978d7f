''' <summary>
''' A modal dialog where the user types a file path into TextInfo, or browses for one, and closes
''' with OK or Cancel through DialogResult. The constructor loads the form's labels through
''' LanguageMgnt, first forcing a full reload when forceLabels is set. KeyUp then passes keystrokes
''' to LanguageMgnt, together with addTitleInfo, so the display language can change while the dialog
''' is open. Messages go through logIt, which writes only while logActivity is true. The constructor
''' and each non-empty handler catch their exceptions and report them to ErrorListMgnt.
''' </summary>
Public Class DialogEnterFile

  Private Const InfoLabel As String = "FileDlg"

  Private _logActivity As Boolean = False
  Public Property logActivity() As Boolean
    Get
      Return _logActivity
    End Get
    Set(ByVal value As Boolean)
      _logActivity = value
    End Set
  End Property

  Private _addTitleInfo As Boolean = False
  Public Property addTitleInfo() As Boolean
    Get
      Return _addTitleInfo
    End Get
    Set(ByVal value As Boolean)
      _addTitleInfo = value
    End Set
  End Property

  Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)

    Try
      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' If forceLabels set to true, just reinit all labels of the form
      ' This case occurs if the user changes the language
      ' So we force to load all labels of the current form
      logActivity = traceActivity
      ' logActivity is assigned just above, so the logIt calls from here on follow traceActivity.
      If forceLabels Then
        logIt("Force loading Labels from Form: " & Me.Name)
        If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True, False) Then
          logIt("Unable to force current Form's labels loading: " & Me.Name)
        End If
      End If
      ' The normal label read runs whether or not the forced reload happened or failed; a failure
      ' here is only logged and the form is still usable.
      If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
        logIt("Unable to read labels' Text dialog: " & Me.Name)
      End If
    Catch ex As Exception
      ' Exceptions, including those from InitializeComponent, are recorded and not rethrown, so
      ' the constructor still returns a form.
      ErrorListMgnt.AddError("FileDlg- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try

  End Sub

  Private Sub logIt(ByVal theInformation As String)
    Try
      ' With logging off, messages are dropped without any output.
      If logActivity Then
        LogEventManagement.WriteTheLog(theInformation, DialogEnterFile.InfoLabel, False, False, EventLogEntryType.Information, False)
      End If
    Catch ex As Exception
      ' A failed log write is reported to the error list instead of propagating to the caller of
      ' logIt.
      ErrorListMgnt.AddError("FileDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try
  End Sub

  Private Sub DialogEnterFile_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    Try
      ' Manage key pressed for language
      If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, _addTitleInfo, False) Then
        logIt("Unable to reload Windows' Labels: " & Me.Name)
      End If
    Catch ex As Exception
      ErrorListMgnt.AddError("FileDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
    Finally
      ' Finally calls BusyMgnt.NotBusy after every key release, whether the language call
      ' succeeded, failed or threw.
      BusyMgnt.NotBusy(False, False)
    End Try
  End Sub

  Private Sub DialogEnterFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Try
      ' On a form shown with ShowDialog, setting DialogResult closes it and hands OK back to the
      ' caller.
      Me.DialogResult = Windows.Forms.DialogResult.OK
    Catch ex As Exception
      ErrorListMgnt.AddError("FileDlg- Ok button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Try
      Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Catch ex As Exception
      ErrorListMgnt.AddError("FileDlg- Cancel button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try
  End Sub

  Private Sub ButtonSelectFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectFile.Click

    Dim theSelectedFileName As String

    Try

      ' Search for a file to open
      theSelectedFileName = DialogMgnt.DialogFileOpen("", "", Me.TextInfo.Text, Nothing, Nothing, False, False, True, True)
      ' An empty or Nothing result makes Len return 0, which leaves the path already in TextInfo
      ' unchanged.
      If Len(theSelectedFileName) > 0 Then
        ' Set the new file
        Me.TextInfo.Text = theSelectedFileName
      End If

    Catch ex As Exception
      ErrorListMgnt.AddError("FileDlg- selecting file operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
    End Try

  End Sub

End Class
