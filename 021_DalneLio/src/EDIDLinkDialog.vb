''' <summary>
''' EDID Link setup: copies the EDID of the monitor at the EDID Link into one of its presets.
''' </summary>
Public Class EDIDLinkDialog

    Private Sub btnStore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStore.Click
        Dim data(127) As Byte
        Try
            LCD_coousb.ReadEDIDLinkMonitor(data)
            LCD_coousb.WriteEDIDLink(CInt(numPreset.Value), data)
            lblState.Text = "Monitor EDID stored in preset " & numPreset.Value & "."
        Catch ex As Exception
            lblState.Text = "EDID Link not available."
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Hide()
    End Sub
End Class
