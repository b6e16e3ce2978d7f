' A selection dialog whose OK and Cancel buttons set the dialog result, and whose label text is
' loaded when the form is built. The constructor runs the designer setup and then takes the trace
' flag. Only then does it optionally force-load the form's labels before reading them. Key
' releases are handed to the language management module and then end the busy state. Failures are
' only logged or reported through AddError, so nothing is thrown to callers.
Imports System.ComponentModel

Public Class DialogRadio

#Region "Private Members"
    Private Const InfoLabel As String = "RadioDlg"

    ''' <summary>
    ''' Set only from the constructor's traceActivity argument, and gates every logIt call.
    ''' </summary>
    Private Property logActivity As Boolean = False       ' show debugging infos
    ''' <summary>
    ''' Stays False in this class and is only passed to the key-press language check.
    ''' </summary>
    Private Property addTitleInfo As Boolean = False      ' show version information

    ''' <summary>
    ''' A logging failure is recorded through AddError instead of propagating, so callers never see
    ''' an exception from logging.
    ''' </summary>
    Private Sub logIt(ByVal theInformation As String)
        Try
            If logActivity Then
                Call WriteTheLog(theInformation, InfoLabel)
            End If
        Catch ex As Exception
            Call AddError("RadioDlg- unable to log information: " & theInformation & "|" & ex.Message, False, False, True, True)
        End Try
    End Sub
#End Region

#Region "Initialization"
    ''' <summary>
    ''' The trace flag is assigned after InitializeComponent, so anything logged during designer
    ''' setup is dropped. The forced label load runs before ReadLabelWindow, and a failed load only
    ''' writes a log line.
    ''' </summary>
    Public Sub New(Optional ByVal traceActivity As Boolean = False, Optional ByVal forceLabels As Boolean = False)
        Try
            ' This call is required by the designer.
            Call InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            logActivity = traceActivity
            If forceLabels Then
                ' load form's labels
                Call logIt("Force loading Labels from Form: " & Me.Name)
                If Not GetObjectForm(Me, components) Then
                    Call logIt("Unable to force current Form's labels loading: " & Me.Name)
                End If
            End If
            If Not ReadLabelWindow(Me, components, , True) Then
                Call logIt("Unable to read labels' List choice dialog: " & Me.Name)
            End If
        Catch ex As Exception
            Call AddError("RadioDlg- allocating window dialog operation failed.|" & ex.Message, False, False, True, True)
        End Try
    End Sub
#End Region

#Region "Buttons Management"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' On a modal form, setting DialogResult closes it and hands the value back to the
            ' ShowDialog caller.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            Call AddError("RadioDlg- validating selection operation failed.|" & ex.Message, True, False, True, True)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            Call AddError("RadioDlg- cancelling selection operation failed.|" & ex.Message, True, False, True, True)
        End Try
    End Sub

#End Region

#Region "Events Management"

    Private Sub DialogRadio_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try
            ' Every key release is checked, and a False result is only logged.
            If Not LanguageMgnt.CheckDisplayLanguageKeyPress(Me, components, e, addTitleInfo) Then
                Call logIt("Unable to reload Windows' Labels: " & Me.Name)
            End If
        Catch ex As Exception
            Call LibraryGlobal.ErrorListMgnt.AddError("RadioDlg- opening language window operation failed.|" & ex.Message, False, False, True, True)
        Finally
            ' Runs after every key release, even when the language check throws.
            Call LibraryGlobal.BusyMgnt.NotBusy()
        End Try
    End Sub

    Private Sub DialogRadio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

#End Region

End Class
