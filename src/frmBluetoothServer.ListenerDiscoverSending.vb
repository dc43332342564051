' Runs the form's Bluetooth work on several threads. A listener thread saves incoming OBEX objects
' into the inbox folder. A discovery thread scans for nearby devices about once a minute and
' starts one welcome-sending thread for each new phone- or computer-class device, while the
' menu-driven send pushes a chosen file to the device picked in the combo box. The threads share
' form fields: the three device lists, the bdi array bound to cbDevices, the BTConnections
' counters and the byte total lngFilesSizeTotal, and alConnectedBTdevices doubles as the lock for
' the send counter. Option Compare Text makes the exception-message comparisons below
' case-insensitive.
Option Compare Text

Imports System.Threading
Imports Bluetooth.Net
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets
Imports System.IO

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

#Region "Listener"

    ''' <summary>
    ''' Creates and starts the listener before starting the thread, because BtObexReceiving loops
    ''' only while ol.IsListening and would return at once if the thread ran first. When the radio
    ''' is not connected, nothing starts and the menus stay as they were.
    ''' </summary>
    Private Sub BtListenerActive()
        If BTRadioStatus = eBTStatus.NotConnected Then
            AddToList("Device not connected!", ObexStatusCode.NoContent)
        Else
            Try
                ol = New ObexListener(ObexTransport.Bluetooth)
                ol.Start()

                thrListener = New Thread(AddressOf BtObexReceiving)
                thrListener.Start()

                AddToList("Listener activated.", ObexStatusCode.NoContent)
                AddToLog(eBTStatus.Connected, "Listener activated.", "")
                ' The menus are switched only after both starts succeed, so after a failure Start
                ' stays enabled and the user can try again.
                mnuBtRadioReceiveStart.Enabled = False
                mnuBtRadioReceiveStop.Enabled = True
            Catch ex As Exception
                AddToList("Listener not active.", ObexStatusCode.NoContent)
                AddToLog(eBTStatus.NotConnected, "Listener not active.", "")
                Call ErrorLogger("frmBluetoothServer_BtListenerActive", Err)
            End Try
        End If
    End Sub


    Private Sub BtListenerStop()
        ' Resume Next lets every step run even if ol or thrListener was never created or the
        ' thread has already ended, so the counter and menus are always reset.
        On Error Resume Next
        ol.Stop()
        ' The abort surfaces in BtObexReceiving as an exception whose message that method checks
        ' for, so a deliberate stop is neither logged nor restarted.
        thrListener.Abort()
        ' A receive cut off between its increment and its decrement would leave the counter
        ' raised, so it is forced back to zero here.
        BTConnections.Receive.Open = 0

        AddToList("Listener not active.", ObexStatusCode.NoContent)
        AddToLog(eBTStatus.NotConnected, "Listener not active.", "")
        mnuBtRadioReceiveStart.Enabled = True
        mnuBtRadioReceiveStop.Enabled = False
    End Sub


    Public Sub BtObexReceiving()

        Dim s_add As BluetoothEndPoint
        Dim file_name As String
        Dim objContext As ObexListenerContext
        Dim objRequest As ObexListenerRequest

        ' The condition is rechecked before each object, so stopping the listener ends the loop
        ' after the current GetContext call returns or fails.
        While ol.IsListening
            Try
                objContext = ol.GetContext(0)
                StatusChanged(eBTStatus.Receiving)
                ' Raised for each accepted object and lowered only after it is written; on an
                ' exception it stays raised until BtListenerStop zeroes it.
                BTConnections.Receive.Open += 1

                ' The limit is checked after a context is accepted, so the object arriving once
                ' the total is above 500000 is not written. Exit While ends this thread, and the
                ' Finally block still sets the status back to Connected.
                If boolRegd = False Then
                    If lngFilesSizeTotal > 500000 Then
                        AddToList("Demo version allow only 500KB of file transfer. Register to get full version!", ObexStatusCode.NoContent)
                        StatusChanged(eBTStatus.Connected)
                        Exit While
                    End If
                End If

                objRequest = objContext.Request
                s_add = objContext.Request.RemoteEndPoint
                ' Only the last path segment is kept, e.g. a RawUrl2 of "/pics/a.jpg" becomes
                ' "a.jpg" and is written directly inside the inbox folder.
                file_name = Path.GetFileName(objRequest.RawUrl2.TrimStart("/"c))

                objRequest.WriteFile(BTsettings.InboxFolderPath & "\" & file_name)

                AddToList("Received from: " & s_add.Address.ToString & " - Name:" & file_name & " - Length:" & objRequest.ContentLength64 & " - Type:" & objRequest.ContentType, ObexStatusCode.NoContent)
                AddToLog(eBTStatus.Receiving, s_add.Address.ToString, file_name & " = " & ObexStatusCode.OK.ToString)

                BTConnections.Receive.Open -= 1
                ' The total counts bytes and is shared with the sending paths, so received and
                ' sent data draw on the same 500000 limit.
                lngFilesSizeTotal += objRequest.ContentLength64
            Catch ex As Exception
                ' A ThreadAbortException from BtListenerStop is recognised by its message and
                ' skipped; any other failure is logged and triggers a restart.
                If ex.Message <> "Thread was being aborted." Then
                    AddToList("Error in receiving object!", ObexStatusCode.NoContent)
                    AddToLog(eBTStatus.Receiving, ObexStatusCode.RequestTimeout.ToString, "")
                    ExLogger("frmBluetoothServer_BtObexReceiving", Err, ex)
                    RestartListener()
                End If
            Finally
                StatusChanged(eBTStatus.Connected)
            End Try
        End While

    End Sub

    ''' <summary>
    ''' Restarts only while the listener is still listening. Otherwise nothing happens. The receiving
    ''' thread calls it, so the restart runs on the form's thread, where BtListenerStop aborts the
    ''' receiving thread and not the one that goes on to start the new listener.
    ''' </summary>
    Private Sub RestartListener()
        If ol.IsListening Then
            Me.BeginInvoke(New MethodInvoker(Sub()
                                                  BtListenerStop()
                                                  BtListenerActive()
                                              End Sub))
        End If
    End Sub

    Private Sub RestartServer()
        ' Resume Next keeps the restart going when either thread field is Nothing or its thread
        ' has already finished.
        On Error Resume Next
        AddToList("Restarting server...", ObexStatusCode.NoContent)

        thrDiscovering.Abort()
        ' thrSending is overwritten by each new welcome thread, so this aborts only the most
        ' recently started one.
        thrSending.Abort()

        thrDiscovering = New Thread(AddressOf BtDeviceDiscover)
        thrDiscovering.Name = "Discovering"
        thrDiscovering.Start()

        AddToList("Server Restarted!", ObexStatusCode.NoContent)
    End Sub

#End Region

#Region "Discover"

    ''' <summary>
    ''' Each pass runs an inquiry, binds the results to cbDevices, merges suitable devices into
    ''' alActiveBTdevices and starts a welcome thread for each active device that has no send in
    ''' flight. It then sleeps 60 seconds, so disabling the timer ends the loop only after the
    ''' current pass and its sleep.
    ''' </summary>
    Private Sub BtDeviceDiscover()

        Dim j As Integer
        Dim dev_add As String

        While tDiscoverDevices.Enabled
            StatusChanged(eBTStatus.Searching)

            AddToList("Discovering Devices...", ObexStatusCode.NoContent)

            Try
                ' Lowered again in the Finally block, which also runs when the pass leaves early
                ' through Exit Try or an exception.
                BTConnections.Discover.Open += 1
                Dim bdc As New BluetoothClient

                bdc.InquiryLength = BTsettings.QueryLength
                ClearDevicesInfoBoxes()
                ' bdi is a form field, and BtRadioSending indexes it with cbDevices.SelectedIndex,
                ' which only works because UpdateCbDevices binds this same array to the combo box.
                bdi = bdc.DiscoverDevices

                'call from within another thread
                UpdateCbDevices(bdi)

                ' Adds each pass's count, so a device seen in two passes is counted twice, e.g. 3
                ' devices found twice gives a total of 6.
                iDevicesDiscoveredTotal += bdi.Length
                ' Must follow UpdateCbDevices, because it reads the devices from cbDevices.Items
                ' rather than from bdi.
                RefreshDevicesArray()

                AddToList("Done, " & bdi.Length & " Devices found. Total: " & iDevicesDiscoveredTotal, ObexStatusCode.NoContent)
                AddToLog(eBTStatus.Searching, "Devices found.: ", bdi.Length & "  Total: " & iDevicesDiscoveredTotal)

                StatusChanged(eBTStatus.Connected)

                RefreshDevicesList()

                If alActiveBTdevices.Count = 0 Then Exit Try
NextInList:
                ' Devices already present in alConnectedBTdevices are skipped, so restarting the
                ' loop from index 0 after a wait does not start a second send to the same address.
                For j = 0 To alActiveBTdevices.Count - 1
                    ' When the number of sends in flight reaches Send.Max (e.g. 2 of 2), the loop
                    ' waits one second, adds 1 to the waiting counter shown in lblTdiscover, and
                    ' restarts from the first device.
                    If BTConnections.Send.Open >= BTConnections.Send.Max Then
                        Thread.Sleep(1000)
                        UpdateLblTdiscover(CInt(lblTdiscover.Text) + 1)
                        GoTo NextInList
                    Else
                        Try
                            dev_add = CType(alActiveBTdevices(j), BluetoothDeviceInfo).DeviceAddress.ToString

                            If alConnectedBTdevices.Contains(dev_add) = False Then
                                ' do the work in a new thread
                                thrSending = New Thread(AddressOf BtRadioServerWelcomeSending)
                                ' The thread name carries the device address;
                                ' BtRadioServerWelcomeSending parses it back with
                                ' BluetoothAddress.Parse and removes it from alConnectedBTdevices,
                                ' so both sides depend on this exact string.
                                thrSending.Name = dev_add
                                ' The welcome thread lowers this counter again in its Finally
                                ' block. The increment happens here, after Start, not inside the
                                ' thread, under the lock that its Finally block takes too.
                                SyncLock alConnectedBTdevices
                                    thrSending.Start()
                                    BTConnections.Send.Open += 1
                                    ' The address stays in this list until the welcome thread's
                                    ' Finally block removes it, which marks the device as having a
                                    ' send in flight.
                                    alConnectedBTdevices.Add(dev_add)
                                End SyncLock
                            End If
                        Catch ex As Exception
                            Call ExLogger("frmBluetoothServer_BtDeviceDiscover_ThreadStart", Err, ex)
                        End Try
                    End If
                Next
            Catch ex As Exception
                AddToList("Error in devices discover!", ObexStatusCode.NoContent)
                AddToLog(eBTStatus.Searching, "Error in devices discover!", "")
                StatusChanged(eBTStatus.Connected)
                ExLogger("frmBluetoothServer_BtDeviceDiscover", Err, ex)
            Finally
                BTConnections.Discover.Open -= 1
            End Try

            Thread.Sleep(60000)
        End While
    End Sub


    ''' <summary>
    ''' Runs synchronously on the form's thread through Invoke, so the labels are empty before
    ''' discovery continues.
    ''' </summary>
    Private Sub ClearDevicesInfoBoxes()
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.lblDevClass.InvokeRequired Then
            Dim d As New ClearDevInfoCallback(AddressOf ClearDevicesInfoBoxes)
            Me.Invoke(d)
        Else
            lblDevClass.Text = ""
            lblDevName.Text = ""
            lblDevAddress.Text = ""
            lblDevConnected.Text = ""
            lblDevAuthent.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Checks lblDevClass although it clears other labels; every control on the form shares the
    ''' form's thread, so any one of them answers InvokeRequired.
    ''' </summary>
    Private Sub ClearRadioInfoBoxes()
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.lblDevClass.InvokeRequired Then
            Dim d As New ClearRadioInfoCallback(AddressOf ClearRadioInfoBoxes)
            Me.Invoke(d)
        Else
            lblBTManufacturer.Text = ""
            lblBTClassOfDevice.Text = ""
            lblBTDeviceSupported.Text = ""
            lblBTDeviceName.Text = ""
            txtBTDeviceAddress.Text = ""
            lblBTDeviceMode.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Copies discovered devices from the combo box into alActiveBTdevices, keeping only the listed
    ''' phone and computer classes plus Uncategorized. A device already in either list is skipped,
    ''' so a device moved to the not-active list after a welcome attempt is not picked up again by
    ''' later passes.
    ''' </summary>
    Private Sub RefreshDevicesArray()
        Dim j As Integer

        Try
            For j = 0 To cbDevices.Items.Count - 1
                Select Case CType(cbDevices.Items(j), BluetoothDeviceInfo).ClassOfDevice.Device

                    Case DeviceClass.CellPhone, DeviceClass.Computer, DeviceClass.CordlessPhone, _
                            DeviceClass.DesktopComputer, DeviceClass.HandheldComputer, DeviceClass.LaptopComputer, _
                            DeviceClass.PdaComputer, DeviceClass.Phone, DeviceClass.ServerComputer, DeviceClass.SmartPhone, _
                            DeviceClass.Uncategorized

                        If alActiveBTdevices.Contains(cbDevices.Items(j)) = False And alNotActiveBTdevices.Contains(cbDevices.Items(j)) = False Then
                            alActiveBTdevices.Add(cbDevices.Items(j))
                        End If

                End Select
            Next
        Catch ex As Exception
            ErrorLogger("frmBluetoothServer_RefreshDevicesArray", Err)
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds both list boxes from the two ArrayLists, showing each device's address. It is
    ''' called from the discovery and welcome threads, so it re-invokes itself on the form's thread.
    ''' </summary>
    Private Sub RefreshDevicesList()
        ' Resume Next means a failing entry is skipped and the rest of the lists are still filled.
        On Error Resume Next
        Dim j As Integer

        If lstActiveDevices.InvokeRequired Then
            Dim d As New RefreshDevLstCallback(AddressOf RefreshDevicesList)
            Me.Invoke(d)
        Else
            lstActiveDevices.Items.Clear()
            lstNotActiveDevices.Items.Clear()

            ' fill the active devices list
            For j = 0 To alActiveBTdevices.Count - 1
                lstActiveDevices.Items.Add(CType((alActiveBTdevices.Item(j)), BluetoothDeviceInfo).DeviceAddress.ToString)
            Next

            j = 0
            ' fill the non-active devices list
            For j = 0 To alNotActiveBTdevices.Count - 1
                lstNotActiveDevices.Items.Add(CType((alNotActiveBTdevices.Item(j)), BluetoothDeviceInfo).DeviceAddress.ToString)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clearing the active list lets the next discovery pass rebuild it from the combo box,
    ''' skipping devices in the not-active list.
    ''' </summary>
    Private Sub LinklblClearActDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinklblClearActDev.Click
        lstActiveDevices.Items.Clear()
        alActiveBTdevices.Clear()
    End Sub

    ''' <summary>
    ''' Clearing the not-active list lets devices that already had a welcome attempt be added as
    ''' active again and receive another welcome on the next pass.
    ''' </summary>
    Private Sub LinklblClearNotActDev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinklblClearNotActDev.Click
        lstNotActiveDevices.Items.Clear()
        alNotActiveBTdevices.Clear()
    End Sub


    Private Sub UpdateLblTdiscover(ByVal text As String)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.lblTdiscover.InvokeRequired Then
            Dim d As New TdiscoverCallback(AddressOf UpdateLblTdiscover)
            Me.lblTdiscover.Invoke(d, New Object() {text})
        Else
            Me.lblTdiscover.Text = text
        End If
    End Sub

    ''' <summary>
    ''' DisplayMember and ValueMember are set before DataSource so the binding uses them as soon as
    ''' the list is attached, and the combo keeps the same order as the bound array.
    ''' </summary>
    Private Sub UpdateCbDevices(ByVal datasource As Object)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.cbDevices.InvokeRequired Then
            Dim d As New cbDevicesCallback(AddressOf UpdateCbDevices)
            Me.cbDevices.Invoke(d, New Object() {datasource})
        Else
            cbDevices.DisplayMember = "DeviceName"
            cbDevices.ValueMember = "DeviceAddress"
            cbDevices.DataSource = datasource
        End If
    End Sub

#End Region

#Region "Sending"

    ''' <summary>
    ''' Pushes one file to the given address as an OBEX PUT, using the same counter, PIN and logging
    ''' steps as the other send paths.
    ''' </summary>
    Private Sub BTsending(ByVal dev_address As BluetoothAddress, ByVal file_path As String)

        StatusChanged(eBTStatus.Sending)

        Dim objRemoteDevice As New BluetoothDeviceInfo(dev_address)
        Dim file_name As String = Path.GetFileName(file_path)

        Try
            Dim oWebRequest As ObexWebRequest
            Dim oWebResponse As ObexWebResponse
            Dim url As Uri
            ' The send counter is always changed under the alConnectedBTdevices lock, matching the
            ' discovery loop and the welcome threads that read and change it too.
            SyncLock alConnectedBTdevices
                BTConnections.Send.Open += 1
            End SyncLock
            url = New Uri("obex://" & objRemoteDevice.DeviceAddress.ToString & "/" & Path.GetFileName(file_name))

            oWebRequest = New ObexWebRequest(url)
            ' The setting is multiplied by 1000 because the request's Timeout is in milliseconds,
            ' so a setting of 30 gives 30000.
            oWebRequest.Timeout = BTsettings.ConnectionTimeout * 1000
            oWebRequest.ReadFile(file_path)

            Dim pinRequest As BluetoothWin32Authentication = Nothing
            ' The PIN handler is created before GetResponse so it is active while the connection
            ' is made and can answer a pairing request with the configured PIN.
            If BTsettings.PINrequest Then pinRequest = New BluetoothWin32Authentication(objRemoteDevice.DeviceAddress, BTsettings.PIN)

            ' GetResponse performs the transfer and blocks until the device answers or the timeout
            ' passes.
            oWebResponse = CType(oWebRequest.GetResponse(), ObexWebResponse)

            AddToList("Sending to... Name:" & objRemoteDevice.DeviceName.ToString & " - Address:" & objRemoteDevice.DeviceAddress.ToString & " - File:" & file_name, oWebResponse.StatusCode)
            AddToLog(eBTStatus.Sending, objRemoteDevice.DeviceAddress.ToString, file_name & " = " & oWebResponse.StatusCode.ToString)
            ' Adds the request's content length in bytes to the shared total that the 500000 limit
            ' checks use.
            lngFilesSizeTotal += oWebRequest.ContentLength

            oWebResponse.Close()


            ' On success the PIN handler is disposed and the device is removed from the system's
            ' paired devices.
            If BTsettings.PINrequest Then
                pinRequest.Dispose()
                BluetoothSecurity.RemoveDevice(objRemoteDevice.DeviceAddress)
            End If

        Catch ex As Exception
            AddToList("Error sending.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Sending, "Error sending.", ObexStatusCode.BadRequest.ToString)
            ExLogger("frmBluetoothServer_BTsending", Err, ex)
        Finally
            SyncLock alConnectedBTdevices
                BTConnections.Send.Open -= 1
            End SyncLock
        End Try

        StatusChanged(eBTStatus.Connected)

    End Sub


    ''' <summary>
    ''' Runs on the form's thread from the menu, so the dialog and the blocking transfer both hold
    ''' the form until they finish. It refuses to start when boolRegd is False and the shared total
    ''' is already above 500000.
    ''' </summary>
    Private Sub BtRadioSending()

        If boolRegd = False Then
            If lngFilesSizeTotal > 500000 Then
                AddToList("Demo version allow only 500KB of file transfer. Register to get full version!", ObexStatusCode.NoContent)
                Exit Sub
            End If
        End If

        Dim MyReader As New OpenFileDialog

        With MyReader
            .AddExtension = True
            .CheckFileExists = True
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|" & _
                        "Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|" & _
                        "Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|" & _
                        "Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|" & _
                        "All files (*.*)|*.*"
            ' FilterIndex is 1-based, so 5 selects the fifth pair, "All files (*.*)".
            .FilterIndex = 5
            .InitialDirectory = Directory.GetCurrentDirectory()
            .Multiselect = False
            .Title = "Select file to send"
        End With

        If MyReader.ShowDialog() = DialogResult.OK Then

            StatusChanged(eBTStatus.Sending)

            ' The wait cursor is set back to default after the Try block, so it is reset on
            ' success and on failure.
            Cursor.Current = Cursors.WaitCursor
            Try
                Dim oWebRequest As ObexWebRequest
                Dim oWebResponse As ObexWebResponse
                Dim url As Uri
                SyncLock alConnectedBTdevices
                    BTConnections.Send.Open += 1
                End SyncLock
                ' Relies on the combo box being bound to bdi, so SelectedIndex points at the same
                ' device in both. With no selection SelectedIndex is -1, indexing bdi throws and
                ' the Catch reports "Error sending.".
                url = New Uri("obex://" & bdi(cbDevices.SelectedIndex).DeviceAddress.ToString & "/" & Path.GetFileName(MyReader.FileName))

                oWebRequest = New ObexWebRequest(url)
                oWebRequest.Timeout = BTsettings.ConnectionTimeout * 1000
                oWebRequest.ReadFile(MyReader.FileName)

                Dim pinRequest As BluetoothWin32Authentication = Nothing
                If BTsettings.PINrequest Then pinRequest = New BluetoothWin32Authentication(bdi(cbDevices.SelectedIndex).DeviceAddress, BTsettings.PIN)

                oWebResponse = CType(oWebRequest.GetResponse(), ObexWebResponse)

                AddToList("Sending to... Name:" & bdi(cbDevices.SelectedIndex).DeviceName.ToString & " - Address:" & bdi(cbDevices.SelectedIndex).DeviceAddress.ToString & " - File:" & Path.GetFileName(MyReader.FileName), oWebResponse.StatusCode)
                AddToLog(eBTStatus.Sending, bdi(cbDevices.SelectedIndex).DeviceAddress.ToString, Path.GetFileName(MyReader.FileName) & " = " & oWebResponse.StatusCode.ToString)
                lngFilesSizeTotal += oWebRequest.ContentLength

                oWebResponse.Close()

                If BTsettings.PINrequest Then
                    pinRequest.Dispose()
                    BluetoothSecurity.RemoveDevice(bdi(cbDevices.SelectedIndex).DeviceAddress)
                End If

            Catch ex As Exception
                AddToList("Error sending.", ObexStatusCode.NoContent)
                AddToLog(eBTStatus.Sending, "Error sending.", ObexStatusCode.BadRequest.ToString)
                ExLogger("frmBluetoothServer_BtRadioSending", Err, ex)
            Finally
                SyncLock alConnectedBTdevices
                    BTConnections.Send.Open -= 1
                End SyncLock
            End Try

            Cursor.Current = Cursors.Default

            StatusChanged(eBTStatus.Connected)

        End If
    End Sub

    ''' <summary>
    ''' Runs on a thread named after the target address and sends according to
    ''' BTsettings.SendingType: the welcome file, one random outbox file, or every outbox file.
    ''' After a response or an error the device moves to the not-active list, and the Finally block
    ''' releases its send slot and address.
    ''' </summary>
    Private Sub BtRadioServerWelcomeSending()

        If boolRegd = False Then
            If lngFilesSizeTotal > 500000 Then
                AddToList("Demo version allow only 500KB of file transfer. Register to get full version!", ObexStatusCode.NoContent)
                Exit Sub
            End If
        End If

        Dim objRemoteDevice As BluetoothDeviceInfo = Nothing

        Try
            StatusChanged(eBTStatus.Sending)

            Dim dev_address As BluetoothAddress
            ' The thread name set by BtDeviceDiscover is the only source of the target address.
            dev_address = BluetoothAddress.Parse(Thread.CurrentThread.Name)
            objRemoteDevice = New BluetoothDeviceInfo(dev_address)

            ' A SendingType other than these three sends nothing and leaves the device in the
            ' active list, so it is tried again on the next discovery pass.
            Select Case BTsettings.SendingType

                Case clsBT.eSendingType.SingleFile
                    Dim oWebRequest As ObexWebRequest
                    Dim oWebResponse As ObexWebResponse
                    Dim url As Uri
                    url = New Uri("obex://" & Thread.CurrentThread.Name & "/" & Path.GetFileName(BTsettings.WelcomeFile))

                    oWebRequest = New ObexWebRequest(url)
                    oWebRequest.Timeout = BTsettings.ConnectionTimeout * 1000
                    oWebRequest.ReadFile(BTsettings.WelcomeFile)

                    Dim pinRequest As BluetoothWin32Authentication = Nothing
                    If BTsettings.PINrequest Then pinRequest = New BluetoothWin32Authentication(objRemoteDevice.DeviceAddress, BTsettings.PIN)

                    oWebResponse = CType(oWebRequest.GetResponse(), ObexWebResponse)

                    ' The device moves to the not-active list once a response arrives, whatever
                    ' its status code, so it gets no further welcome until that list is cleared.
                    If alNotActiveBTdevices.Contains(objRemoteDevice) = False Then alNotActiveBTdevices.Add(objRemoteDevice)
                    alActiveBTdevices.Remove(objRemoteDevice)

                    AddToList("Sending to... Name:" & objRemoteDevice.DeviceName.ToString & " - Address:" & objRemoteDevice.DeviceAddress.ToString & " - File:" & Path.GetFileName(BTsettings.WelcomeFile), oWebResponse.StatusCode)
                    AddToLog(eBTStatus.Sending, objRemoteDevice.DeviceAddress.ToString, Path.GetFileName(BTsettings.WelcomeFile) & " = " & oWebResponse.StatusCode.ToString)
                    lngFilesSizeTotal += oWebRequest.ContentLength
                    oWebResponse.Close()
                    If BTsettings.PINrequest Then
                        pinRequest.Dispose()
                        BluetoothSecurity.RemoveDevice(objRemoteDevice.DeviceAddress)
                    End If

                Case clsBT.eSendingType.Random
                    Dim fil_array() As String = Directory.GetFiles(BTsettings.OutboxFolderPath)
                    ' An empty outbox falls back to a one-element array holding the welcome file,
                    ' so there is always something to send.
                    If fil_array.Length = 0 Then
                        ReDim fil_array(0)
                        fil_array(0) = BTsettings.WelcomeFile
                    End If
                    Dim icont As Integer = fil_array.Length
                    Dim iex As Integer

                    If icont > 1 Then
                        Randomize()
                        ' Rnd returns a value from 0 up to but not including 1, so iex ranges over
                        ' 0 to icont-1, e.g. with 4 files and Rnd 0.73, Int(2.92) gives 2.
                        iex = CInt(Int((icont) * Rnd()))
                    Else
                        iex = 0
                    End If

                    Dim oWebRequest As ObexWebRequest
                    Dim oWebResponse As ObexWebResponse
                    Dim url As Uri
                    url = New Uri("obex://" & Thread.CurrentThread.Name & "/" & Path.GetFileName(fil_array(iex)))

                    oWebRequest = New ObexWebRequest(url)
                    oWebRequest.Timeout = BTsettings.ConnectionTimeout * 1000
                    oWebRequest.ReadFile(fil_array(iex))

                    Dim pinRequest As BluetoothWin32Authentication = Nothing
                    If BTsettings.PINrequest Then pinRequest = New BluetoothWin32Authentication(objRemoteDevice.DeviceAddress, BTsettings.PIN)

                    oWebResponse = CType(oWebRequest.GetResponse(), ObexWebResponse)

                    If alNotActiveBTdevices.Contains(objRemoteDevice) = False Then alNotActiveBTdevices.Add(objRemoteDevice)
                    alActiveBTdevices.Remove(objRemoteDevice)

                    AddToList("Sending to... Name:" & objRemoteDevice.DeviceName.ToString & " - Address:" & objRemoteDevice.DeviceAddress.ToString & " - File:" & Path.GetFileName(fil_array(iex)), oWebResponse.StatusCode)
                    AddToLog(eBTStatus.Sending, objRemoteDevice.DeviceAddress.ToString, Path.GetFileName(fil_array(iex)) & " = " & oWebResponse.StatusCode.ToString)
                    lngFilesSizeTotal += oWebRequest.ContentLength
                    oWebResponse.Close()
                    If BTsettings.PINrequest Then
                        pinRequest.Dispose()
                        BluetoothSecurity.RemoveDevice(objRemoteDevice.DeviceAddress)
                    End If

                Case clsBT.eSendingType.MultiFile
                    ' Each file in the outbox goes out as its own request with its own PIN
                    ' handler, in the order GetFiles returns them.
                    Dim diMain As New DirectoryInfo(BTsettings.OutboxFolderPath)

                    ' With an empty outbox nothing is sent and the device stays active, because it
                    ' is moved to the not-active list only inside this loop.
                    For Each fi As FileInfo In diMain.GetFiles()
                        Dim oWebRequest As ObexWebRequest
                        Dim oWebResponse As ObexWebResponse
                        Dim url As Uri
                        ' Only a file whose attributes equal Hidden alone is skipped; a file that
                        ' is Hidden and Archive has a different value and is sent.
                        If fi.Attributes <> FileAttributes.Hidden Then
                            url = New Uri("obex://" & Thread.CurrentThread.Name & "/" & fi.Name)

                            oWebRequest = New ObexWebRequest(url)
                            oWebRequest.Timeout = BTsettings.ConnectionTimeout * 1000
                            oWebRequest.ReadFile(fi.FullName)

                            Dim pinRequest As BluetoothWin32Authentication = Nothing
                            If BTsettings.PINrequest Then pinRequest = New BluetoothWin32Authentication(objRemoteDevice.DeviceAddress, BTsettings.PIN)

                            oWebResponse = CType(oWebRequest.GetResponse(), ObexWebResponse)

                            If alNotActiveBTdevices.Contains(objRemoteDevice) = False Then alNotActiveBTdevices.Add(objRemoteDevice)
                            alActiveBTdevices.Remove(objRemoteDevice)

                            AddToList("Sending to... Name:" & objRemoteDevice.DeviceName.ToString & " - Address:" & objRemoteDevice.DeviceAddress.ToString & " - File:" & fi.Name, oWebResponse.StatusCode)
                            AddToLog(eBTStatus.Sending, objRemoteDevice.DeviceAddress.ToString, fi.Name & " = " & oWebResponse.StatusCode.ToString)
                            lngFilesSizeTotal += oWebRequest.ContentLength
                            oWebResponse.Close()
                            If BTsettings.PINrequest Then
                                pinRequest.Dispose()
                                BluetoothSecurity.RemoveDevice(objRemoteDevice.DeviceAddress)
                            End If
                        End If
                    Next

            End Select

        Catch ex As Exception
            ' On failure the device is moved to the not-active list just as on success, so it gets
            ' one attempt per stay in the active list.
            If alNotActiveBTdevices.Contains(objRemoteDevice) = False Then alNotActiveBTdevices.Add(objRemoteDevice)
            alActiveBTdevices.Remove(objRemoteDevice)
            AddToList("Error sending.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Sending, "Error sending.", ObexStatusCode.BadRequest.ToString)
            ' This message is still reported in the list and log but is not passed to ExLogger;
            ' the comparison ignores case under Option Compare Text.
            If ex.Message <> "Index was outside the bounds of the array." Then ExLogger("frmBluetoothServer_BtRadioServerWelcomeSending", Err, ex)
        Finally
            ' Releases the slot under the same lock the discovery loop used to take it, and
            ' removes the address so a later pass can start a new send to it.
            SyncLock alConnectedBTdevices
                BTConnections.Send.Open -= 1
                alConnectedBTdevices.Remove(Thread.CurrentThread.Name)
            End SyncLock
            ' Redraws both lists so the move from active to not-active shows at once, not only
            ' after the next discovery pass.
            RefreshDevicesList()
            StatusChanged(eBTStatus.Connected)
        End Try
    End Sub

#End Region

End Class
