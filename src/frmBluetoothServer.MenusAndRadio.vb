' Handles the main window's menus, the tray icon's context menu, and the start-up and shutdown of
' a Bluetooth OBEX server form. Menu clicks are routed to the radio, discovery, settings and
' server routines, and most of these first check that the shared radio reference br was found.
' Load reads three registry flags and may hold start-up behind a password check. It then
' initialises the radio and can start the server, which launches a discovery thread and the
' discovery and remember timers. The form-level fields br, bdi, BTsettings, the thread fields and
' the BTConnections counters are shared across these routines, and ExitCleanout stops and clears
' them when the program ends. Worker threads report back through AddToList and StatusChanged,
' which re-invoke themselves on the UI thread.
Option Compare Text

Imports System.Threading
Imports System.IO
Imports Microsoft.Win32

Imports Bluetooth.Net
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets



Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

    'for testing method
    Public Shared Sub ObexPushAddressString(ByVal addressAsString As String, ByVal filenamewithextension As String, ByVal filetext As String)
        ' Obex push to the device's address
        Dim uriWithAddress = New Uri("obex-push://" + addressAsString + "/" + filenamewithextension)
        Dim request = New ObexWebRequest(uriWithAddress)
        ' create a stream to write the file content
        Using rs As IO.Stream = request.GetRequestStream()
            ' write the content to the stream 
            Using wr As IO.StreamWriter = New IO.StreamWriter(rs)
                ' Write your content.
                wr.WriteLine(filetext)
            End Using
        End Using
        ' The Using blocks have already disposed the writer and the stream, so filetext and the
        ' newline that WriteLine adds are flushed into the request before GetResponse sends it and
        ' waits for the device's reply.
        Dim response = CType(request.GetResponse, ObexWebResponse)
        ' The response status is not inspected, so only an exception thrown by GetResponse reaches
        ' the caller.
        response.Close()
    End Sub

#Region "Bluetooth Radio Menu"

    ''' <summary>
    ''' Each of the three mode items passes its RadioMode to BtRadioModeChanged, which then re-ticks
    ''' the menus from the mode the radio actually reports.
    ''' </summary>
    Private Sub mnuBtRadioModeDiscoverable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtRadioModeDiscoverable.Click
        BtRadioModeChanged(RadioMode.Discoverable)
    End Sub

    Private Sub mnuBtRadioModeConnectable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtRadioModeConnectable.Click
        BtRadioModeChanged(RadioMode.Connectable)
    End Sub

    Private Sub mnuBtRadioModePowerOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtRadioModePowerOff.Click
        BtRadioModeChanged(RadioMode.PowerOff)
    End Sub

    Private Sub mnuBtRadioReadInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtRadioReadInfo.Click
        BtRadioReadInfo()
    End Sub

    ''' <summary>
    ''' Starting and stopping reception are handed to BtListenerActive and BtListenerStop.
    ''' </summary>
    Private Sub mnuBtRadioReceiveStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtRadioReceiveStart.Click
        BtListenerActive()
    End Sub

    Private Sub mnuBtRadioReceiveStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtRadioReceiveStop.Click
        BtListenerStop()
    End Sub

#End Region

#Region "Bluetooth Devices Menu"

    ''' <summary>
    ''' Runs the device inquiry on the UI thread, so the window stays busy for the inquiry length
    ''' taken from BTsettings, and then binds the devices found to cbDevices.
    ''' </summary>
    Private Sub mnuBtDeviceDiscover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtDeviceDiscover.Click
        ' br is set by RadioInitialization, and Nothing there means no supported radio was found,
        ' so discovery is refused with a message.
        If br Is Nothing Then
            AddToList("Device not connected!", ObexStatusCode.NoContent)
            Exit Sub
        End If
        StatusChanged(eBTStatus.Searching)
        Cursor.Current = Cursors.WaitCursor
        AddToList("Discovering Devices...", ObexStatusCode.NoContent)
        Try
            ' The Discover counter is raised before any work and lowered in Finally, so it returns
            ' to its earlier value even when discovery throws.
            BTConnections.Discover.Open += 1

            ' create a bluetooth client
            Dim bc As BluetoothClient
            ' This local bc hides the form-level bc field, which RadioInitialization sets and
            ' which is left untouched here.
            bc = New BluetoothClient

            ' get the discovery length as specified in extensions under controlpanel
            bc.InquiryLength = BTsettings.QueryLength

            ' The device labels are cleared before rebinding, so that stale details from an
            ' earlier selection do not stay on screen.
            ClearDevicesInfoBoxes()
            ' NOTE: The count is just a guide, it doesn't specify the max devices which may be returned
            bdi = bc.DiscoverDevices(5)

            ' DisplayMember and ValueMember are set before DataSource, so the list shows each
            ' device's name while SelectedValue yields its address; both are property names of the
            ' items in bdi.
            cbDevices.DisplayMember = "DeviceName"
            cbDevices.ValueMember = "DeviceAddress"
            cbDevices.DataSource = bdi
            ' An empty result is still reported normally, for example "Done, 0 Devices found.".
            AddToList("Done, " & bdi.Length & " Devices found.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Searching, "Devices found.: ", bdi.Length)
        Catch ex As Exception
            AddToList("Error in devices discover!", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Searching, "Error in devices discover!")
            ErrorLogger("frmBluetoothServer_mnuBtDeviceDiscover_Click", Err)
        Finally
            BTConnections.Discover.Open -= 1
        End Try
        ' The cursor and status are restored after the Try, so the status goes back to Connected
        ' whether discovery succeeded or failed.
        Cursor.Current = Cursors.Default
        StatusChanged(eBTStatus.Connected)
    End Sub

    Private Sub mnuBtDeviceReadInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtDeviceReadInfo.Click
        BtDeviceReadInfo()
    End Sub

#End Region

#Region "Main form - File menu"

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub mnuBtRadioSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBtRadioSend.Click
        If br Is Nothing Then
            AddToList("Device not connected!", ObexStatusCode.NoContent)
            Exit Sub
        End If
        ' Sending is only attempted once a radio exists; the work itself happens in
        ' BtRadioSending.
        BtRadioSending()
    End Sub

#End Region

#Region "Main form - Options menu"

    ''' <summary>
    ''' After OK, the password values are reloaded from the registry along with the extension
    ''' settings, which refreshes the fields that Load compares; Cancel changes nothing.
    ''' </summary>
    Private Sub mnuSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettings.Click
        Dim frmOpt As New frmSettings
        frmOpt.ShowDialog()
        Select Case frmOpt.DialogResult
            Case Windows.Forms.DialogResult.OK
                'read new reg. value from registry
                ReadRegPassProtection()
                'reset extension setting values
                BTsettings.ReReadSettingsValues()
            Case Windows.Forms.DialogResult.Cancel
        End Select
    End Sub

    Private Sub mnuServerOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServerOptions.Click
        Dim frmOpt As New frmServerOptions
        frmOpt.ShowDialog()
        Select Case frmOpt.DialogResult
            Case Windows.Forms.DialogResult.OK
                'reset extension setting values
                BTsettings.ReReadServerOptionsValues()
            Case Windows.Forms.DialogResult.Cancel
        End Select
    End Sub

    Private Sub mnuServerStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServerStart.Click
        ServerStart()
    End Sub

    Private Sub mnuServerStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuServerStop.Click
        ServerStop()
    End Sub

#End Region

#Region "Main form - Help menu"

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim frmAbout As New frmAbout
        frmAbout.ShowDialog()
    End Sub

    ''' <summary>
    ''' The first attempt puts the radio's address into the mail body. When br is Nothing that line
    ''' throws, and the second attempt writes Unknown instead. Only when the shell cannot open a
    ''' mailto link at all does a message box appear.
    ''' </summary>
    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        Try
            Process.Start("mailto:info@vendor.example?subject=" & _
                            Application.ProductName & " " & _
                            Application.ProductVersion & " - registration request" & _
                            "&body=User: " & br.LocalAddress.ToString)
        Catch
            Try
                Process.Start("mailto:info@vendor.example?subject=" & _
                            Application.ProductName & " " & _
                            Application.ProductVersion & " - registration request" & _
                            "&body=User: Unknown")
            Catch
                MsgBox("Error during registration process!" & vbCrLf & _
                       "Please contact us at: info@vendor.example for registration informations.", _
                       MsgBoxStyle.Critical + vbOKOnly, "Registration")
                Exit Sub
            End Try
        End Try
    End Sub

    Private Sub mnuShowHints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowHints.Click
        ' The menu tick is flipped first and then copied to the tooltips and to the stored
        ' setting, so the tick is the value everything else follows.
        mnuShowHints.Checked = Not mnuShowHints.Checked
        Me.ToolTip1.Active = mnuShowHints.Checked
        Try
            BTsettings.ShowHelpHints = mnuShowHints.Checked
        Catch ex As Exception
            ' A user who may not write HKEY_LOCAL_MACHINE keeps the new state until the program ends.
            ExLogger("frmBluetoothServer_mnuShowHints_Click", Err, ex)
        End Try
    End Sub

    Private Sub mnuLogViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogViewer.Click
        ' Each click opens a new non-modal viewer, so several can be open at the same time; the IO
        ' explorer items work the same way.
        Dim frmNew As New frmLogViewer
        frmNew.Show()
    End Sub

    Private Sub mnuIOExplorer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIOExplorer.Click
        Dim frmIOWin As New frmIOExplorer
        frmIOWin.Show()
    End Sub

    Private Sub mnuContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContents.Click
        ' Sending F1 lets HelpProvider1, whose help file Load sets, open the help as if the user
        ' had pressed the key.
        SendKeys.Send("{F1}")
    End Sub

#End Region

#Region "Context menu for Notify Icon"

    Private Sub mnuContextNotifyShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextNotifyShow.Click
        Try
            ' Restoring from the tray puts the form back in the taskbar before un-minimizing it; a
            ' form that is not minimized is only brought to the front.
            If Me.WindowState = FormWindowState.Minimized Then
                Me.ShowInTaskbar = True
                Me.WindowState = FormWindowState.Normal
            End If
            Me.Activate()
        Catch ex As Exception
            ErrorLogger("frmBluetoothServer_mnuContextNotifyShow_Click", Err)
        End Try
    End Sub

    Private Sub mnuContextNotifyExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextNotifyExit.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Unlike mnuSettings_Click, this handler does not call ReadRegPassProtection after OK, so only
    ''' the extension settings are reloaded.
    ''' </summary>
    Private Sub mnuContextNotifySettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextNotifySettings.Click
        Dim frmOpt As New frmSettings
        frmOpt.ShowDialog()
        Select Case frmOpt.DialogResult
            Case Windows.Forms.DialogResult.OK
                'reset extension setting values
                BTsettings.ReReadSettingsValues()
            Case Windows.Forms.DialogResult.Cancel
        End Select
    End Sub

    Private Sub mnuContextNotifyServerOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextNotifyServerOptions.Click
        Dim frmOpt As New frmServerOptions
        frmOpt.ShowDialog()
        Select Case frmOpt.DialogResult
            Case Windows.Forms.DialogResult.OK
                'reset extension setting values
                BTsettings.ReReadServerOptionsValues()
            Case Windows.Forms.DialogResult.Cancel
        End Select
    End Sub

    Private Sub mnuContextNotifyIOExplorer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextNotifyIOExplorer.Click
        Dim frmIOWin As New frmIOExplorer
        frmIOWin.Show()
    End Sub

    Private Sub mnuContextNotifyLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextNotifyLog.Click
        Dim frmNew As New frmLogViewer
        frmNew.Show()
    End Sub

#End Region

#Region "Registry Read"

    ''' <summary>
    ''' Reads the three start-up flags before Load consults boolMoveToTray, boolPasswordProtected or
    ''' boolServerStart.
    ''' </summary>
    Private Sub ReadAllReg()
        ReadRegMoveToTray()
        ReadRegPassProtection()
        ReadRegStartServer()
    End Sub

    ''' <summary>
    ''' Protection is on only when both Mlu and Mlp under the same HKLM key hold text; the flag
    ''' starts False, and any failure or blank value leaves it False.
    ''' </summary>
    Private Sub ReadRegPassProtection()
        Dim rk As RegistryKey = Registry.LocalMachine
        Dim rj As RegistryKey = Registry.LocalMachine
        boolPasswordProtected = False
        ' check first reg key: PP, SubKey: Mlu - user name
        Try
            ' OpenSubKey returns Nothing for a missing key, so the following GetValue throws and
            ' the Catch reports that there is no protection.
            rk = rk.OpenSubKey("Software\Microsoft\.NETFramework\PP")
            Dim objrlm As Object = rk.GetValue("Mlu")
            rk.Close()
            ' The user name is stored before the password is read, so if that later read fails,
            ' strPassUserName keeps this value while the flag stays False.
            If objrlm <> "" Then
                strPassUserName = objrlm
            Else
                boolPasswordProtected = False
                Exit Sub
            End If
        Catch
            boolPasswordProtected = False
            Exit Sub
        End Try
        ' check first reg key: PP, SubKey: Mlp - the password's salted hash
        Try
            ' The same key is opened again through a second handle, because rk was closed after
            ' the user name was read.
            rj = rj.OpenSubKey("Software\Microsoft\.NETFramework\PP")
            Dim objrlm As Object = rj.GetValue("Mlp")
            rj.Close()
            If objrlm <> "" Then
                ' The stored salted hash is kept as it is, because Load passes it to HashPassword
                ' and compares the result with it.
                strPassPassword = objrlm
                boolPasswordProtected = True
            Else
                boolPasswordProtected = False
            End If
        Catch
            boolPasswordProtected = False
        End Try
    End Sub

    Private Sub ReadRegMoveToTray()
        Dim regMoveToTray As RegistryKey = Registry.LocalMachine
        boolMoveToTray = False
        Try
            regMoveToTray = regMoveToTray.OpenSubKey("Software\QuavoVel\BlueMarket lite\Options")
            ' A missing value gives Nothing, which CType turns into False. A DWORD of 1 gives True
            ' and 0 gives False, while a value that cannot convert throws and also ends as False.
            Dim reg As Object = regMoveToTray.GetValue("Auto move to tray")
            regMoveToTray.Close()
            boolMoveToTray = CType(reg, Boolean)
        Catch
            boolMoveToTray = False
        End Try
    End Sub

    ''' <summary>
    ''' Unlike ReadRegMoveToTray, the flag is not cleared before the Try, but a missing key or a
    ''' value that cannot convert still sets it to False.
    ''' </summary>
    Private Sub ReadRegStartServer()
        Dim regStartServer As RegistryKey = Registry.LocalMachine
        Dim reg As Object
        Try
            regStartServer = regStartServer.OpenSubKey("Software\QuavoVel\BlueMarket lite\Options")
            reg = regStartServer.GetValue("Start server")
            regStartServer.Close()
            boolServerStart = CType(reg, Boolean)
        Catch
            boolServerStart = False
        End Try
    End Sub

#End Region

#Region ""

    ' LOAD
    Private Sub frmBluetoothServer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form stays hidden while the splash screen's progress bar is stepped through 20, 40,
        ' 60, 80 and 100 at each start-up stage.
        Cursor.Current = Cursors.AppStarting
        Me.Visible = False
        Dim frmSp As New frmSplashScreen
        frmSp.Show()       'show splash screen with information
        frmSp.pbMain.Value = 20
        ReadAllReg()    'read all saved settings
        'set BT connections parameters
        BTConnections.Discover.Open = 0
        BTConnections.Discover.Max = 1
        BTConnections.Receive.Open = 0
        BTConnections.Receive.Max = 1
        BTConnections.Send.Open = 0
        BTConnections.Send.Max = 5
        frmSp.pbMain.Value = 40
        HelpProvider1.HelpNamespace = strAppPath & "/BlueMarket Help.chm"
        'Password protection section
        If boolMoveToTray = False Then
            ' The password prompt is reached only when boolMoveToTray is False, so with the
            ' move-to-tray option set, start-up continues without it.
            If boolPasswordProtected = True Then
                Dim frmPass As New frmPassword
                frmPass.ShowDialog()
                ' Any result other than OK, such as closing the dialog, ends the program just as a
                ' wrong password does.
                Select Case frmPass.DialogResult
                    Case Windows.Forms.DialogResult.OK
                        ' Option Compare Text makes the user name case-insensitive; the password's
                        ' hash is compared exactly.
                        If strPassUserName = frmPass.txtUserName.Text And String.Equals(strPassPassword, frmSettings.HashPassword(frmPass.txtPassword.Text, strPassPassword)) Then
                            'continue if password is OK
                        Else
                            ' After a failed check the program cleans up and End stops the process
                            ' at once, so Load never returns.
                            MsgBox("Invalid user name or password!", vbCritical, "Password protection!")
                            ExitCleanout()
                            Application.Exit()
                            End
                        End If
                    Case Else
                        ExitCleanout()
                        Application.Exit()
                        End
                End Select
            End If
        End If
        frmSp.pbMain.Value = 60
        RadioInitialization()
        ' 60 and 3600 are the discovery and remember pauses in seconds, matching the progress-bar
        ' maxima and the 60000 ms base and 3600000 ms timer intervals that ServerStart uses.
        lblTdiscover.Text = 60
        lblTremember.Text = 3600
        ' The inquiry length is shown in whole seconds, so a 10-second query shows 10.
        lblTdiscoverL.Text = BTsettings.QueryLength.TotalSeconds
        frmSp.pbMain.Value = 80
        'log product name and version number
        Dim ai As New AssemblyInfo
        AddToLog(eBTStatus.NotConnected, ai.Title & " " & ai.Version & " loaded!")
        ai = Nothing
        frmSp.pbMain.Value = 100
        frmSp.Close()
        Me.Visible = True
        Me.Activate()
        ' The hints state stored in the settings is restored into both the menu tick and the
        ' tooltips.
        mnuShowHints.Checked = BTsettings.ShowHelpHints
        ToolTip1.Active = mnuShowHints.Checked
        'move to tray if set in registry
        If boolMoveToTray = True Then
            ' Minimizing happens only after the form has been made visible and activated.
            Me.WindowState = FormWindowState.Minimized
        End If
        'multi-thread crossthread calls
        Control.CheckForIllegalCrossThreadCalls = False
        'start server if needed
        If boolServerStart = True Then
            ' Auto-start comes last, once the radio is initialised and cross-thread checks are
            ' off; ServerStart still refuses if br is Nothing.
            ServerStart()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ' FORM CLOSE
    Private Sub frmBluetoothServer_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'If the server is running then stop it
        If mnuServerStart.Enabled = False Then
            ' mnuServerStart is disabled only by ServerStart, so a disabled item marks a running
            ' server.
            ServerStop()
        End If
        NotifyIcon1.Visible = False
        Me.Enabled = False
        ' End right after cleanup terminates the process inside this handler, so the close cannot
        ' be cancelled and nothing after it runs.
        ExitCleanout()
        End
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets every step run even when a thread was never created or an object
    ''' is already Nothing, because the error that Abort or Stop raises on Nothing is skipped.
    ''' </summary>
    Private Sub ExitCleanout()
        On Error Resume Next
        'stop all timers
        tDiscoverDevices.Stop()
        tRememberDevices.Stop()
        tDiscoverPause.Stop()
        tRememberPause.Stop()
        'stop all threads
        thrListener.Abort()
        ' The listener thread is aborted here together with the others, whereas ServerStop leaves
        ' it running.
        thrDiscovering.Abort()
        thrSending.Abort()
        ol.Stop()
        'clear threads and other memory hungry objects
        thrListener = Nothing
        thrDiscovering = Nothing
        thrSending = Nothing
        ol = Nothing
        bc = Nothing
        br = Nothing
        bdi = Nothing
        ' From here on BTsettings is Nothing, so no settings-reading code may run after
        ' ExitCleanout; both callers end the process straight afterwards.
        BTsettings = Nothing
        alActiveBTdevices = Nothing
        alNotActiveBTdevices = Nothing
        Reg = Nothing
    End Sub


#End Region

#Region "BT Radio"

    ''' <summary>
    ''' Looks up the primary radio at start-up, syncs the mode ticks, fills the radio labels, and
    ''' then checks registration whatever the radio result was.
    ''' </summary>
    Private Sub RadioInitialization()
        ' Get a reference to the currently selected radio.
        Try
            ' PrimaryRadio gives Nothing when no supported radio is present, which is the state
            ' the other routines test through br.
            br = BluetoothRadio.PrimaryRadio
            If br Is Nothing Then
                StatusChanged(eBTStatus.NotConnected)
                AddToList("Your device uses an unsupported Bluetooth software stack or Bluetooth dongle is not connected!", ObexStatusCode.NoContent)
                ClearRadioInfoBoxes()
            Else
                ' The form-level client is created only when a radio exists.
                bc = New BluetoothClient
                ' Read and set device mode parameters
                Select Case br.Mode
                    Case RadioMode.Discoverable
                        mnuBtRadioModeDiscoverable.Checked = True
                        mnuBtRadioModeConnectable.Checked = False
                        mnuBtRadioModePowerOff.Checked = False
                    Case RadioMode.Connectable
                        mnuBtRadioModeDiscoverable.Checked = False
                        mnuBtRadioModeConnectable.Checked = True
                        mnuBtRadioModePowerOff.Checked = False
                    Case RadioMode.PowerOff
                        mnuBtRadioModeDiscoverable.Checked = False
                        mnuBtRadioModeConnectable.Checked = False
                        mnuBtRadioModePowerOff.Checked = True
                End Select
                StatusChanged(eBTStatus.Connected)
                AddToList("Device connected!", ObexStatusCode.NoContent)
                BtRadioReadInfo()
            End If
        Catch ex As Exception
            StatusChanged(eBTStatus.NotConnected)
            AddToList("Error in BT radio initialization!", ObexStatusCode.NoContent)
            ClearRadioInfoBoxes()
            ErrorLogger("frmBluetoothServer_RadioInitialization", Err)
        End Try

        'Registration check
        Try
            ' CheckReged's result decides the title and whether the Register menu is shown, and an
            ' exception from it is treated as unregistered.
            boolRegd = CheckReged()
            If boolRegd Then
                Me.Text = Application.ProductName
                mnuRegister.Visible = False
            Else
                ' 36 is passed as the status, and since it is not NoContent, AddToList appends
                ' that status's name after the message.
                AddToList("You are using UNREGISTERED version!", 36)
                Me.Text = Application.ProductName & "   * Unregistered *"
                mnuRegister.Visible = True
            End If
        Catch ex As Exception
            AddToList("You are using UNREGISTERED version!", 36)
            Me.Text = Application.ProductName & "   * Unregistered *"
            mnuRegister.Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' Only refreshes br, so when a radio is found, the menus, labels, status and bc are left as
    ''' they were.
    ''' </summary>
    Private Sub RadioReInitialization()
        ' Get a reference to the currently selected radio.
        Try
            br = BluetoothRadio.PrimaryRadio
            If br Is Nothing Then
                StatusChanged(eBTStatus.NotConnected)
                AddToList("Bluetooth dongle is not connected!", ObexStatusCode.NoContent)
                ClearRadioInfoBoxes()
            End If
        Catch ex As Exception
            StatusChanged(eBTStatus.NotConnected)
            AddToList("Error in BT radio initialization!", ObexStatusCode.NoContent)
            ClearRadioInfoBoxes()
            ErrorLogger("frmBluetoothServer_RadioReInitialization", Err)
        End Try
    End Sub

#End Region

#Region ""

    ''' <summary>
    ''' Starts one discovery run at once on a new thread. After that, the discovery timer repeats
    ''' every pause-plus-inquiry interval and the remember timer every hour.
    ''' </summary>
    Private Sub ServerStart()
        If br Is Nothing Then
            AddToList("Device not connected! Try to initialize radio again (click Refresh button)...", ObexStatusCode.NoContent)
            Exit Sub
        End If
        'make timers and threads
        'disable Start server menu
        Try
            'Run Discover thread first time
            lblTdiscover.Text = 60      '60 to disable counting
            lblTdiscoverL.Text = BTsettings.QueryLength.TotalSeconds
            pbDiscoverPause.Maximum = 60
            pbRememberPause.Maximum = 3600
            pbDiscoverL.Maximum = BTsettings.QueryLength.TotalSeconds
            tDiscoverPause.Start()      'it has to be count this Start() first not Interval diviver
            lblTremember.Text = 3600    '3600 to disable counting
            tRememberPause.Start()      'it has to be count this Start() first not Interval diviver
            ' A Thread object can be started only once, so each server start creates a new one and
            ' replaces the previous thrDiscovering reference.
            thrDiscovering = New System.Threading.Thread(AddressOf BtDeviceDiscover)
            thrDiscovering.Name = "Discovering"
            ' Example: a query length of 10 seconds gives 70000 ms, so each cycle is a 60-second
            ' pause plus the inquiry time.
            tDiscoverDevices.Interval = 60000 + BTsettings.QueryLength.TotalSeconds * 1000     ' 60 sec. + seconds from reg
            tDiscoverDevices.Start()
            thrDiscovering.Start()
            ' 3600000 ms is 3600 s, the same value as pbRememberPause.Maximum and the remember
            ' label.
            tRememberDevices.Interval = 3600000     '= 1 hour
            tRememberDevices.Start()
        Catch
            ErrorLogger("frmBluetoothServer_ServerStart", Err)
        End Try
        ' The menus switch to the running state after the Try even if it threw, so FormClosing
        ' will still call ServerStop.
        mnuServerStart.Enabled = False
        mnuServerStop.Enabled = True
        Me.Update()
    End Sub

    ''' <summary>
    ''' Error skipping lets the menus be re-enabled even when thrSending was never started and its
    ''' Abort fails; the listener thread is not stopped here.
    ''' </summary>
    Private Sub ServerStop()
        On Error Resume Next
        tDiscoverPause.Stop()
        tRememberPause.Stop()
        tDiscoverDevices.Stop()
        tRememberDevices.Stop()
        thrDiscovering.Abort()
        thrSending.Abort()
        mnuServerStart.Enabled = True
        mnuServerStop.Enabled = False
    End Sub

#End Region


    'main window 
#Region "Devices - Discover"

    ''' <summary>
    ''' Works like the Devices menu discovery, except that the status is reset to Connected inside
    ''' both the Try and the Catch, before Finally lowers the counter.
    ''' </summary>
    Private Sub btnDiscover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDiscover.Click
        If br Is Nothing Then
            AddToList("Device not connected!", ObexStatusCode.NoContent)
            Exit Sub
        End If
        StatusChanged(eBTStatus.Searching)
        Cursor.Current = Cursors.WaitCursor
        AddToList("Discovering Devices...", ObexStatusCode.NoContent)
        Try
            BTConnections.Discover.Open += 1

            ' create a bluetooth client
            Dim bc As BluetoothClient
            ' As in the menu version, this local bc hides the form-level field.
            bc = New BluetoothClient

            ' get the discovery length as specified in extensions under controlpanel
            bc.InquiryLength = BTsettings.QueryLength

            ClearDevicesInfoBoxes()
            ' NOTE: The count is just a guide, it doesn't specify the max devices which may be returned
            bdi = bc.DiscoverDevices(5)

            cbDevices.DisplayMember = "DeviceName"
            cbDevices.ValueMember = "DeviceAddress"
            cbDevices.DataSource = bdi
            ' bdi.Length is passed into AddToLog's string parameter and converted, so 3 devices
            ' are logged as "3".
            AddToList("Done, " & bdi.Length & " Devices found.", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Searching, "Devices found.: ", bdi.Length)
            StatusChanged(eBTStatus.Connected)
        Catch ex As Exception
            AddToList("Error in devices discover!", ObexStatusCode.NoContent)
            AddToLog(eBTStatus.Searching, "Error in devices discover!")
            StatusChanged(eBTStatus.Connected)      'dali da je profunkcionisalo i odradilo svoje, i da nije daj connected!!!
            ErrorLogger("frmBluetoothServer_btnDiscover_Click", Err)
            Cursor.Current = Cursors.Default
        Finally
            BTConnections.Discover.Open -= 1
        End Try
        Cursor.Current = Cursors.Default
    End Sub

#End Region

    'main window 
#Region "General Functions - Add to list, Add to log, Status changed"

    ''' <summary>
    ''' Can be called from worker threads: it re-invokes itself through lstLog.Invoke, which waits
    ''' until the UI thread has inserted the line, and Insert(0) keeps the newest entry at the top.
    ''' </summary>
    Private Sub AddToList(ByVal message As String, ByVal status As ObexStatusCode)
        ' InvokeRequired compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If lstLog.InvokeRequired Then
            Dim d As New AddToListCallback(AddressOf AddToList)
            lstLog.Invoke(d, New Object() {message, status})
        Else
            ' NoContent is the status that plain messages pass; any other status is appended by
            ' name.
            If status = ObexStatusCode.NoContent Then
                'write only message withou status - that makes for faster data writing
                lstLog.Items.Insert(0, DateTime.Now.ToString & ": " & message)
            Else    'write everything
                ' A message "Sending" with a status other than NoContent shows as the time, ":
                ' Sending - ", and then the status name.
                lstLog.Items.Insert(0, DateTime.Now.ToString & ": " & message & " - " & status.ToString)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens, appends to and closes the file at strLogPath on each call. For example,
    ''' AddToLog(Searching, "Devices found.: ", 3) writes the time, then "Searching, Devices found.:
    ''' , 3". If the file cannot be opened, the line is dropped without any message.
    ''' </summary>
    Private Sub AddToLog(ByVal servicetype As eBTStatus, ByVal strText1 As String, Optional ByVal strText2 As String = "")
        'declare variables
        On Error Resume Next
        Dim logger As StreamWriter
        logger = File.AppendText(strLogPath)
        logger.WriteLine(DateTime.Now & ": " & servicetype.ToString & ", " & strText1 & ", " & strText2)
        logger.Flush()
        logger.Close()
    End Sub

    ''' <summary>
    ''' ImageList1 is indexed by the numeric eBTStatus value, so its images must stay in the same
    ''' order as the enum members.
    ''' </summary>
    Private Sub StatusChanged(ByVal state As eBTStatus)
        On Error Resume Next
        'shared variable change
        BTRadioStatus = state
        ' InvokeRequired compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If pboBt.InvokeRequired Then
            ' On a worker thread only the shared status is written first, and then the whole method
            ' runs again on the UI thread, which writes the status text.
            Dim d As New StatusChangedCallback(AddressOf StatusChanged)
            pboBt.Invoke(d, New Object() {state})
        Else
            ' A state that is not listed leaves the text as it was, while the image still changes.
            Select Case state
                Case eBTStatus.Searching
                    sbpRadioStatus.Text = "Searching for devices..."
                Case eBTStatus.Receiving
                    sbpRadioStatus.Text = "...Receiving"
                Case eBTStatus.Sending
                    sbpRadioStatus.Text = "Sending..."
                Case eBTStatus.Connected
                    sbpRadioStatus.Text = "Connected"
                Case eBTStatus.NotConnected
                    sbpRadioStatus.Text = "Not Connected"
            End Select
            'set new picture
            pboBt.Image = ImageList1.Images.Item(BTRadioStatus)
            Me.Update()
        End If
    End Sub


#End Region

    
    Private Sub cbDevices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDevices.SelectedIndexChanged
        ' Reads details for the newly selected device; setting DataSource during discovery can
        ' raise this event as well.
        BtDeviceReadInfo()
    End Sub

    Private Sub BtRadioModeChanged(ByVal mode As RadioMode)
        ' Without a radio the mode menus do nothing at all.
        If br Is Nothing Then
            Exit Sub
        End If
        'set new mode, If you dont have Bluetooth Customer Utility Software stack this will throw exception
        'then the menu ticks and radio info below show the mode the radio kept
        Try
            br.Mode = mode
        Catch ex As Exception
            AddToList("Error in setting radio mode!", ObexStatusCode.NoContent)
            ExLogger("frmBluetoothServer_BtRadioModeChanged", Err, ex)
        End Try
        ' Read and set device mode parameters
        Select Case br.Mode
            Case RadioMode.Discoverable
                mnuBtRadioModeDiscoverable.Checked = True
                mnuBtRadioModeConnectable.Checked = False
                mnuBtRadioModePowerOff.Checked = False
            Case RadioMode.Connectable
                mnuBtRadioModeDiscoverable.Checked = False
                mnuBtRadioModeConnectable.Checked = True
                mnuBtRadioModePowerOff.Checked = False
            Case RadioMode.PowerOff
                mnuBtRadioModeDiscoverable.Checked = False
                mnuBtRadioModeConnectable.Checked = False
                mnuBtRadioModePowerOff.Checked = True
        End Select
        BtRadioReadInfo()
    End Sub

    ''' <summary>
    ''' Fills the radio labels from br. If a property throws part-way, the labels already set keep
    ''' their new values, the rest keep their old ones, and the error is only logged.
    ''' </summary>
    Private Sub BtRadioReadInfo()
        Try
            If br Is Nothing Then
                AddToList("Your device uses an unsupported Bluetooth software stack", ObexStatusCode.NoContent)
            Else
                'Radio Info
                lblBTManufacturer.Text = br.Manufacturer.ToString
                lblBTClassOfDevice.Text = br.ClassOfDevice.Device.ToString
                ' IsSupported is a shared property of BluetoothRadio and is not read from br.
                lblBTDeviceSupported.Text = CStr(BluetoothRadio.IsSupported)
                lblBTDeviceName.Text = br.Name
                txtBTDeviceAddress.Text = br.LocalAddress.ToString
                lblBTDeviceMode.Text = br.Mode.ToString
            End If
        Catch ex As Exception
            ExLogger("frmBluetoothServer_BtRadioReadInfo", Err, ex)
        End Try
    End Sub


End Class
