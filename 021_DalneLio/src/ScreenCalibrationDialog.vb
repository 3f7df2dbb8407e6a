''' <summary>
''' Shows the calibration patterns on top of every window for remote screen calibration.
''' SwitchDisplayMode takes a pattern id (0 to 7 as in Status.setbackground, 9 black) or
''' "Close", and answers the TCP client that asked with "(ScreenCal,&lt;arg&gt;,OK)".
''' </summary>
Public Class ScreenCalibrationDialog

    Public Sub SwitchDisplayMode(ByVal arg As String, ByVal tcpId As String)
        Dim id As Integer
        If Integer.TryParse(arg, id) AndAlso (id >= 0 AndAlso id < Testpattern.Kinds.Length OrElse id = 9) Then
            Testpattern.TestPatternPath = SystemInformation.VirtualScreen.Width & "x" & SystemInformation.VirtualScreen.Height & "/"
            Dim file As String = Testpattern.RenderPattern(If(id = 9, Sellaza.Testpattern.PatternKind.Black, Testpattern.Kinds(id)))
            Dim old As Image = BackgroundImage
            BackgroundImage = If(file = "", Nothing, Image.FromFile(file))
            If old IsNot Nothing Then old.Dispose()
            Bounds = SystemInformation.VirtualScreen
            BringToFront()
        Else
            Hide()
        End If
        If tcpId <> "" Then TCPServer.SendToClient(tcpId, "(ScreenCal," & arg & ",OK)")
    End Sub

    Private Sub ScreenCalibrationDialog_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Kept for the next remote call.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub
End Class
