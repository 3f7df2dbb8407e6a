''' <summary>
''' Asks a yes/no question as a modal dialog: each button sets DialogResult, which closes a form
''' shown with ShowDialog and returns Yes or No to the caller.
''' </summary>
Public Class DialogInstallWarning

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub


    Private Sub DialogInstallWarning_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub
End Class
