''' <summary>
''' Asks for a new page name, warns and stays open on an empty or already-listed name, and otherwise
''' adds the name to the main form's page combo box, selects it and returns OK.
''' </summary>
Public Class Dialog_NewPage

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If txtName.Text = "" Then
            MessageBox.Show("Please enter a valid Pagename.", "Syntax Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf My.Forms.Main.PagesToolStripComboBox.Items.Contains(txtName.Text) Then
            MessageBox.Show("Page already exits, please choose a different name.", "Page Exists", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            My.Forms.Main.PagesToolStripComboBox.Items.Add(txtName.Text)
            My.Forms.Main.PagesToolStripComboBox.SelectedItem = txtName.Text
            ' Setting the result is what closes a ShowDialog dialog; the warning branches leave it
            ' open for another try.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Dialog_NewPage_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        txtName.Focus()
    End Sub
End Class
