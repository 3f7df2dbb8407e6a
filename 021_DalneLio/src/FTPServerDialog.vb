''' <summary>
''' FTP server control: starts or stops the FTP service of "PB FTP Server.exe" and opens its
''' configuration, through the program's second-launch arguments.
''' </summary>
Public Class FTPServerDialog

    Private Sub FTPServerDialog_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        lblState.Text = "FTP server " & If(UDPSender.FTPServerStarted(), "started", "stopped")
    End Sub

    Private Sub RunServer(ByVal arg As String)
        Try
            Process.Start(Application.StartupPath & "\PB FTP Server.exe", arg)
        Catch ex As Exception
            MessageBox.Show("PB FTP Server not found!")
        End Try
    End Sub

    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStart.Click
        RunServer("startftp")
        Close()
    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStop.Click
        RunServer("stopftp")
        Close()
    End Sub

    Private Sub btnConfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfig.Click
        RunServer("config")
        Close()
    End Sub
End Class
