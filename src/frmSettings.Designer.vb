Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSettings
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnDefault = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAutoStart = New System.Windows.Forms.CheckBox
        Me.chkMoveToTray = New System.Windows.Forms.CheckBox
        Me.txtUserName = New System.Windows.Forms.TextBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.chkPassProtection = New System.Windows.Forms.CheckBox
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnOutboxFolderPath = New System.Windows.Forms.Button
        Me.btnInboxFolderPath = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.chkServerStart = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtOutboxFolderPath = New System.Windows.Forms.TextBox
        Me.txtInboxFolderPath = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOK.Location = New System.Drawing.Point(10, 182)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 19
        Me.btnOK.Text = "OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnOK, "Save changes and close window")
        '
        'btnCancel
        '
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(231, 182)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 20
        Me.btnCancel.Text = "Back"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Close window")
        '
        'btnDefault
        '
        Me.btnDefault.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDefault.Image = CType(resources.GetObject("btnDefault.Image"), System.Drawing.Image)
        Me.btnDefault.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDefault.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDefault.Location = New System.Drawing.Point(120, 182)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(75, 23)
        Me.btnDefault.TabIndex = 21
        Me.btnDefault.Text = "Default"
        Me.btnDefault.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDefault, "Set default values")
        '
        'chkAutoStart
        '
        Me.chkAutoStart.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkAutoStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkAutoStart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAutoStart.Location = New System.Drawing.Point(34, 25)
        Me.chkAutoStart.Name = "chkAutoStart"
        Me.chkAutoStart.Size = New System.Drawing.Size(228, 21)
        Me.chkAutoStart.TabIndex = 24
        Me.chkAutoStart.Text = "Automatic start with Windows"
        Me.ToolTip1.SetToolTip(Me.chkAutoStart, "Check this option to auto-start with Windows. Make sure to uncheck it before unins" & _
                "talling application!")
        '
        'chkMoveToTray
        '
        Me.chkMoveToTray.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMoveToTray.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkMoveToTray.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkMoveToTray.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkMoveToTray.Location = New System.Drawing.Point(34, 57)
        Me.chkMoveToTray.Name = "chkMoveToTray"
        Me.chkMoveToTray.Size = New System.Drawing.Size(228, 21)
        Me.chkMoveToTray.TabIndex = 25
        Me.chkMoveToTray.Text = "Hide to taskbar after application is loaded"
        Me.ToolTip1.SetToolTip(Me.chkMoveToTray, "Auto hide to taskbar")
        '
        'txtUserName
        '
        Me.txtUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtUserName.Location = New System.Drawing.Point(100, 16)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(173, 20)
        Me.txtUserName.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.txtUserName, "Type user name. Recommended not less than 4 chars")
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.txtPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtPassword.Location = New System.Drawing.Point(100, 42)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(173, 20)
        Me.txtPassword.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.txtPassword, "Type password. Recommended not less than 4 chars")
        '
        'chkPassProtection
        '
        Me.chkPassProtection.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPassProtection.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPassProtection.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.chkPassProtection.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkPassProtection.ImageIndex = 1
        Me.chkPassProtection.ImageList = Me.ImageList1
        Me.chkPassProtection.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPassProtection.Location = New System.Drawing.Point(100, 81)
        Me.chkPassProtection.Name = "chkPassProtection"
        Me.chkPassProtection.Size = New System.Drawing.Size(112, 48)
        Me.chkPassProtection.TabIndex = 28
        Me.chkPassProtection.Text = "Enable protection"
        Me.chkPassProtection.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.chkPassProtection, "Check to enable password protection")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'btnOutboxFolderPath
        '
        Me.btnOutboxFolderPath.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOutboxFolderPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOutboxFolderPath.Location = New System.Drawing.Point(250, 102)
        Me.btnOutboxFolderPath.Name = "btnOutboxFolderPath"
        Me.btnOutboxFolderPath.Size = New System.Drawing.Size(24, 23)
        Me.btnOutboxFolderPath.TabIndex = 24
        Me.btnOutboxFolderPath.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnOutboxFolderPath, "Choose your outbox folder")
        '
        'btnInboxFolderPath
        '
        Me.btnInboxFolderPath.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnInboxFolderPath.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnInboxFolderPath.Location = New System.Drawing.Point(250, 38)
        Me.btnInboxFolderPath.Name = "btnInboxFolderPath"
        Me.btnInboxFolderPath.Size = New System.Drawing.Size(24, 23)
        Me.btnInboxFolderPath.TabIndex = 21
        Me.btnInboxFolderPath.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnInboxFolderPath, "Choose your inbox folder")
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.ItemSize = New System.Drawing.Size(64, 18)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(301, 168)
        Me.TabControl1.TabIndex = 25
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkServerStart)
        Me.TabPage1.Controls.Add(Me.chkAutoStart)
        Me.TabPage1.Controls.Add(Me.chkMoveToTray)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(293, 142)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Application"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'chkServerStart
        '
        Me.chkServerStart.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkServerStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkServerStart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkServerStart.Location = New System.Drawing.Point(34, 89)
        Me.chkServerStart.Name = "chkServerStart"
        Me.chkServerStart.Size = New System.Drawing.Size(228, 21)
        Me.chkServerStart.TabIndex = 26
        Me.chkServerStart.Text = "Start server upon loading"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.txtUserName)
        Me.TabPage3.Controls.Add(Me.txtPassword)
        Me.TabPage3.Controls.Add(Me.chkPassProtection)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(293, 142)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Protection"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(22, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 23)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Password:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(22, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 23)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "User name:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtOutboxFolderPath)
        Me.TabPage4.Controls.Add(Me.txtInboxFolderPath)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.btnOutboxFolderPath)
        Me.TabPage4.Controls.Add(Me.btnInboxFolderPath)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(293, 142)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "IO Paths"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtOutboxFolderPath
        '
        Me.txtOutboxFolderPath.Location = New System.Drawing.Point(18, 102)
        Me.txtOutboxFolderPath.Name = "txtOutboxFolderPath"
        Me.txtOutboxFolderPath.Size = New System.Drawing.Size(224, 20)
        Me.txtOutboxFolderPath.TabIndex = 23
        '
        'txtInboxFolderPath
        '
        Me.txtInboxFolderPath.Location = New System.Drawing.Point(18, 38)
        Me.txtInboxFolderPath.Name = "txtInboxFolderPath"
        Me.txtInboxFolderPath.Size = New System.Drawing.Size(224, 20)
        Me.txtInboxFolderPath.TabIndex = 20
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(18, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 23)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Inbox folder path:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(18, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 23)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Outbox folder path:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSettings
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(314, 210)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnDefault As System.Windows.Forms.Button
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
	Friend WithEvents chkAutoStart As System.Windows.Forms.CheckBox
	Friend WithEvents chkMoveToTray As System.Windows.Forms.CheckBox
	Friend WithEvents chkServerStart As System.Windows.Forms.CheckBox
	Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkPassProtection As System.Windows.Forms.CheckBox
	Friend WithEvents txtPassword As System.Windows.Forms.TextBox
	Friend WithEvents txtUserName As System.Windows.Forms.TextBox
	Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
	Friend WithEvents txtOutboxFolderPath As System.Windows.Forms.TextBox
	Friend WithEvents txtInboxFolderPath As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents btnOutboxFolderPath As System.Windows.Forms.Button
	Friend WithEvents btnInboxFolderPath As System.Windows.Forms.Button
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
#End Region 
End Class
