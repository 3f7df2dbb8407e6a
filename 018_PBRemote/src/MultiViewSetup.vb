''' <summary>
''' Lets the user pick a remote viewer from the shared collection, show its IP, and then set a new
''' IP and connect it. The setup button opens a matrix-setup dialog, then refills the list and shows
''' the grid size. The combo box lists each viewer's name, and that text is used as the key for
''' every collection lookup.
''' </summary>
Public Class MultiViewSetup

    Public Sub UpdateCBX()
        Me.cmbViewer.Items.Clear()
        Dim item As VNCViewerItem
        For Each item In VNCViewers.VNCCollection
            Me.cmbViewer.Items.Add(item.VNCViewer.Name)
        Next item
    End Sub

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        MultiViewMatrixSetup.ShowDialog()
        ' The list is refilled after the dialog closes so it matches the collection as it stands
        ' then.
        UpdateCBX()
        ' For example, 3 columns and 2 rows show as "3x2".
        Me.lblMatrix.Text = CStr(MultiViewCols) + "x" + CStr(MultiViewRows)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmbViewer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbViewer.SelectedIndexChanged
        ' If the text matches no key, txtIP keeps its old value.
        If (VNCViewers.VNCCollection.Contains(Me.cmbViewer.Text)) Then
            Me.txtIP.Text = CType(VNCViewers.VNCCollection.Item(Me.cmbViewer.Text), VNCViewerItem).IP
        End If
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' If no viewer matches, Apply does nothing, so no new IP is stored and no connection is
        ' made.
        If (VNCViewers.VNCCollection.Contains(Me.cmbViewer.Text)) Then
            CType(VNCViewers.VNCCollection.Item(Me.cmbViewer.Text), VNCViewerItem).IP = Me.txtIP.Text
            CType(VNCViewers.VNCCollection.Item(Me.cmbViewer.Text), VNCViewerItem).Connect()
        End If
    End Sub
End Class
