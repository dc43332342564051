Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32
Imports Bluetooth.Net
Imports Bluetooth.Net.Bluetooth
Imports Bluetooth_server

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as My.MyApplication does, with the stand-in radio "Server" in a fresh air
''' folder, a registry without the program's keys (put back as they were afterwards), an empty
''' Inbox and Outbox and no logs. Other radios are made by switching BLUETOOTH_RADIO around the
''' creation of a stand-in object, which keeps the radio it was made with.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Const RadioA As String = "00A0C6000001"
    Protected Const RadioB As String = "00A0C6000002"
    Protected ReadOnly AppPath As String = Application.StartupPath
    Protected ReadOnly Inbox As String = Path.Combine(Application.StartupPath, "Inbox")
    Protected ReadOnly Outbox As String = Path.Combine(Application.StartupPath, "Outbox")
    ''' <summary>The air folder; the other devices' folders and the files to send are made in it too.</summary>
    Protected ReadOnly Air As String = Path.Combine(Path.GetTempPath(), "air-" & Guid.NewGuid().ToString("N"))
    Protected form As frmBluetoothServer

    Private Shared ReadOnly Keys() As String = {"Software\DORLALIA Software Co\BlueMarket lite", "Software\QuavoVel\BlueMarket lite",
        "Software\Microsoft\.NETFramework\PP", "Software\Microsoft\Windows\CurrentVersion\Run", "SOFTWARE\Microsoft\PCHealth\ErrorReporting"}
    Private ReadOnly saved As New List(Of Tuple(Of String, String, Object, RegistryValueKind))
    Private ReadOnly absent As New List(Of String)
    ''' <summary>The other radios' listeners, kept until the test ends and stopped then.</summary>
    Protected ReadOnly listeners As New List(Of ObexListener)

    Protected Sub New()
        For Each key In Keys
            Dim parts = key.Split("\"c)
            For n = 1 To parts.Length
                Dim path = String.Join("\", parts.Take(n))
                If Registry.LocalMachine.OpenSubKey(path) Is Nothing AndAlso Not absent.Contains(path) Then absent.Add(path)
            Next
            Save(key)
            Registry.LocalMachine.DeleteSubKeyTree(key, False)
        Next
        Environment.SetEnvironmentVariable("BLUETOOTH_AIR", Air)
        Environment.SetEnvironmentVariable("BLUETOOTH_RADIO", RadioA & ",Server,0x10C,Broadcom")
        For Each folder In {Inbox, Outbox}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
            Directory.CreateDirectory(folder)
        Next
        File.Delete(Path.Combine(AppPath, "ServerLog.txt"))
        File.Delete(Path.Combine(AppPath, "ErrorLog.txt"))
    End Sub

    Private Sub Save(ByVal key As String)
        Using k = Registry.LocalMachine.OpenSubKey(key)
            If k Is Nothing Then Exit Sub
            saved.Add(Tuple.Create(key, CStr(Nothing), CObj(Nothing), RegistryValueKind.Unknown))
            For Each name In k.GetValueNames()
                saved.Add(Tuple.Create(key, name, k.GetValue(name), k.GetValueKind(name)))
            Next
            For Each subKey In k.GetSubKeyNames()
                Save(key & "\" & subKey)
            Next
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If form IsNot Nothing Then
                ' Closing the form would run End, so the program's own Stop items end its threads, once
                ' its transfers are done, and they finish their last calls to the form before it goes.
                Eventually(Function()
                               Dim open = CType(Field(form, "BTConnections"), frmBluetoothServer.sConnections)
                               Return open.Send.Open = 0 AndAlso open.Receive.Open = 0 AndAlso open.Discover.Open = 0
                           End Function)
                If form.mnuBtRadioReceiveStop.Enabled Then form.mnuBtRadioReceiveStop.PerformClick()
                If form.mnuServerStop.Enabled Then form.mnuServerStop.PerformClick()
                Eventually(Function() {"thrListener", "thrDiscovering", "thrSending"}.All(Function(name) Not If(CType(Field(form, name), Thread)?.IsAlive, False)))
                Global.Bluetooth_server.My.MyProject.Forms.frmBluetoothServer = Nothing
            End If
            For Each f In Application.OpenForms.Cast(Of Form).ToList()
                f.Dispose()
            Next
            For Each l In listeners
                l.Stop()
            Next
        Finally
            Directory.SetCurrentDirectory(AppPath)
            For Each key In Keys
                Registry.LocalMachine.DeleteSubKeyTree(key, False)
            Next
            For Each v In saved
                Using k = Registry.LocalMachine.CreateSubKey(v.Item1)
                    If v.Item2 IsNot Nothing Then k.SetValue(v.Item2, v.Item3, v.Item4)
                End Using
            Next
            For Each path In absent.OrderByDescending(Function(p) p.Length)
                If Registry.LocalMachine.OpenSubKey(path)?.SubKeyCount = 0 Then Registry.LocalMachine.DeleteSubKey(path)
            Next
            If Directory.Exists(Air) Then Directory.Delete(Air, True)
        End Try
    End Sub

    Protected Shared Function Field(ByVal owner As Object, ByVal name As String) As Object
        Return owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function

    ''' <summary>The main form as My.MyApplication's OnCreateMainForm makes it, shown as Run shows it.</summary>
    Protected Function Start() As frmBluetoothServer
        form = Global.Bluetooth_server.My.MyProject.Forms.frmBluetoothServer
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Protected Shared Function Eventually(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 15) As Boolean
        Dim until = DateTime.Now.AddSeconds(seconds)
        While Not condition()
            If DateTime.Now > until Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return True
    End Function

    ''' <summary>Runs work on another thread while this one keeps the forms' messages flowing.</summary>
    Protected Shared Function Await(Of T)(ByVal work As Func(Of T)) As T
        Dim task = Tasks.Task.Run(work)
        Assert.True(Eventually(Function() task.IsCompleted, 60))
        Return task.GetAwaiter().GetResult()
    End Function

    ''' <summary>Acts on the first visible form of type T once a modal loop shows it.</summary>
    Protected Shared Sub WhenShown(Of T As Form)(ByVal act As Action(Of T), Optional ByVal typeName As String = Nothing)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        Dim done As Boolean
        AddHandler timer.Tick, Sub()
                                   If done Then timer.Stop() : timer.Dispose() : Exit Sub
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible AndAlso (typeName Is Nothing OrElse x.GetType().Name = typeName))
                                   If f Is Nothing Then Exit Sub
                                   done = True
                                   act(f)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Answers the next message box with the button named answer (closes it when none is) and hands back its caption and text.</summary>
    Protected Shared Function NextMessageBox(Optional ByVal answer As String = Nothing) As Func(Of String)
        Dim text As String = Nothing
        WhenShown(Of Form)(Sub(f)
                               text = f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                               Dim button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = answer)
                               If button Is Nothing Then f.Close() Else button.PerformClick()
                           End Sub, "MessageBoxForm")
        Return Function() text
    End Function

    ''' <summary>Picks a file in the next Open dialog, as a user types its name and presses Open.</summary>
    Protected Shared Sub PickFile(ByVal file As String)
        ' The Send dialog opens in the current folder. Mono's dialog makes thumbnails of the images
        ' there on another thread, and Open pressed before that ends never returns, so the dialog
        ' opens in the folder of the file, which holds none.
        Directory.SetCurrentDirectory(Path.GetDirectoryName(file))
        WhenShown(Of Form)(Sub(f)
                               f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                               f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                           End Sub, "DialogForm")
    End Sub

    ''' <summary>Makes another radio in the air, as BLUETOOTH_RADIO does for another copy of the program.</summary>
    Protected Shared Function AsRadio(Of T)(ByVal address As String, ByVal cls As Integer, ByVal make As Func(Of T)) As T
        Dim own = Environment.GetEnvironmentVariable("BLUETOOTH_RADIO")
        Environment.SetEnvironmentVariable("BLUETOOTH_RADIO", address & ",Device " & address & ",0x" & cls.ToString("X"))
        Try
            Return make()
        Finally
            Environment.SetEnvironmentVariable("BLUETOOTH_RADIO", own)
        End Try
    End Function

    Protected Shared Sub AddRadio(ByVal address As String, ByVal cls As Integer)
        AsRadio(address, cls, Function() BluetoothRadio.PrimaryRadio)
    End Sub

    ''' <summary>Another radio that receives pushes into folder, as Radio > Receive does.</summary>
    Protected Function Receiver(ByVal address As String, ByVal cls As Integer, ByVal folder As String) As ObexListener
        Directory.CreateDirectory(folder)
        Dim listener = AsRadio(address, cls, Function()
                                                 Dim l As New ObexListener(ObexTransport.Bluetooth)
                                                 l.Start()
                                                 Return l
                                             End Function)
        listeners.Add(listener)
        Dim thread As New Thread(Sub()
                                     Try
                                         While listener.IsListening
                                             Dim request = listener.GetContext(0).Request
                                             request.WriteFile(Path.Combine(folder, Path.GetFileName(request.RawUrl2)))
                                         End While
                                     Catch
                                     End Try
                                 End Sub) With {.IsBackground = True}
        thread.Start()
        Return listener
    End Function

    ''' <summary>Pushes a file to address from another radio, as Radio > Send does.</summary>
    Protected Shared Function Push(ByVal fromAddress As String, ByVal toAddress As String, ByVal file As String) As ObexStatusCode
        Dim request = AsRadio(fromAddress, &H20C, Function() New ObexWebRequest(New Uri("obex://" & toAddress & "/" & Path.GetFileName(file))))
        request.ReadFile(file)
        Return Await(Function() request.GetResponse().StatusCode)
    End Function

    ''' <summary>Clicks a link label as the mouse does; it has no PerformClick.</summary>
    Protected Shared Sub Click(ByVal link As LinkLabel)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {EventArgs.Empty})
    End Sub

    Protected Function Log() As String
        Dim file = Path.Combine(AppPath, "ServerLog.txt")
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
    End Function

    Protected Function ListLines() As String
        Return String.Join(vbLf, form.lstLog.Items.Cast(Of Object))
    End Function

End Class
