' Stand-in for the local Bluetooth radio, which this machine lacks (see Air.vb): the radio is the
' BLUETOOTH_RADIO setting, and its mode and pairings live in its file in the air.
Imports System.Collections.Generic

Namespace Bluetooth.Net.Bluetooth

    Public Enum RadioMode
        PowerOff = 0
        Connectable = 1
        Discoverable = 2
    End Enum

    ''' <summary>The class-of-device bits that name a device: major and minor class, mask 0x1FFC.</summary>
    Public Enum DeviceClass
        Computer = &H100
        DesktopComputer = &H104
        ServerComputer = &H108
        LaptopComputer = &H10C
        HandheldComputer = &H110
        PdaComputer = &H114
        Phone = &H200
        CellPhone = &H204
        CordlessPhone = &H208
        SmartPhone = &H20C
        Uncategorized = &H1F00
    End Enum

    Public Class ClassOfDevice

        Private ReadOnly m_value As Integer

        Public Sub New(ByVal value As Integer)
            m_value = value
        End Sub

        Public ReadOnly Property Device() As DeviceClass
            Get
                Return CType(m_value And &H1FFC, DeviceClass)
            End Get
        End Property

    End Class

    Public Class BluetoothRadio

        Private ReadOnly m_record As RadioRecord

        Private Sub New(ByVal record As RadioRecord)
            m_record = record
        End Sub

        ''' <summary>The radio that BLUETOOTH_RADIO names, or Nothing when it names none.</summary>
        Public Shared ReadOnly Property PrimaryRadio() As BluetoothRadio
            Get
                Dim record As RadioRecord = Air.LocalRadio()
                Return If(record Is Nothing, Nothing, New BluetoothRadio(record))
            End Get
        End Property

        Public Shared ReadOnly Property IsSupported() As Boolean
            Get
                Return Air.LocalAddress() IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return m_record.Name
            End Get
        End Property

        Public ReadOnly Property LocalAddress() As BluetoothAddress
            Get
                Return m_record.Address
            End Get
        End Property

        Public ReadOnly Property ClassOfDevice() As ClassOfDevice
            Get
                Return New ClassOfDevice(m_record.ClassOfDevice)
            End Get
        End Property

        Public ReadOnly Property Manufacturer() As String
            Get
                Return m_record.Manufacturer
            End Get
        End Property

        Public Property Mode() As RadioMode
            Get
                Return Air.Read(m_record.Address).Mode
            End Get
            Set(ByVal value As RadioMode)
                Air.Update(m_record.Address, Sub(r) r.Mode = value)
            End Set
        End Property

    End Class

    ''' <summary>Answers pairing requests from one device with a PIN while it lives.</summary>
    Public Class BluetoothWin32Authentication
        Implements IDisposable

        Private Shared ReadOnly pins As New Dictionary(Of BluetoothAddress, String)
        Private ReadOnly m_address As BluetoothAddress

        Public Sub New(ByVal address As BluetoothAddress, ByVal pin As String)
            m_address = address
            SyncLock pins
                pins(address) = pin
            End SyncLock
        End Sub

        ''' <summary>The PIN a push to this address pairs with, or "" when none is offered.</summary>
        Friend Shared Function PinFor(ByVal address As BluetoothAddress) As String
            SyncLock pins
                Dim pin As String = Nothing
                Return If(pins.TryGetValue(address, pin), pin, "")
            End SyncLock
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            SyncLock pins
                pins.Remove(m_address)
            End SyncLock
        End Sub

    End Class

    Public Class BluetoothSecurity

        ''' <summary>Removes the local radio's pairing with a device; False when there was none.</summary>
        Public Shared Function RemoveDevice(ByVal address As BluetoothAddress) As Boolean
            Dim removed As Boolean
            Air.Update(Air.LocalAddress(), Sub(r) removed = r.Paired.Remove(address.ToString()))
            Return removed
        End Function

    End Class

End Namespace
