Option Compare Text
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Windows.Forms.Cursors
Imports Bluetooth
Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "









#End Region

End Class
