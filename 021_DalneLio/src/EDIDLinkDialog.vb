''' <summary>
''' EDID Link setup: copies the EDID of the monitor at the EDID Link into one of its presets.
''' </summary>
Public Class EDIDLinkDialog

    Private Sub btnStore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStore.Click
        Dim data(127) As Byte
        ' The EDID Link is opened for the read and the write only, and closed again after them.
        If LCD_coousb.ConnectEDIDLink() Then
            LCD_coousb.ReadEDIDLinkMonitor(data)
            LCD_coousb.WriteEDIDLink(CInt(numPreset.Value), data)
            LCD_coousb.DisconnectEDIDLink()
            lblState.Text = "Monitor EDID stored in preset " & numPreset.Value & "."
        Else
            lblState.Text = "EDID Link not available."
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Hide()
    End Sub
End Class
