''' <summary>
''' Lets the user pick a VNC viewer from the shared VNCViewers collection, view and edit its IP, and
''' store it on the item before calling Connect. Setup opens the matrix dialog modally, then
''' rebuilds the viewer list and the columns-by-rows label.
''' </summary>
Public Class MultiViewDialog

    Public Sub UpdateCBX()

        cmbViewer.Items.Clear()

        ' Entries show each item's VNCViewer.Name, and the other handlers look items up in
        ' VNCCollection by that text, so names and collection keys must match.
        For Each VV As VNCViewerItem In VNCViewers.VNCCollection
            cmbViewer.Items.Add(VV.VNCViewer.Name)
        Next

    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click

        MultiViewMatrixDialog.ShowDialog()
        UpdateCBX()
        lblMatrix.Text = VNCViewers.MultiViewCols & "x" & VNCViewers.MultiViewRows
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmbViewer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbViewer.SelectedIndexChanged
        ' Typed text that is no key, or an empty selection, is skipped here instead of casting a
        ' missing item.
        If VNCViewers.VNCCollection.Contains(cmbViewer.Text) Then
            txtIP.Text = CType(VNCViewers.VNCCollection(cmbViewer.Text), VNCViewerItem).IP
        End If
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        If VNCViewers.VNCCollection.Contains(cmbViewer.Text) Then
            CType(VNCViewers.VNCCollection(cmbViewer.Text), VNCViewerItem).IP = txtIP.Text
            CType(VNCViewers.VNCCollection(cmbViewer.Text), VNCViewerItem).Connect()
        End If
    End Sub

End Class
