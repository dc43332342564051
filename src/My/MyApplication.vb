' Logs any exception that reaches the application unhandled through the shared error logger, then
' ends the process at once with End.
Namespace My

    Partial Friend Class MyApplication

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Global.Bluetooth_server.modErrorCatcher.ExLogger("frmBluetoothServer_MyApplication_UnhandledException", Err, e.Exception)
            End
        End Sub

    End Class

End Namespace
