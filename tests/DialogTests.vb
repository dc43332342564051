Imports System.Reflection
Imports Microsoft.Win32
Imports Bluetooth.Net
Imports Bluetooth_server

Public Class DialogJobTests
    Inherits ProgramTest

    <Fact>
    Public Sub ClearLists_EmptyActiveAndNotActiveDevices()
        Dim settings As New clsBT
        settings.ConnectionTimeout = 5
        ' A device that takes pushes but never answers stays active until the connection times out.
        Dim silent = AsRadio(RadioB, &H20C, Function() New ObexListener(ObexTransport.Bluetooth))
        silent.Start()
        ' It is added to listeners so that Dispose stops it and clears its port in the air after
        ' the test.
        listeners.Add(silent)
        Start()
        form.mnuServerStart.PerformClick()
        Assert.True(Eventually(Function() form.lstActiveDevices.Items.Contains(RadioB)))
        Click(form.LinklblClearActDev)
        ' The active list is emptied by hand while the push to RadioB is still waiting for its
        ' answer.
        Assert.Empty(form.lstActiveDevices.Items)

        ' Once the timeout ends the stuck push, RadioB reappears in the not-active list even
        ' though the active list was cleared, and the second link must then empty that list too.
        Assert.True(Eventually(Function() form.lstNotActiveDevices.Items.Contains(RadioB)))
        Click(form.LinklblClearNotActDev)
        Assert.Empty(form.lstNotActiveDevices.Items)
    End Sub

    <Fact>
    Public Sub ServerOptions_OKSavesDefaultRestoresAndBackSavesNothing()
        Start()
        ' The action is registered before the menu click, because the click blocks in the dialog's
        ' modal loop until the timer finds the dialog and presses a button.
        WhenShown(Of frmServerOptions)(Sub(f)
                                           f.TrackBar1.Value = 30
                                           f.TrackBarConn.Value = 10
                                           f.rbSendMulti.Checked = True
                                           f.chkRequestPIN.Checked = True
                                           f.mtxtPIN.Text = "4321"
                                           f.txtWelcomeFile.Text = "/tmp/welcome.txt"
                                           f.btnOK.PerformClick()
                                       End Sub)
        form.mnuServerOptions.PerformClick()
        Dim saved As New clsBT
        ' The slider value 30 is read back from a fresh clsBT as a TimeSpan of 30 seconds and
        ' prints as "00:00:30", while the connection slider's 10 stays a plain count.
        Assert.Equal({"00:00:30", "10", "MultiFile", "True", "4321", "/tmp/welcome.txt"},
                     {saved.QueryLength.ToString(), saved.ConnectionTimeout.ToString(), saved.SendingType.ToString(), saved.PINrequest.ToString(), saved.PIN, saved.WelcomeFile})
        ' OK also has to update the form's own settings object, not only the stored values.
        Assert.Equal(TimeSpan.FromSeconds(30), CType(Field(form, "BTsettings"), clsBT).QueryLength)

        Dim shown As String = Nothing
        WhenShown(Of frmServerOptions)(Sub(f)
                                           shown = f.lblDiscoveryLength.Text & " " & f.lblConnTimeout.Text & " " & f.rbSendMulti.Checked & " " & f.mtxtPIN.Text & " " & f.txtWelcomeFile.Text
                                           f.TrackBarConn.Value = 40
                                           f.btnCancel.PerformClick()
                                       End Sub)
        form.mnuServerOptions.PerformClick()
        ' The reopened dialog shows the saved values, for example the labels "30" and "10" beside
        ' the sliders.
        Assert.Equal("30 10 True 4321 /tmp/welcome.txt", shown)
        ' Cancel discards the slider move to 40, so a fresh read still gives 10.
        Assert.Equal(10, New clsBT().ConnectionTimeout)

        WhenShown(Of frmServerOptions)(Sub(f)
                                           f.btnDefault.PerformClick()
                                           shown = f.lblDiscoveryLength.Text & " " & f.lblConnTimeout.Text & " " & f.chkRequestPIN.Checked & " " & f.mtxtPIN.Text & " " & f.txtWelcomeFile.Text
                                           f.btnOK.PerformClick()
                                       End Sub)
        form.mnuServerOptions.PerformClick()
        ' Default sets discovery 16, connection timeout 50, PIN request off, PIN 1111 and a
        ' welcome image in the program folder, and OK then stores the 50.
        Assert.Equal("16 50 False 1111 " & AppPath & "\DORLALIA.jpg", shown)
        Assert.Equal(50, New clsBT().ConnectionTimeout)
    End Sub

    <Fact>
    Public Sub Settings_OKSavesEveryTabDefaultClearsEachAndProtectionNeedsBothFields()
        ' The folder is under the air folder, which Dispose deletes, so the paths typed below
        ' leave nothing behind in the program folder.
        Dim folder = Path.Combine(Air, "io")
        Start()
        Dim errorReporting As Func(Of String) = Nothing
        WhenShown(Of frmSettings)(Sub(f)
                                      f.chkAutoStart.Checked = True
                                      f.chkMoveToTray.Checked = True
                                      f.chkServerStart.Checked = True
                                      f.chkPassProtection.Checked = True
                                      f.txtUserName.Text = "admin"
                                      f.txtPassword.Text = "secret"
                                      f.txtInboxFolderPath.Text = folder & "/in"
                                      f.txtOutboxFolderPath.Text = folder & "/out"
                                      ' OK raises an Error Reporting message box, so its answer
                                      ' "Yes" is armed before the click, which blocks until that
                                      ' box closes.
                                      errorReporting = NextMessageBox("Yes")
                                      f.btnOK.PerformClick()
                                  End Sub)
        form.mnuSettings.PerformClick()
        Assert.StartsWith("Error Reporting: ", errorReporting())
        Assert.True(CBool(Field(form, "boolPasswordProtected")))
        Dim stored = CStr(Registry.LocalMachine.OpenSubKey("Software\Microsoft\.NETFramework\PP").GetValue("Mlp"))
        ' The password is stored only in a form that does not contain the typed text.
        Assert.DoesNotContain("secret", stored)
        Assert.Equal(folder & "/in", CType(Field(form, "BTsettings"), clsBT).InboxFolderPath)

        Dim shown As New List(Of String)
        WhenShown(Of frmSettings)(Sub(f)
                                      shown.Add(f.chkAutoStart.Checked & " " & f.chkMoveToTray.Checked & " " & f.chkServerStart.Checked & " " & f.chkPassProtection.Checked & " " & f.txtUserName.Text & " " & f.txtPassword.Text & " " & f.txtInboxFolderPath.Text & " " & f.txtOutboxFolderPath.Text)
                                      For page = 0 To 2
                                          f.TabControl1.SelectedIndex = page
                                          f.btnDefault.PerformClick()
                                          shown.Add(f.chkAutoStart.Checked & " " & f.chkMoveToTray.Checked & " " & f.chkServerStart.Checked & " " & f.chkPassProtection.Checked & " " & f.txtInboxFolderPath.Text)
                                      Next
                                      f.btnCancel.PerformClick()
                                  End Sub)
        form.mnuSettings.PerformClick()
        ' The first entry shows the stored value in the password box rather than "secret". Default
        ' on tab 0 clears the three start options, Default on tab 1 clears protection, and Default
        ' on tab 2 resets only the inbox path to the program's Inbox folder.
        Assert.Equal({"True True True True admin " & stored & " " & folder & "/in " & folder & "/out",
                      "False False False True " & folder & "/in",
                      "False False False False " & folder & "/in",
                      "False False False False " & AppPath & "\Inbox"}, shown)

        ' A password box that still holds the stored hash keeps it on OK.
        WhenShown(Of frmSettings)(Sub(f) f.btnOK.PerformClick())
        form.mnuSettings.PerformClick()
        ' Pressing OK with the stored value still in the box must not store a hash of that value,
        ' so the value under Mlp stays the same.
        Assert.Equal(stored, Registry.LocalMachine.OpenSubKey("Software\Microsoft\.NETFramework\PP").GetValue("Mlp"))

        Dim protection As Func(Of String) = Nothing
        WhenShown(Of frmSettings)(Sub(f)
                                      f.txtUserName.Text = ""
                                      ' No answer is given, so the box is closed, and its caption
                                      ' and text are kept for the check below.
                                      protection = NextMessageBox()
                                      f.btnOK.PerformClick()
                                  End Sub)
        form.mnuSettings.PerformClick()
        Assert.Equal("Password protection failure: Input all needed informations!" & vbCrLf & "Application remaines unprotected!", protection())
        ' With the user name empty, OK turns protection off instead of keeping the earlier
        ' setting, and the value Mlu is left unset.
        Assert.False(CBool(Field(form, "boolPasswordProtected")))
        Assert.Null(Registry.LocalMachine.OpenSubKey("Software\Microsoft\.NETFramework\PP").GetValue("Mlu"))
    End Sub

    <Fact>
    Public Sub ExtraMenu_IOExplorerListsTheFoldersAndLogViewerShowsTheLog()
        ' The files are written before Start so that the explorer, which is opened after Start,
        ' lists them.
        File.WriteAllText(Path.Combine(Inbox, "in.txt"), "x")
        File.WriteAllText(Path.Combine(Outbox, "out.txt"), "y")
        Start()
        form.mnuIOExplorer.PerformClick()
        ' Single also checks that the menu opened exactly one explorer.
        Dim explorer = Application.OpenForms.OfType(Of frmIOExplorer).Single()
        Assert.Equal({"in.txt"}, explorer.lstInbox.Items.Cast(Of String))
        Assert.Equal({"out.txt"}, explorer.lstOutbox.Items.Cast(Of String))

        form.mnuLogViewer.PerformClick()
        ' The harness deleted the old log, so this line can only come from the startup in this
        ' test.
        Assert.Contains("BlueMarket lite 1.0.0.0 loaded!", Application.OpenForms.OfType(Of frmLogViewer).Single().txtLog.Text)
    End Sub

    <Fact>
    Public Sub HelpMenu_AboutShowsTitleAndVersionAndShowHintsIsSwitchedAndSaved()
        Start()
        Dim shown As String = Nothing
        WhenShown(Of frmAbout)(Sub(f)
                                   shown = f.lblTitle.Text & " " & f.lblVersion.Text
                                   f.btnOK.PerformClick()
                               End Sub)
        form.mnuAbout.PerformClick()
        Assert.Equal("BlueMarket lite Version 1.0.0.0", shown)

        ' The registry keys were cleared before the test, so the hints are on by default.
        Assert.True(form.mnuShowHints.Checked)
        form.mnuShowHints.PerformClick()
        Assert.False(form.ToolTip1.Active)
        ' Switching the hints off turns off the tooltip and is saved at once, as a fresh read
        ' shows.
        Assert.False(New clsBT().ShowHelpHints)
    End Sub

End Class
