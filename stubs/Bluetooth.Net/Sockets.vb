' Stand-in for Bluetooth discovery, which needs a radio this machine lacks (see Air.vb): the
' devices around the local radio are the other radios in the air.
Imports System.Collections.Generic
Imports Bluetooth.Net.Bluetooth

Namespace Bluetooth.Net.Sockets

    Public Class BluetoothClient

        Private ReadOnly m_local As BluetoothAddress = Air.LocalAddress()
        Private m_InquiryLength As TimeSpan = TimeSpan.FromSeconds(10)

        ''' <summary>How long a real inquiry would last; the air answers at once.</summary>
        Public Property InquiryLength() As TimeSpan
            Get
                Return m_InquiryLength
            End Get
            Set(ByVal value As TimeSpan)
                m_InquiryLength = value
            End Set
        End Property

        ''' <summary>The other radios in the air that are discoverable.</summary>
        Public Function DiscoverDevices() As BluetoothDeviceInfo()
            If m_local Is Nothing Then Throw New InvalidOperationException("No Bluetooth radio.")
            If Air.Read(m_local).Mode = RadioMode.PowerOff Then Throw New InvalidOperationException("The Bluetooth radio is powered off.")
            Dim found As New List(Of BluetoothDeviceInfo)
            For Each rec As RadioRecord In Air.All()
                If Not rec.Address.Equals(m_local) AndAlso rec.Mode = RadioMode.Discoverable Then
                    found.Add(New BluetoothDeviceInfo(rec.Address))
                End If
            Next
            Return found.ToArray()
        End Function

        ''' <summary>As DiscoverDevices(); the count is only a guide to how many devices to wait for.</summary>
        Public Function DiscoverDevices(ByVal maxDevices As Integer) As BluetoothDeviceInfo()
            Return DiscoverDevices()
        End Function

    End Class

    Public Class BluetoothDeviceInfo

        Private ReadOnly m_local As BluetoothAddress = Air.LocalAddress()
        Private ReadOnly m_address As BluetoothAddress
        Private m_name As String
        Private m_class As Integer
        Private m_authenticated As Boolean

        Public Sub New(ByVal address As BluetoothAddress)
            m_address = address
            m_name = address.ToString()
            Refresh()
        End Sub

        ''' <summary>Reads the device's name and class from the air, and the local radio's pairing with it.</summary>
        Public Sub Refresh()
            Dim rec As RadioRecord = Air.Read(m_address)
            If rec IsNot Nothing Then
                m_name = rec.Name
                m_class = rec.ClassOfDevice
            End If
            Dim local As RadioRecord = If(m_local Is Nothing, Nothing, Air.Read(m_local))
            m_authenticated = local IsNot Nothing AndAlso local.Paired.Contains(m_address.ToString())
        End Sub

        Public ReadOnly Property DeviceAddress() As BluetoothAddress
            Get
                Return m_address
            End Get
        End Property

        Public ReadOnly Property DeviceName() As String
            Get
                Return m_name
            End Get
        End Property

        Public ReadOnly Property ClassOfDevice() As ClassOfDevice
            Get
                Return New ClassOfDevice(m_class)
            End Get
        End Property

        ''' <summary>True while this program has an OBEX connection open to the device.</summary>
        Public ReadOnly Property Connected() As Boolean
            Get
                Return ObexWebRequest.IsConnected(m_address)
            End Get
        End Property

        Public ReadOnly Property Authenticated() As Boolean
            Get
                Return m_authenticated
            End Get
        End Property

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim other As BluetoothDeviceInfo = TryCast(obj, BluetoothDeviceInfo)
            Return other IsNot Nothing AndAlso other.m_address.Equals(m_address)
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return m_address.GetHashCode()
        End Function

    End Class

End Namespace
