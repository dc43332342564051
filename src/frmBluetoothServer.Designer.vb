Option Compare Text

Partial Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblBTDeviceName As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblBTDeviceMode As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblBTManufacturer As System.Windows.Forms.Label
    Friend WithEvents lblBTClassOfDevice As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblDevAuthent As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDevAddress As System.Windows.Forms.Label
    Friend WithEvents lblDevClass As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblDevName As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblDevConnected As System.Windows.Forms.Label
    Friend WithEvents cbDevices As System.Windows.Forms.ComboBox
    Friend WithEvents btnDiscover As System.Windows.Forms.Button
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents tDiscoverDevices As System.Windows.Forms.Timer
    Friend WithEvents tRememberDevices As System.Windows.Forms.Timer
    Friend WithEvents lblBTDeviceSupported As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnRadioReadInfo As System.Windows.Forms.Button
    Friend WithEvents btnDeviceReadInfo As System.Windows.Forms.Button
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents btnRadioRefresh As System.Windows.Forms.Button
    Friend WithEvents pboBt As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents ImageListNotify As System.Windows.Forms.ImageList
    Friend WithEvents lstNotActiveDevices As System.Windows.Forms.ListBox
    Friend WithEvents lstActiveDevices As System.Windows.Forms.ListBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblTdiscover As System.Windows.Forms.Label
    Friend WithEvents lblTremember As System.Windows.Forms.Label
    Friend WithEvents tDiscoverPause As System.Windows.Forms.Timer
    Friend WithEvents tRememberPause As System.Windows.Forms.Timer
    Friend WithEvents pbDiscoverPause As System.Windows.Forms.ProgressBar
    Friend WithEvents pbRememberPause As System.Windows.Forms.ProgressBar
    Friend WithEvents lblTdiscoverL As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents pbDiscoverL As System.Windows.Forms.ProgressBar
    Friend WithEvents lblProgress2 As System.Windows.Forms.Label
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents progressRS As System.Windows.Forms.ProgressBar
    Friend WithEvents LinklblClearActDev As System.Windows.Forms.LinkLabel
    Friend WithEvents LinklblClearNotActDev As System.Windows.Forms.LinkLabel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtBTDeviceAddress As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents RadioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBtRadioModeDiscoverable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBtRadioModeConnectable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBtRadioModePowerOff As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReceiveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBtRadioSend As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBtRadioReadInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DevicesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBtDeviceDiscover As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuBtDeviceReadInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuServerStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuServerStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuServerOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuIOExplorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLogViewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuShowHints As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRegister As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBtRadioReceiveStart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBtRadioReceiveStop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuContextNotifyShow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuContextNotifySettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContextNotifyServerOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContextNotifyIOExplorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuContextNotifyLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuContextNotifyExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sbpRadioStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusCpu1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpCPUusage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusCpu2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusMem1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents sbpMEMusage As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusMem2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ImageListAct As System.Windows.Forms.ImageList

    Private ol As Bluetooth.Net.ObexListener
    Private br As Bluetooth.Net.Bluetooth.BluetoothRadio
    Private bc As Bluetooth.Net.Sockets.BluetoothClient
    Private bdi() As Bluetooth.Net.Sockets.BluetoothDeviceInfo
    Private thrListener As System.Threading.Thread
    Private thrDiscovering As System.Threading.Thread
    Private thrSending As System.Threading.Thread
    Private BTsettings As New clsBT()
    Private alActiveBTdevices As New System.Collections.ArrayList()
    Private alNotActiveBTdevices As New System.Collections.ArrayList()
    Private alConnectedBTdevices As New System.Collections.ArrayList()
    Private strAppPath As String = System.Windows.Forms.Application.StartupPath
    Private BTRadioStatus As eBTStatus
    Private BTConnections As sConnections
    Private strLogPath As String = strAppPath & "\ServerLog.txt"
    Private boolPasswordProtected As Boolean
    Private strPassUserName As String
    Private strPassPassword As String
    Private boolMoveToTray As Boolean
    Private boolServerStart As Boolean
    Private boolRegd As Boolean = False
    Private Reg As New Registration.Registration("00000000-0000-0000-0000-000000000000")
    Private iDevicesDiscoveredTotal As Long
    Private lngFilesSizeTotal As Long
End Class
