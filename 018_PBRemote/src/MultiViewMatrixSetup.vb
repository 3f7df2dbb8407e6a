''' <summary>
''' Rebuilds the multi-view grid of VNC viewers once the user confirms. It disposes of every
''' existing viewer and stores the chosen column and row counts in VNCViewers. It then creates one
''' VNCViewerItem per grid cell, sized to split the main form evenly and keyed by "row,col" in the
''' shared collection. New viewers are shown at once only when the main form is already in
''' Multi-View mode.
''' </summary>
Public Class MultiViewMatrixSetup

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim reply As DialogResult

        reply = MessageBox.Show("This action will reset the current Multi-View settings." & vbCrLf & _
                                "Do you wish to proceed?", "Multi-View Initialization", _
                                MessageBoxButtons.OKCancel)
        Select Case reply
            Case Windows.Forms.DialogResult.OK
                Dim strID As String
                Dim intXPos, intYPos, intWidth, intHeight As Integer
                Dim intCol, intRow As Integer

                ' Each old viewer is taken off Main before being disposed, so the form keeps no
                ' disposed control.
                For Each VNC As VNCViewerItem In VNCViewers.VNCCollection
                    Main.Controls.Remove(VNC.VNCViewer)
                    VNC.VNCViewer.Dispose()
                Next
                VNCViewers.VNCCollection.Clear()
                GC.Collect()
                GC.WaitForPendingFinalizers()

                VNCViewers.MultiViewCols = Convert.ToInt32(Me.numCols.Value)
                VNCViewers.MultiViewRows = Convert.ToInt32(Me.numRows.Value)

                'Determine Width and Height
                intWidth = CInt(Main.Width / Me.numCols.Value)
                ' 72 pixels of height are held back before splitting. For example, a 1024x768 form
                ' with a 2x2 grid gives 512 and 348, then 507 and 343 after the scroll bar
                ' allowance.
                intHeight = CInt((Main.Height - 72) / Me.numRows.Value)

                intWidth = intWidth - 5  'Allow for scroll bar
                intHeight = intHeight - 5  'Allow for scroll bar

                For intRow = 1 To Me.numRows.Value
                    For intCol = 1 To Me.numCols.Value
                        ' The 1-based "row,col" string is also the collection key, so each cell
                        ' gets one unique entry.
                        strID = CStr(intRow) & "," & CStr(intCol)
                        'Determine X Pos
                        intXPos = (intCol - 1) * intWidth
                        intYPos = ((intRow - 1) * intHeight) + 32 ' Offset for toolbar.
                        ' The 12 and 3 pixel offsets plus 6 pixels of shrink leave gaps between
                        ' neighbouring cells.
                        Dim NewVNC As New VNCViewerItem(strID, intXPos + 12, intYPos + 3, intWidth - 6, intHeight - 6)
                        If Main.tscViewMode.Text = "Multi-View" Then NewVNC.VNCViewer.Visible = True
                        VNCViewers.VNCCollection.Add(NewVNC, strID, Nothing, Nothing)
                    Next
                Next
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case Windows.Forms.DialogResult.Cancel
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Select
    End Sub
End Class
