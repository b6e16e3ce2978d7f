' Lets a form minimize to the notification area instead of the taskbar. The constructor wires the
' form's SizeChanged to execute, which swaps the taskbar entry for the tray icon when the form is
' minimized. The icon's double-click and the Restore menu item reverse this through restore, and
' Close closes the form. The visible flag, shared by execute and restore, makes each minimize act
' only once, and FormClosed disposes the icon.
Imports System.Windows.Forms

Public Class IconTrayClass

    Inherits LogEventManagement.ClassLogIt

    Public WithEvents trayMenu As New ContextMenu()

    ''' <summary>
    ''' The window state that restore applies; it stays Normal unless the caller changes it.
    ''' </summary>
    Public restoreWindowState As System.Windows.Forms.FormWindowState = FormWindowState.Normal

    Private WithEvents trayIcon As New System.Windows.Forms.NotifyIcon()

    Private WithEvents mainForm As New Form

    ''' <summary>
    ''' True while the form is shown in the taskbar; it stops execute from repeating the switch on
    ''' later SizeChanged events while the form is minimized.
    ''' </summary>
    Private visible As Boolean = True

    Public Sub New(ByVal theForm As Form, Optional ByVal iconText As String = Nothing, Optional ByVal icon As System.Drawing.Icon = Nothing)

        Try

            InfoLabel = "TrayMgnt"

            mainForm = theForm

            'Set the context menu to the Restore and Close menu items.
            trayMenu.MenuItems.Add("Restore", AddressOf restore)
            trayMenu.MenuItems.Add("Close", AddressOf close)

            'Bind the form's SizeChanged event to the minimize procedure.
            AddHandler mainForm.SizeChanged, AddressOf execute

            'Bind the form's FormClosed event to the icon release procedure.
            AddHandler mainForm.FormClosed, AddressOf releaseIcon

            'Bind the icon's DoubleClick event to the Restore procedure.
            AddHandler trayIcon.DoubleClick, AddressOf restore

            ' Hidden until the form is first minimized.
            trayIcon.Visible = False

            ' Without an explicit icon, the form's own icon is shown.
            If icon Is Nothing Then
                trayIcon.Icon = mainForm.Icon
            Else
                trayIcon.Icon = icon
            End If

            ' In .NET Framework, text longer than 63 characters throws. The context menu is
            ' assigned first so it stays reachable in that case.
            trayIcon.ContextMenu = trayMenu
            trayIcon.Text = iconText

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- newing Tray object operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub restore(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            mainForm.ShowInTaskbar = True
            visible = True

            trayIcon.Visible = False
            ' The tray icon is hidden first. Setting WindowState then raises SizeChanged, which
            ' execute ignores for a non-minimized state because visible is already True.
            mainForm.WindowState = restoreWindowState

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- restoring Form Tray operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub close(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            trayIcon.Visible = False
            mainForm.Close()

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- closing Form Tray operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub releaseIcon(ByVal sender As Object, ByVal e As FormClosedEventArgs)

        Try

            trayIcon.Visible = False
            ' The icon is hidden before disposal so it leaves the notification area at once.
            trayIcon.Dispose()

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- releasing Tray icon operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

    Private Sub execute(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            ' Acts only on the first SizeChanged that finds the form minimized while it is still
            ' in the taskbar; restore resets visible.
            If visible And mainForm.WindowState = FormWindowState.Minimized Then
                visible = False
                mainForm.ShowInTaskbar = False
                trayIcon.Visible = True
            End If

        Catch ex As Exception
            ErrorListMgnt.AddError(InfoLabel + "- changing to Tray operation failed.|" + ex.Message, False, False, True, True, LogEventManagement.TypeOfLog.LogError)
        End Try

    End Sub

End Class
