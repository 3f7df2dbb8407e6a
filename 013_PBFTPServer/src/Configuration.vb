''' <summary>
''' Edits the FTP server's port, root folder, listen address and user accounts, all of which live on
''' MainProg. Each time the window's visibility changes, the current MainProg values are copied into
''' the controls. Ticking the Enabled box writes the edited settings back and starts the server, and
''' unticking it stops the server. The user buttons open NewUser or EditUser as modal dialogs and
''' then rebuild the list from MainProg.UserCollection. Load fills the address combo with the
''' machine's addresses.
''' </summary>
Public Class Configuration

    ''' <summary>
    ''' A close by the user is cancelled and the window only hidden, so this one instance is
    ''' reused; VisibleChanged reloads its fields each time it is shown.
    ''' </summary>
    Private Sub Configuration_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Clears the list and rebuilds it. Column 0 is a 1-based position, so the third user shows
    ''' "3". Column 1 holds the user name, which the edit and delete handlers read back as the
    ''' collection key.
    ''' </summary>
    Private Sub RefreshUserList()
        listViewUser.Items.Clear()
        Dim curIndex As Integer = 1
        For Each aUserInfo As UserInfo In MainProg.UserCollection
            Dim itemString() As String = {curIndex.ToString(), aUserInfo.UserName, aUserInfo.UserDirectory}
            Dim newListViewItem As New ListViewItem(itemString)
            listViewUser.Items.Add(newListViewItem)
            curIndex = curIndex + 1
        Next
    End Sub

    ''' <summary>
    ''' Runs on both show and hide. The checkbox mirrors whether the server is running, and a
    ''' running server locks the setting fields so they cannot drift from the active configuration.
    ''' </summary>
    Private Sub Configuration_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        cbxEnabled.Checked = MainProg.FTPServerStarted
        If cbxEnabled.Checked = True Then
            DisableFields()
        Else
            EnableFields()
        End If
        txtPort.Text = MainProg.FTPPort
        txtRoot.Text = MainProg.FTPRoot
        lblIP.Text = MainProg.LocalIPString
        RefreshUserList()
    End Sub

    Private Sub btnPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPath.Click
        Dim newFolderBrowser As New FolderBrowserDialog()
        newFolderBrowser.SelectedPath = MainProg.FTPRoot
        If newFolderBrowser.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtRoot.Text = newFolderBrowser.SelectedPath
        End If
        newFolderBrowser.Dispose()
    End Sub

    Private Sub btnAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddUser.Click
        Dim addUserForm As New NewUser
        ' Centres the dialog on the cursor. For example, a width of 300 with the cursor at X 500
        ' gives a left edge of 350.
        addUserForm.Location = New System.Drawing.Point(Cursor.Position.X - addUserForm.Size.Width / 2, Cursor.Position.Y - addUserForm.Size.Height / 2)
        addUserForm.ShowDialog()
        RefreshUserList()
    End Sub

    Private Sub btnEditUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditUser.Click
        Try
            ' SubItems(1) is the user-name column. With no row selected, SelectedItems(0) throws
            ' and the Catch leaves everything unchanged.
            Dim userName As String = listViewUser.SelectedItems(0).SubItems(1).Text
            Dim editUserForm As New EditUser
            ' UserCollection is indexed by the user-name string taken from the selected row.
            editUserForm.txtName.Text = CType(MainProg.UserCollection(userName), UserInfo).UserName
            editUserForm.txtPassword.Text = CType(MainProg.UserCollection(userName), UserInfo).Password
            editUserForm.txtPath.Text = CType(MainProg.UserCollection(userName), UserInfo).UserDirectory
            editUserForm.cbxCreateDir.Checked = CType(MainProg.UserCollection(userName), UserInfo).AllowCreateDirectories
            editUserForm.cbxDeleteFiles.Checked = CType(MainProg.UserCollection(userName), UserInfo).AllowDeleteFiles
            editUserForm.cbxDownload.Checked = CType(MainProg.UserCollection(userName), UserInfo).AllowDownload
            editUserForm.cbxRenameFiles.Checked = CType(MainProg.UserCollection(userName), UserInfo).AllowRenameMoveFiles
            editUserForm.cbxUpload.Checked = CType(MainProg.UserCollection(userName), UserInfo).AllowUpload

            editUserForm.Location = New System.Drawing.Point(Cursor.Position.X - editUserForm.Size.Width / 2, Cursor.Position.Y - editUserForm.Size.Height / 2)


            editUserForm.UpdateCBXAll()
            editUserForm.ShowDialog()

            ' Rebuilds the list after the modal dialog returns, so any changes made there appear.
            RefreshUserList()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnDeleteUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteUser.Click
        Try
            Dim userName As String = listViewUser.SelectedItems(0).SubItems(1).Text
            ' Removes the user only when the name is still a key in the collection.
            If MainProg.UserCollection.Contains(userName) Then
                MainProg.UserCollection.Remove(userName)
            End If
            RefreshUserList()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cbxEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxEnabled.Click
        ' Click is raised after the checkbox has toggled, so Checked here is the state the user
        ' just chose.
        If cbxEnabled.Checked Then
            ' A non-numeric port untick the box and unlocks the fields, and the server is left as
            ' it was.
            If Not IsNumeric(txtPort.Text) Then
                MyMessageBox.Show("Please enter a numeric value for ftp Port.", MyMessageBox.Mode.Ok)
                cbxEnabled.Checked = False
                EnableFields()
                Exit Sub
            End If
            ' When the port or root differs from the stored value, the server is stopped and the
            ' new values are stored before the start check below. The selected address is copied
            ' only inside this branch.
            If (txtPort.Text = MainProg.FTPPort.ToString()) = False Or (txtRoot.Text = MainProg.FTPRoot) = False Then
                MainProg.StopFTPServer()
                MainProg.FTPPort = CInt(txtPort.Text)
                MainProg.FTPRoot = txtRoot.Text
                MainProg.FTPIPString = cmbNics.Text
            End If
            If MainProg.FTPServerStarted = False Then
                MainProg.StartFTPServer()
            End If
            DisableFields()
        Else
            ' Unchecking stops a running server and unlocks the fields for editing.
            If MainProg.FTPServerStarted Then MainProg.StopFTPServer()
            EnableFields()
        End If
    End Sub

    Private Sub EnableFields()
        txtPort.Enabled = True
        txtRoot.Enabled = True
        btnPath.Enabled = True
        cmbNics.Enabled = True
    End Sub
    Private Sub DisableFields()
        txtPort.Enabled = False
        txtRoot.Enabled = False
        btnPath.Enabled = False
        cmbNics.Enabled = False
    End Sub

    ''' <summary>
    ''' Fills the combo from MainProg.IPList and shows the stored address as its text.
    ''' </summary>
    Private Sub Configuration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbNics.Items.Clear()
        For Each ipAddress As String In MainProg.IPList
            cmbNics.Items.Add(ipAddress)
        Next
        cmbNics.Text = MainProg.FTPIPString
    End Sub

End Class
