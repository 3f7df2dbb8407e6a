''' <summary>
''' Dialog whose OK button only sets an OK result, which closes it when shown modally.
''' </summary>
Public Class SetupDmxStartDialog

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
