Partial Class frmServerOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnDefault As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWelcomeFile As System.Windows.Forms.TextBox
    Friend WithEvents btnWelcomeFile As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents lblDiscoveryLength As System.Windows.Forms.Label
    Friend WithEvents rbSendSingle As System.Windows.Forms.RadioButton
    Friend WithEvents rbSendRandom As System.Windows.Forms.RadioButton
    Friend WithEvents lblConnTimeout As System.Windows.Forms.Label
    Friend WithEvents TrackBarConn As System.Windows.Forms.TrackBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudDevDiscoverNo As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents mtxtPIN As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chkRequestPIN As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbSendMulti As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmServerOptions))
        Me.btnDefault = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.nudDevDiscoverNo = New System.Windows.Forms.NumericUpDown
        Me.lblDiscoveryLength = New System.Windows.Forms.Label
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtWelcomeFile = New System.Windows.Forms.TextBox
        Me.rbSendRandom = New System.Windows.Forms.RadioButton
        Me.rbSendSingle = New System.Windows.Forms.RadioButton
        Me.btnWelcomeFile = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TrackBarConn = New System.Windows.Forms.TrackBar
        Me.mtxtPIN = New System.Windows.Forms.MaskedTextBox
        Me.chkRequestPIN = New System.Windows.Forms.CheckBox
        Me.lblConnTimeout = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.rbSendMulti = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudDevDiscoverNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.TrackBarConn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnDefault
        '
        Me.btnDefault.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDefault.Image = CType(resources.GetObject("btnDefault.Image"), System.Drawing.Image)
        Me.btnDefault.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDefault.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDefault.Location = New System.Drawing.Point(151, 365)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(75, 23)
        Me.btnDefault.TabIndex = 24
        Me.btnDefault.Text = "Default"
        Me.btnDefault.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDefault, "Set default values")
        '
        'btnCancel
        '
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(267, 365)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 23
        Me.btnCancel.Text = "Back"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Close window")
        '
        'btnOK
        '
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOK.Location = New System.Drawing.Point(33, 365)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 22
        Me.btnOK.Text = "OK"
        Me.btnOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnOK, "Save changes and close window")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.nudDevDiscoverNo)
        Me.GroupBox1.Controls.Add(Me.lblDiscoveryLength)
        Me.GroupBox1.Controls.Add(Me.TrackBar1)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 93)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Discovering"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 20)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Discover max:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(158, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 20)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "devices in every search."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDevDiscoverNo
        '
        Me.nudDevDiscoverNo.BackColor = System.Drawing.SystemColors.Control
        Me.nudDevDiscoverNo.Cursor = System.Windows.Forms.Cursors.No
        Me.nudDevDiscoverNo.Enabled = False
        Me.nudDevDiscoverNo.Location = New System.Drawing.Point(99, 26)
        Me.nudDevDiscoverNo.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudDevDiscoverNo.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudDevDiscoverNo.Name = "nudDevDiscoverNo"
        Me.nudDevDiscoverNo.Size = New System.Drawing.Size(53, 20)
        Me.nudDevDiscoverNo.TabIndex = 24
        Me.nudDevDiscoverNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudDevDiscoverNo, "Number of devices to discover (max).")
        Me.nudDevDiscoverNo.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'lblDiscoveryLength
        '
        Me.lblDiscoveryLength.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDiscoveryLength.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDiscoveryLength.Location = New System.Drawing.Point(320, 52)
        Me.lblDiscoveryLength.Name = "lblDiscoveryLength"
        Me.lblDiscoveryLength.Size = New System.Drawing.Size(24, 23)
        Me.lblDiscoveryLength.TabIndex = 22
        Me.lblDiscoveryLength.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TrackBar1.LargeChange = 8
        Me.TrackBar1.Location = New System.Drawing.Point(112, 52)
        Me.TrackBar1.Maximum = 64
        Me.TrackBar1.Minimum = 4
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(198, 32)
        Me.TrackBar1.TabIndex = 21
        Me.TrackBar1.TickFrequency = 4
        Me.ToolTip1.SetToolTip(Me.TrackBar1, "Length in seconds for how long device discovery will last")
        Me.TrackBar1.Value = 16
        '
        'Label6
        '
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(16, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 23)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Discovery length:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbSendMulti)
        Me.GroupBox2.Controls.Add(Me.txtWelcomeFile)
        Me.GroupBox2.Controls.Add(Me.rbSendRandom)
        Me.GroupBox2.Controls.Add(Me.rbSendSingle)
        Me.GroupBox2.Controls.Add(Me.btnWelcomeFile)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 173)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(360, 120)
        Me.GroupBox2.TabIndex = 26
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sending"
        '
        'txtWelcomeFile
        '
        Me.txtWelcomeFile.Location = New System.Drawing.Point(32, 41)
        Me.txtWelcomeFile.Name = "txtWelcomeFile"
        Me.txtWelcomeFile.Size = New System.Drawing.Size(280, 20)
        Me.txtWelcomeFile.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.txtWelcomeFile, "Welcome file path")
        '
        'rbSendRandom
        '
        Me.rbSendRandom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSendRandom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbSendRandom.Location = New System.Drawing.Point(16, 67)
        Me.rbSendRandom.Name = "rbSendRandom"
        Me.rbSendRandom.Size = New System.Drawing.Size(227, 18)
        Me.rbSendRandom.TabIndex = 23
        Me.rbSendRandom.Text = "Random sending (from Outbox folder)"
        Me.ToolTip1.SetToolTip(Me.rbSendRandom, "Sending random file to discovered devices")
        '
        'rbSendSingle
        '
        Me.rbSendSingle.Checked = True
        Me.rbSendSingle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSendSingle.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbSendSingle.Location = New System.Drawing.Point(16, 22)
        Me.rbSendSingle.Name = "rbSendSingle"
        Me.rbSendSingle.Size = New System.Drawing.Size(160, 18)
        Me.rbSendSingle.TabIndex = 19
        Me.rbSendSingle.TabStop = True
        Me.rbSendSingle.Text = "Single file sending"
        Me.ToolTip1.SetToolTip(Me.rbSendSingle, "Sending welcome file to all devices discovered")
        '
        'btnWelcomeFile
        '
        Me.btnWelcomeFile.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnWelcomeFile.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnWelcomeFile.Location = New System.Drawing.Point(320, 41)
        Me.btnWelcomeFile.Name = "btnWelcomeFile"
        Me.btnWelcomeFile.Size = New System.Drawing.Size(24, 23)
        Me.btnWelcomeFile.TabIndex = 17
        Me.btnWelcomeFile.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnWelcomeFile, "Select welcome file")
        '
        'TrackBarConn
        '
        Me.TrackBarConn.AutoSize = False
        Me.TrackBarConn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.TrackBarConn.Location = New System.Drawing.Point(126, 16)
        Me.TrackBarConn.Maximum = 60
        Me.TrackBarConn.Minimum = 5
        Me.TrackBarConn.Name = "TrackBarConn"
        Me.TrackBarConn.Size = New System.Drawing.Size(184, 32)
        Me.TrackBarConn.TabIndex = 1
        Me.TrackBarConn.TickFrequency = 5
        Me.ToolTip1.SetToolTip(Me.TrackBarConn, "Length in seconds for how long to wait " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for connection accept by user")
        Me.TrackBarConn.Value = 20
        '
        'mtxtPIN
        '
        Me.mtxtPIN.Culture = New System.Globalization.CultureInfo("")
        Me.mtxtPIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtxtPIN.Location = New System.Drawing.Point(286, 17)
        Me.mtxtPIN.Mask = "0000"
        Me.mtxtPIN.Name = "mtxtPIN"
        Me.mtxtPIN.Size = New System.Drawing.Size(68, 20)
        Me.mtxtPIN.TabIndex = 33
        Me.mtxtPIN.Text = "1111"
        Me.mtxtPIN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.mtxtPIN, "Select 4 numbers PIN code." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "S" & _
        "ome devices require this code " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "when receiving files!")
        '
        'chkRequestPIN
        '
        Me.chkRequestPIN.AutoSize = True
        Me.chkRequestPIN.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkRequestPIN.Location = New System.Drawing.Point(16, 19)
        Me.chkRequestPIN.Name = "chkRequestPIN"
        Me.chkRequestPIN.Size = New System.Drawing.Size(233, 17)
        Me.chkRequestPIN.TabIndex = 34
        Me.chkRequestPIN.Text = "Choose PIN code (for devices that support):"
        Me.ToolTip1.SetToolTip(Me.chkRequestPIN, "Enable PIN request " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(for devices that su" & _
        "pport).")
        Me.chkRequestPIN.UseVisualStyleBackColor = True
        '
        'lblConnTimeout
        '
        Me.lblConnTimeout.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblConnTimeout.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblConnTimeout.Location = New System.Drawing.Point(320, 20)
        Me.lblConnTimeout.Name = "lblConnTimeout"
        Me.lblConnTimeout.Size = New System.Drawing.Size(24, 23)
        Me.lblConnTimeout.TabIndex = 23
        Me.lblConnTimeout.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 19)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Connection timeout:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblConnTimeout)
        Me.GroupBox3.Controls.Add(Me.TrackBarConn)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 111)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 56)
        Me.GroupBox3.TabIndex = 30
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Connecting"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkRequestPIN)
        Me.GroupBox8.Controls.Add(Me.mtxtPIN)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 315)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(360, 44)
        Me.GroupBox8.TabIndex = 35
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "PIN"
        '
        'rbSendMulti
        '
        Me.rbSendMulti.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbSendMulti.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.rbSendMulti.Location = New System.Drawing.Point(16, 96)
        Me.rbSendMulti.Name = "rbSendMulti"
        Me.rbSendMulti.Size = New System.Drawing.Size(227, 18)
        Me.rbSendMulti.TabIndex = 24
        Me.rbSendMulti.Text = "Multi file sending"
        Me.ToolTip1.SetToolTip(Me.rbSendMulti, "Sending all files from 'Outbox'" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "folder " & _
        "to discovered devices")
        '
        'frmServerOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(375, 397)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnDefault)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmServerOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Server Options"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.nudDevDiscoverNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.TrackBarConn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
