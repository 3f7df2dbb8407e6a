''' <summary>
''' Edits the auto-load settings kept in the AutoLoader module fields. On load the controls are
''' filled from those fields. Apply and OK copy the control values back and call
''' WriteAutoStartConfig through SaveMode, which puts back the old field values if that call throws.
''' OK closes the form only when saving succeeded, so a failed write leaves the dialog open. Cancel
''' closes without touching the fields. Both folder buttons share one FolderBrowserDialog and change
''' their text box only when the user confirms.
''' </summary>
Public Class AutoLoadDialog

    Private Sub AutoLoadDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbxEnabled.Checked = AutoLoadEnabled
        txtSourceDir.Text = AutoLoadSourceFolder
        txtTargetDir.Text = AutoLoadDestinationFolder
        cbxMode.Text = AutoLoadMode
    End Sub
    ''' <summary>
    ''' The result is ignored here, because on failure SaveMode has already shown the error and the
    ''' dialog simply stays open.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        SaveMode()
    End Sub
    ''' <summary>
    ''' Returns False when the write failed.
    ''' </summary>
    Private Function SaveMode() As Boolean
        ' All four fields are captured before any assignment so the Catch block can roll them back
        ' together, leaving the module settings as they were before the click.
        Dim oldEnabled As Boolean = AutoLoadEnabled
        Dim oldSource As String = AutoLoadSourceFolder
        Dim oldTarget As String = AutoLoadDestinationFolder
        Dim oldMode As String = AutoLoadMode
        Try
            AutoLoadEnabled = cbxEnabled.Checked
            AutoLoadSourceFolder = txtSourceDir.Text
            AutoLoadDestinationFolder = txtTargetDir.Text
            AutoLoadMode = cbxMode.Text
            ' The module fields are set before writing, so if the write fails they are put back
            ' to their previous values and the error is shown.
            WriteAutoStartConfig()
            Return True
        Catch ex As Exception
            AutoLoadEnabled = oldEnabled
            AutoLoadSourceFolder = oldSource
            AutoLoadDestinationFolder = oldTarget
            AutoLoadMode = oldMode
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If Not SaveMode() Then Return
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Settings saved earlier with Apply are kept, since Cancel does not restore them.
        Me.Close()
    End Sub

    Private Sub btnSourceDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSourceDir.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtSourceDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnTargetDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTargetDir.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtTargetDir.Text = FolderBrowserDialog1.SelectedPath
        End IF
    End Sub
End Class
