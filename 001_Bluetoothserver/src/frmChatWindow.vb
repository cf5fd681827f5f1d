''' <summary>
''' Hides the window from the taskbar while it is minimized, and the tray icon's double-click
''' restores and focuses it; both handlers send any error to ErrorLogger, labelled with the handler
''' name.
''' </summary>
Public Class frmChatWindow

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Try
            ' Turn taskbar display back on, because the size-change handler switched it off when
            ' the window was minimized.
            Me.ShowInTaskbar = True
            Me.WindowState = FormWindowState.Normal
            Me.Activate()
        Catch
            ErrorLogger("frmChatWindow_NotifyIcon1_DoubleClick", Err)


        End Try
    End Sub

    Private Sub frmChatWindow_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Try
            ' if minimized, dont show the icon in taskbar
            If Me.WindowState = FormWindowState.Minimized Then
                Me.ShowInTaskbar = False
            End If
        Catch
            ErrorLogger("frmChatWindow_SizeChanged", Err)
        End Try
    End Sub
End Class
