''' <summary>
''' Lets the user change the client's persisted settings: UDP port, network interface, receive
''' timeout and debug-file logging. Each save button writes its value into My.Settings, calls Save,
''' hides the form, shows a restart prompt and then calls MainForm.Shutdown. The debug checkbox is
''' applied at once through the shared DebugOn flag.
''' </summary>
Public Class frmOptions
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Hides rather than closes, so the form instance and its control values remain for the
        ' next time it is shown.
        Me.Hide()
    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtUdpPort.Text = My.Settings.UdpPort.ToString
    End Sub

    Private Sub btnSavePort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePort.Click
        Try
            ' Non-numeric text fails the conversion to Integer; the catch then stores the default 3742.
            My.Settings.UdpPort = txtUdpPort.Text
            My.Settings.Save()
        Catch ex As Exception
            My.Settings.UdpPort = 3742
            My.Settings.Save()
            Beep()
            txtUdpPort.Text = "3742"
        End Try
        Me.Hide()
        MsgBox("Restart tenLannovioClient", MsgBoxStyle.OkOnly, "UDP Port Changed")
        MainForm.Shutdown()
    End Sub

    Private Sub btnSaveInterfaces_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveInterfaces.Click
        My.Settings.NetworkInterface = cboNetworkInterfaces.Items(cboNetworkInterfaces.SelectedIndex)
        My.Settings.Save()
        Me.Hide()
        MsgBox("Restart tenLannovioClient", MsgBoxStyle.OkOnly, "Interface Changed")
        MainForm.Shutdown()
    End Sub

    Private Sub btnSaveReceiveTimeout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveReceiveTimeout.Click
        Try
            ' Values of 15 or less are ignored and the stored timeout is kept, yet the restart
            ' prompt still follows; e.g. "10" saves nothing, while "abc" makes CInt throw and
            ' stores 60.
            If CInt(txtReceiveTimeout.Text) > 15 Then
                My.Settings.ReceiveTimeout = txtReceiveTimeout.Text
                My.Settings.Save()
            End If
        Catch ex As Exception
            txtReceiveTimeout.Text = "60"
            Beep()
            My.Settings.ReceiveTimeout = 60
            My.Settings.Save()
        End Try
        Me.Hide()
        MsgBox("Restart tenLannovioClient", MsgBoxStyle.OkOnly, "Timeout Changed")
        MainForm.Shutdown()
    End Sub

    Private Sub chkDebugEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDebugEnabled.CheckedChanged
        My.Settings.DebugFileEnabled = chkDebugEnabled.Checked
        My.Settings.Save()
        ' Copies the setting into the shared DebugOn flag, so the change applies without a
        ' restart.
        DebugOn = My.Settings.DebugFileEnabled
    End Sub
End Class
