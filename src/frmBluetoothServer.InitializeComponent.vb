Imports System.Threading


Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

#Region "#### Windows form designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBluetoothServer))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtBTDeviceAddress = New System.Windows.Forms.TextBox()
        Me.btnRadioRefresh = New System.Windows.Forms.Button()
        Me.btnRadioReadInfo = New System.Windows.Forms.Button()
        Me.lblBTDeviceSupported = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblBTDeviceName = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblBTDeviceMode = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblBTManufacturer = New System.Windows.Forms.Label()
        Me.lblBTClassOfDevice = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblProgress2 = New System.Windows.Forms.Label()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.progressRS = New System.Windows.Forms.ProgressBar()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.btnDeviceReadInfo = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblDevAuthent = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDevAddress = New System.Windows.Forms.Label()
        Me.lblDevClass = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblDevName = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblDevConnected = New System.Windows.Forms.Label()
        Me.cbDevices = New System.Windows.Forms.ComboBox()
        Me.btnDiscover = New System.Windows.Forms.Button()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.tDiscoverDevices = New System.Windows.Forms.Timer(Me.components)
        Me.tRememberDevices = New System.Windows.Forms.Timer(Me.components)
        Me.pboBt = New System.Windows.Forms.PictureBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ImageListNotify = New System.Windows.Forms.ImageList(Me.components)
        Me.lstNotActiveDevices = New System.Windows.Forms.ListBox()
        Me.lstActiveDevices = New System.Windows.Forms.ListBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.pbDiscoverL = New System.Windows.Forms.ProgressBar()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblTdiscoverL = New System.Windows.Forms.Label()
        Me.pbRememberPause = New System.Windows.Forms.ProgressBar()
        Me.pbDiscoverPause = New System.Windows.Forms.ProgressBar()
        Me.lblTremember = New System.Windows.Forms.Label()
        Me.lblTdiscover = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.LinklblClearActDev = New System.Windows.Forms.LinkLabel()
        Me.LinklblClearNotActDev = New System.Windows.Forms.LinkLabel()
        Me.tDiscoverPause = New System.Windows.Forms.Timer(Me.components)
        Me.tRememberPause = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.RadioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtRadioModeDiscoverable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtRadioModeConnectable = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtRadioModePowerOff = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReceiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtRadioReceiveStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtRadioReceiveStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtRadioSend = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBtRadioReadInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.DevicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBtDeviceDiscover = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuBtDeviceReadInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuServerStart = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuServerStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuServerOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuIOExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLogViewer = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowHints = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRegister = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuContextNotifyShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContextNotifySettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextNotifyServerOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextNotifyIOExplorer = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuContextNotifyLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuContextNotifyExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageListAct = New System.Windows.Forms.ImageList(Me.components)
        Me.sbpRadioStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusCpu1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpCPUusage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusCpu2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusMem1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.sbpMEMusage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusMem2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pboBt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtBTDeviceAddress)
        Me.GroupBox1.Controls.Add(Me.btnRadioRefresh)
        Me.GroupBox1.Controls.Add(Me.btnRadioReadInfo)
        Me.GroupBox1.Controls.Add(Me.lblBTDeviceSupported)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblBTDeviceName)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblBTDeviceMode)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblBTManufacturer)
        Me.GroupBox1.Controls.Add(Me.lblBTClassOfDevice)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(247, 213)
        Me.GroupBox1.TabIndex = 45
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Radio info"
        '
        'txtBTDeviceAddress
        '
        Me.txtBTDeviceAddress.BackColor = System.Drawing.Color.White
        Me.txtBTDeviceAddress.Location = New System.Drawing.Point(87, 123)
        Me.txtBTDeviceAddress.Name = "txtBTDeviceAddress"
        Me.txtBTDeviceAddress.ReadOnly = True
        Me.txtBTDeviceAddress.Size = New System.Drawing.Size(153, 20)
        Me.txtBTDeviceAddress.TabIndex = 31
        '
        'btnRadioRefresh
        '
        Me.btnRadioRefresh.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRadioRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.btnRadioRefresh.Image = CType(resources.GetObject("btnRadioRefresh.Image"), System.Drawing.Image)
        Me.btnRadioRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRadioRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRadioRefresh.Location = New System.Drawing.Point(7, 181)
        Me.btnRadioRefresh.Name = "btnRadioRefresh"
        Me.btnRadioRefresh.Size = New System.Drawing.Size(75, 23)
        Me.btnRadioRefresh.TabIndex = 30
        Me.btnRadioRefresh.Text = "Refresh"
        Me.btnRadioRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRadioRefresh, "Refresh BT radio initalization")
        '
        'btnRadioReadInfo
        '
        Me.btnRadioReadInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRadioReadInfo.Image = CType(resources.GetObject("btnRadioReadInfo.Image"), System.Drawing.Image)
        Me.btnRadioReadInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRadioReadInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRadioReadInfo.Location = New System.Drawing.Point(166, 181)
        Me.btnRadioReadInfo.Name = "btnRadioReadInfo"
        Me.btnRadioReadInfo.Size = New System.Drawing.Size(75, 23)
        Me.btnRadioReadInfo.TabIndex = 29
        Me.btnRadioReadInfo.Text = "Read info"
        Me.btnRadioReadInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnRadioReadInfo, "Read BT radio info")
        '
        'lblBTDeviceSupported
        '
        Me.lblBTDeviceSupported.BackColor = System.Drawing.Color.White
        Me.lblBTDeviceSupported.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBTDeviceSupported.ForeColor = System.Drawing.Color.Black
        Me.lblBTDeviceSupported.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBTDeviceSupported.Location = New System.Drawing.Point(87, 74)
        Me.lblBTDeviceSupported.Name = "lblBTDeviceSupported"
        Me.lblBTDeviceSupported.Size = New System.Drawing.Size(153, 21)
        Me.lblBTDeviceSupported.TabIndex = 24
        Me.lblBTDeviceSupported.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(6, 73)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(75, 23)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "Is supported:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(6, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 23)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Class:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBTDeviceName
        '
        Me.lblBTDeviceName.BackColor = System.Drawing.Color.White
        Me.lblBTDeviceName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBTDeviceName.ForeColor = System.Drawing.Color.Black
        Me.lblBTDeviceName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBTDeviceName.Location = New System.Drawing.Point(87, 98)
        Me.lblBTDeviceName.Name = "lblBTDeviceName"
        Me.lblBTDeviceName.Size = New System.Drawing.Size(153, 21)
        Me.lblBTDeviceName.TabIndex = 16
        Me.lblBTDeviceName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(6, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 23)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Name:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(6, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 23)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Manufacturer:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(6, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 23)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Address:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBTDeviceMode
        '
        Me.lblBTDeviceMode.BackColor = System.Drawing.Color.White
        Me.lblBTDeviceMode.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBTDeviceMode.ForeColor = System.Drawing.Color.Black
        Me.lblBTDeviceMode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBTDeviceMode.Location = New System.Drawing.Point(87, 146)
        Me.lblBTDeviceMode.Name = "lblBTDeviceMode"
        Me.lblBTDeviceMode.Size = New System.Drawing.Size(153, 21)
        Me.lblBTDeviceMode.TabIndex = 20
        Me.lblBTDeviceMode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(6, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 23)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Mode:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBTManufacturer
        '
        Me.lblBTManufacturer.BackColor = System.Drawing.Color.White
        Me.lblBTManufacturer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBTManufacturer.ForeColor = System.Drawing.Color.Black
        Me.lblBTManufacturer.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBTManufacturer.Location = New System.Drawing.Point(87, 25)
        Me.lblBTManufacturer.Name = "lblBTManufacturer"
        Me.lblBTManufacturer.Size = New System.Drawing.Size(153, 21)
        Me.lblBTManufacturer.TabIndex = 12
        Me.lblBTManufacturer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBTClassOfDevice
        '
        Me.lblBTClassOfDevice.BackColor = System.Drawing.Color.White
        Me.lblBTClassOfDevice.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBTClassOfDevice.ForeColor = System.Drawing.Color.Black
        Me.lblBTClassOfDevice.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBTClassOfDevice.Location = New System.Drawing.Point(87, 49)
        Me.lblBTClassOfDevice.Name = "lblBTClassOfDevice"
        Me.lblBTClassOfDevice.Size = New System.Drawing.Size(153, 21)
        Me.lblBTClassOfDevice.TabIndex = 14
        Me.lblBTClassOfDevice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblProgress2)
        Me.GroupBox2.Controls.Add(Me.lblProgress)
        Me.GroupBox2.Controls.Add(Me.progressRS)
        Me.GroupBox2.Controls.Add(Me.btnSend)
        Me.GroupBox2.Controls.Add(Me.btnDeviceReadInfo)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lblDevAuthent)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblDevAddress)
        Me.GroupBox2.Controls.Add(Me.lblDevClass)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblDevName)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.lblDevConnected)
        Me.GroupBox2.Controls.Add(Me.cbDevices)
        Me.GroupBox2.Controls.Add(Me.btnDiscover)
        Me.GroupBox2.Location = New System.Drawing.Point(261, 27)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(264, 213)
        Me.GroupBox2.TabIndex = 46
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Device(s) info"
        '
        'lblProgress2
        '
        Me.lblProgress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProgress2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProgress2.Location = New System.Drawing.Point(111, 194)
        Me.lblProgress2.Name = "lblProgress2"
        Me.lblProgress2.Size = New System.Drawing.Size(60, 13)
        Me.lblProgress2.TabIndex = 65
        Me.lblProgress2.Text = "0k"
        Me.lblProgress2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblProgress2.Visible = False
        '
        'lblProgress
        '
        Me.lblProgress.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lblProgress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblProgress.Location = New System.Drawing.Point(111, 181)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(60, 13)
        Me.lblProgress.TabIndex = 64
        Me.lblProgress.Text = "0k"
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblProgress.Visible = False
        '
        'progressRS
        '
        Me.progressRS.BackColor = System.Drawing.Color.White
        Me.progressRS.ForeColor = System.Drawing.Color.RoyalBlue
        Me.progressRS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.progressRS.Location = New System.Drawing.Point(8, 167)
        Me.progressRS.Name = "progressRS"
        Me.progressRS.Size = New System.Drawing.Size(250, 10)
        Me.progressRS.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.progressRS.TabIndex = 63
        Me.progressRS.Visible = False
        '
        'btnSend
        '
        Me.btnSend.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSend.Image = CType(resources.GetObject("btnSend.Image"), System.Drawing.Image)
        Me.btnSend.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSend.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnSend.Location = New System.Drawing.Point(8, 181)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(75, 23)
        Me.btnSend.TabIndex = 46
        Me.btnSend.Text = "Send"
        Me.btnSend.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSend, "Send file to selected BT device")
        '
        'btnDeviceReadInfo
        '
        Me.btnDeviceReadInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDeviceReadInfo.Image = CType(resources.GetObject("btnDeviceReadInfo.Image"), System.Drawing.Image)
        Me.btnDeviceReadInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDeviceReadInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDeviceReadInfo.Location = New System.Drawing.Point(183, 181)
        Me.btnDeviceReadInfo.Name = "btnDeviceReadInfo"
        Me.btnDeviceReadInfo.Size = New System.Drawing.Size(75, 23)
        Me.btnDeviceReadInfo.TabIndex = 45
        Me.btnDeviceReadInfo.Text = "Read info"
        Me.btnDeviceReadInfo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDeviceReadInfo, "Read BT device info")
        '
        'Label10
        '
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(6, 144)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 23)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Authenticated:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDevAuthent
        '
        Me.lblDevAuthent.BackColor = System.Drawing.Color.White
        Me.lblDevAuthent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDevAuthent.ForeColor = System.Drawing.Color.Black
        Me.lblDevAuthent.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDevAuthent.Location = New System.Drawing.Point(104, 144)
        Me.lblDevAuthent.Name = "lblDevAuthent"
        Me.lblDevAuthent.Size = New System.Drawing.Size(152, 21)
        Me.lblDevAuthent.TabIndex = 32
        Me.lblDevAuthent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(6, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 23)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Address:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDevAddress
        '
        Me.lblDevAddress.BackColor = System.Drawing.Color.White
        Me.lblDevAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDevAddress.ForeColor = System.Drawing.Color.Black
        Me.lblDevAddress.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDevAddress.Location = New System.Drawing.Point(104, 96)
        Me.lblDevAddress.Name = "lblDevAddress"
        Me.lblDevAddress.Size = New System.Drawing.Size(152, 21)
        Me.lblDevAddress.TabIndex = 30
        Me.lblDevAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDevClass
        '
        Me.lblDevClass.BackColor = System.Drawing.Color.White
        Me.lblDevClass.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDevClass.ForeColor = System.Drawing.Color.Black
        Me.lblDevClass.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDevClass.Location = New System.Drawing.Point(104, 48)
        Me.lblDevClass.Name = "lblDevClass"
        Me.lblDevClass.Size = New System.Drawing.Size(152, 21)
        Me.lblDevClass.TabIndex = 24
        Me.lblDevClass.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(6, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 23)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Class:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDevName
        '
        Me.lblDevName.BackColor = System.Drawing.Color.White
        Me.lblDevName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDevName.ForeColor = System.Drawing.Color.Black
        Me.lblDevName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDevName.Location = New System.Drawing.Point(104, 72)
        Me.lblDevName.Name = "lblDevName"
        Me.lblDevName.Size = New System.Drawing.Size(152, 21)
        Me.lblDevName.TabIndex = 26
        Me.lblDevName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(6, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 23)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Name:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(6, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 23)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Connected:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDevConnected
        '
        Me.lblDevConnected.BackColor = System.Drawing.Color.White
        Me.lblDevConnected.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDevConnected.ForeColor = System.Drawing.Color.Black
        Me.lblDevConnected.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDevConnected.Location = New System.Drawing.Point(104, 120)
        Me.lblDevConnected.Name = "lblDevConnected"
        Me.lblDevConnected.Size = New System.Drawing.Size(152, 21)
        Me.lblDevConnected.TabIndex = 28
        Me.lblDevConnected.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbDevices
        '
        Me.cbDevices.BackColor = System.Drawing.Color.White
        Me.cbDevices.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cbDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDevices.ForeColor = System.Drawing.Color.Black
        Me.cbDevices.ItemHeight = 13
        Me.cbDevices.Location = New System.Drawing.Point(104, 24)
        Me.cbDevices.Name = "cbDevices"
        Me.cbDevices.Size = New System.Drawing.Size(152, 21)
        Me.cbDevices.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cbDevices, "Select discovered BT device")
        '
        'btnDiscover
        '
        Me.btnDiscover.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDiscover.Image = CType(resources.GetObject("btnDiscover.Image"), System.Drawing.Image)
        Me.btnDiscover.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDiscover.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDiscover.Location = New System.Drawing.Point(6, 24)
        Me.btnDiscover.Name = "btnDiscover"
        Me.btnDiscover.Size = New System.Drawing.Size(75, 23)
        Me.btnDiscover.TabIndex = 9
        Me.btnDiscover.Text = "Discover"
        Me.btnDiscover.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDiscover, "Discover devices that are in range")
        '
        'lstLog
        '
        Me.lstLog.BackColor = System.Drawing.Color.White
        Me.lstLog.ForeColor = System.Drawing.Color.Black
        Me.lstLog.HorizontalScrollbar = True
        Me.lstLog.Location = New System.Drawing.Point(8, 380)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(737, 212)
        Me.lstLog.TabIndex = 47
        '
        'tDiscoverDevices
        '
        Me.tDiscoverDevices.Interval = 60000
        '
        'tRememberDevices
        '
        Me.tRememberDevices.Interval = 3600000
        '
        'pboBt
        '
        Me.pboBt.BackColor = System.Drawing.SystemColors.Control
        Me.pboBt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pboBt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pboBt.Location = New System.Drawing.Point(8, 246)
        Me.pboBt.Name = "pboBt"
        Me.pboBt.Size = New System.Drawing.Size(88, 128)
        Me.pboBt.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pboBt.TabIndex = 50
        Me.pboBt.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "bluetooth_off.jpg")
        Me.ImageList1.Images.SetKeyName(1, "bluetooth_on.jpg")
        Me.ImageList1.Images.SetKeyName(2, "bluetooth_search.jpg")
        Me.ImageList1.Images.SetKeyName(3, "bluetooth_recieve.jpg")
        Me.ImageList1.Images.SetKeyName(4, "bluetooth_send.jpg")
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "BlueMarket lite"
        Me.NotifyIcon1.Visible = True
        '
        'ImageListNotify
        '
        Me.ImageListNotify.ImageStream = CType(resources.GetObject("ImageListNotify.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListNotify.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListNotify.Images.SetKeyName(0, "")
        Me.ImageListNotify.Images.SetKeyName(1, "")
        Me.ImageListNotify.Images.SetKeyName(2, "")
        Me.ImageListNotify.Images.SetKeyName(3, "")
        Me.ImageListNotify.Images.SetKeyName(4, "")
        '
        'lstNotActiveDevices
        '
        Me.lstNotActiveDevices.BackColor = System.Drawing.Color.White
        Me.lstNotActiveDevices.ForeColor = System.Drawing.Color.Black
        Me.lstNotActiveDevices.Location = New System.Drawing.Point(641, 42)
        Me.lstNotActiveDevices.Name = "lstNotActiveDevices"
        Me.lstNotActiveDevices.Size = New System.Drawing.Size(104, 316)
        Me.lstNotActiveDevices.TabIndex = 53
        '
        'lstActiveDevices
        '
        Me.lstActiveDevices.BackColor = System.Drawing.Color.White
        Me.lstActiveDevices.ForeColor = System.Drawing.Color.Black
        Me.lstActiveDevices.Location = New System.Drawing.Point(531, 42)
        Me.lstActiveDevices.Name = "lstActiveDevices"
        Me.lstActiveDevices.Size = New System.Drawing.Size(104, 316)
        Me.lstActiveDevices.TabIndex = 54
        '
        'Label41
        '
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(531, 26)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(104, 16)
        Me.Label41.TabIndex = 55
        Me.Label41.Text = "Active devices:"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label42
        '
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(641, 26)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(104, 16)
        Me.Label42.TabIndex = 56
        Me.Label42.Text = "Not active devices:"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ToolTip1
        '
        Me.ToolTip1.ShowAlways = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.pbDiscoverL)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.lblTdiscoverL)
        Me.GroupBox5.Controls.Add(Me.pbRememberPause)
        Me.GroupBox5.Controls.Add(Me.pbDiscoverPause)
        Me.GroupBox5.Controls.Add(Me.lblTremember)
        Me.GroupBox5.Controls.Add(Me.lblTdiscover)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Location = New System.Drawing.Point(102, 246)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(251, 128)
        Me.GroupBox5.TabIndex = 59
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Server timers:"
        '
        'pbDiscoverL
        '
        Me.pbDiscoverL.BackColor = System.Drawing.Color.White
        Me.pbDiscoverL.ForeColor = System.Drawing.Color.RoyalBlue
        Me.pbDiscoverL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbDiscoverL.Location = New System.Drawing.Point(8, 43)
        Me.pbDiscoverL.Maximum = 64
        Me.pbDiscoverL.Name = "pbDiscoverL"
        Me.pbDiscoverL.Size = New System.Drawing.Size(162, 8)
        Me.pbDiscoverL.Step = 1
        Me.pbDiscoverL.TabIndex = 8
        '
        'Label26
        '
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(8, 24)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(88, 16)
        Me.Label26.TabIndex = 7
        Me.Label26.Text = "Discovering (s):"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblTdiscoverL
        '
        Me.lblTdiscoverL.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lblTdiscoverL.ForeColor = System.Drawing.Color.DeepPink
        Me.lblTdiscoverL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTdiscoverL.Location = New System.Drawing.Point(174, 28)
        Me.lblTdiscoverL.Name = "lblTdiscoverL"
        Me.lblTdiscoverL.Size = New System.Drawing.Size(72, 23)
        Me.lblTdiscoverL.TabIndex = 6
        Me.lblTdiscoverL.Text = "10"
        Me.lblTdiscoverL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pbRememberPause
        '
        Me.pbRememberPause.BackColor = System.Drawing.Color.White
        Me.pbRememberPause.ForeColor = System.Drawing.Color.RoyalBlue
        Me.pbRememberPause.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbRememberPause.Location = New System.Drawing.Point(8, 109)
        Me.pbRememberPause.Name = "pbRememberPause"
        Me.pbRememberPause.Size = New System.Drawing.Size(162, 8)
        Me.pbRememberPause.Step = 1
        Me.pbRememberPause.TabIndex = 5
        '
        'pbDiscoverPause
        '
        Me.pbDiscoverPause.BackColor = System.Drawing.Color.White
        Me.pbDiscoverPause.ForeColor = System.Drawing.Color.RoyalBlue
        Me.pbDiscoverPause.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbDiscoverPause.Location = New System.Drawing.Point(8, 75)
        Me.pbDiscoverPause.Maximum = 3600
        Me.pbDiscoverPause.Name = "pbDiscoverPause"
        Me.pbDiscoverPause.Size = New System.Drawing.Size(162, 8)
        Me.pbDiscoverPause.Step = 1
        Me.pbDiscoverPause.TabIndex = 4
        '
        'lblTremember
        '
        Me.lblTremember.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lblTremember.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTremember.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTremember.Location = New System.Drawing.Point(174, 94)
        Me.lblTremember.Name = "lblTremember"
        Me.lblTremember.Size = New System.Drawing.Size(72, 23)
        Me.lblTremember.TabIndex = 3
        Me.lblTremember.Text = "300"
        Me.lblTremember.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTdiscover
        '
        Me.lblTdiscover.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.lblTdiscover.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblTdiscover.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTdiscover.Location = New System.Drawing.Point(174, 60)
        Me.lblTdiscover.Name = "lblTdiscover"
        Me.lblTdiscover.Size = New System.Drawing.Size(72, 23)
        Me.lblTdiscover.TabIndex = 2
        Me.lblTdiscover.Text = "60"
        Me.lblTdiscover.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(8, 90)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(80, 16)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Remember (s):"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label24
        '
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(8, 56)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Discover in (s):"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'LinklblClearActDev
        '
        Me.LinklblClearActDev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinklblClearActDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinklblClearActDev.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinklblClearActDev.Location = New System.Drawing.Point(560, 359)
        Me.LinklblClearActDev.Name = "LinklblClearActDev"
        Me.LinklblClearActDev.Size = New System.Drawing.Size(46, 14)
        Me.LinklblClearActDev.TabIndex = 61
        Me.LinklblClearActDev.TabStop = True
        Me.LinklblClearActDev.Text = "Clear list"
        '
        'LinklblClearNotActDev
        '
        Me.LinklblClearNotActDev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LinklblClearNotActDev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinklblClearNotActDev.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinklblClearNotActDev.Location = New System.Drawing.Point(670, 359)
        Me.LinklblClearNotActDev.Name = "LinklblClearNotActDev"
        Me.LinklblClearNotActDev.Size = New System.Drawing.Size(46, 15)
        Me.LinklblClearNotActDev.TabIndex = 62
        Me.LinklblClearNotActDev.TabStop = True
        Me.LinklblClearNotActDev.Text = "Clear list"
        '
        'tDiscoverPause
        '
        Me.tDiscoverPause.Interval = 1000
        '
        'tRememberPause
        '
        Me.tRememberPause.Interval = 1000
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(388, 254)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(112, 109)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 69
        Me.PictureBox1.TabStop = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RadioToolStripMenuItem, Me.DevicesToolStripMenuItem, Me.ServerToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.ExtraToolStripMenuItem, Me.HelpToolStripMenuItem, Me.mnuExit})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip1.Size = New System.Drawing.Size(752, 24)
        Me.MenuStrip1.TabIndex = 72
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'RadioToolStripMenuItem
        '
        Me.RadioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModeToolStripMenuItem, Me.ToolStripSeparator1, Me.ReceiveToolStripMenuItem, Me.mnuBtRadioSend, Me.ToolStripSeparator2, Me.mnuBtRadioReadInfo})
        Me.RadioToolStripMenuItem.Name = "RadioToolStripMenuItem"
        Me.RadioToolStripMenuItem.Size = New System.Drawing.Size(47, 20)
        Me.RadioToolStripMenuItem.Text = "Radio"
        '
        'ModeToolStripMenuItem
        '
        Me.ModeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBtRadioModeDiscoverable, Me.mnuBtRadioModeConnectable, Me.mnuBtRadioModePowerOff})
        Me.ModeToolStripMenuItem.Name = "ModeToolStripMenuItem"
        Me.ModeToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.ModeToolStripMenuItem.Text = "Mode"
        '
        'mnuBtRadioModeDiscoverable
        '
        Me.mnuBtRadioModeDiscoverable.Checked = True
        Me.mnuBtRadioModeDiscoverable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuBtRadioModeDiscoverable.Name = "mnuBtRadioModeDiscoverable"
        Me.mnuBtRadioModeDiscoverable.Size = New System.Drawing.Size(136, 22)
        Me.mnuBtRadioModeDiscoverable.Text = "Discoverable"
        '
        'mnuBtRadioModeConnectable
        '
        Me.mnuBtRadioModeConnectable.Name = "mnuBtRadioModeConnectable"
        Me.mnuBtRadioModeConnectable.Size = New System.Drawing.Size(136, 22)
        Me.mnuBtRadioModeConnectable.Text = "Connectable"
        '
        'mnuBtRadioModePowerOff
        '
        Me.mnuBtRadioModePowerOff.Name = "mnuBtRadioModePowerOff"
        Me.mnuBtRadioModePowerOff.Size = New System.Drawing.Size(136, 22)
        Me.mnuBtRadioModePowerOff.Text = "Power Off"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(117, 6)
        '
        'ReceiveToolStripMenuItem
        '
        Me.ReceiveToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBtRadioReceiveStart, Me.mnuBtRadioReceiveStop})
        Me.ReceiveToolStripMenuItem.Image = CType(resources.GetObject("ReceiveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReceiveToolStripMenuItem.Name = "ReceiveToolStripMenuItem"
        Me.ReceiveToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.ReceiveToolStripMenuItem.Text = "Receive"
        '
        'mnuBtRadioReceiveStart
        '
        Me.mnuBtRadioReceiveStart.Image = CType(resources.GetObject("mnuBtRadioReceiveStart.Image"), System.Drawing.Image)
        Me.mnuBtRadioReceiveStart.Name = "mnuBtRadioReceiveStart"
        Me.mnuBtRadioReceiveStart.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuBtRadioReceiveStart.Size = New System.Drawing.Size(115, 22)
        Me.mnuBtRadioReceiveStart.Text = "Start"
        '
        'mnuBtRadioReceiveStop
        '
        Me.mnuBtRadioReceiveStop.Enabled = False
        Me.mnuBtRadioReceiveStop.Image = CType(resources.GetObject("mnuBtRadioReceiveStop.Image"), System.Drawing.Image)
        Me.mnuBtRadioReceiveStop.Name = "mnuBtRadioReceiveStop"
        Me.mnuBtRadioReceiveStop.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.mnuBtRadioReceiveStop.Size = New System.Drawing.Size(115, 22)
        Me.mnuBtRadioReceiveStop.Text = "Stop"
        '
        'mnuBtRadioSend
        '
        Me.mnuBtRadioSend.Image = CType(resources.GetObject("mnuBtRadioSend.Image"), System.Drawing.Image)
        Me.mnuBtRadioSend.Name = "mnuBtRadioSend"
        Me.mnuBtRadioSend.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuBtRadioSend.Size = New System.Drawing.Size(120, 22)
        Me.mnuBtRadioSend.Text = "Send"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(117, 6)
        '
        'mnuBtRadioReadInfo
        '
        Me.mnuBtRadioReadInfo.Image = CType(resources.GetObject("mnuBtRadioReadInfo.Image"), System.Drawing.Image)
        Me.mnuBtRadioReadInfo.Name = "mnuBtRadioReadInfo"
        Me.mnuBtRadioReadInfo.Size = New System.Drawing.Size(120, 22)
        Me.mnuBtRadioReadInfo.Text = "Read info"
        '
        'DevicesToolStripMenuItem
        '
        Me.DevicesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuBtDeviceDiscover, Me.ToolStripSeparator3, Me.mnuBtDeviceReadInfo})
        Me.DevicesToolStripMenuItem.Name = "DevicesToolStripMenuItem"
        Me.DevicesToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.DevicesToolStripMenuItem.Text = "Device (s)"
        '
        'mnuBtDeviceDiscover
        '
        Me.mnuBtDeviceDiscover.Image = CType(resources.GetObject("mnuBtDeviceDiscover.Image"), System.Drawing.Image)
        Me.mnuBtDeviceDiscover.Name = "mnuBtDeviceDiscover"
        Me.mnuBtDeviceDiscover.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuBtDeviceDiscover.Size = New System.Drawing.Size(135, 22)
        Me.mnuBtDeviceDiscover.Text = "Discover"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(132, 6)
        '
        'mnuBtDeviceReadInfo
        '
        Me.mnuBtDeviceReadInfo.Image = CType(resources.GetObject("mnuBtDeviceReadInfo.Image"), System.Drawing.Image)
        Me.mnuBtDeviceReadInfo.Name = "mnuBtDeviceReadInfo"
        Me.mnuBtDeviceReadInfo.Size = New System.Drawing.Size(135, 22)
        Me.mnuBtDeviceReadInfo.Text = "Read info"
        '
        'ServerToolStripMenuItem
        '
        Me.ServerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuServerStart, Me.mnuServerStop, Me.ToolStripSeparator5, Me.mnuServerOptions})
        Me.ServerToolStripMenuItem.Name = "ServerToolStripMenuItem"
        Me.ServerToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.ServerToolStripMenuItem.Text = "Server"
        '
        'mnuServerStart
        '
        Me.mnuServerStart.Image = CType(resources.GetObject("mnuServerStart.Image"), System.Drawing.Image)
        Me.mnuServerStart.Name = "mnuServerStart"
        Me.mnuServerStart.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuServerStart.Size = New System.Drawing.Size(146, 22)
        Me.mnuServerStart.Text = "Start"
        '
        'mnuServerStop
        '
        Me.mnuServerStop.Enabled = False
        Me.mnuServerStop.Image = CType(resources.GetObject("mnuServerStop.Image"), System.Drawing.Image)
        Me.mnuServerStop.Name = "mnuServerStop"
        Me.mnuServerStop.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuServerStop.Size = New System.Drawing.Size(146, 22)
        Me.mnuServerStop.Text = "Stop"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(143, 6)
        '
        'mnuServerOptions
        '
        Me.mnuServerOptions.Image = CType(resources.GetObject("mnuServerOptions.Image"), System.Drawing.Image)
        Me.mnuServerOptions.Name = "mnuServerOptions"
        Me.mnuServerOptions.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuServerOptions.Size = New System.Drawing.Size(146, 22)
        Me.mnuServerOptions.Text = "Options"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSettings})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'mnuSettings
        '
        Me.mnuSettings.Image = CType(resources.GetObject("mnuSettings.Image"), System.Drawing.Image)
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSettings.Size = New System.Drawing.Size(147, 22)
        Me.mnuSettings.Text = "Settings"
        '
        'ExtraToolStripMenuItem
        '
        Me.ExtraToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIOExplorer, Me.ToolStripSeparator8, Me.mnuLogViewer})
        Me.ExtraToolStripMenuItem.Name = "ExtraToolStripMenuItem"
        Me.ExtraToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.ExtraToolStripMenuItem.Text = "Extra"
        '
        'mnuIOExplorer
        '
        Me.mnuIOExplorer.Image = CType(resources.GetObject("mnuIOExplorer.Image"), System.Drawing.Image)
        Me.mnuIOExplorer.Name = "mnuIOExplorer"
        Me.mnuIOExplorer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuIOExplorer.Size = New System.Drawing.Size(166, 22)
        Me.mnuIOExplorer.Text = "I/O Explorer"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(163, 6)
        '
        'mnuLogViewer
        '
        Me.mnuLogViewer.Image = CType(resources.GetObject("mnuLogViewer.Image"), System.Drawing.Image)
        Me.mnuLogViewer.Name = "mnuLogViewer"
        Me.mnuLogViewer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.mnuLogViewer.Size = New System.Drawing.Size(166, 22)
        Me.mnuLogViewer.Text = "Log viewer"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContents, Me.mnuShowHints, Me.ToolStripSeparator10, Me.mnuRegister, Me.mnuAbout})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'mnuContents
        '
        Me.mnuContents.Image = CType(resources.GetObject("mnuContents.Image"), System.Drawing.Image)
        Me.mnuContents.Name = "mnuContents"
        Me.mnuContents.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuContents.Size = New System.Drawing.Size(162, 22)
        Me.mnuContents.Text = "Contents"
        '
        'mnuShowHints
        '
        Me.mnuShowHints.Name = "mnuShowHints"
        Me.mnuShowHints.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuShowHints.Size = New System.Drawing.Size(162, 22)
        Me.mnuShowHints.Text = "Show hints"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(159, 6)
        '
        'mnuRegister
        '
        Me.mnuRegister.Image = CType(resources.GetObject("mnuRegister.Image"), System.Drawing.Image)
        Me.mnuRegister.Name = "mnuRegister"
        Me.mnuRegister.Size = New System.Drawing.Size(162, 22)
        Me.mnuRegister.Text = "Register"
        '
        'mnuAbout
        '
        Me.mnuAbout.Image = CType(resources.GetObject("mnuAbout.Image"), System.Drawing.Image)
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuAbout.Size = New System.Drawing.Size(162, 22)
        Me.mnuAbout.Text = "About"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(36, 20)
        Me.mnuExit.Text = "Exit"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuContextNotifyShow, Me.ToolStripSeparator12, Me.mnuContextNotifySettings, Me.mnuContextNotifyServerOptions, Me.mnuContextNotifyIOExplorer, Me.mnuContextNotifyLog, Me.ToolStripSeparator11, Me.mnuContextNotifyExit})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(150, 148)
        Me.ContextMenuStrip1.Text = "BlueMarket lite"
        '
        'mnuContextNotifyShow
        '
        Me.mnuContextNotifyShow.Name = "mnuContextNotifyShow"
        Me.mnuContextNotifyShow.Size = New System.Drawing.Size(149, 22)
        Me.mnuContextNotifyShow.Text = "Show"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(146, 6)
        '
        'mnuContextNotifySettings
        '
        Me.mnuContextNotifySettings.Image = CType(resources.GetObject("mnuContextNotifySettings.Image"), System.Drawing.Image)
        Me.mnuContextNotifySettings.Name = "mnuContextNotifySettings"
        Me.mnuContextNotifySettings.Size = New System.Drawing.Size(149, 22)
        Me.mnuContextNotifySettings.Text = "Settings"
        '
        'mnuContextNotifyServerOptions
        '
        Me.mnuContextNotifyServerOptions.Image = CType(resources.GetObject("mnuContextNotifyServerOptions.Image"), System.Drawing.Image)
        Me.mnuContextNotifyServerOptions.Name = "mnuContextNotifyServerOptions"
        Me.mnuContextNotifyServerOptions.Size = New System.Drawing.Size(149, 22)
        Me.mnuContextNotifyServerOptions.Text = "Server options"
        '
        'mnuContextNotifyIOExplorer
        '
        Me.mnuContextNotifyIOExplorer.Image = CType(resources.GetObject("mnuContextNotifyIOExplorer.Image"), System.Drawing.Image)
        Me.mnuContextNotifyIOExplorer.Name = "mnuContextNotifyIOExplorer"
        Me.mnuContextNotifyIOExplorer.Size = New System.Drawing.Size(149, 22)
        Me.mnuContextNotifyIOExplorer.Text = "I/O Explorer"
        '
        'mnuContextNotifyLog
        '
        Me.mnuContextNotifyLog.Image = CType(resources.GetObject("mnuContextNotifyLog.Image"), System.Drawing.Image)
        Me.mnuContextNotifyLog.Name = "mnuContextNotifyLog"
        Me.mnuContextNotifyLog.Size = New System.Drawing.Size(149, 22)
        Me.mnuContextNotifyLog.Text = "Log viewer"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(146, 6)
        '
        'mnuContextNotifyExit
        '
        Me.mnuContextNotifyExit.Image = CType(resources.GetObject("mnuContextNotifyExit.Image"), System.Drawing.Image)
        Me.mnuContextNotifyExit.Name = "mnuContextNotifyExit"
        Me.mnuContextNotifyExit.Size = New System.Drawing.Size(149, 22)
        Me.mnuContextNotifyExit.Text = "Exit"
        '
        'ImageListAct
        '
        Me.ImageListAct.ImageStream = CType(resources.GetObject("ImageListAct.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListAct.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListAct.Images.SetKeyName(0, "_Off.png")
        Me.ImageListAct.Images.SetKeyName(1, "_On.png")
        '
        'sbpRadioStatus
        '
        Me.sbpRadioStatus.AutoSize = False
        Me.sbpRadioStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.sbpRadioStatus.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.sbpRadioStatus.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.sbpRadioStatus.Name = "sbpRadioStatus"
        Me.sbpRadioStatus.Size = New System.Drawing.Size(150, 20)
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.AutoSize = False
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(50, 20)
        '
        'ToolStripStatusCpu1
        '
        Me.ToolStripStatusCpu1.Name = "ToolStripStatusCpu1"
        Me.ToolStripStatusCpu1.Size = New System.Drawing.Size(33, 20)
        Me.ToolStripStatusCpu1.Text = "CPU:"
        Me.ToolStripStatusCpu1.Visible = False
        '
        'sbpCPUusage
        '
        Me.sbpCPUusage.AutoSize = False
        Me.sbpCPUusage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.sbpCPUusage.Name = "sbpCPUusage"
        Me.sbpCPUusage.Size = New System.Drawing.Size(23, 20)
        Me.sbpCPUusage.Visible = False
        '
        'ToolStripStatusCpu2
        '
        Me.ToolStripStatusCpu2.Name = "ToolStripStatusCpu2"
        Me.ToolStripStatusCpu2.Size = New System.Drawing.Size(17, 20)
        Me.ToolStripStatusCpu2.Text = "%"
        Me.ToolStripStatusCpu2.Visible = False
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.AutoSize = False
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(20, 20)
        '
        'ToolStripStatusMem1
        '
        Me.ToolStripStatusMem1.Name = "ToolStripStatusMem1"
        Me.ToolStripStatusMem1.Size = New System.Drawing.Size(38, 20)
        Me.ToolStripStatusMem1.Text = "MEM:"
        Me.ToolStripStatusMem1.Visible = False
        '
        'sbpMEMusage
        '
        Me.sbpMEMusage.AutoSize = False
        Me.sbpMEMusage.Name = "sbpMEMusage"
        Me.sbpMEMusage.Size = New System.Drawing.Size(55, 20)
        Me.sbpMEMusage.Visible = False
        '
        'ToolStripStatusMem2
        '
        Me.ToolStripStatusMem2.Name = "ToolStripStatusMem2"
        Me.ToolStripStatusMem2.Size = New System.Drawing.Size(14, 20)
        Me.ToolStripStatusMem2.Text = "B"
        Me.ToolStripStatusMem2.Visible = False
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(319, 20)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripStatusLabel1.Image = CType(resources.GetObject("ToolStripStatusLabel1.Image"), System.Drawing.Image)
        Me.ToolStripStatusLabel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripStatusLabel1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(198, 20)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbpRadioStatus, Me.ToolStripStatusLabel4, Me.ToolStripStatusCpu1, Me.sbpCPUusage, Me.ToolStripStatusCpu2, Me.ToolStripStatusLabel6, Me.ToolStripStatusMem1, Me.sbpMEMusage, Me.ToolStripStatusMem2, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 592)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.StatusStrip1.Size = New System.Drawing.Size(752, 25)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 70
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'frmBluetoothServer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(752, 617)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.pboBt)
        Me.Controls.Add(Me.lstLog)
        Me.Controls.Add(Me.LinklblClearNotActDev)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.LinklblClearActDev)
        Me.Controls.Add(Me.lstActiveDevices)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.lstNotActiveDevices)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmBluetoothServer"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BlueMarket lite"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.pboBt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region


End Class
