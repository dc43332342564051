Imports System.Reflection
Imports Microsoft.Win32
Imports Bluetooth.Net
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets
Imports Bluetooth_server

''' <summary>One test a job, through the main form's menus and buttons and its dialogs' own controls.</summary>
Public Class JobTests
    Inherits ProgramTest

    Private ReadOnly Phone As String = Path.Combine(Air, "phone")

    Private Function Discovered(ByVal address As String) As Boolean
        ' Discovery is run on RadioB's side, and the match is a plain string comparison of
        ' DeviceAddress.ToString(), so the address must be written in the same form the tests use,
        ' such as 00A0C6000003.
        Dim found = AsRadio(RadioB, &H20C, Function() New BluetoothClient().DiscoverDevices())
        Return found.Any(Function(d) d.DeviceAddress.ToString() = address)
    End Function

    Private Function SampleFile(ByVal name As String, ByVal size As Integer) As String
        Dim file = Path.Combine(Air, name)
        ' The upper bound is size - 1, so the array holds exactly size bytes: 3000 gives indices 0
        ' to 2999, which the Length:3000 log line below depends on.
        Dim bytes(size - 1) As Byte
        ' Seeding Random with the size makes the content repeatable for a given size, so a file
        ' written twice under the same name gets the same bytes.
        Call New Random(size).NextBytes(bytes)
        IO.File.WriteAllBytes(file, bytes)
        Return file
    End Function

    <Fact>
    Public Sub Start_ReadsSavedOptionsShowsRadioInfoUnregisteredTitleAndLogsLoaded()
        ' The saved option is written before Start so that start-up reads it; the disabled Start
        ' menu then shows that the server started by itself.
        Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket lite\Options").SetValue("Start server", True)
        Start()
        Assert.Empty(Application.OpenForms.OfType(Of frmSplashScreen))
        Assert.False(form.mnuServerStart.Enabled)
        Assert.True(form.Visible)
        Assert.Equal("Server", form.lblBTDeviceName.Text)
        Assert.Equal(RadioA, form.txtBTDeviceAddress.Text)
        Assert.Equal("LaptopComputer", form.lblBTClassOfDevice.Text)
        Assert.Contains("* Unregistered *", form.Text)
        Assert.Contains("BlueMarket lite 1.0.0.0 loaded!", Log())
    End Sub

    <Fact>
    Public Sub PasswordProtection_RightPairOpensTheFormAndTheTrayIconRefusesAWrongOne()
        ' The stored password is the output of frmSettings.HashPassword rather than the plain
        ' text, so the dialog must hash what is typed before comparing.
        Using key = Registry.LocalMachine.CreateSubKey("Software\Microsoft\.NETFramework\PP")
            key.SetValue("Mlu", "admin")
            key.SetValue("Mlp", frmSettings.HashPassword("secret"))
        End Using
        ' The handler is registered before Start because the password dialog is expected to appear
        ' during start-up.
        WhenShown(Of frmPassword)(Sub(f)
                                      f.txtUserName.Text = "admin"
                                      f.txtPassword.Text = "secret"
                                      f.btnOK.PerformClick()
                                  End Sub)
        ' A window moved to the tray is out of the taskbar until the tray icon brings it back.
        Global.Bluetooth_server.My.MyProject.Forms.frmBluetoothServer.ShowInTaskbar = False
        Start()
        Assert.True(form.Visible)
        Assert.Equal(RadioA, form.txtBTDeviceAddress.Text)

        ' Were a wrong password let through, restoring the window would run Load again under Mono;
        ' with this it moves the window back to the tray instead of asking once more.
        Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket lite\Options").SetValue("Auto move to tray", True)
        ' SECRET differs from secret only by case, so this fails only if the password check is
        ' case sensitive.
        WhenShown(Of frmPassword)(Sub(f)
                                      f.txtUserName.Text = "admin"
                                      f.txtPassword.Text = "SECRET"
                                      f.btnOK.PerformClick()
                                  End Sub)
        ' This is arranged before the double-click, and its result is read only after it, so the
        ' message box raised by the refusal is captured.
        Dim message = NextMessageBox()
        ' OnDoubleClick is not public on NotifyIcon, so it is invoked through reflection to act as
        ' a user double-clicking the tray icon.
        GetType(NotifyIcon).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.NotifyIcon1, {EventArgs.Empty})
        Assert.Equal("Password protection!: Invalid user name or password!", message())
        ' ShowInTaskbar still being False shows that the window went back to the tray instead of
        ' being restored.
        Assert.False(form.ShowInTaskbar)
    End Sub

    <Fact>
    Public Sub RadioReadInfoAndRefresh_FillRadioInfo()
        Start()
        ' The label is cleared first, so the assertion proves that the menu item rewrote it rather
        ' than leaving the value shown at start-up.
        form.lblBTDeviceName.Text = ""
        form.mnuBtRadioReadInfo.PerformClick()
        Assert.Equal("Server", form.lblBTDeviceName.Text)
        form.lblBTManufacturer.Text = ""
        form.btnRadioReadInfo.PerformClick()
        Assert.Equal("Broadcom", form.lblBTManufacturer.Text)

        ' The radio's settings change after start-up; Refresh must then show the new name, so it
        ' has to read the radio again rather than reuse what start-up read.
        Environment.SetEnvironmentVariable("BLUETOOTH_RADIO", RadioA & ",Renamed,0x10C,Broadcom")
        form.btnRadioRefresh.PerformClick()
        Assert.Equal("Renamed", form.lblBTDeviceName.Text)
    End Sub

    <Fact>
    Public Sub RadioMode_ChangesTheRadioTheTicksAndDiscovery()
        Start()
        form.mnuBtRadioModeConnectable.PerformClick()
        Assert.True(form.mnuBtRadioModeConnectable.Checked)
        Assert.False(form.mnuBtRadioModeDiscoverable.Checked)
        Assert.Equal("Connectable", form.lblBTDeviceMode.Text)
        ' In connectable mode a discovery from RadioB must not find RadioA, while in discoverable
        ' mode it must.
        Assert.False(Discovered(RadioA))

        form.mnuBtRadioModeDiscoverable.PerformClick()
        Assert.True(Discovered(RadioA))

        form.mnuBtRadioModePowerOff.PerformClick()
        Assert.True(form.mnuBtRadioModePowerOff.Checked)
        Assert.Equal(RadioMode.PowerOff, BluetoothRadio.PrimaryRadio.Mode)
        form.btnDiscover.PerformClick()
        ' Items(0) is checked as the entry this click just wrote, so the log is expected to add
        ' new lines at the top.
        Assert.EndsWith("Error in devices discover!", CStr(form.lstLog.Items(0)))
    End Sub

    <Fact>
    Public Sub RadioReceive_StoresPushesInTheInboxUntilStopped()
        Start()
        form.mnuBtRadioReceiveStart.PerformClick()
        Dim file = SampleFile("photo.jpg", 3000)
        Assert.Equal(ObexStatusCode.OK, Push(RadioB, RadioA, file))
        Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(Path.Combine(Inbox, "photo.jpg")))
        ' Eventually is needed because the received-file line is written after the push returns.
        Assert.True(Eventually(Function() ListLines().Contains("Received from: " & RadioB & " - Name:photo.jpg - Length:3000")))
        Assert.Contains("Receiving, " & RadioB & ", photo.jpg = OK", Log())

        ' A push that cannot be stored restarts the listener, which takes the next push.
        Directory.Delete(Inbox, True)
        Assert.ThrowsAny(Of Exception)(Sub() Push(RadioB, RadioA, file))
        Assert.True(Eventually(Function() ListLines().Contains("Error in receiving object!")))
        ' The Inbox is recreated before the wait, so the restarted listener can store the next
        ' push.
        Directory.CreateDirectory(Inbox)
        ' Two activations are expected: one from the start menu and one from the restart after the
        ' error.
        Assert.True(Eventually(Function() form.lstLog.Items.Cast(Of String).Count(Function(l) l.EndsWith("Listener activated.")) = 2))
        Assert.Equal(ObexStatusCode.OK, Push(RadioB, RadioA, file))
        Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(Path.Combine(Inbox, "photo.jpg")))

        form.mnuBtRadioReceiveStop.PerformClick()
        Assert.True(form.mnuBtRadioReceiveStart.Enabled)
        ' After Stop, a push must fail and leave nothing in the Inbox.
        Assert.ThrowsAny(Of Exception)(Sub() Push(RadioB, RadioA, SampleFile("late.jpg", 10)))
        Assert.False(IO.File.Exists(Path.Combine(Inbox, "late.jpg")))
    End Sub

    <Fact>
    Public Sub RadioSend_PushesTheChosenFileToTheSelectedDevice()
        ' The receiver is set up before Start and discovery, so the phone is in the device list
        ' when Send is clicked.
        Receiver(RadioB, &H20C, Phone)
        Start()
        form.btnDiscover.PerformClick()
        Dim file = SampleFile("card.vcf", 700)
        ' The file is chosen before the click, so the send dialog returns it.
        PickFile(file)
        form.mnuBtRadioSend.PerformClick()
        Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(Path.Combine(Phone, "card.vcf")))
        Assert.Contains("Sending to... Name:Device " & RadioB & " - Address:" & RadioB & " - File:card.vcf - OK", ListLines())
    End Sub

    <Fact>
    Public Sub RadioSend_WithoutARadioSaysDeviceNotConnected()
        ' With BLUETOOTH_RADIO cleared there is no radio, so sending must report that no device is
        ' connected.
        Environment.SetEnvironmentVariable("BLUETOOTH_RADIO", Nothing)
        Start()
        form.btnSend.PerformClick()
        Assert.EndsWith("Device not connected!", CStr(form.lstLog.Items(0)))
    End Sub

    <Fact>
    Public Sub DevicesDiscover_ListsDiscoverableRadiosAndFillsDeviceInfo()
        AddRadio(RadioB, &H20C)
        AddRadio("00A0C6000003", &H404)
        ' This radio is made connectable only, so discovery is expected to list 2 of the 3 radios.
        AsRadio("00A0C6000004", &H200, Function() BluetoothRadio.PrimaryRadio).Mode = RadioMode.Connectable
        Start()
        form.mnuBtDeviceDiscover.PerformClick()
        Assert.Equal(2, form.cbDevices.Items.Count)
        ' The first device is selected by default, so the labels show RadioB, whose class 0x20C
        ' reads as SmartPhone.
        Assert.Equal("SmartPhone", form.lblDevClass.Text)
        Assert.Equal(RadioB, form.lblDevAddress.Text)

        form.cbDevices.SelectedIndex = 1
        Assert.Equal("00A0C6000003", form.lblDevAddress.Text)
        form.lblDevName.Text = ""
        form.mnuBtDeviceReadInfo.PerformClick()
        Assert.Equal("Device 00A0C6000003", form.lblDevName.Text)
        ' The device was never paired, so it reads as not authenticated.
        Assert.Equal("False", form.lblDevAuthent.Text)
    End Sub

    <Fact>
    Public Sub ServerStart_PushesTheWelcomeFileToPhonesComputersAndUncategorizedDevicesUntilStopped()
        ' A smartphone (with service bits), a desktop computer and an uncategorized device are targets; a headset is not.
        Dim targets = {RadioB, "00A0C6000004", "00A0C6000005"}
        ' 0x5A020C keeps the smartphone class 0x20C and sets bits above it; 0x104 is a desktop
        ' computer, and 0x1F00 is uncategorized.
        Dim classes = {&H5A020C, &H104, &H1F00}
        For i = 0 To 2
            Receiver(targets(i), classes(i), Path.Combine(Air, targets(i)))
        Next
        Dim headset = Path.Combine(Air, "headset")
        Receiver("00A0C6000003", &H404, headset)
        Start()
        form.mnuServerStart.PerformClick()
        ' Each target that got the welcome file ends up in the not-active list, so three entries
        ' means all three pushes ran and the headset was skipped.
        Assert.True(Eventually(Function() form.lstNotActiveDevices.Items.Count = 3))
        For Each address In targets
            Assert.Equal(IO.File.ReadAllBytes(Path.Combine(AppPath, "DORLALIA.jpg")), IO.File.ReadAllBytes(Path.Combine(Air, address, "DORLALIA.jpg")))
        Next
        Assert.Empty(Directory.GetFiles(headset))
        Assert.DoesNotContain("00A0C6000003", form.lstActiveDevices.Items.Cast(Of String))
        Assert.False(form.mnuServerStart.Enabled)

        form.mnuServerStop.PerformClick()
        Assert.True(form.mnuServerStart.Enabled)
        ' thrDiscovering is private, so it is read through reflection; Stop must let the discovery
        ' thread end.
        Assert.True(Eventually(Function() Not CType(Field(form, "thrDiscovering"), Threading.Thread).IsAlive))
    End Sub

    <Fact>
    Public Sub DemoLimit_RefusesTheNextTransferPast500KB()
        Receiver(RadioB, &H20C, Phone)
        Start()
        form.btnDiscover.PerformClick()
        ' 600000 bytes is already past 500KB, yet this first send still goes through; the limit
        ' refuses only the next transfer, once the running total is over it.
        PickFile(SampleFile("movie.3gp", 600000))
        form.btnSend.PerformClick()
        Assert.True(IO.File.Exists(Path.Combine(Phone, "movie.3gp")))

        form.btnSend.PerformClick()
        Assert.EndsWith("Demo version allow only 500KB of file transfer. Register to get full version!", CStr(form.lstLog.Items(0)))
    End Sub

    <Fact>
    Public Sub FailedSend_IsWrittenToTheErrorLog()
        ' Only AddRadio is used here, with no Receiver folder, and the test expects the push to be
        ' refused with BadRequest.
        AddRadio(RadioB, &H20C)
        Start()
        form.btnDiscover.PerformClick()
        PickFile(SampleFile("card.vcf", 10))
        form.btnSend.PerformClick()
        Assert.EndsWith("Error sending.", CStr(form.lstLog.Items(0)))
        Assert.Contains("Sending, Error sending., BadRequest", Log())
        ' The failure must also reach ErrorLog.txt in the program folder, tagged with the
        ' handler's name.
        Assert.Contains("frmBluetoothServer_BtRadioSending, Error ", File.ReadAllText(Path.Combine(AppPath, "ErrorLog.txt")))
    End Sub

    <Fact>
    Public Sub ObexPushAddressString_PushesATextFileWithTheGivenNameAndText()
        Receiver(RadioB, &H20C, Phone)
        ' Called on the class without Start; the text arrives with a trailing newline, so it is
        ' written as one line.
        frmBluetoothServer.ObexPushAddressString(RadioB, "note.txt", "hello")
        Assert.Equal("hello" & Environment.NewLine, File.ReadAllText(Path.Combine(Phone, "note.txt")))
    End Sub

End Class
