''' <summary>
''' A modal selection dialog whose outcome is reported through DialogResult. Callers can read the
''' entered or picked text from TheComboList after ShowDialog returns OK.
''' </summary>
Public Class DialogComboList

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' ComboList class manage a generic multi-purpose dialog box to allow selecting an object
    '''   from a list of object. One can use a combobox data source with dropdownlist style
    '''   the maximum length of object selection will be allocated with the maximal length
    '''   of the strings within the list
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------------

#Region "Declaration"

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Manage a textual description string for the window form
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------------
    Private Const InfoLabel As String = "ListDlg"

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Manage if a log activity is required for the form
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------------
    Private _logActivity As Boolean = False

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Manage if the translation process should append the label name at the end of the
    '''   translated string
    ''' </summary>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------------
    Private _addTitleInfo As Boolean = False

#End Region

#Region "Properties"

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' logActivity is a boolean property where the user can indicate a logging of the various 
    '''   information within the event log
    ''' </summary>
    ''' <value>The boolean status of the log activity indicaor</value>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------------
    Public Property logActivity As Boolean
        Get
            Return _logActivity
        End Get
        Set(value As Boolean)
            _logActivity = value
        End Set
    End Property

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' addTitleInfo is a boolean property where the user can indicate the title field should
    '''   be given to the translation process
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------------
    Public Property addTitleInfo As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(value As Boolean)
            ' This value is read only by the key-up translation. The constructor loads always pass
            ' False in its place, so changing it affects only later key-triggered reloads.
            _addTitleInfo = value
        End Set
    End Property

#End Region

#Region "Private Methods"

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' logIt manage the logging of information to the EventLog
    ''' </summary>
    ''' <param name="theInformation">Text to be logged to the Windows EventLog</param>
    ''' <remarks>
    ''' Log to the Windows EventLog
    ''' </remarks>
    ''' --------------------------------------------------------------------------------------------
    Private Sub logIt(ByVal theInformation As String)
        ' A logging failure is reported to ErrorListMgnt rather than thrown, so tracing never
        ' interrupts the caller.
        Try
            ' Nothing is written when tracing is off, which is the default.
            If Me.logActivity Then
                ' InfoLabel is passed as the source label for every entry this dialog writes.
                LogEventManagement.WriteTheLog(theInformation, DialogComboList.InfoLabel, False, False, EventLogEntryType.Information, False)
            End If
        Catch ex As Exception
            ' we failed updating system eventlog. we report an error
            ErrorListMgnt.AddError("ListDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#End Region

#Region "Public Methods"

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Manage the constructor for the ComboList object reference
    ''' </summary>
    ''' <param name="traceActivity">optional boolean flag to manage tracing activity to the 
    '''   Windows EventLog (optional) if not provide take the default value of false</param>
    ''' <param name="forceLabels">force the object's labels's loading within the context of the
    '''   current default language (optional); if not provided take the default value of false</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------------
    Public Sub New(Optional ByVal traceActivity As Boolean = False,
                   Optional ByVal forceLabels As Boolean = False)
        ' Exceptions are recorded and not rethrown, so New returns an instance even when
        ' initialisation or label loading fails part way.
        Try
            ' for Windows form creation
            Me.InitializeComponent()

            ' set up the object trace activity
            Me.logActivity = traceActivity

            ' if request, force the reloading of labels for the current language selected
            If (forceLabels) Then
                ' logActivity is assigned just above, so this message and the ones after it follow
                ' the caller's trace choice.
                logIt("Force loading Labels from Form: " & Me.Name)
                ' The forced load runs before ReadLabelWindow, so the labels read afterwards are
                ' taken in the current language.
                If Not LanguageMgnt.GetObjectForm(Me, Me.components, Nothing, True, False) Then
                    logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If

            ' reload Windows' label
            If Not LanguageMgnt.ReadLabelWindow(Me, Me.components, Nothing, True, False) Then
                ' A failure here is only logged. The form then keeps the labels set by the
                ' designer.
                logIt("Unable to read Window's labels and messages: " & Me.Name)
            End If

        Catch ex As Exception
            ' we failed allocating a window dialog to start with
            ErrorListMgnt.AddError("ListDlg- allocating window dialog operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

#End Region

#Region "Events Management"

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' manage the OK Button click event 
    ''' </summary>
    ''' <param name="sender">the object reference generating the event</param>
    ''' <param name="e">Click event information</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------------
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        ' OK_Button carries no DialogResult of its own in the designer. Assigning it here is what
        ' closes a modal dialog with OK.
        Try
            ' release the object form control for now, and from now
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            ' dialog box cannot be closed
            ErrorListMgnt.AddError("ListDlg- validating selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Manage the Cancel Button Click Event 
    ''' </summary>
    ''' <param name="sender">the object reference generating the event</param>
    ''' <param name="e">Click event information</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------------
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

        ' The designer already gives Cancel_Button the Cancel result, and the form's CancelButton
        ' maps Escape to it. Both paths end with the same Cancel value.
        Try
            ' release the object form control for now, and from now
            Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Catch ex As Exception
            ' dialog box cannot be closed
            ErrorListMgnt.AddError("ListDlg- cancelling selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Manage vilidating the list text selection
    ''' </summary>
    ''' <param name="sender">the object reference generating the event</param>
    ''' <param name="e">list selection changed event information</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------------
    ' Mono raises no TextChanged when the selection of a DropDownList changes: SelectedIndexChanged too.
    Private Sub TheComboList_TextChanged(sender As Object, e As EventArgs) Handles TheComboList.TextChanged, TheComboList.SelectedIndexChanged

        ' Len gives 0 for both an empty and a Nothing text, so Confirm stays disabled until at
        ' least one character is present. Text made only of spaces still enables it. Because
        ' OK_Button is also the AcceptButton, Enter does not confirm while it is disabled.
        Try
            ' whenever a object class is selected, or text written in the list is changed, validate it
            Me.OK_Button.Enabled = (Len(Me.TheComboList.Text) > 0)

        Catch ex As Exception
            ErrorListMgnt.AddError("ListDlg- changing list selection operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Manage the key up event on the DialogComboList Form to support translation language
    '''   selection
    ''' </summary>
    ''' <param name="sender">the object reference generating the event</param>
    ''' <param name="e">Key up event information</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------------
    Private Sub DialogComboList_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        ' KeyPreview is set on the form, so keys released inside the combo box also arrive here.
        ' The language check therefore runs during ordinary typing, not only on a dedicated key.
        Try
            ' get the labels for the current windows from the resource file for translation
            ' into the current selected language, support the risk of excluding resources file
            ' from the object classes
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, Me.components, e, Me.addTitleInfo, False) Then
                ' This failure is recorded only when logActivity is on. Otherwise the form keeps
                ' its current labels without any trace.
                logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            ' we fail to open the language selection window
            ErrorListMgnt.AddError("ListDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' This runs after every key release, whether the language check succeeded, failed or
            ' threw. The busy state is therefore cleared even when no language switch took place.
            BusyMgnt.NotBusy(False, False)
        End Try

    End Sub

    ''' --------------------------------------------------------------------------------------------
    ''' <summary>
    ''' manage the load event for the dialog window
    ''' </summary>
    ''' <param name="sender">the object reference generating the event</param>
    ''' <param name="e">The load event information</param>
    ''' <remarks></remarks>
    ''' --------------------------------------------------------------------------------------------
    Private Sub DialogComboList_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

#End Region

End Class
