' Stand-in for OBEX push over Bluetooth, which needs a radio this machine lacks (see Air.vb): a
' push is a loopback TCP connection to the port that the air gives for the receiving radio. The
' sender writes its address, the PIN it pairs with ("" for none), the object's name and its
' bytes; the receiver records the pairing when a PIN came, and answers with one OBEX response
' code once it has stored the object.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Bluetooth.Net.Bluetooth

Namespace Bluetooth.Net

    Public Enum ObexStatusCode
        OK = &H20
        NoContent = &H24
        BadRequest = &H40
        RequestTimeout = &H48
    End Enum

    Public Enum ObexTransport
        Bluetooth
    End Enum

    ''' <summary>A Bluetooth device address: 12 hex digits with no separators.</summary>
    Public Class BluetoothAddress

        Private ReadOnly m_value As Long

        Private Sub New(ByVal value As Long)
            m_value = value
        End Sub

        Public Shared Function Parse(ByVal address As String) As BluetoothAddress
            ' Here only exactly 12 hex digits parse, and any other length throws FormatException,
            ' while the library's Parse also accepts the colon-separated form such as
            ' "00:A0:C6:00:00:01".
            If address Is Nothing OrElse address.Length <> 12 Then Throw New FormatException("A Bluetooth address is 12 hex digits: " & address)
            Return New BluetoothAddress(Long.Parse(address, NumberStyles.AllowHexSpecifier))
        End Function

        Public Overrides Function ToString() As String
            Return m_value.ToString("X12")
        End Function

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim other As BluetoothAddress = TryCast(obj, BluetoothAddress)
            Return other IsNot Nothing AndAlso other.m_value = m_value
        End Function

        Public Overrides Function GetHashCode() As Integer
            Return m_value.GetHashCode()
        End Function

    End Class

    Public Class BluetoothEndPoint

        Private ReadOnly m_address As BluetoothAddress

        Public Sub New(ByVal address As BluetoothAddress)
            m_address = address
        End Sub

        Public ReadOnly Property Address() As BluetoothAddress
            Get
                Return m_address
            End Get
        End Property

    End Class

    ''' <summary>Pushes one object to obex://ADDRESS/name (or obex-push://).</summary>
    Public Class ObexWebRequest

        Private Shared ReadOnly connections As New List(Of BluetoothAddress)
        Private ReadOnly m_uri As Uri
        Private ReadOnly m_sender As BluetoothAddress = Air.LocalAddress()
        Private m_body() As Byte = New Byte() {}
        Private m_stream As MemoryStream
        Private m_Timeout As Integer = 50000
        Private m_ContentLength As Long

        Public Sub New(ByVal requestUri As Uri)
            m_uri = requestUri
        End Sub

        ''' <summary>Milliseconds to wait for the device to connect and to answer.</summary>
        Public Property Timeout() As Integer
            Get
                Return m_Timeout
            End Get
            Set(ByVal value As Integer)
                m_Timeout = value
            End Set
        End Property

        Public ReadOnly Property ContentLength() As Long
            Get
                Return m_ContentLength
            End Get
        End Property

        Public Sub ReadFile(ByVal fileName As String)
            m_body = File.ReadAllBytes(fileName)
            m_ContentLength = m_body.Length
        End Sub

        Public Function GetRequestStream() As Stream
            m_stream = New MemoryStream()
            Return m_stream
        End Function

        Friend Shared Function IsConnected(ByVal address As BluetoothAddress) As Boolean
            SyncLock connections
                Return connections.Contains(address)
            End SyncLock
        End Function

        Public Function GetResponse() As ObexWebResponse
            If m_stream IsNot Nothing Then
                m_body = m_stream.ToArray()
                m_ContentLength = m_body.Length
            End If
            If m_sender Is Nothing Then Throw New InvalidOperationException("No Bluetooth radio.")
            If Air.Read(m_sender).Mode = RadioMode.PowerOff Then Throw New InvalidOperationException("The Bluetooth radio is powered off.")
            Dim target As BluetoothAddress = BluetoothAddress.Parse(m_uri.Host)
            Dim device As RadioRecord = Air.Read(target)
            If device Is Nothing OrElse device.Port = 0 OrElse device.Mode = RadioMode.PowerOff Then
                Throw New WebException("The device " & target.ToString() & " does not accept OBEX pushes.", WebExceptionStatus.ConnectFailure)
            End If
            Dim pin As String = BluetoothWin32Authentication.PinFor(target)

            SyncLock connections
                connections.Add(target)
            End SyncLock
            Try
                Using client As New TcpClient()
                    If Not client.ConnectAsync(IPAddress.Loopback, device.Port).Wait(m_Timeout) Then
                        Throw New WebException("The device " & target.ToString() & " did not connect in time.", WebExceptionStatus.Timeout)
                    End If
                    client.ReceiveTimeout = m_Timeout
                    client.SendTimeout = m_Timeout
                    Dim stream As NetworkStream = client.GetStream()
                    Dim writer As New BinaryWriter(stream)
                    writer.Write(m_sender.ToString())
                    writer.Write(pin)
                    writer.Write(Uri.UnescapeDataString(m_uri.AbsolutePath))
                    writer.Write(m_body.LongLength)
                    writer.Write(m_body)
                    writer.Flush()
                    ' The device answers once it has stored the object; a timeout throws here.
                    Dim answer As Integer = stream.ReadByte()
                    If answer < 0 Then Throw New WebException("The device " & target.ToString() & " closed the connection.", WebExceptionStatus.ConnectionClosed)
                    Dim status As ObexStatusCode = CType(answer, ObexStatusCode)
                    If status = ObexStatusCode.OK AndAlso pin <> "" Then
                        Air.Pair(m_sender, target)
                    End If
                    Return New ObexWebResponse(status)
                End Using
            Finally
                SyncLock connections
                    connections.Remove(target)
                End SyncLock
            End Try
        End Function

    End Class

    Public Class ObexWebResponse

        Private ReadOnly m_status As ObexStatusCode

        Friend Sub New(ByVal status As ObexStatusCode)
            m_status = status
        End Sub

        Public ReadOnly Property StatusCode() As ObexStatusCode
            Get
                Return m_status
            End Get
        End Property

        ''' <summary>
        ''' This Close does nothing, because GetResponse has already closed the connection before it
        ''' returns; the library's response instead releases its stream here.
        ''' </summary>
        Public Sub Close()
        End Sub

    End Class

    ''' <summary>Receives OBEX pushes to the local radio on a loopback port recorded in the air.</summary>
    Public Class ObexListener

        Private ReadOnly m_local As BluetoothAddress = Air.LocalAddress()
        Private m_listener As TcpListener
        Private m_port As Integer

        ''' <summary>
        ''' The transport argument is ignored, so the listener always uses loopback TCP, while the
        ''' library's ObexListener also offers IrDA and TCP transports.
        ''' </summary>
        Public Sub New(ByVal transport As ObexTransport)
        End Sub

        Public ReadOnly Property IsListening() As Boolean
            Get
                Return m_listener IsNot Nothing
            End Get
        End Property

        Public Sub Start()
            If m_local Is Nothing Then Throw New InvalidOperationException("No Bluetooth radio.")
            Dim listener As New TcpListener(IPAddress.Loopback, 0)
            listener.Start()
            m_port = CType(listener.LocalEndpoint, IPEndPoint).Port
            Air.Update(m_local, Sub(r) r.Port = m_port)
            m_listener = listener
        End Sub

        ''' <summary>Stops listening; a GetContext that waits throws.</summary>
        Public Sub [Stop]()
            Dim listener As TcpListener = m_listener
            If listener Is Nothing Then Exit Sub
            m_listener = Nothing
            Air.Update(m_local, Sub(r) If r.Port = m_port Then r.Port = 0)
            listener.Stop()
        End Sub

        ''' <summary>Waits for one push (timeout in milliseconds, 0 for no limit) and reads it whole.</summary>
        Public Function GetContext(ByVal timeout As Integer) As ObexListenerContext
            Dim listener As TcpListener = m_listener
            If listener Is Nothing Then Throw New InvalidOperationException("The listener is not started.")
            Dim accept = listener.AcceptTcpClientAsync()
            If Not accept.Wait(If(timeout > 0, timeout, Threading.Timeout.Infinite)) Then
                Throw New TimeoutException("No push arrived in time.")
            End If
            Dim client As TcpClient = accept.Result
            Try
                Dim reader As New BinaryReader(client.GetStream())
                Dim sender As BluetoothAddress = BluetoothAddress.Parse(reader.ReadString())
                ' This radio pairs with any PIN; a push that carries one leaves the pairing on both radios.
                If reader.ReadString() <> "" Then
                    Air.Pair(m_local, sender)
                End If
                Dim path As String = reader.ReadString()
                Dim body() As Byte = reader.ReadBytes(CInt(reader.ReadInt64()))
                Return New ObexListenerContext(New ObexListenerRequest(client, sender, path, body))
            Catch
                client.Close()
                Throw
            End Try
        End Function

    End Class

    Public Class ObexListenerContext

        Private ReadOnly m_request As ObexListenerRequest

        Friend Sub New(ByVal request As ObexListenerRequest)
            m_request = request
        End Sub

        Public ReadOnly Property Request() As ObexListenerRequest
            Get
                Return m_request
            End Get
        End Property

    End Class

    Public Class ObexListenerRequest

        Private ReadOnly m_client As TcpClient
        Private ReadOnly m_sender As BluetoothEndPoint
        Private ReadOnly m_path As String
        Private ReadOnly m_body() As Byte

        Friend Sub New(ByVal client As TcpClient, ByVal sender As BluetoothAddress, ByVal path As String, ByVal body() As Byte)
            m_client = client
            m_sender = New BluetoothEndPoint(sender)
            m_path = path
            m_body = body
        End Sub

        Public ReadOnly Property RemoteEndPoint() As BluetoothEndPoint
            Get
                Return m_sender
            End Get
        End Property

        ''' <summary>The pushed path, such as "/a.jpg".</summary>
        Public ReadOnly Property RawUrl2() As String
            Get
                Return m_path
            End Get
        End Property

        Public ReadOnly Property ContentLength64() As Long
            Get
                Return m_body.LongLength
            End Get
        End Property

        ''' <summary>The object's type; the stand-in's pushes carry none.</summary>
        Public ReadOnly Property ContentType() As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>Stores the object and answers OK to the sender; a failed write answers nothing.</summary>
        Public Sub WriteFile(ByVal fileName As String)
            Try
                File.WriteAllBytes(fileName, m_body)
                m_client.GetStream().WriteByte(CByte(ObexStatusCode.OK))
            Finally
                m_client.Close()
            End Try
        End Sub

    End Class

End Namespace
