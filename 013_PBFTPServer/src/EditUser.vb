''' <summary>
''' A dialog that adds an FTP user to MainProg.UserCollection or updates an existing entry, keyed by
''' the typed name. btnOK_Click requires a password. It then either builds a new UserInfo from the
''' text boxes and five permission checkboxes or overwrites the stored entry's fields, and closes
''' the form. btnPath_Click accepts only folders under MainProg.FTPRoot and keeps the path relative
''' to that root. cbx_Click and AllChecked keep cbxAll in step with the five permission boxes, and
''' the public UpdateCBXAll recomputes cbxAll on request.
''' </summary>
Public Class EditUser

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' An empty password cancels the save and leaves the form open; the name field is not
        ' validated here.
        If txtPassword.Text = "" Then
            MyMessageBox.Show("Please enter Password.", "No Password Specified", MyMessageBox.Mode.Ok)
            Exit Sub
        Else


            ' The collection is keyed by user name, so a name already present is edited rather
            ' than added again.
            If Not MainProg.UserCollection.Contains(txtName.Text) Then
                Dim currUser As New UserInfo

                currUser.UserName = txtName.Text
                currUser.Password = txtPassword.Text
                currUser.UserDirectory = txtPath.Text
                currUser.AllowCreateDirectories = cbxCreateDir.Checked
                currUser.AllowDeleteFiles = cbxDeleteFiles.Checked
                currUser.AllowDownload = cbxDownload.Checked
                currUser.AllowRenameMoveFiles = cbxRenameFiles.Checked
                currUser.AllowUpload = cbxUpload.Checked

                MainProg.UserCollection.Add(currUser, currUser.UserName)
            Else
                ' Each line looks the entry up by name again and casts it to UserInfo before
                ' setting one field.
                DirectCast(MainProg.UserCollection(txtName.Text), UserInfo).Password = txtPassword.Text
                DirectCast(MainProg.UserCollection(txtName.Text), UserInfo).UserDirectory = txtPath.Text
                DirectCast(MainProg.UserCollection(txtName.Text), UserInfo).AllowCreateDirectories = cbxCreateDir.Checked
                DirectCast(MainProg.UserCollection(txtName.Text), UserInfo).AllowDeleteFiles = cbxDeleteFiles.Checked
                DirectCast(MainProg.UserCollection(txtName.Text), UserInfo).AllowDownload = cbxDownload.Checked
                DirectCast(MainProg.UserCollection(txtName.Text), UserInfo).AllowRenameMoveFiles = cbxRenameFiles.Checked
                DirectCast(MainProg.UserCollection(txtName.Text), UserInfo).AllowUpload = cbxUpload.Checked
            End If
            Me.Close()
        End If


    End Sub

    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click
        Dim fbDial As New FolderBrowserDialog

        ' The browser opens at the FTP root so the user starts inside the allowed tree.
        fbDial.SelectedPath = MainProg.FTPRoot

        If fbDial.ShowDialog = DialogResult.OK Then
            ' A folder outside the root is rejected, and any previously chosen path is cleared.
            If Not (MainProg.PathStartWith(fbDial.SelectedPath, MainProg.FTPRoot, False)) Then
                MyMessageBox.Show("Please choose a subfolder of the FTP root only.", MyMessageBox.Mode.Ok)
                txtPath.Text = ""
            Else
                Try
                    ' Strips the root prefix, e.g. root "C:\ftp" and selection "C:\ftp\pub" give
                    ' "\pub"; an exception here is swallowed, keeping the old text.
                    txtPath.Text = fbDial.SelectedPath.Substring(MainProg.FTPRoot.Length)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub cbx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxUpload.Click, cbxRenameFiles.Click, cbxDownload.Click, cbxDeleteFiles.Click, cbxCreateDir.Click, cbxAll.Click
        If sender Is cbxAll Then
            Select Case cbxAll.CheckState
                ' Indeterminate leaves the permission boxes untouched.
                Case CheckState.Indeterminate
                Case CheckState.Checked
                    CheckAllcbx()
                Case CheckState.Unchecked
                    UnCheckAllcbx()
            End Select
        Else
            ' Any permission click recomputes cbxAll from all five boxes.
            cbxAll.CheckState = AllChecked()
        End If
    End Sub

    Private Function AllChecked() As CheckState
        ' All five checked gives Checked, none gives Unchecked, and any mix falls through to
        ' Indeterminate.
        If cbxCreateDir.Checked And cbxDeleteFiles.Checked And cbxDownload.Checked And cbxRenameFiles.Checked And cbxUpload.Checked = True Then
            Return CheckState.Checked
        ElseIf cbxCreateDir.Checked = False And cbxDeleteFiles.Checked = False And cbxDownload.Checked = False And cbxRenameFiles.Checked = False And cbxUpload.Checked = False Then
            Return CheckState.Unchecked
        ElseIf cbxCreateDir.Checked Or cbxDeleteFiles.Checked Or cbxDownload.Checked Or cbxRenameFiles.Checked Or cbxUpload.Checked = True Then
            Return CheckState.Indeterminate
        End If
    End Function

    Private Sub CheckAllcbx()
        ' Setting Checked in code raises no Click event, so cbx_Click is not re-entered.
        cbxCreateDir.Checked = True
        cbxDeleteFiles.Checked = True
        cbxDownload.Checked = True
        cbxRenameFiles.Checked = True
        cbxUpload.Checked = True
    End Sub

    Private Sub UnCheckAllcbx()
        cbxCreateDir.Checked = False
        cbxDeleteFiles.Checked = False
        cbxDownload.Checked = False
        cbxRenameFiles.Checked = False
        cbxUpload.Checked = False
    End Sub

    Public Sub UpdateCBXAll()
        cbxAll.CheckState = AllChecked()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes without saving any edits.
        Me.Close()
    End Sub
End Class
