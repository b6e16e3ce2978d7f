Imports System.Windows.Forms

''' <summary>
''' Class decimal dialog Form
''' Manage decimal value
''' </summary>
Public Class DialogDecimal
    ''' <summary>
    ''' Constant info label that identify the form
    ''' </summary>
    Private Const InfoLabel As String = "DecimalDlg"

    ''' <summary>
    ''' Private data of activity log flag
    ''' </summary>
    Private _logActivity As Boolean = False
    ''' <summary>
    ''' Property that suggest log activity
    ''' </summary>
    ''' <value>Boolean value log activity</value>
    Public Property logActivity() As Boolean
        Get
            Return _logActivity
        End Get
        Set(ByVal value As Boolean)
            _logActivity = value
        End Set
    End Property

    ''' <summary>
    ''' Private Data to tell me if the form title need to be controlled and changed according to the 
    ''' ControlTabLess user control at load and also for each sub ControlTabLess user control display
    ''' </summary>
    Private _addTitleInfo As Boolean = False
    ''' <summary>
    ''' Property that define if the form title need to be controlled and changed 
    ''' Or not.
    ''' </summary>
    ''' <value>Boolean value check add title</value>
    Public Property addTitleInfo() As Boolean
        Get
            Return _addTitleInfo
        End Get
        Set(ByVal value As Boolean)
            _addTitleInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Private data of max value
    ''' </summary>
    Private _maxValue As Decimal = 1
    ''' <summary>
    ''' Property max Value
    ''' </summary>
    ''' <value>Decimal</value>
    Public Property maxValue() As Decimal
        Get
            Return _maxValue
        End Get
        Set(ByVal value As Decimal)
            ' No check against minValue is made here. Setting maxValue at or below minValue
            ' disables the range check instead of failing.
            _maxValue = value
        End Set
    End Property

    ''' <summary>
    ''' Private Data of Min Value
    ''' </summary>
    Private _minValue As Decimal = 0
    ''' <summary>
    ''' Property Min value
    ''' </summary>
    ''' <value>Decimal</value>
    Public Property minValue() As Decimal
        Get
            Return _minValue
        End Get
        Set(ByVal value As Decimal)
            _minValue = value
        End Set
    End Property

    ''' <summary>
    ''' Enhanced decimal dialog constructor
    ''' </summary>
    ''' <param name="activateLog">Force activate log trace</param>
    ''' <param name="forceLabels">Force display labels ( Normally managed at language form level )</param>
    Public Sub New(Optional activateLog As Boolean = False, Optional forceLabels As Boolean = False)
        ' This call is required by the designer.
        Try
            ' This must run first because the label loading below works on the created controls
            ' and components.
            Call InitializeComponent()

            ' Suggest activity trace
            logActivity = activateLog

            'Display labels if forced 
            If forceLabels Then
                ' forceIt is False, so this line is written only when activateLog was passed.
                ' logActivity is assigned just before this for that reason.
                logIt("Force loading Labels from Form: " & Name, False)
                If LanguageMgnt.GetObjectForm(Me, components, Nothing, True, False) = False Then
                    logIt("Unable to force current Form's labels loading: " & Name)
                End If
            End If

            ' Label reading always runs, whether or not forceLabels caused a forced load above.
            If Not LanguageMgnt.ReadLabelWindow(Me, components, Nothing, True, False) Then
                logIt("Unable to read labels' Text dialog: " & Name)
            End If

        Catch ex As Exception
            ' Display error if fail
            ErrorListMgnt.AddError("DecimalDlg- unable to create new dialog.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' logIt write log information
    ''' </summary>
    ''' <param name="theInformation">Information to be written</param>
    ''' <param name="forceIt">Force write if private flag is Off</param>
    Private Sub logIt(theInformation As String, Optional forceIt As Boolean = False)
        Try
            ' To be sure extend log to normal debug trace
            If logActivity Or forceIt Then
                ' The line is written when either the instance flag or the caller's forceIt is
                ' set.
                LogEventManagement.WriteTheLog(theInformation, InfoLabel, False, False, EventLogEntryType.Information, False)
            End If

        Catch ex As Exception
            ' Nothing apply but display error
            ErrorListMgnt.AddError("DecimalDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' respond to keyUp event
    ''' </summary>
    ''' <param name="sender">control that receive keyUp event.</param>
    ''' <param name="e">Key event that describe which key and condition.</param>
    ''' <remarks></remarks>
    Private Sub DialogDecimal_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            ' The designer sets KeyPreview, so keys typed in TextInfo also raise this form-level
            ' handler.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo, False) Then
                logIt("Unable to reload Windows' Labels: " & Name, False)
            End If
        Catch ex As Exception
            ' Display error if something append
            ErrorListMgnt.AddError("DecimalDlg- opening language window operation failed.|" & ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        Finally
            ' Force not busy
            BusyMgnt.NotBusy(False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Respond to Load event
    ''' </summary>
    ''' <param name="sender">Control That receive Load event</param>
    ''' <param name="e">Event arguments that semd information</param>
    ''' <remarks></remarks>
    Private Sub DialogDecimal_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' Respond to keyPress event
    ''' </summary>
    ''' <param name="sender">Control send event</param>
    ''' <param name="e">event argument to send</param>
    Private Sub TextInfo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextInfo.KeyPress
        Try
            ' Marking the key as handled drops it, so a rejected character never reaches the text
            ' box.
            If Not VbGUImgnt.IsDecimalTextBoxKeyPress(sender, e) Then
                ' Not handled just return
                e.Handled = True
            End If
        Catch ex As Exception
            ' display error if something got wrong 
            ErrorListMgnt.AddError("DecimalDlg- check digital value operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Respond to Text changed of text Info
    ''' </summary>
    ''' <param name="sender">Control that receive event</param>
    ''' <param name="e">Event argument that send</param>
    Private Sub TextInfo_TextChanged(sender As Object, e As EventArgs) Handles TextInfo.TextChanged
        Try
            OK_Button.Enabled = TextInfo.Text.Length > 0
            ' This assignment decides the state. Empty text is not numeric, so OK stays disabled
            ' when the box is cleared.
            OK_Button.Enabled = IsNumeric(TextInfo.Text)

            ' Limits apply only when maxValue is greater than minValue, and both bounds are
            ' inclusive. With the defaults of 0 and 1, only values from 0 to 1 enable OK. With min
            ' 0 and max 100, "150" disables it. Setting min and max equal, for example both 5,
            ' turns the range check off and any numeric text is accepted.
            If OK_Button.Enabled And maxValue > minValue Then
                ' CDec is reached only after IsNumeric accepted the text.
                If CDec(TextInfo.Text) > maxValue Then OK_Button.Enabled = False
                If CDec(TextInfo.Text) < minValue Then OK_Button.Enabled = False
            End If
        Catch ex As Exception
            ' display error if something got wrong 
            ErrorListMgnt.AddError("DecimalDlg- changing text operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Respond to Ok Click button event
    ''' </summary>
    ''' <param name="sender">Control that receive event</param>
    ''' <param name="e">Event argument that send</param>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' The OK button has no DialogResult in the designer, so this assignment is what closes
            ' the modal form with OK.
            DialogResult = DialogResult.OK
        Catch ex As Exception
            ' display error if something got wrong 
            ErrorListMgnt.AddError("DecimalDlg- Ok button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub

    ''' <summary>
    ''' Respond to Cancel Click button Eevent 
    ''' </summary>
    ''' <param name="sender">Control that receive Event</param>
    ''' <param name="e">Event arguments that send</param>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Try
            ' Cancel_Button already carries DialogResult.Cancel and is the form's CancelButton, so
            ' Escape closes with Cancel as well.
            DialogResult = DialogResult.Cancel
        Catch ex As Exception
            ' display error if something got wrong 
            ErrorListMgnt.AddError("DecimalDlg- Cancel button operation failed.|" & ex.Message, True, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try
    End Sub
End Class
