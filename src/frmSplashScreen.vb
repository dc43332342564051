Option Compare Text

''' <summary>
''' Shown by the main form's Load while the program starts; pbMain (0 to 100) shows how far it
''' has got.
''' </summary>
Public Class frmSplashScreen
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    ''' <summary>
    ''' Its range is fixed at 0 to 100, so setting Value outside it throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents pbMain As System.Windows.Forms.ProgressBar

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pbMain = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(12, 20)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(296, 40)
        Me.lblTitle.Text = Application.ProductName & " " & Application.ProductVersion
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbMain
        '
        Me.pbMain.Location = New System.Drawing.Point(12, 72)
        Me.pbMain.Maximum = 100
        Me.pbMain.Minimum = 0
        Me.pbMain.Name = "pbMain"
        Me.pbMain.Size = New System.Drawing.Size(296, 16)
        '
        'frmSplashScreen
        '
        Me.ClientSize = New System.Drawing.Size(320, 104)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.pbMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ControlBox = False
        Me.Name = "frmSplashScreen"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Application.ProductName
        Me.ResumeLayout(False)
    End Sub

End Class
