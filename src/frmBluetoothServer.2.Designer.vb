Partial Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

End Class
