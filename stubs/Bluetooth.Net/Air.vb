' Stand-in for the Bluetooth radio and the devices around it, which this machine lacks: "the air"
' is a folder shared by every radio on the machine (BLUETOOTH_AIR, default bluetooth-air under the
' temp path). Each radio keeps one small file there: its address, name, class, mode, the loopback
' port its OBEX listener takes (0 while it is not receiving) and the devices it is paired with.
' The local radio is the setting BLUETOOTH_RADIO: "address,name,class of device,manufacturer",
' for example "00A0C6000001,Copy A,0x10C,Broadcom".
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports Bluetooth.Net.Bluetooth

Namespace Bluetooth.Net

    Friend Class RadioRecord
        Public Address As BluetoothAddress
        Public Name As String = ""
        Public ClassOfDevice As Integer
        Public Manufacturer As String = ""
        Public Mode As RadioMode = RadioMode.Discoverable
        Public Port As Integer
        Public Paired As New List(Of String)
    End Class

    Friend Module Air

        Private ReadOnly writeLock As New Object

        Public Function Folder() As String
            Dim path As String = Environment.GetEnvironmentVariable("BLUETOOTH_AIR")
            If String.IsNullOrEmpty(path) Then path = IO.Path.Combine(IO.Path.GetTempPath(), "bluetooth-air")
            Directory.CreateDirectory(path)
            Return path
        End Function

        Private Function FileOf(ByVal address As BluetoothAddress) As String
            Return Path.Combine(Folder(), address.ToString() & ".radio")
        End Function

        ''' <summary>The parts of BLUETOOTH_RADIO: address, name, class, manufacturer; Nothing when unset.</summary>
        Private Function Setting() As String()
            Dim text As String = Environment.GetEnvironmentVariable("BLUETOOTH_RADIO")
            Return If(String.IsNullOrEmpty(text), Nothing, text.Split(","c))
        End Function

        ''' <summary>The local radio from BLUETOOTH_RADIO, written into the air; Nothing when unset.</summary>
        Public Function LocalRadio() As RadioRecord
            Dim parts() As String = Setting()
            If parts Is Nothing Then Return Nothing
            Dim address As BluetoothAddress = BluetoothAddress.Parse(parts(0).Trim())
            SyncLock writeLock
                Dim rec As RadioRecord = Read(address)
                If rec Is Nothing Then rec = New RadioRecord With {.Address = address}
                rec.Name = If(parts.Length > 1, parts(1).Trim(), address.ToString())
                rec.ClassOfDevice = If(parts.Length > 2, ParseNumber(parts(2).Trim()), 0)
                rec.Manufacturer = If(parts.Length > 3, parts(3).Trim(), "")
                Write(rec)
                Return rec
            End SyncLock
        End Function

        ''' <summary>The local radio's address; its record is written only when the air lacks it.</summary>
        Public Function LocalAddress() As BluetoothAddress
            Dim parts() As String = Setting()
            If parts Is Nothing Then Return Nothing
            Dim address As BluetoothAddress = BluetoothAddress.Parse(parts(0).Trim())
            If Read(address) Is Nothing Then LocalRadio()
            Return address
        End Function

        Private Function ParseNumber(ByVal text As String) As Integer
            If text.StartsWith("0x", StringComparison.OrdinalIgnoreCase) Then
                Return Integer.Parse(text.Substring(2), NumberStyles.HexNumber)
            End If
            Return Integer.Parse(text)
        End Function

        Public Function Read(ByVal address As BluetoothAddress) As RadioRecord
            Dim file As String = FileOf(address)
            If Not IO.File.Exists(file) Then Return Nothing
            Dim rec As New RadioRecord With {.Address = address}
            For Each line As String In IO.File.ReadAllLines(file)
                Dim i As Integer = line.IndexOf("="c)
                If i < 0 Then Continue For
                Dim value As String = line.Substring(i + 1)
                Select Case line.Substring(0, i)
                    Case "name" : rec.Name = value
                    Case "class" : rec.ClassOfDevice = ParseNumber(value)
                    Case "manufacturer" : rec.Manufacturer = value
                    Case "mode" : rec.Mode = CType([Enum].Parse(GetType(RadioMode), value), RadioMode)
                    Case "port" : rec.Port = Integer.Parse(value)
                    Case "paired" : rec.Paired.AddRange(value.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries))
                End Select
            Next
            Return rec
        End Function

        Public Function All() As List(Of RadioRecord)
            Dim found As New List(Of RadioRecord)
            Dim files() As String = Directory.GetFiles(Folder(), "*.radio")
            Array.Sort(files)
            For Each file As String In files
                Try
                    found.Add(Read(BluetoothAddress.Parse(Path.GetFileNameWithoutExtension(file))))
                Catch ex As Exception
                    ' A file that vanished or is not a radio's is not a device.
                End Try
            Next
            found.RemoveAll(Function(r) r Is Nothing)
            Return found
        End Function

        Public Sub Write(ByVal rec As RadioRecord)
            Dim text As String = "name=" & rec.Name & vbLf & _
                "class=0x" & rec.ClassOfDevice.ToString("X") & vbLf & _
                "manufacturer=" & rec.Manufacturer & vbLf & _
                "mode=" & rec.Mode.ToString() & vbLf & _
                "port=" & rec.Port & vbLf & _
                "paired=" & String.Join(" ", rec.Paired) & vbLf
            Dim target As String = FileOf(rec.Address)
            Dim temp As String = target & "." & Guid.NewGuid().ToString("N")
            IO.File.WriteAllText(temp, text)
            ' A rename replaces the file whole, so another radio never reads half of it.
            If IO.File.Exists(target) Then IO.File.Replace(temp, target, Nothing) Else IO.File.Move(temp, target)
        End Sub

        ''' <summary>Reads the local radio's record, changes it and writes it back, one change at a time.</summary>
        Public Sub Update(ByVal address As BluetoothAddress, ByVal change As Action(Of RadioRecord))
            SyncLock writeLock
                Dim rec As RadioRecord = Read(address)
                If rec Is Nothing Then Throw New InvalidOperationException("The radio " & address.ToString() & " is not in the air.")
                change(rec)
                Write(rec)
            End SyncLock
        End Sub

        ''' <summary>Records on a radio that it is paired with device, once.</summary>
        Public Sub Pair(ByVal radio As BluetoothAddress, ByVal device As BluetoothAddress)
            Update(radio, Sub(r) If Not r.Paired.Contains(device.ToString()) Then r.Paired.Add(device.ToString()))
        End Sub

    End Module

End Namespace
