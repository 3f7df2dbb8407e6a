''' <summary>
''' Renames a page. The OK handler rejects an empty or already listed name, then swaps OldPageName
''' for the new name in Main's page combo box and in the Page of each matching ControlItem in
''' Main.ControlCol. The caller must set OldPageName first.
''' </summary>
Public Class Dialog_EditPage

    Public OldPageName As String

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtName.Text = "" Then
            MessageBox.Show("Please enter a valid Pagename.", "Syntax Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' The old name is still listed at this point, so leaving the name unchanged is
            ' rejected as a duplicate too.
            If Main.PagesToolStripComboBox.Items.Contains(txtName.Text) Then
                MessageBox.Show("Page already exits, please choose a different name.", "Page Exists", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                'Replace existing Page with renamed Page
                Main.PagesToolStripComboBox.Items.Remove(OldPageName)

                For Each tmpitem As ControlItem In Main.ControlCol
                    If tmpitem.Page = OldPageName Then
                        tmpitem.Page = txtName.Text
                    End If
                Next

                Main.PagesToolStripComboBox.Items.Add(txtName.Text)
                Main.PagesToolStripComboBox.SelectedItem = txtName.Text

                ' Only a completed rename sets a result; both error paths leave the dialog open.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Dialog_NewPage_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtName.Focus()
    End Sub
End Class
