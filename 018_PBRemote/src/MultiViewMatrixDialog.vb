' Confirms with the user, then discards every existing viewer and rebuilds a numRows by numCols
' grid of viewers sized to the main form. Each cell is keyed "row,col". Cancel in the prompt
' closes the dialog with Cancel.
Imports Sellaza.Tools.Ui

Public Class MultiViewMatrixDialog

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnOK.Click

        Dim Response = MsgBox.Show _
                           ("This action will reset the current Multi-View settings." & vbCrLf _
                            & "Do you wish to proceed?", "Multi-View Initialization",
                            MessageBoxButtons.OKCancel, MessageBoxIcon.None,
                            MessageBoxDefaultButton.Button1)
        Select Case Response
            Case DialogResult.OK
                ' Each viewer leaves the main form's controls before disposal, so the form keeps
                ' no disposed control.
                For Each viewer As VNCViewerItem In VNCViewers.VNCCollection
                    Main.Controls.Remove(viewer.VNCViewer)
                    viewer.VNCViewer.Dispose()
                Next
                VNCViewers.VNCCollection.Clear()
                GC.Collect()
                GC.WaitForPendingFinalizers()

                'Multi-View Setup
                VNCViewers.MultiViewCols = CInt(numCols.Value)
                VNCViewers.MultiViewRows = CInt(numRows.Value)

                ' For example, a width of 1000 with 4 columns and a height of 672 with 2 rows give
                ' 250 and 300 before the 5-pixel trims.
                Dim VNCW As Integer = CInt(Main.Width / numCols.Value)
                Dim VNCH As Integer = CInt((Main.Height - 72) / numRows.Value)
                VNCW = VNCW - 5
                VNCH = VNCH - 5

                Dim PosX, PosY As Integer
                Dim VNCname As String

                For R = 1 To CInt(numRows.Value)
                    For C = 1 To CInt(numCols.Value)
                        VNCname = R & "," & C

                        ' The 32-pixel offset sits the grid below the top of the form, so cell 2,3
                        ' here starts at 490,327.
                        PosX = (C - 1) * VNCW
                        PosY = (R - 1) * VNCH + 32

                        Dim newViewer As New VNCViewerItem _
                            (VNCname, PosX + 12, PosY + 3, VNCW - 6, VNCH - 6)
                        ' Viewers are shown at once only in Multi-View mode.
                        If Main.tscViewMode.Text = "Multi-View" Then
                            newViewer.VNCViewer.Visible = True
                        End If
                        VNCViewers.VNCCollection.Add _
                            (newViewer, VNCname)
                    Next
                Next
                Me.DialogResult = DialogResult.OK

            Case DialogResult.Cancel
                Me.DialogResult = DialogResult.Cancel
        End Select
    End Sub
End Class
