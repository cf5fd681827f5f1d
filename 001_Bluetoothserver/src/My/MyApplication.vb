' Logs each unhandled exception the application framework reports through modErrorCatcher, then
' ends the process at once.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' Logging must come first, because End stops execution immediately.
            Call modErrorCatcher.ExLogger("frmBluetoothServer_MyApplication_UnhandledException", Err, e.Exception)
            End
        End Sub

    End Class
End Namespace
