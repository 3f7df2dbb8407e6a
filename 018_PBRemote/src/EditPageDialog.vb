' Renames an existing page. The caller sets OldPageName first. On OK, the new name goes through
' the same checks as a new page. Every control in Main.ControlCol on the old page is then moved to
' the new name, and the combo box entry is replaced and selected. Cancel or a rejected name
' changes nothing.
Imports Sellaza.Tools.Ui

Public Class EditPageDialog

    ''' <summary>
    ''' Must be set before the dialog is shown. It is both the entry removed from the combo box and
    ''' the Page value matched on each control.
    ''' </summary>
    Public OldPageName As String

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

        'Rename Page
        Main.PagesToolStripComboBox.Items.Remove(OldPageName)
        For Each control As ControlItem In Main.ControlCol
            If control.Page = OldPageName Then
                control.Page = txtName.Text
            End If
        Next
        Main.PagesToolStripComboBox.Items.Add(txtName.Text)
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
