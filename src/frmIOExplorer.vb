Option Compare Text
Imports System.IO

''' <summary>
''' Extra > I/O Explorer: lists the files in the Inbox and the Outbox folders that clsBT reads
''' (Options > Settings > IO Paths). A folder that is not there lists nothing.
''' </summary>
Public Class frmIOExplorer
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblInbox As System.Windows.Forms.Label
    Friend WithEvents lblOutbox As System.Windows.Forms.Label
    Friend WithEvents lstInbox As System.Windows.Forms.ListBox
    Friend WithEvents lstOutbox As System.Windows.Forms.ListBox

    ''' <summary>
    ''' The paths are read from this instance only once, in Load, so files that arrive while the
    ''' form is open appear only when it is opened again.
    ''' </summary>
    Private BTsettings As New clsBT

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblInbox = New System.Windows.Forms.Label()
        Me.lblOutbox = New System.Windows.Forms.Label()
        Me.lstInbox = New System.Windows.Forms.ListBox()
        Me.lstOutbox = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'lblInbox
        '
        Me.lblInbox.AutoEllipsis = True
        Me.lblInbox.Location = New System.Drawing.Point(8, 8)
        Me.lblInbox.Name = "lblInbox"
        Me.lblInbox.Size = New System.Drawing.Size(240, 20)
        '
        'lblOutbox
        '
        Me.lblOutbox.AutoEllipsis = True
        Me.lblOutbox.Location = New System.Drawing.Point(256, 8)
        Me.lblOutbox.Name = "lblOutbox"
        Me.lblOutbox.Size = New System.Drawing.Size(240, 20)
        '
        'lstInbox
        '
        Me.lstInbox.Location = New System.Drawing.Point(8, 32)
        Me.lstInbox.Name = "lstInbox"
        Me.lstInbox.Size = New System.Drawing.Size(240, 290)
        '
        'lstOutbox
        '
        Me.lstOutbox.Location = New System.Drawing.Point(256, 32)
        Me.lstOutbox.Name = "lstOutbox"
        Me.lstOutbox.Size = New System.Drawing.Size(240, 290)
        '
        'frmIOExplorer
        '
        Me.ClientSize = New System.Drawing.Size(504, 332)
        Me.Controls.Add(Me.lblInbox)
        Me.Controls.Add(Me.lblOutbox)
        Me.Controls.Add(Me.lstInbox)
        Me.Controls.Add(Me.lstOutbox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmIOExplorer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "I/O Explorer"
        Me.ResumeLayout(False)
    End Sub

    Private Sub frmIOExplorer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblInbox.Text = "Inbox: " & BTsettings.InboxFolderPath
        lblOutbox.Text = "Outbox: " & BTsettings.OutboxFolderPath
        ListFiles(BTsettings.InboxFolderPath, lstInbox)
        ListFiles(BTsettings.OutboxFolderPath, lstOutbox)
    End Sub

    ''' <summary>
    ''' Adds the names of the folder's files, without subfolders, to whatever the list already
    ''' holds; it does not clear the list first.
    ''' </summary>
    Private Sub ListFiles(ByVal folder As String, ByVal list As ListBox)
        ' Without this check, GetFiles would throw DirectoryNotFoundException and Load would fail.
        If Not Directory.Exists(folder) Then Exit Sub
        For Each fi As FileInfo In New DirectoryInfo(folder).GetFiles()
            list.Items.Add(fi.Name)
        Next
    End Sub

End Class
