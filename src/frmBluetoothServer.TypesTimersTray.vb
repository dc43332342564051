' Part of the Bluetooth server form: delegate signatures for UI callbacks, a connection-status
' enum, per-operation connection counters, and the form's timer, tray-icon and button handlers.
' Two countdowns run on paired timers. tRememberDevices resets the remember label to 3600 and
' tRememberPause counts it down. tDiscoverPause counts down either the pause or the query length,
' depending on whether the discovery thread is sleeping. The tray icon restores a minimized,
' hidden window, after a user name and password check when protection is on.
Option Compare Text

Imports Bluetooth.Net.Bluetooth
Imports Bluetooth.Net.Sockets
Imports Bluetooth.Net.WinAPI
Imports System.Threading
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports Registration
Imports System.Security.Permissions

Partial Public Class frmBluetoothServer
    Inherits System.Windows.Forms.Form

#Region "Variables"

    ''' <summary>
    ''' The AddToList delegate's signature (text, ObexStatusCode) matches the AddToList calls made
    ''' in this file.
    ''' </summary>
    Public Delegate Sub AddToListCallback(ByVal text As String, ByVal status As Bluetooth.Net.ObexStatusCode)
    Public Delegate Sub ClearDevInfoCallback()
    Public Delegate Sub ClearRadioInfoCallback()
    Public Delegate Sub RefreshDevLstCallback()
    Public Delegate Sub StatusChangedCallback(ByVal state As eBTStatus)
    Public Delegate Sub StatusCounterCallback(ByVal BTstatus As eBTStatus, ByVal FileSize As Long, ByVal status As Bluetooth.Net.ObexStatusCode)
    Public Delegate Sub TdiscoverCallback(ByVal text As String)
    Public Delegate Sub cbDevicesCallback(ByVal datasource As Object)

    ''' <summary>
    ''' Stored as Int16, with the values 0 to 5.
    ''' </summary>
    Public Enum eBTStatus As Int16
        NotConnected = 0
        Connected = 1
        Searching = 2
        Receiving = 3
        Sending = 4
        Connecting = 5
    End Enum

    Public Structure sDiscover
        Public Open As Int16
        Public Max As Int16
    End Structure

    Public Structure sReceive
        Public Open As Int16
        Public Max As Int16
    End Structure

    Public Structure sSend
        Public Open As Int16
        Public Max As Int16
    End Structure

    ''' <summary>
    ''' Groups open and maximum counts for discovery, receive and send operations, each held as an
    ''' Int16.
    ''' </summary>
    Public Structure sConnections
        Public Discover As sDiscover
        Public Receive As sReceive
        Public Send As sSend
    End Structure


#End Region


    ''' <summary>
    ''' Reads fields of the device entry chosen in cbDevices after refreshing it. With no selection,
    ''' SelectedIndex is -1 and indexing bdi throws. The catch reports "Device not found." and logs
    ''' the error.
    ''' </summary>
    Private Sub BtDeviceReadInfo()
        'Refresh device info
        If bdi Is Nothing Then Exit Sub
        Try
            bdi(cbDevices.SelectedIndex).Refresh()
            Me.lblDevClass.Text = bdi(cbDevices.SelectedIndex).ClassOfDevice.Device.ToString
            Me.lblDevName.Text = bdi(cbDevices.SelectedIndex).DeviceName.ToString
            Me.lblDevAddress.Text = bdi(cbDevices.SelectedIndex).DeviceAddress.ToString
            Me.lblDevConnected.Text = bdi(cbDevices.SelectedIndex).Connected.ToString
            Me.lblDevAuthent.Text = bdi(cbDevices.SelectedIndex).Authenticated.ToString
        Catch ex As Exception
            Me.AddToList("Device not found.", Bluetooth.Net.ObexStatusCode.NoContent)
            Call ErrorLogger("frmBluetoothServer_BtDeviceReadInfo", Err)
        End Try
    End Sub

#Region "BT timers"


    Private Sub tDiscoverDevices_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tDiscoverDevices.Tick

    End Sub

    ''' <summary>
    ''' Restarts the remember countdown at 3600, the value that tRememberPause_Tick decrements and
    ''' mirrors into pbRememberPause, and forgets all devices held as not active. On Error Resume
    ''' Next lets the Clear still run if setting the label fails.
    ''' </summary>
    Private Sub tRememberDevices_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tRememberDevices.Tick
        On Error Resume Next
        Me.lblTremember.Text = 3600
        Me.alNotActiveBTdevices.Clear()
    End Sub

#End Region

    ''' <summary>
    ''' Sending needs the local radio object br, so it is checked before BtRadioSending runs.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If br Is Nothing Then
            AddToList("Device not connected!", Bluetooth.Net.ObexStatusCode.NoContent)
            Exit Sub
        End If
        BtRadioSending()
    End Sub

    Private Sub btnRadioRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRadioRefresh.Click
        RadioInitialization()
    End Sub

    ''' <summary>
    ''' Minimizing removes the taskbar button, which leaves the tray icon as the way back;
    ''' NotifyIcon1_DoubleClick sets ShowInTaskbar again.
    ''' </summary>
    Private Sub frmBluetoothServer_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Try
            If Me.WindowState = FormWindowState.Minimized Then Me.ShowInTaskbar = False
        Catch ex As Exception
            Call ErrorLogger("frmBluetoothServer_SizeChanged", Err)
        End Try
    End Sub

    ''' <summary>
    ''' When password protection is on, any dialog result other than OK, or a non-matching pair,
    ''' leaves the window hidden.
    ''' </summary>
    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.DoubleClick
        If boolPasswordProtected = True Then
            Dim frmPassword As New frmPassword
            frmPassword.ShowDialog()
            Select Case frmPassword.DialogResult
                Case Windows.Forms.DialogResult.OK
                    ' Option Compare Text makes the user name case-insensitive; the password's hash
                    ' is compared exactly. Only a matching pair falls through to restore the window.
                    If strPassUserName = frmPassword.txtUserName.Text And String.Equals(strPassPassword, frmSettings.HashPassword(frmPassword.txtPassword.Text, strPassPassword)) Then
                    Else
                        MsgBox("Invalid user name or password!", MsgBoxStyle.Critical, "Password protection!")
                        Exit Sub
                    End If
                Case Else
                    Exit Sub
            End Select
        End If
        Try
            Me.ShowInTaskbar = True
            Me.WindowState = FormWindowState.Normal
            Me.Activate()
        Catch ex As Exception
            Call ErrorLogger("frmBluetoothServer_NotifyIcon1_DoubleClick", Err)
        End Try
    End Sub

    Private Sub NotifyIcon1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown
        ' While protection is on, a right click detaches the tray menu so no menu opens; otherwise
        ' ContextMenuStrip1 is attached on each right click.
        If e.Button = Windows.Forms.MouseButtons.Right And boolPasswordProtected = True Then Me.NotifyIcon1.ContextMenuStrip = Nothing : Exit Sub
        If e.Button = Windows.Forms.MouseButtons.Right Then Me.NotifyIcon1.ContextMenuStrip = ContextMenuStrip1
    End Sub

    ''' <summary>
    ''' Reports whether the encrypted local radio address appears in Reg.BTaddress. If br is Nothing
    ''' or encryption fails, the empty string is looked up instead. Any error in the lookup returns
    ''' False.
    ''' </summary>
    Private Function CheckReged() As Boolean
        Dim EncodText As String
        Try
            EncodText = Registration.PrivateKey.Encrypt(br.LocalAddress.ToString)
        Catch
            EncodText = ""
        End Try
        Try
            If Me.Reg.BTaddress.Contains(EncodText) Then
                Return True
            Else
                Return False
            End If
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' While the discovery thread sleeps, the pause label counts down and the length label is held
    ''' at the query length. While the thread runs, the pause is held at 60 and the length counts
    ''' down. For example, with a 10-second query the length shows 10, 9, … 0 during discovery, then
    ''' stops at 0.
    ''' </summary>
    Private Sub tDiscoverPause_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tDiscoverPause.Tick
        Try
            If thrDiscovering.ThreadState = Threading.ThreadState.WaitSleepJoin Then
                ' The label is reset each tick in this branch, so the countdown starts at the full
                ' length when the thread next leaves WaitSleepJoin.
                Me.lblTdiscoverL.Text = BTsettings.QueryLength.TotalSeconds
                Me.pbDiscoverL.Maximum = BTsettings.QueryLength.TotalSeconds
                If CInt(Me.lblTdiscover.Text) > 0 Then Me.lblTdiscover.Text -= 1
                Me.pbDiscoverPause.Value = Me.lblTdiscover.Text
            Else
                Me.lblTdiscover.Text = 60
                Me.pbDiscoverPause.Maximum = 60
                If CInt(Me.lblTdiscoverL.Text) > 0 Then Me.lblTdiscoverL.Text -= 1
                Me.pbDiscoverL.Value = Me.lblTdiscoverL.Text
            End If
        Catch ex As Exception
            ' Also catches a thrDiscovering that is Nothing, or a label value the progress bar
            ' rejects.
            Call ExLogger("frmBluetoothServer_tDiscoverPause_Tick", Err, ex)
        End Try
    End Sub

    Private Sub tRememberPause_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tRememberPause.Tick
        Try
            ' Counts down one per tick and stops at 0, so the progress bar value never goes
            ' negative.
            If CInt(Me.lblTremember.Text) > 0 Then Me.lblTremember.Text -= 1
            Me.pbRememberPause.Value = Me.lblTremember.Text
        Catch ex As Exception
            Call ExLogger("frmBluetoothServer_tRememberPause_Tick", Err, ex)
        End Try
    End Sub

    Private Sub btnRadioReadInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRadioReadInfo.Click
        BtRadioReadInfo()
    End Sub

    Private Sub btnDeviceReadInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeviceReadInfo.Click
        BtDeviceReadInfo()
    End Sub

End Class
