''' <summary>
''' Modal dialog for an IP address, subnet mask and DHCP choice; the public fields are filled only
''' when OK is pressed, so callers read them after an OK result.
''' </summary>
Public Class NetworkAddressDialog
    Public IPString As String
    Public MaskString As String
    Public isDHCP As Boolean

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        IPString = txtIP.Text
        MaskString = txtMask.Text
        isDHCP = cbxDHCP.Checked
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
