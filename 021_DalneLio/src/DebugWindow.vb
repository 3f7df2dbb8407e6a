''' <summary>
''' Shows a window whose only handled action, Button1, closes it.
''' </summary>
Public Class DebugWindow

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
