''' <summary>
''' Offers shut down, reboot or cancel. Both confirming buttons first write the auto-start
''' configuration through ReadWriteSettings, then pass the request to MainProg's OSD, then close the
''' dialog. Cancel only closes, saving nothing.
''' </summary>
Public Class ShutdownDialog

    Private Sub SaveMode()
        ReadWriteSettings.WriteAutoStartConfig()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        SaveMode()
        My.Forms.MainProg.OSD.Shutdown()
        Close()
    End Sub

    Private Sub btnReboot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReboot.Click
        SaveMode()
        My.Forms.MainProg.OSD.Reboot()
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

End Class
