''' <summary>
''' Modal dialog whose OK button copies the IP text, mask text and DHCP checkbox into public fields
''' for the caller to read after it closes.
''' </summary>
Public Class GetIPInfo_Dialog
    Public IPString As String
    Public MaskString As String
    Public isDHCP As Boolean

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.IPString = Me.txtIP.Text
        Me.MaskString = Me.txtMask.Text
        Me.isDHCP = Me.cbxDHCP.Checked
        ' Setting DialogResult closes the modal dialog and tells the caller the fields are filled.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
