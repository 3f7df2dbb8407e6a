''' <summary>
''' Closes this notice when OK is clicked, or on the first Timer1 tick, which stops the timer before
''' closing.
''' </summary>
Public Class Dialog_NoLogFound

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Close()
    End Sub
End Class
