Imports Microsoft.Win32
Imports Bluetooth.Net.Sockets
Imports Bluetooth_server

''' <summary>The rules the jobs rest on: saved settings and their defaults, and whom the server pushes what.</summary>
Public Class RuleTests
    Inherits ProgramTest

    ''' <summary>
    ''' Each receiver gets its own subfolder here, named by its address.
    ''' </summary>
    Private ReadOnly Devices As String = Path.Combine(Air, "devices")

    Private Function Folder(ByVal address As String) As String
        Return Path.Combine(Devices, address)
    End Function

    Private Function Pushed(ByVal address As String) As String()
        ' A missing folder gives an empty array instead of an exception, and the sorted names make
        ' array comparisons independent of file order.
        Dim files = If(Directory.Exists(Folder(address)), Directory.GetFiles(Folder(address)), New String() {})
        Return files.Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n).ToArray()
    End Function

    ''' <summary>Starts the server, with this sending type, for a phone at RadioB and these files in the Outbox.</summary>
    Private Sub StartServer(ByVal type As clsBT.eSendingType, ByVal ParamArray outboxFiles() As String)
        For Each name In outboxFiles
            ' Each Outbox file holds its own name as text, so pushed files can be told apart.
            File.WriteAllText(Path.Combine(Outbox, name), name)
        Next
        ' The setter writes the sending type to the registry at once, so it has to run before
        ' Start for the server to use it.
        Dim settings As New clsBT
        settings.SendingType = type
        Receiver(RadioB, &H20C, Folder(RadioB))
        Start()
        form.mnuServerStart.PerformClick()
    End Sub

    Private Sub RestartServer()
        form.mnuServerStop.PerformClick()
        form.mnuServerStart.PerformClick()
    End Sub

    <Fact>
    Public Sub Settings_DefaultWhenTheRegistryHoldsNoneAndReadBackWhatTheSettersWrote()
        Dim fresh As New clsBT
        ' With no saved values the defaults are a 16 second query, a timeout of 50, PIN 1111, no
        ' PIN request and single-file sending.
        Assert.Equal({AppPath & "\Inbox", AppPath & "\Outbox", AppPath & "\DORLALIA.jpg", "00:00:16", "50", "1111", "False", "SingleFile", "True"},
                     {fresh.InboxFolderPath, fresh.OutboxFolderPath, fresh.WelcomeFile, fresh.QueryLength.ToString(), fresh.ConnectionTimeout.ToString(),
                      fresh.PIN, fresh.PINrequest.ToString(), fresh.SendingType.ToString(), fresh.ShowHelpHints.ToString()})

        fresh.QueryLength = TimeSpan.FromSeconds(40)
        fresh.SendingType = clsBT.eSendingType.MultiFile
        fresh.ShowHelpHints = False
        fresh.InboxFolderPath = "/tmp/in"
        Using key = Registry.LocalMachine.OpenSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server")
            Assert.Equal("00:00:40", key.GetValue("QueryLength"))
            ' The sending type is stored as a DWord, 2 for MultiFile, while QueryLength is stored
            ' as text such as 00:00:40.
            Assert.Equal(RegistryValueKind.DWord, key.GetValueKind("Sending type"))
            Assert.Equal(2, key.GetValue("Sending type"))
        End Using
        Dim again As New clsBT
        Assert.Equal({"00:00:40", "MultiFile", "False", "/tmp/in"},
                     {again.QueryLength.ToString(), again.SendingType.ToString(), again.ShowHelpHints.ToString(), again.InboxFolderPath})

        Registry.LocalMachine.CreateSubKey("Software\DORLALIA Software Co\BlueMarket lite\Server").SetValue("QueryLength", "soon")
        ' A QueryLength value that does not parse falls back to the 16 second default.
        Assert.Equal(TimeSpan.FromSeconds(16), New clsBT().QueryLength)
    End Sub

    <Fact>
    Public Sub Server_LeavesNotActiveDevicesAloneUntilThatListIsCleared()
        Receiver(RadioB, &H20C, Folder(RadioB))
        Dim welcome = Path.Combine(Folder(RadioB), "DORLALIA.jpg")
        Start()
        form.mnuServerStart.PerformClick()
        Assert.True(Eventually(Function() File.Exists(welcome)))
        File.Delete(welcome)

        RestartServer()
        ' After the restart RadioB is still in the not-active list, so the welcome file must not
        ' come back within the shorter wait.
        Assert.False(Eventually(Function() File.Exists(welcome), 3))

        ' Clearing the list makes RadioB a target again on the next start.
        Click(form.LinklblClearNotActDev)
        RestartServer()
        Assert.True(Eventually(Function() File.Exists(welcome)))
    End Sub

    <Fact>
    Public Sub Server_MultiSendsEveryOutboxFileButHiddenOnes()
        StartServer(clsBT.eSendingType.MultiFile, "a.txt", "b.txt", ".hidden")
        ' Three files are in the Outbox but only 2 are pushed, because .hidden is skipped.
        Assert.True(Eventually(Function() Pushed(RadioB).Length = 2))
        Assert.Equal({"a.txt", "b.txt"}, Pushed(RadioB))
    End Sub

    <Fact>
    Public Sub Server_RandomSendsOneOutboxFileOrTheWelcomeFileWhenTheOutboxIsEmpty()
        StartServer(clsBT.eSendingType.Random, "a.txt", "b.txt")
        Assert.True(Eventually(Function() form.lstNotActiveDevices.Items.Contains(RadioB)))
        Assert.Single(Pushed(RadioB))
        Assert.Contains(Pushed(RadioB)(0), New String() {"a.txt", "b.txt"})

        Directory.Delete(Outbox, True)
        Directory.CreateDirectory(Outbox)
        ' A new device is needed because RadioB is already in the not-active list and would not be
        ' pushed to again.
        Receiver("00A0C6000003", &H20C, Folder("00A0C6000003"))
        RestartServer()
        Assert.True(Eventually(Function() Pushed("00A0C6000003").Length = 1))
        Assert.Equal({"DORLALIA.jpg"}, Pushed("00A0C6000003"))
    End Sub

    <Fact>
    Public Sub SendWithPinRequest_PairsForTheTransferAndRemovesThePairingAfterIt()
        Dim settings As New clsBT
        ' PINrequest is saved before Start, so the send pairs first.
        settings.PINrequest = True
        Receiver(RadioB, &H20C, Folder(RadioB))
        Start()
        form.btnDiscover.PerformClick()
        Dim file = Path.Combine(Devices, "card.vcf")
        IO.File.WriteAllText(file, "BEGIN:VCARD")
        PickFile(file)
        form.btnSend.PerformClick()
        Assert.Equal({"card.vcf"}, Pushed(RadioB))
        ' The phone was asked for the PIN, so it keeps the pairing; this radio removes its own.
        Assert.True(AsRadio(RadioB, &H20C, Function() New BluetoothDeviceInfo(Bluetooth.Net.BluetoothAddress.Parse(RadioA))).Authenticated)
        ' RadioB still sees RadioA as authenticated, while RadioA's own record of RadioB is no
        ' longer authenticated after the send.
        Assert.False(New BluetoothDeviceInfo(Bluetooth.Net.BluetoothAddress.Parse(RadioB)).Authenticated)
    End Sub

End Class
