Option Compare Text
Imports System.IO

''' <summary>
''' Extra > Log viewer: shows the server log that AddToLog writes (ServerLog.txt in the startup
''' folder), read-only. A log that is not there yet shows as empty.
''' </summary>
Public Class frmLogViewer
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtLog As System.Windows.Forms.TextBox

    Private strLogPath As String = Application.StartupPath & "\ServerLog.txt"

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txtLog
        '
        Me.txtLog.BackColor = System.Drawing.Color.White
        Me.txtLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.WordWrap = False
        '
        'frmLogViewer
        '
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.txtLog)
        Me.Name = "frmLogViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Log viewer"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Private Sub frmLogViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If File.Exists(strLogPath) Then txtLog.Text = File.ReadAllText(strLogPath)
    End Sub

End Class
