''' <summary>
''' A dialog that gathers a username, password, home folder and five permission flags, and stores
''' them as a UserInfo in MainProg.UserCollection, keyed by the username. The folder picker accepts
''' only folders under MainProg.FTPRoot and keeps the path relative to that root. A master checkbox,
''' cbxAll, stays in step with the five permission boxes: clicking it sets or clears all five, and
''' clicking any single box recomputes its three-way state.
''' </summary>
Public Class NewUser

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If txtName.Text = "" Then
            MyMessageBox.Show("Please enter Username.", "No Username Specified", MyMessageBox.Mode.Ok)
            Exit Sub
        End If
        If txtPassword.Text = "" Then
            MyMessageBox.Show("Please enter Password.", "No Password Specified", MyMessageBox.Mode.Ok)
            Exit Sub
        End If

        ' The collection is keyed by username, so this lookup rejects duplicates. On every failure
        ' path the form stays open so the user can correct the input.
        If Not MainProg.UserCollection.Contains(txtName.Text) Then
            Dim NewUserInfo As New UserInfo
            NewUserInfo.UserName = txtName.Text
            NewUserInfo.Password = txtPassword.Text
            ' This may be empty if no folder was chosen or the chosen one was rejected; it is
            ' stored as it is.
            NewUserInfo.UserDirectory = txtPath.Text
            NewUserInfo.AllowCreateDirectories = cbxCreateDir.Checked
            NewUserInfo.AllowDeleteFiles = cbxDeleteFiles.Checked
            NewUserInfo.AllowDownload = cbxDownload.Checked
            NewUserInfo.AllowRenameMoveFiles = cbxRenameFiles.Checked
            NewUserInfo.AllowUpload = cbxUpload.Checked
            ' The key matches UserName, which is what the Contains check above depends on.
            MainProg.UserCollection.Add(NewUserInfo, NewUserInfo.UserName)
        Else
            MyMessageBox.Show("User already exists, please use a different Username.", "Duplicate Username", MyMessageBox.Mode.Ok)
            Exit Sub
        End If

        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click
        Dim folderBrowser As New FolderBrowserDialog
        folderBrowser.SelectedPath = MainProg.FTPRoot
        If folderBrowser.ShowDialog = DialogResult.OK Then
            ' A folder outside the FTP root is refused and the previous path is cleared.
            If Not MainProg.PathStartWith(folderBrowser.SelectedPath, MainProg.FTPRoot, False) Then
                MyMessageBox.Show("Please choose a subfolder of the FTP root only.", MyMessageBox.Mode.Ok)
                txtPath.Text = ""
            Else
                Try
                    ' The root prefix is removed, so a root of C:\ftp and a choice of C:\ftp\alice
                    ' gives \alice; choosing the root itself gives an empty path. Any exception
                    ' leaves the old text unchanged.
                    txtPath.Text = folderBrowser.SelectedPath.Substring(MainProg.FTPRoot.Length)
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    Private Sub cbx_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cbxAll.Click, cbxCreateDir.Click, cbxDeleteFiles.Click, cbxDownload.Click, _
                 cbxRenameFiles.Click, cbxUpload.Click
        If sender Is cbxAll Then
            Select Case cbxAll.CheckState
                ' The indeterminate state leaves the individual boxes as they are.
                Case CheckState.Indeterminate
                Case CheckState.Checked
                    CheckAllcbx()
                Case CheckState.Unchecked
                    UnCheckAllcbx()
            End Select
        Else
            ' Setting CheckState in code does not raise Click, so this cannot loop back into the
            ' handler.
            cbxAll.CheckState = AllChecked()
        End If

    End Sub
    Private Function AllChecked() As CheckState
        If cbxCreateDir.Checked And cbxDeleteFiles.Checked And cbxDownload.Checked And cbxRenameFiles.Checked And cbxUpload.Checked Then
            Return CheckState.Checked
        ElseIf Not cbxCreateDir.Checked And Not cbxDeleteFiles.Checked And Not cbxDownload.Checked And Not cbxRenameFiles.Checked And Not cbxUpload.Checked Then
            Return CheckState.Unchecked
        ElseIf cbxCreateDir.Checked Or cbxDeleteFiles.Checked Or cbxDownload.Checked Or cbxRenameFiles.Checked Or cbxUpload.Checked Then
            Return CheckState.Indeterminate
        End If
    End Function
    Private Sub CheckAllcbx()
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
End Class
