' Tool launcher dialog in which each button starts a separate program from the application's
' startup folder and then hides the dialog. On load, a menu mode can swap in another form's size
' and button positions. Closing by the user only hides the form. A paint handler draws a one-pixel
' frame around the window.
Imports System.Windows.Forms

Public Class ToolsDialog

    Private Sub ToolsDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the OEM_Jolly mode changes anything. Every other mode keeps the layout from this
        ' form's own designer.
        Select Case MainProg.MenuMode
            Case MainProg.MenuModes.OEM_Jolly
                ' The values are read from the ToolsJollyLayoutDialog form's design. Its controls
                ' serve as a positional template, and only size and locations are copied.
                Me.Size = ToolsJollyLayoutDialog.Size
                btnArtNetViewer.Location = ToolsJollyLayoutDialog.btnArtNetViewer.Location
                btnImageConverter.Location = ToolsJollyLayoutDialog.btnImageConverter.Location
                btnWarper.Location = ToolsJollyLayoutDialog.btnWarper.Location
                btnDomeMaster.Location = ToolsJollyLayoutDialog.btnDomeMaster.Location
                btnSplitter.Location = ToolsJollyLayoutDialog.btnSplitter.Location
                btnMatrix.Location = ToolsJollyLayoutDialog.btnMatrix.Location
            Case Else

        End Select

    End Sub

    Private Sub btnMatrix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMatrix.Click
        Try
            ' Any exception from starting the process, such as a missing executable, is caught and
            ' shown as a message. The dialog hides whether or not the launch succeeded. The other
            ' tool buttons follow the same pattern.
            Diagnostics.Process.Start(Application.StartupPath & "\PandorasBoxMatrix")
        Catch ex As Exception
            MessageBox.Show("The current Mode does not feature PB Matrix.")
        End Try
        Me.Hide()
    End Sub


    Private Sub btnImageConverter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImageConverter.Click
        Try
            Diagnostics.Process.Start(Application.StartupPath & "\PandorasBoxImageConverter")
        Catch ex As Exception
            MessageBox.Show("The current Mode does not feature PB Image Converter.")
        End Try
        Me.Hide()
    End Sub

   
    Private Sub btnDomeMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDomeMaster.Click
        Try
            Diagnostics.Process.Start(Application.StartupPath & "\PandorasBoxDomeMaster")
        Catch ex As Exception
            MessageBox.Show("The current Mode does not feature PB Dome Master.")
        End Try
        Me.Hide()
    End Sub

    Private Sub btnSplitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSplitter.Click
        Try
            Diagnostics.Process.Start(Application.StartupPath & "\PandorasBoxSplitter")
        Catch ex As Exception
            MessageBox.Show("The current Mode does not feature PB Splitter.")
        End Try
        Me.Hide()
    End Sub

    Private Sub btnArtNetViewer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArtNetViewer.Click
        Try
            Diagnostics.Process.Start(Application.StartupPath & "\PandorasBoxArtNetMonitor")
        Catch ex As Exception
            MessageBox.Show("The current Mode does not feature Art-Net Monitor.")
        End Try
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Every close by the user is cancelled and the form is only hidden, so this one instance
    ''' stays alive and can be shown again.
    ''' </summary>
    Private Sub ToolsDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Other close reasons, such as the application exiting or Windows shutting down, are not
        ' cancelled, so the form can still really close.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub btnWarper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWarper.Click
        Try
            Diagnostics.Process.Start(Application.StartupPath & "\PandorasBoxWarp")
        Catch ex As Exception
            MessageBox.Show("The current version does not feature PB Warp.")
        End Try
        Me.Hide()
    End Sub

    Private Sub ToolsDialog_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Using framePen As New Pen(Color.FromArgb(70, 83, 102))
            ' DrawRectangle covers one pixel beyond the given width and height, so subtracting 1
            ' keeps the right and bottom edges visible. For example, a 300×200 form gets a frame
            ' from 0 to 299 and 0 to 199.
            e.Graphics.DrawRectangle(framePen, 0, 0, Me.Width - 1, Me.Height - 1)
        End Using
    End Sub
End Class
