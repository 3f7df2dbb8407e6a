' Collects a new page name and, on OK, adds it to the main form's page combo box and selects it.
' An empty name or one already in that list shows a warning and keeps the dialog open. Setting
' DialogResult closes the dialog when it is shown modally.
Imports Sellaza.Tools.Ui

Public Class CreatePageDialog

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Check data 
        If txtName.Text = "" Then
            MsgBox.Show("Please enter a valid Pagename.", "Syntax Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If Main.PagesToolStripComboBox.Items.Contains(txtName.Text) Then
            MsgBox.Show("Page already exits, please choose a different name.", "Page Exists", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        'Create Page
        Main.PagesToolStripComboBox.Items.Add(txtName.Text)
        ' Selecting the added item makes it the current page on the main form.
        Main.PagesToolStripComboBox.SelectedItem = txtName.Text

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Dialog_NewPage_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtName.Focus()
    End Sub

End Class
