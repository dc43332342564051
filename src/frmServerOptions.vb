' A Windows Forms dialog for editing server options held in one clsBT settings object. On load it
' sets tooltip visibility and ReadValues copies the settings into the controls; Default resets the
' object and re-reads it. OK writes the controls back one property at a time. The two sliders
' mirror their values into labels, and OK reads the discovery length from its label, so that label
' must stay in step with TrackBar1.
Option Compare Text
Option Explicit On
Option Strict On

Imports System.ComponentModel

Public Class frmServerOptions

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' One settings object shared by every handler: ReadValues reads it, btnOK_Click writes it and
    ''' btnDefault_Click resets it.
    ''' </summary>
    Private BTsettings As New clsBT

#Region " private function "
    Private Sub btnWelcomeFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWelcomeFile.Click
        Dim openFile As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        With openFile
            .AddExtension = True
            .CheckFileExists = True
            .Filter = "Phone Files (*.VCF;*.VCS;*.VMG;*.AMR;*.3GP)|*.VCF;*.VCS;*.VMG;*.AMR;*.3GP|" & _
                "Video Files (*.MPG;*.AVI;*.3GP)|*.MPG;*.AVI;*.3GP|" & _
                "Audio Files (*.MP3;*.MID;*.WAV)|*.MP3;*.MID;*.WAV|" & _
                "Image Files (*.BMP;*.JPG;*.GIF)|*.BMP;*.JPG;*.GIF|" & _
                "All files (*.*)|*.*"
            ' FilterIndex is 1-based, so 5 selects the "All files" pair.
            .FilterIndex = 5
            .InitialDirectory = Application.StartupPath
            .Multiselect = False
            .Title = "Select welcome file"
        End With

        Dim res As DialogResult = openFile.ShowDialog()
        ' On Cancel the text box keeps its old path; nothing is stored until OK.
        If res = DialogResult.OK Then
            txtWelcomeFile.Text = openFile.FileName
        End If
    End Sub

    Private Sub frmServerOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ToolTip1.Active = BTsettings.ShowHelpHints
        ReadValues()
    End Sub

    Private Sub ReadValues()
        Try
            With BTsettings
                txtWelcomeFile.Text = .WelcomeFile

                ' CInt rounds the seconds, so 12.6 s gives 13. A value outside the slider's range
                ' throws, and the controls below are then left unfilled.
                TrackBar1.Value = CInt(.QueryLength.TotalSeconds)
                ' Selects a default radio button in case SendingType matches none of the cases
                ' below.
                rbSendSingle.Checked = True
                TrackBarConn.Value = .ConnectionTimeout
                ' The discovery count is fixed at 5 rather than read from the settings.
                nudDevDiscoverNo.Value = New Decimal(5L)

                chkRequestPIN.Checked = .PINrequest
                mtxtPIN.Text = .PIN

                Select Case .SendingType
                    Case clsBT.eSendingType.SingleFile
                        rbSendSingle.Checked = True
                    Case clsBT.eSendingType.Random
                        rbSendRandom.Checked = True
                    Case clsBT.eSendingType.MultiFile
                        rbSendMulti.Checked = True
                End Select
            End With
        Catch ex As Exception
            ExLogger("frmServerOptions_ReadValues", Err, ex)
        End Try
    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        BTsettings.SetDefaultServerOptionsValues()
        ' Refreshes the controls from the reset object.
        ReadValues()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A user who may not write HKEY_LOCAL_MACHINE is told that the options were not saved.
        Try
            With BTsettings
                .WelcomeFile = txtWelcomeFile.Text
                ' The label holds the slider's value, e.g. slider 10 gives "10" and then 10
                ' seconds; non-numeric text throws and is caught below.
                .QueryLength = System.TimeSpan.FromSeconds(CDbl(lblDiscoveryLength.Text))
                .ConnectionTimeout = TrackBarConn.Value

                .PINrequest = chkRequestPIN.Checked
                .PIN = mtxtPIN.Text

                ' If no button is checked, SendingType keeps its previous value.
                If rbSendSingle.Checked Then .SendingType = clsBT.eSendingType.SingleFile
                If rbSendRandom.Checked Then .SendingType = clsBT.eSendingType.Random
                If rbSendMulti.Checked Then .SendingType = clsBT.eSendingType.MultiFile
            End With
        Catch ex As Exception
            ' Assignments made before the failure stay applied to BTsettings.
            ExLogger("frmServerOptions_btnOK_Click", Err, ex)
            MsgBox("Server options could not be saved!" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "Server options")
        End Try
    End Sub

    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        lblDiscoveryLength.Text = CStr(TrackBar1.Value)
    End Sub

    Private Sub TrackBarConn_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBarConn.ValueChanged
        lblConnTimeout.Text = CStr(TrackBarConn.Value)
    End Sub

    Private Sub mtxtPIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtxtPIN.LostFocus
        ' MaskFull is false while any required mask position is empty, so a partial PIN is
        ' replaced by "1111".
        If Not mtxtPIN.MaskFull Then mtxtPIN.Text = "1111"
    End Sub

    Private Sub chkRequestPIN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRequestPIN.CheckedChanged
        ' Only enables the box; OK saves its text whether or not PIN request is checked.
        mtxtPIN.Enabled = chkRequestPIN.Checked
    End Sub
#End Region

End Class
