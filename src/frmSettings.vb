Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Public Class frmSettings
    Inherits System.Windows.Forms.Form

    'CLASS MEMBERS
    Private BTsettings As New clsBT 'clsBT variable used to store settings

    'MODULE MEMBERS
    Private strAppPath As String = Application.StartupPath 'string variable to hold path for startup procedures
    Private boolErrorReporting As Boolean 'error reporting variable

#Region "Registry handling functions"

    'PROCEDURE: ReadAllRegValues
    '-reads all registry values from registry for current form
    'Size:5 lines
    Private Sub ReadAllRegValues()
        ReadRegAutoStart()
        ReadRegMoveToTray()
        ReadRegPassProtection()
        ReadRegStartServer()
        ReadRegErrorReporting()
    End Sub

    Private Sub WritteAllRegValues()
        'Writte registry values
        If chkAutoStart.Checked Then WritteRegAutoStart() Else DeleteRegAutoStart()
        WritteRegStartServer()
        WritteRegMoveToTray()
        If chkPassProtection.Checked Then
            If txtUserName.Text = "" Or txtPassword.Text = "" Then
                MsgBox("Input all needed informations!" + vbCrLf + "Application remaines unprotected!", MsgBoxStyle.Information, "Password protection failure")
                DeleteRegPassProtection()
            Else
                WritteRegPassProtection()
            End If
        Else
            DeleteRegPassProtection()
        End If
    End Sub

    'FUNCTION: WritteRegAutoStart
    '-writte application run info in specific windows sub key (this atomatically starts our application on system start-up)
    'Size:3 lines
    Private Sub WritteRegAutoStart()
        Dim regKey As RegistryKey
        regKey = Registry.LocalMachine.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
        regKey.SetValue("BlueMarket lite", strAppPath + "\" + "BlueMarket lite.exe")
        regKey.Close()
    End Sub

    'FUNCTION: DeleteRegAutoStart
    '-deletes anny application run informations in main registry sub key
    'Size:5 lines
    Private Sub DeleteRegAutoStart()
        Try
            Dim regKey As RegistryKey
            regKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            regKey.DeleteValue("BlueMarket lite")
            regKey.Close()
        Catch
        End Try
    End Sub

    'FUNCTION: ReadRegAutoStart
    '-reads registry for key value of AutoStart option
    'Size:5 lines
    Private Sub ReadRegAutoStart()
        Dim reg As RegistryKey = Registry.LocalMachine
        Try
            reg = reg.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
            If reg.GetValue("BlueMarket lite") <> "" Then chkAutoStart.Checked = True Else chkAutoStart.Checked = False
            reg.Close()
        Catch
            chkAutoStart.Checked = False
        End Try
    End Sub

    'FUNCTION: WritteRegMoveToTray
    '-writte informations about automatic move of application for tray in registry
    'Size:3 lines
    Private Sub WritteRegMoveToTray()
        Dim regKey As RegistryKey
        regKey = Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket lite\Options")
        regKey.SetValue("Auto move to tray", chkMoveToTray.Checked)
        regKey.Close()
    End Sub

    'FUNCTION: ReadRegMoveToTray
    '-reads registry for key value of Moving To Tray
    'Size:2 lines
    Private Sub ReadRegMoveToTray()
        Dim reg As RegistryKey = Registry.LocalMachine
        Try
            reg = reg.OpenSubKey("Software\QuavoVel\BlueMarket lite\Options")
            chkMoveToTray.Checked = reg.GetValue("Auto move to tray")
            reg.Close()
        Catch
            chkMoveToTray.Checked = False
        End Try
    End Sub

    'FUNCTION: WritteRegPassProtection
    '-writte informations to registry for usage with password protection
    'The user name is stored as characters, the password as its salted hash. Variables: Mlu, Mlp
    'A password box still holding the stored hash (read in ReadRegPassProtection) keeps that hash
    'Size:3 lines
    Private Sub WritteRegPassProtection()
        Dim regKey As RegistryKey
        regKey = Registry.LocalMachine.CreateSubKey("Software\Microsoft\.NETFramework\PP")
        regKey.SetValue("Mlu", txtUserName.Text)
        If txtPassword.Text <> regKey.GetValue("Mlp", "") Then regKey.SetValue("Mlp", HashPassword(txtPassword.Text))
        regKey.Close()
    End Sub

    'FUNCTION: HashPassword
    '-salted PBKDF2 hash of a password, as "salt:hash"; a stored value gives the salt to check a password against it
    Friend Shared Function HashPassword(ByVal password As String, Optional ByVal stored As String = "") As String
        Dim salt As String = If(stored = "", Guid.NewGuid().ToString("N"), stored.Split(":"c)(0))
        Using kdf As New Security.Cryptography.Rfc2898DeriveBytes(password, System.Text.Encoding.UTF8.GetBytes(salt), 10000, Security.Cryptography.HashAlgorithmName.SHA256)
            Return salt & ":" & Convert.ToBase64String(kdf.GetBytes(32))
        End Using
    End Function

    'FUNCTION: DeleteRegPassProtection
    '-deletes entire pass protection informations in registry
    'Size: 2x5 lines
    Private Sub DeleteRegPassProtection()
        Try
            Dim regKey As RegistryKey
            regKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\.NETFramework\PP", True)
            regKey.DeleteValue("Mlu")
            regKey.Close()
        Catch
        End Try
        Try
            Dim regKey As RegistryKey
            regKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\.NETFramework\PP", True)
            regKey.DeleteValue("Mlp")
            regKey.Close()
        Catch
        End Try
    End Sub

    'FUNCTION: ReadRegPassProtection
    '-reads registry for key values of password protection
    Private Sub ReadRegPassProtection()
        Dim reg As RegistryKey = Registry.LocalMachine
        Dim reg2 As RegistryKey = Registry.LocalMachine
        Try
            reg = reg.OpenSubKey("Software\Microsoft\.NETFramework\PP")
            If reg.GetValue("Mlu") <> "" Then
                txtUserName.Text = reg.GetValue("Mlu")
            Else
                txtUserName.Text = ""
                txtPassword.Text = ""
                chkPassProtection.Checked = False
            End If
            reg.Close()
        Catch
            txtUserName.Text = ""
            txtPassword.Text = ""
            chkPassProtection.Checked = False
        End Try
        Try
            reg2 = reg2.OpenSubKey("Software\Microsoft\.NETFramework\PP")
            If reg2.GetValue("Mlp") <> "" Then
                txtPassword.Text = reg2.GetValue("Mlp")
                chkPassProtection.Checked = True
            Else
                txtUserName.Text = ""
                txtPassword.Text = ""
                chkPassProtection.Checked = False
            End If
            reg2.Close()
        Catch
            txtUserName.Text = ""
            txtPassword.Text = ""
            chkPassProtection.Checked = False
        End Try
    End Sub

    'FUNCTION: WritteRegStartServer
    '-writte informations about starting super-server upon loading in registry
    'Size:3 lines
    Private Sub WritteRegStartServer()
        Dim regKey As RegistryKey
        regKey = Registry.LocalMachine.CreateSubKey("Software\QuavoVel\BlueMarket lite\Options")
        regKey.SetValue("Start server", chkServerStart.Checked)
        regKey.Close()
    End Sub

    'FUNCTION: ReadRegStartServer
    '-reads registry for key values of server start
    'Size:2 lines
    Private Sub ReadRegStartServer()
        Dim reg As RegistryKey = Registry.LocalMachine
        Try
            reg = reg.OpenSubKey("Software\QuavoVel\BlueMarket lite\Options")
            chkServerStart.Checked = reg.GetValue("Start server")
            reg.Close()
        Catch
            chkServerStart.Checked = False
        End Try
    End Sub

    'FUNCTION: WritteRegErrorReporting
    '-writte error reporting settings. VBA specific automatic function
    'We also disable error reporting of system (DoReport key value) so error handling doesn't make errors
    'Size:3 lines
    Private Sub WritteRegErrorReporting(ByVal DoReport As Boolean)
        Dim regKey As RegistryKey
        regKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\PCHealth\ErrorReporting")
        regKey.SetValue("DoReport", CInt(DoReport))
        regKey.SetValue("ShowUI", CInt(DoReport))
        regKey.Close()
    End Sub

    'FUNCTION: ReadRegErrorReporting
    '-reads registry for key values of error reporting
    'Size:2 lines
    Private Sub ReadRegErrorReporting()
        Dim reg As RegistryKey = Registry.LocalMachine
        Try
            reg = reg.OpenSubKey("SOFTWARE\Microsoft\PCHealth\ErrorReporting")
            boolErrorReporting = reg.GetValue("DoReport")
            reg.Close()
        Catch
            boolErrorReporting = True
        End Try
    End Sub

#End Region
    Private Sub frmSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1.Active = BTsettings.ShowHelpHints
        ReadAllRegValues()
        ReadValues()
    End Sub
    Private Sub ReadValues()
        'VALUES READING
        'Read all values from BT class object
        txtInboxFolderPath.Text = BTsettings.InboxFolderPath
        txtOutboxFolderPath.Text = BTsettings.OutboxFolderPath
    End Sub

    'MENU OK BUTTON CLICK
    'Programm the ending actions for this form
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'A user who may not write HKEY_LOCAL_MACHINE is told that the settings were not saved
        Try
            'Values write
            BTsettings.InboxFolderPath = txtInboxFolderPath.Text
            BTsettings.OutboxFolderPath = txtOutboxFolderPath.Text
            'Registry stuff
            WritteAllRegValues()
            If boolErrorReporting Then
                Dim MBResult As MsgBoxResult = MsgBox("Your Windows Error Reporting settings is currently turned ON." + vbCrLf + "To enable 'Auto-recovery' work without possible problems, this need to be turned OFF!" + vbCrLf + vbCrLf + "Would you like to turn it OFF?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Error Reporting")
                Select Case MBResult
                    Case MsgBoxResult.Yes
                        WritteRegErrorReporting(False)
                End Select
            End If
        Catch ex As Exception
            ExLogger("frmSettings_btnOK_Click", Err, ex)
            MsgBox("Settings could not be saved!" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "Settings")
        End Try
    End Sub

    'MENU DEFAULT BUTTON CLICK
    'Programm for current form
    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        Select Case TabControl1.SelectedIndex
            Case 0 'FOR GENERAL SETTINGS ON FIRST TAB
                chkAutoStart.Checked = False
                chkMoveToTray.Checked = False
                chkServerStart.Checked = False
            Case 1
                chkPassProtection.Checked = False
            Case 2 'FOR TECHNICAL SETTINGS ON IO TAB
                txtInboxFolderPath.Text = strAppPath + "\Inbox"
                txtOutboxFolderPath.Text = strAppPath + "\Outbox"
        End Select
    End Sub

    Private Sub btnInboxFolderPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInboxFolderPath.Click
        'Browse for inbox folder path. If path not selected do not write it

        Dim fbdInboxFolderPath As FolderBrowserDialog
        fbdInboxFolderPath = New FolderBrowserDialog
        With fbdInboxFolderPath
            .Description = "Select Inbox folder"
            .ShowNewFolderButton = True
        End With
        If fbdInboxFolderPath.ShowDialog() = DialogResult.OK Then
            txtInboxFolderPath.Text = fbdInboxFolderPath.SelectedPath
        End If
    End Sub

    Private Sub btnOutboxFolderPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutboxFolderPath.Click
        'Browse for outbox folder path. If path not selected do not write it

        Dim fbdOutboxFolderPath As FolderBrowserDialog
        fbdOutboxFolderPath = New FolderBrowserDialog
        With fbdOutboxFolderPath
            .Description = "Select Outbox folder"
            .ShowNewFolderButton = True
        End With
        If fbdOutboxFolderPath.ShowDialog() = DialogResult.OK Then
            txtOutboxFolderPath.Text = fbdOutboxFolderPath.SelectedPath
        End If
    End Sub

    Private Sub chkPassProtection_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPassProtection.CheckedChanged
        Select Case chkPassProtection.Checked
            Case False
                chkPassProtection.ImageIndex = 1
            Case True
                chkPassProtection.ImageIndex = 0
        End Select
    End Sub
End Class
