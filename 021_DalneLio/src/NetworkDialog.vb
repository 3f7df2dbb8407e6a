''' <summary>
''' Network setup of the two adapters ("Lan", "Lan2": address, mask, DHCP) and the computer name,
''' applied through Status (netsh and WMI).
''' </summary>
Public Class NetworkDialog

    ''' <summary>
    ''' The fields are reloaded from the current settings each time the dialog becomes visible, so
    ''' edits left by Cancel are gone at the next showing. Only the first address and mask of each
    ''' adapter are shown.
    ''' </summary>
    Private Sub NetworkDialog_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Return
        txtHost.Text = DNSHostName
        txtIP1.Text = IPaddress1(0) : txtMask1.Text = Mask1(0) : cbxDHCP1.Checked = DHCPenabled1
        txtIP2.Text = IPaddress2(0) : txtMask2.Text = Mask2(0) : cbxDHCP2.Checked = DHCPenabled2
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        ' An adapter is reapplied only when one of its three fields differs from what was loaded,
        ' so OK with no edits changes nothing.
        If txtIP1.Text <> IPaddress1(0) OrElse txtMask1.Text <> Mask1(0) OrElse cbxDHCP1.Checked <> DHCPenabled1 Then
            Status.setNewIp1ConfigByVal(txtIP1.Text, txtMask1.Text, cbxDHCP1.Checked)
        End If
        If txtIP2.Text <> IPaddress2(0) OrElse txtMask2.Text <> Mask2(0) OrElse cbxDHCP2.Checked <> DHCPenabled2 Then
            Status.setNewIp2ConfigByVal(txtIP2.Text, txtMask2.Text, cbxDHCP2.Checked)
        End If
        ' An empty host name is ignored. DNSHostName is set before the call because
        ' setNewDnsHostName takes no argument.
        If txtHost.Text <> "" AndAlso txtHost.Text <> DNSHostName Then
            DNSHostName = txtHost.Text
            Status.setNewDnsHostName()
        End If
        Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Hide()
    End Sub
End Class
