''' <summary>
''' Splash screen shown by the application framework while MultiPassWordForm starts; SetText shows each start-up step.
''' </summary>
Public NotInheritable Class SplashScreenMPW
    Inherits Form

    Friend WithEvents LabelTitle As Label
    Friend WithEvents LabelStep As Label

    Public Sub New()
        LabelTitle = New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font(Me.Font.FontFamily, 16, FontStyle.Bold), .Text = "MultiPassWord"}
        LabelStep = New Label With {.Dock = DockStyle.Bottom, .Height = 24, .TextAlign = ContentAlignment.MiddleCenter}
        Me.Controls.Add(LabelTitle)
        Me.Controls.Add(LabelStep)
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(360, 160)
    End Sub

    ''' <summary>
    ''' Shows a start-up step; called from the main form's thread.
    ''' </summary>
    Public Sub SetText(ByVal theText As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf SetText), theText)
        Else
            LabelStep.Text = Replace(theText, "&&", "&")
        End If
    End Sub

End Class
