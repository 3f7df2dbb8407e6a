''' <summary>
''' Reports OK as the dialog result when its OK button is clicked.
''' </summary>
Public Class Dialog_DMX_Start

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
