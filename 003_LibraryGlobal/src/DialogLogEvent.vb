#Region "Imports directives"
Imports System.ComponentModel
Imports System.IO
#End Region

''' <summary>
''' DialogLogEvent is a Windows Form used to display the Log of Events.
''' </summary>
''' <remarks></remarks>
Public Class DialogLogEvent

#Region "Private Constants"
    ''' <summary>
    ''' Constant string used as Label area in log file
    ''' </summary>
    ''' <remarks></remarks>
    Private Const InfoLabel As String = "LogDialog"
#End Region

#Region "Private Variables"
    ''' <summary>
    ''' Flag, log current activity if value is True else ignore.
    ''' </summary>
    ''' <remarks></remarks>
    Private _logActivity As Boolean = False

    ''' <summary>
    ''' Original log file used.
    ''' </summary>
    ''' <remarks></remarks>
    Private _theLogFile As String = Nothing
#End Region

#Region "Private Properties"
    ''' <summary>
    ''' Flag, log current activity if value is True else ignore.
    ''' </summary>
    ''' <remarks></remarks>
    Private Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property

    ''' <summary>
    ''' Original log file used.
    ''' </summary>
    ''' <remarks></remarks>
    Private Property theLogFile() As String
        Get
            Return _theLogFile
        End Get
        Set(ByVal value As String)
            _theLogFile = value
        End Set
    End Property
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Log current activity if feature activated.
    ''' </summary>
    ''' <param name="theInformation">Text to log to file.</param>
    ''' <remarks></remarks>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity Then
                ' Failures while logging are reported through AddError and never rethrown, so a
                ' logging problem cannot break the dialog.
                WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            AddError("LogDialog- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Management of labels' Form
    ''' </summary>
    ''' <param name="forceLabels">Force loading Labels from Xml file</param>
    ''' <remarks></remarks>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        ' This call is required by the Windows Form Designer.
        Try
            InitializeComponent()
            ' The flag is set before SetLocalMessage and the label loading, so logIt calls made
            ' during construction already honour it.
            logActivity = traceActivity

            ' Set default GUI labels
            SetLocalMessage(forceLabels)

            ' Force loading Labels from Xml file
            If forceLabels Then
                logIt("Force loading Labels from Form: " & Name)
                ' Labels are read from the Xml file only when the caller asks for it. In the
                ' normal case ReadLabelWindow below does the work.
                If Not GetObjectForm(Me, components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Name)
                End If
            End If

            ' Set Label of Form regarding language
            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then
                WriteTheLog("Unable to read labels' LogEvent dialog.", InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            AddError("LogDialog- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Dialog uses for building tables for an original Log file
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal originalLogFile As String, Optional ByVal traceActivity As Boolean = False)
        ' This call is required by the Windows Form Designer.
        Try
            InitializeComponent()
            logActivity = traceActivity
            ' This is the file attached by ButtonMailLog. The other constructor leaves it as
            ' Nothing.
            theLogFile = originalLogFile
            LinkLogFile.Text = theLogFile
            ' Mailing and the file link are hidden when the log file does not exist when the form
            ' is built. LinkLogFile.Text still holds the path.
            If Not File.Exists(originalLogFile) Then
                ToolSeparatorLog2.Visible = False
                ButtonMailLog.Visible = False
                LinkLogFile.Visible = False
            End If

            ' Set default GUI labels
            SetLocalMessage()

            ' Set Label of Form regarding language
            If Not ReadLabelWindow(Me, components, Nothing, True, False) Then
                WriteTheLog("Unable to read labels' LogEvent dialog.", InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            AddError("LogDialog- building dialog operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Set local messages of GUI.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLocalMessage(Optional ByVal updateMsg As Boolean = False)
        Try
            ' Default title and messages are registered for France, then for English. Message 1 is
            ' used as the mail subject and message 2 as the clear confirmation, so their ids must
            ' stay in step with GetFormMessage calls.
            Dim theLanguage As String = "France"
            Dim formName As String = Name

            ' Current language object
            If currentLanguage Is Nothing Then
                ' Without a language object no defaults are registered, and the form keeps its
                ' designer text.
                logIt("Unable to set default labels of LogEvent GUI: " & formName)
                Exit Sub
            End If

            ' Form Name
            currentLanguage.SetFormTitle(formName, "Traces et Evénements du Logiciel", theLanguage, True, updateMsg)

            ' Form message
            currentLanguage.SetFormMessage(formName, 1, "Traces d'activités du logiciel", theLanguage, True, updateMsg)
            currentLanguage.SetFormMessage(formName, 2, "Confirmez-vous la suppression de toutes les traces d'activités ?", theLanguage, True, updateMsg)

            ' The same ids are registered again so that both languages have an entry for title, 1
            ' and 2.
            theLanguage = "English"

            ' Form Name
            currentLanguage.SetFormTitle(formName, "Software Logs and Events", theLanguage, True, updateMsg)

            ' Form message
            currentLanguage.SetFormMessage(formName, 1, "Logs of software activities", theLanguage, True, updateMsg)
            currentLanguage.SetFormMessage(formName, 2, "Do you confirm the deletion of all software logs?", theLanguage, True, updateMsg)
        Catch ex As Exception
            AddError("LogDialog- building dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Remove an item from grid.
    ''' </summary>
    ''' <param name="theDomain">Domain to remove.</param>
    ''' <remarks></remarks>
    Public Sub RemoveGridDomain(ByVal theDomain As String)
        Try
            ' Len returns 0 for Nothing as well as for an empty string, so neither one removes any
            ' rows.
            If Len(theDomain) > 0 Then
                ' The loop walks backwards because RemoveAt shifts the indexes of later rows.
                ' Cells(4) is ColDomain, the fifth column in the designer's AddRange order.
                ' Reordering the columns changes this index.
                For theCurrentLine As Integer = DataGridLog.Rows.Count - 1 To 0 Step -1
                    If DataGridLog.Rows(theCurrentLine).Cells(4).Value.ToString = theDomain Then
                        DataGridLog.Rows.RemoveAt(theCurrentLine)
                    End If
                Next
            End If
        Catch ex As Exception
            AddError("LogDialog- removing domain from grid operation failed: " & theDomain & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Activated 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LogEventForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' Set number of domains
            If CheckedListDomain.Items IsNot Nothing Then
                ' Counts are refreshed on each activation because the caller fills the list and
                ' the grid from outside this class.
                ToolTextDomainNb.Text = CheckedListDomain.Items.Count.ToString
            End If
            ToolTextLogNb.Text = DataGridLog.RowCount.ToString

            ' Check if there are events else disable clear button
            If theAppLogs IsNot Nothing Then
                ' Clearing is offered only when theAppLogs exists. This is checked again at every
                ' activation, since the caller may change it while the form is hidden.
                ButtonEmtyLog.Enabled = True
            Else
                ButtonEmtyLog.Enabled = False
            End If

            ' Check error state
            If theErrorList IsNot Nothing Then
                ' The error button is enabled only while stateErrorList reports errors.
                StatusInfoErrorButton.Enabled = theErrorList.stateErrorList()
            End If
        Catch ex As Exception
            AddError("LogDialog- activated Log window operation failed: |" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' The Form is closing.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LogEventForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Save form size
            SaveFormSizePrefs(Me)
        Catch ex As Exception
            AddError("LogDialog- closing Log window operation failed: |" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Reset to default GUI if new language.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LogEventForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Try
            ' KeyPreview is True, so this sees keys pressed in any child control. If reloading the
            ' labels fails, the default messages are registered again.
            If Not CheckDisplayLanguageKeyPress(Me, components, e, False, False) Then
                logIt("Unable to reload Windows' Labels: " & Name)

                ' Set default GUI labels
                SetLocalMessage()
            End If
        Catch ex As Exception
            AddError("LogDialog- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' NotBusy runs whether or not the language switch succeeds.
            NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Load the form.
    ''' </summary>
    ''' <param name="sender">call object</param>
    ''' <param name="e">event object</param>
    '''<remarks></remarks>
    Private Sub LogEventForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Set tables
            SetGridViewStyle(DataGridLog)

            ' Load previous form size
            LoadFormSizePrefs(Me)
        Catch ex As Exception
            AddError("LogDialog- loading form operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Empty the collection of the current event logs. (shared)
    ''' </summary>
    ''' <param name="sender">call object</param>
    ''' <param name="e">event object</param>
    ''' <remarks></remarks>
    Private Sub ButtonEmtyLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonEmtyLog.Click
        Try
            If theAppLogs IsNot Nothing Then
                If DialogMgnt.DialogYesNo(GetFormMessage(Me.Name, 2, Nothing, False), Nothing, MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                    ' Setting DialogResult on a modal form closes it. Abort tells the caller that
                    ' deletion was confirmed; this form never clears the logs itself. Only Yes
                    ' leads to Abort; No and Cancel leave the dialog open.
                    Me.DialogResult = DialogResult.Abort
                End If
            End If
        Catch ex As Exception
            AddError("LogDialog- removing all software logs operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Close form if button is pressed.
    ''' </summary>
    ''' <param name="sender">call object</param>
    ''' <param name="e">event object</param>
    ''' <remarks></remarks>
    Private Sub Close_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            ' The button's own DialogResult is Cancel, and it is applied before this handler runs,
            ' so the result set here wins. The button is both AcceptButton and CancelButton, so
            ' Enter and Escape also end with OK. Only ButtonEmtyLog produces Abort.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            AddError("LogDialog- closing form operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Open the original Log file.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LinkLogFile_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLogFile.LinkClicked
        Try
            ' Process.Start with a file path opens it in the application associated with its type.
            ' Failures, such as a missing file, are reported to the user through AddError.
            Process.Start(LinkLogFile.Text)
        Catch ex As Exception
            AddError("LogDialog- launching file opening operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Search a text in table
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonSearchLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearchLog.Click
        Try
            SearchInTable(DataGridLog, True, False, Nothing, False)
        Catch ex As Exception
            AddError("LogDialog- searching label in table operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Print the grid in the command panel (tables and chart) (shared)
    ''' </summary>
    ''' <param name="sender">call object</param>
    ''' <param name="e">event object</param>
    ''' <remarks></remarks>
    Private Sub ButtonPrintError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrintLog.Click
        ' Print box content in command panel
        Try
            ' The print title is the toolbar label, so it follows the current display language.
            PrintTheGrid(DataGridLog, ToolLabelLog.Text, False)
        Catch ex As Exception
            AddError("LogDialog- printing grid operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '''<summary>
    ''' Print preview the grid in the command panel (tables and chart) (shared)
    ''' </summary>
    ''' <param name="sender">call object</param>
    ''' <param name="e">event object</param>
    ''' <remarks></remarks>
    Private Sub ButtonPreviewError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPreviewLog.Click
        ' Print box content in command panel
        Try
            PrintPreviewTheGrid(DataGridLog, ToolLabelLog.Text)
        Catch ex As Exception
            AddError("LogDialog- printing preview grid operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '''<summary>
    ''' Export the grid in the command panel (tables and chart) (shared)
    ''' </summary>
    ''' <param name="sender">call object</param>
    ''' <param name="e">event object</param>
    ''' <remarks></remarks>
    Private Sub ButtonExportError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExportLog.Click
        ' Export current info on grid in command panel
        Try
            ' Export to CSV
            ExportGridToCSV(DataGridLog, "LogExport", True, False)
        Catch ex As Exception
            AddError("LogDialog- exporting grid operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '''<summary>
    '''SendMail the original LogFile to the editor
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonMailLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMailLog.Click
        ' Open mail software for sending mail
        Try
            ' The subject is message 1 followed by product name and version, for example "Logs of
            ' software activities - App 1.2.0". The body holds system information, and theLogFile
            ' is attached.
            DisplaySendMail(Nothing, Nothing, Nothing, Nothing, "contact@vendor.example", GetFormMessage(Me.Name, 1, Nothing, False) & " - " & Application.ProductName & " " & Application.ProductVersion, AppMgnt.GetSystemInformation(), theLogFile, True, logActivity, Nothing)
        Catch ex As Exception
            AddError("LogDialog- sending logs by email operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '''<summary>
    ''' Send an Opinion by email to the editor.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonMailOpinion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonMailOpinion.Click
        Try
            ' The logging flag is passed on so the opinion dialog logs in the same way as this
            ' one.
            DisplaySendOpinion(logActivity)
        Catch ex As Exception
            AddError("LogDialog- sending opinion by email operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Log table is cliking.
    ''' </summary>
    ''' <param name="sender">call object</param>
    ''' <param name="e">event object</param>
    ''' <remarks></remarks>
    Private Sub DataGridLog_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridLog.CellContentClick
    End Sub

    ''' <summary>
    ''' Error management on form
    ''' </summary>
    ''' <param name="sender">call object</param>
    ''' <param name="e">event object</param>
    ''' <remarks></remarks>
    Private Sub DataGridLog_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridLog.DataError
        ' Allows reset to cells and rows.
        Try
            DataErrorDGV(CType(sender, DataGridView), e)
        Catch ex As Exception
            AddError("LogDialog- logs table operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    '''<summary>
    ''' Events has the focus.
    ''' </summary>
    ''' <param name="sender">Call object</param>
    ''' <param name="e">Event object</param>
    ''' <remarks></remarks>
    Private Sub DataGridLog_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridLog.MouseHover
        ' Set focus on Log table
        Try
            ' And is not short-circuit, so CanFocus is evaluated even when the grid already has
            ' focus.
            If Not DataGridLog.Focused And DataGridLog.CanFocus Then
                DataGridLog.Focus()
            End If
        Catch ex As Exception
            AddError("LogDialog- Log grid focus operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Enable or Disable the Select/Unselect of Domain or Group.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ButtonSelectUnselect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSelectUnselect.Click
        Try
            ' Set waiting cursor
            If theAppLogs IsNot Nothing Then
                ' The wait cursor is set only when logs exist, but the Finally block always
                ' restores the default cursor and the row count.
                SetWaitCursor()

                ' A Static local keeps its value between clicks for this form instance. It starts
                ' at False, so the first click unchecks every domain and empties their rows. Each
                ' later click flips between checking all and unchecking all.
                Static switchSelect As Boolean = False

                ' Reverse value
                If CheckedListDomain.Items.Count > 0 Then
                    For i As Integer = 0 To CheckedListDomain.Items.Count - 1 Step 1
                        ' SetItemChecked raises ItemCheck on the list as well, so the grid may be
                        ' updated both in that handler and in the lines below.
                        CheckedListDomain.SetItemChecked(i, switchSelect)
                        If switchSelect Then
                            ' Add selection to grid, once: rows that ItemCheck added are removed first
                            RemoveGridDomain(CheckedListDomain.Items(i).ToString)
                            theAppLogs.PutDomainLogToGrid(DataGridLog, CheckedListDomain.Items(i).ToString)
                        Else
                            ' Remove from grid all item's lines
                            RemoveGridDomain(CheckedListDomain.Items(i).ToString)
                        End If
                    Next
                End If

                ' Set to next state
                switchSelect = Not switchSelect
            Else
                AddError("LogDialog- unable to set value from selected-unselected items.|" & sender.ToString, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End If
        Catch ex As Exception
            AddError("LogDialog- selecting or unselecting domain operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Set the Number of Lines of table
            ToolTextLogNb.Text = DataGridLog.RowCount.ToString

            ' Set default cursor
            SetDefaultCursor()
        End Try
    End Sub

    ''' <summary>
    ''' Allows to check or uncheck each item of the domain list 
    ''' </summary>
    ''' <param name="sender">List of domain</param>
    ''' <param name="e">Checked event</param>
    ''' <remarks></remarks>
    Private Sub CheckedListDomain_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CheckedListDomain.ItemCheck
        Try
            ' Set waiting cursor
            SetWaitCursor()

            ' The row count in Finally is updated even when no domain was changed.
            If theAppLogs IsNot Nothing Then
                ' The domain is the item whose state changes (e.Index), also when the change comes
                ' from SetItemChecked or the keyboard and not from a click on that item.
                Dim theSelectedItem As Object = CTypeDynamic(Of CheckedListBox)(sender).Items(e.Index)
                If theSelectedItem IsNot Nothing Then
                    Dim theDomain As String = theSelectedItem.ToString
                    ' ItemCheck fires before the item's state changes, so e.NewValue is the only
                    ' source for the new state. CheckedItems still holds the old state at this
                    ' point.
                    If e.NewValue = CheckState.Checked Then
                        ' Add domain to grid
                        theAppLogs.PutDomainLogToGrid(DataGridLog, theDomain)
                    Else
                        ' Remove domain from grid
                        RemoveGridDomain(theDomain)
                    End If
                End If
            Else
                AddError("LogDialog- unable to get value from selected item.|" & sender.ToString, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
            End If
        Catch ex As Exception
            AddError("LogDialog- unable to get checked item from list: " & ex.Source & "|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Set the Number of Lines of table
            ToolTextLogNb.Text = DataGridLog.RowCount.ToString

            ' Set default cursor
            SetDefaultCursor()
        End Try
    End Sub
#End Region

#Region "Splitter"
    ''' <summary>
    ''' Paint the splitter (Vertical type)
    ''' </summary>
    ''' <param name="sender">call object</param>
    ''' <param name="e">Paint event arguments</param>
    ''' <remarks></remarks>
    Private Sub SplitContainerLog_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles SplitContainerLog.Paint
        Try
            ' The grip image is drawn only when the global Splitter preference is on.
            If GetPreferences("Splitter", True, "Global") Then
                Dim theSplitContainerVertical As SplitContainer = CType(sender, SplitContainer)
                Using theSplitVImage As System.Drawing.Image = My.Resources.SplitVertical

                ' Rearrange width for splitter
                theSplitContainerVertical.SplitterWidth = 9

                ' Find image location
                Dim theImagePosition As Point = theSplitContainerVertical.SplitterRectangle.Location
                ' "/" gives a Double, which is rounded back into the integer Y so the image is
                ' centred vertically. For example, a height of 259 and an image of 16 give 121.5,
                ' which rounds to 122.
                theImagePosition.Y += (theSplitContainerVertical.SplitterRectangle.Height - theSplitVImage.Height) / 2
                Dim theImageRectangle As New Rectangle
                theImageRectangle.Location = theImagePosition
                theImageRectangle.Size = theSplitVImage.Size

                '  Display it in splitter
                e.Graphics.DrawImage(theSplitVImage, theImageRectangle, 0, 0, theSplitVImage.Width, theSplitVImage.Height, GraphicsUnit.Pixel)
                End Using
            End If
        Catch ex As Exception
            AddError("LogDialog- painting vertial splitter operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Resizing Splitcontainer (Vertical type)
    ''' </summary>
    ''' <param name="sender">call object</param>
    ''' <param name="e">event object</param>
    ''' <remarks></remarks>
    Private Sub SplitContainerLog_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SplitContainerLog.SizeChanged
        Try
            ' Refresh this SpliContainer only
            SplitContainerLog.Refresh()
        Catch ex As Exception
            AddError("LogDialog- resizing split container operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Action If the splitter is moved (Vertical type)
    ''' </summary>
    ''' <param name="sender">call object</param>
    ''' <param name="e">event object</param>
    ''' <remarks></remarks>
    Private Sub SplitContainerLog_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainerLog.SplitterMoved
        ' Nothing to do

    End Sub

#End Region

#Region "Status & Infobar"
    ''' <summary>
    ''' Clear state of Reported Errors.
    ''' </summary>
    ''' <param name="sender">call object</param>
    ''' <param name="e">event object</param>
    ''' <remarks></remarks>
    Private Sub StatusInfoErrorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusInfoErrorButton.Click
        ' Display error list
        Try
            If theErrorList IsNot Nothing Then
                ' The state is read again after the list is displayed, so the button becomes
                ' disabled once the errors have been cleared there.
                theErrorList.Display()

                ' Check error state
                StatusInfoErrorButton.Enabled = theErrorList.stateErrorList()
            End If
        Catch ex As Exception
            AddError("LogDialog- displaying status Error operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#End Region

End Class
