' A Windows Forms dialog that lets the user pick a licence file, loads it through ClassLicence,
' checks it against the running application, and shows its customer labels, version, edition, date
' limit and option before enabling OK. The constructor loads localised labels through
' LanguageMgnt, and the public key checkbox and text box decide whether the open button is
' enabled. ButtonOpenLicence_Click clears every result field, opens the keys, checks the
' application name and the licence, and on success puts the licence's application name in
' OK_Button.Tag. Failures go to ErrorListMgnt or DialogMgnt messages instead of being thrown, and
' the caller reads DialogResult and the tags left on the controls.
Imports LibraryGlobal.LicenceKeyManagement

Public Class DialogLicence

    ''' <summary>
    ''' Label passed to WriteTheLog by logIt so entries from this dialog can be told apart.
    ''' </summary>
    Private Const InfoLabel As String = "LicenceDlg"

    ' For Activity log
    Private Property logActivity As Boolean = False

    ''' <summary>
    ''' Starts as Nothing and is filled with Me.Name by SetLocalMessage the first time it runs; it
    ''' only appears in that method's error text.
    ''' </summary>
    Private Property theFormName As String = Nothing

    '' For langage management
    Private Property addTitleInfo As Boolean = False

    ' Overriding for licence valiatdation, or controlling content
    Public Property CheckAppValues As Boolean = True
    ''' <summary>
    ''' Passed to CheckLicence, and on the success path it also decides whether CheckVersion must
    ''' pass before OK is enabled.
    ''' </summary>
    Public Property CheckVersionValues As Boolean = True
    ''' <summary>
    ''' Appended to the application title to form the expected licence name, e.g. title "App" with
    ''' "Pro" expects a licence AppName of "AppPro"; Nothing adds nothing.
    ''' </summary>
    Public Property AppNameAdding As String = Nothing

    ''' <summary>
    ''' InitializeComponent must run first because it creates components and the controls that the
    ''' label loaders fill, and logActivity must be set before logIt so the force-load messages are
    ''' written.
    ''' </summary>
    Sub New(Optional traceActivity As Boolean = False, Optional forceLabels As Boolean = False)

        Try
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            logActivity = traceActivity

            ' With forceLabels, GetObjectForm runs before ReadLabelWindow, so the forced labels
            ' are in place when the window labels are read.
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Me.Name)
                If Not LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            SetLocalMessage(forceLabels)

            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read Window's labels and messages: " & Me.Name)
            End If

        Catch ex As Exception
            ' The error is recorded and not rethrown, so the caller still gets a dialog object
            ' that may be only partly initialised.
            ErrorListMgnt.AddError("LicenceDlg- unable to build new licence dialog.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Writes only when logActivity is True; a failure while logging becomes an error entry instead
    ''' of propagating to the caller.
    ''' </summary>
    Private Sub logIt(theInformation As String)
        Try
            If logActivity Then LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
        Catch ex As Exception
            ErrorListMgnt.AddError("LicenceDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ' Set default titles or messages
    Private Function SetLocalMessage(Optional updateMsg As Boolean = False) As Boolean
        ' Returns True only when a current language exists and no exception occurs.
        Dim retValue As Boolean = False
        Try

            ' Len of Nothing is 0, so the Nothing default takes the form name here.
            If Len(theFormName) <= 0 Then
                theFormName = Me.Name
            End If

            If LanguageMgnt.currentLanguage Is Nothing Then
                ErrorListMgnt.AddError("LicenceDlg- unable to set default labels of Licence GUI.|" & theFormName, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                Exit Function
            End If

            retValue = True

        Catch ex As Exception
            ErrorListMgnt.AddError("LicenceDlg- default message operation failed|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
        End Try
        Return retValue
    End Function
    Private Sub ButtonHelp_Click(sender As Object, e As EventArgs) Handles ButtonHelp.Click
        Try
            ' The tag holds the target given to Process.Start; with no tag, the first click
            ' disables the button instead of starting anything.
            If ButtonHelp.Tag Is Nothing Then
                ButtonHelp.Enabled = False

            Else
                System.Diagnostics.Process.Start(ButtonHelp.Tag.ToString)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LicenceDlg- accessing to help window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Setting DialogResult closes a modal dialog; the button can only be clicked after a
            ' successful licence check has enabled it.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ErrorListMgnt.AddError("LicenceDlg- validating licence validation operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            ErrorListMgnt.AddError("LicenceDlg- canceling licence validation operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Each key release is passed to CheckDisplayLanguageKeyPress, which may reload the window's
    ''' labels; NotBusy in Finally runs whether or not that succeeded or threw.
    ''' </summary>
    Private Sub LicenceDialog_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            ' Check language key display
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LicenceDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    Private Sub LicenceDialog_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub ButtonOpenLicence_Click(sender As Object, e As EventArgs) Handles ButtonOpenLicence.Click
        ' Declared outside Try so Finally can release it on every exit path.
        Dim ClassLicence As ClassLicence = Nothing

        Try
            ' Stops when the public key option is ticked but no key has been typed; the Enabled
            ' rules on ButtonOpenLicence apply the same condition.
            If Me.CheckPublicKey.Checked AndAlso Len(TextPublicKey.Text) <= 0 Then
                Exit Sub
            End If

            Dim filter As String = My.Application.Info.Title + "Freeware"

            ' Open your licence
            Dim ReturnedPath As String = DialogMgnt.DialogFileOpen("Licence (*.lic)|*.lic",
                                                              "lic",
                                                              filter,
                                                              Nothing,
                                                              AppMgnt.GetDocumentsPath(False, False),
                                                              False,
                                                              False,
                                                              True,
                                                              True)
            ' The path is shown before the length test, so cancelling the file dialog clears this
            ' label and then leaves everything else untouched.
            LabelLicenceFile.Text = ReturnedPath
            If Len(ReturnedPath) <= 0 Then
                Exit Sub
            End If

            ' Every result field, the optional rows and OK are reset before the new file is read,
            ' so a failed load shows nothing from an earlier licence and leaves OK disabled.
            Me.TextLabelClient1.Text = Nothing
            TextLabelClient1.Tag = Nothing
            Me.TextLabelClient2.Text = Nothing
            Me.TextLabelClient2.Tag = Nothing

            Me.TextApplicationVersionMajor.Text = Nothing
            Me.TextApplicationVersionMinor.Text = Nothing

            LabelApplicationEdition.Visible = False
            Me.TextApplicationEdition.Visible = False
            Me.TextApplicationEdition.Text = Nothing

            LabelApplicationDateLimit.Visible = False
            Me.TextApplicationDateLimit.Visible = False
            Me.TextApplicationDateLimit.Text = Nothing

            LabelApplicationOption.Visible = False
            Me.TextApplicationOption.Visible = False
            Me.TextApplicationOption.Text = Nothing

            OK_Button.Tag = Nothing
            OK_Button.Enabled = False

            ClassLicence = New ClassLicence(logActivity, False)
            If ClassLicence Is Nothing Then
                Exit Sub
            End If

            ' The typed key is given to ClassLicence only when the checkbox is ticked; otherwise
            ' ClassLicence keeps its own key.
            If Me.CheckPublicKey.Checked Then
                ClassLicence.PublicKey = TextPublicKey.Text
            End If

            If Not ClassLicence.OpenKeys(ReturnedPath, False) Then
                DialogMgnt.DialogMessage(LanguageMgnt.GetMessage(102, Nothing) & vbCrLf &
                                         My.Application.Info.Title &
                                         String.Format(" Version {0}.{1:00}.{2}.{3}",
                                                       My.Application.Info.Version.Major,
                                                       My.Application.Info.Version.Minor,
                                                       My.Application.Info.Version.Build,
                                                       My.Application.Info.Version.Revision), Nothing)
                Exit Sub
            End If

            ' With CheckAppValues False the name test is skipped and the licence's own AppName is
            ' handed to CheckLicence instead.
            Dim AppNameAdd As String = My.Application.Info.Title & AppNameAdding
            If CheckAppValues Then
                ' Check validity, 1°/ the software name
                If ClassLicence.AppName <> AppNameAdd Then
                    ErrorListMgnt.AddError("LicenceDlg- checking licence keys operation failed: " & ClassLicence.AppName & "|" & ClassLicence.CustomerLabel1, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
                    DialogMgnt.DialogMessage(LanguageMgnt.GetMessage(101, Nothing) & vbCrLf & vbTab & My.Application.Info.Title, Nothing)
                    Exit Sub
                End If
            Else
                AppNameAdd = ClassLicence.AppName
            End If

            ' On success the customer labels are shown and the EncryptKey values are kept in the
            ' text boxes' tags for the caller.
            If ClassLicence.CheckLicence(AppNameAdd, CheckVersionValues) Then

                TextLabelClient1.Text = ClassLicence.CustomerLabel1
                TextLabelClient2.Text = ClassLicence.CustomerLabel2

                TextLabelClient1.Tag = ClassLicence.EncryptKey1
                TextLabelClient2.Tag = ClassLicence.EncryptKey2

                ' Check validity, 2°/ software major version
                If ClassLicence.AppVersionMajor > 0 Then
                    Me.TextApplicationVersionMajor.Text = ClassLicence.AppVersionMajor.ToString
                End If

                If ClassLicence.AppVersionMinor > 0 Then
                    Me.TextApplicationVersionMinor.Text = ClassLicence.AppVersionMinor.ToString
                End If

                ' Check validity, 3°/ check optionals values
                ' - Edition
                If Len(ClassLicence.AppEdition) > 0 Then
                    Me.TextApplicationEdition.Text = ClassLicence.AppEdition
                    Me.TextApplicationEdition.Tag = ClassLicence.AppEditionIndex
                    LabelApplicationEdition.Visible = True
                    Me.TextApplicationEdition.Visible = True
                Else
                    ' Sets the tag to EditionIndex.None when the licence has no edition, so the
                    ' tag is always set on the success path.
                    TextApplicationEdition.Tag = EditionIndex.None
                End If

                ' - Limit date
                If IsDate(ClassLicence.LicenceDate) Then
                    Me.TextApplicationDateLimit.Text = ClassLicence.LicenceDate
                    Me.TextApplicationDateLimit.Visible = True
                    LabelApplicationDateLimit.Visible = True
                End If

                ' - Feature option
                If Len(ClassLicence.LicenceOption) > 0 Then
                    Me.TextApplicationOption.Text = ClassLicence.LicenceOption
                    Me.TextApplicationOption.Visible = True
                    LabelApplicationOption.Visible = True
                End If

                ' Key is valid
                If CheckVersionValues AndAlso Not ClassLicence.CheckVersion() Then
                    DialogMgnt.DialogMessage(LanguageMgnt.GetMessage(101, Nothing) & vbCrLf & vbTab & My.Application.Info.Title &
                                             String.Format(" v{0}", My.Application.Info.Version.ToString), Nothing)
                    Exit Sub
                End If

                ' OK is enabled only at this point, with the licence's application name in its
                ' tag.
                OK_Button.Tag = ClassLicence.AppName
                OK_Button.Enabled = True

            Else
                ' Key is invalid, but app version is not valid
                If Not ClassLicence.CheckVersion() Then
                    DialogMgnt.DialogMessage(LanguageMgnt.GetMessage(101, Nothing) & vbCrLf &
                        My.Application.Info.Title &
                        String.Format(" v{0}", My.Application.Info.Version.ToString) & vbCrLf & vbCrLf &
                        LanguageMgnt.GetMessage(104, Nothing), Nothing)
                    Exit Sub

                ElseIf IsDate(ClassLicence.LicenceDate) Then
                    Me.TextApplicationDateLimit.Text = ClassLicence.LicenceDate
                    Me.TextApplicationDateLimit.Visible = True
                    LabelApplicationDateLimit.Visible = True

                    ' A date before Now, e.g. yesterday, shows message 108 with the date and
                    ' exits; a future date falls through to the general message below.
                    If CDate(ClassLicence.LicenceDate) < Now Then
                        DialogMgnt.DialogMessage(LanguageMgnt.GetMessage(108, Nothing) & vbCrLf & vbTab &
                        Format(LanguageMgnt.GetMessage(28, Nothing), ClassLicence.LicenceDate) & vbCrLf & vbTab &
                            My.Application.Info.Title &
                            String.Format(" v{0} ",
                                          My.Application.Info.Version.ToString), Nothing)
                        Exit Sub
                    End If
                End If

                ' The date line is added only when LicenceDate is not Nothing, using message 28 as
                ' the format string for it.
                DialogMgnt.DialogMessage(LanguageMgnt.GetMessage(102, Nothing) & vbCrLf & vbCrLf & vbTab &
                        My.Application.Info.Title &
                        String.Format(" v{0} ",
                                      My.Application.Info.Version.ToString) &
                        If(ClassLicence.LicenceDate Is Nothing, "", vbCrLf & vbTab & Format(LanguageMgnt.GetMessage(28, Nothing), ClassLicence.LicenceDate)), Nothing)

            End If

        Catch ex As Exception
            ErrorListMgnt.AddError("LicenceDlg- opening licence keys operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' The reference is dropped on every path, including the early Exit Sub ones.
            ClassLicence = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' The checkbox turns bold while ticked, and it enables or disables the key box and the open
    ''' button to match.
    ''' </summary>
    Private Sub CheckPublicKey_CheckedChanged(sender As Object, e As EventArgs) Handles CheckPublicKey.CheckedChanged
        Try
            If CheckPublicKey.Checked Then
                CheckPublicKey.Font = New Drawing.Font(CheckPublicKey.Font.Name, CheckPublicKey.Font.Size, FontStyle.Bold)
            Else
                CheckPublicKey.Font = New Drawing.Font(CheckPublicKey.Font.Name, CheckPublicKey.Font.Size)
            End If

            ' Enables the open button first, then disables it again only when the option is ticked
            ' and the key is empty.
            Me.TextPublicKey.Enabled = CheckPublicKey.Checked
            ButtonOpenLicence.Enabled = True

            If CheckPublicKey.Checked Then
                ' The 0 or 1 result converts to False or True, so an empty key disables the
                ' button.
                ButtonOpenLicence.Enabled = If(Len(TextPublicKey.Text) <= 0, 0, 1)
            End If


        Catch ex As Exception
            ErrorListMgnt.AddError("LicenceDlg- setting public key operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same rule as the checkbox handler each time the key text changes, re-enabling
    ''' the button as soon as a key is typed.
    ''' </summary>
    Private Sub TextPublicKey_TextChanged(sender As Object, e As EventArgs) Handles TextPublicKey.TextChanged
        Try
            ButtonOpenLicence.Enabled = True
            If CheckPublicKey.Checked AndAlso Len(TextPublicKey.Text) <= 0 Then
                ButtonOpenLicence.Enabled = False
            End If
        Catch ex As Exception
            ErrorListMgnt.AddError("LicenceDlg- changing public key operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
        End Try
    End Sub

End Class
