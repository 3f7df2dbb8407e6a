''' <summary>
''' Dialog for choosing a remote host and opening a VNC session to it, with extra buttons for
''' managing the shared host list and for uploading media by FTP. The combo box lists
''' Main.IPcollection. Its text, mirrored into m_IP by the change handlers, is the connection string
''' that Connect and the upload button use. Adding, deleting and connecting all write back into
''' Main's shared collections and fields, so the main form sees the change.
''' </summary>
Public Class ConnectDialog

    Private m_IP As String = ""

    Private Sub btnConnect_Click(sender As Object, e As EventArgs) Handles btnConnect.Click
        Connect()
    End Sub

    Private Sub Connect()
        Dim con As String = m_IP.Trim()

        Main.VNCViewer.HostIP = con.GetIpAddress()
        Main.VNCViewer.Port = con.GetPortOrDefault(5900)
        Main.VNCViewer.Visible = True
        Main.VNCViewer.ConnectAsync()

        ' The full string, port included, is kept so WriteConfig can persist it as lastIP.
        Main.lastIP = con
        Main.tempIP = con
        Me.Close()
    End Sub

    Private Sub ConnectDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UpdatecbxIP()

        ' Preselecting the first entry also sets m_IP through TextChanged, so Enter or Connect
        ' work without further input.
        If cbxIP.Items.Count <> 0 Then
            cbxIP.Text = CStr(cbxIP.Items(0))
        End If

    End Sub

    Private Sub ConnectDialog_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.Focus()
        cbxIP.Focus()
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim NwCoDi As New NewConnectionDialog()
        NwCoDi.ShowDialog()

        ' Reloads because the new-connection dialog may have added entries to Main.IPcollection.
        UpdatecbxIP()
    End Sub

    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        ' Both collections are keyed by the connection string, so the combo text serves as the
        ' key. Any exception is swallowed and leaves the dialog as it was.
        Try
            'delete from the list of IPs
            If Main.IPcollection.Contains(cbxIP.Text) Then
                Main.IPcollection.Remove(cbxIP.Text)
                cbxIP.Items.Remove(cbxIP.Text)
                Main.UpdateIPLIst()
            End If

            'delete from the MainForm add to List of Controls and remove from screen
            If Main.ControlCol.Contains(cbxIP.Text) Then
                Main.ControlCol.Remove(cbxIP.Text)
                Main.Invalidate()
            End If
            cbxIP.Text = ""

        Catch
        End Try
    End Sub

    Private Sub UpdatecbxIP()
        cbxIP.Items.Clear()

        For Each lStr As String In Main.IPcollection
            If lStr <> "" Then
                cbxIP.Items.Add(lStr)
            End If
        Next
    End Sub

    Private Sub cbxIP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxIP.SelectedIndexChanged
        Try
            m_IP = cbxIP.SelectedItem.ToString()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cbxIP_TextChanged(sender As Object, e As EventArgs) Handles cbxIP.TextChanged
        m_IP = cbxIP.Text
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click

        ' Only hosts that have a ControlItem carry FTP settings, so for other entries the button
        ' does nothing.
        If Not Main.ControlCol.Contains(m_IP) Then
            Exit Sub
        End If

        Dim lFtpUploadForm As FtpMediaUploadForm
        Dim lPoint As Point
        Dim lRoot As String
        Dim lUserName As String
        Dim lPassword As String
        Dim lPort As Integer

        m_IP = cbxIP.Text
        lRoot = CType(Main.ControlCol.Item(m_IP), ControlItem).FtpRoot
        lUserName = CType(Main.ControlCol.Item(m_IP), ControlItem).FtpUser
        lPassword = CType(Main.ControlCol.Item(m_IP), ControlItem).FtpPassword
        lPort = CType(Main.ControlCol.Item(m_IP), ControlItem).FtpPort

        lFtpUploadForm = New FtpMediaUploadForm(m_IP, lRoot, lUserName, lPassword, lPort)

        lPoint = MousePosition
        lFtpUploadForm.StartPosition = FormStartPosition.Manual
        ' The form is centred on the mouse. For example, mouse Y 100 with height 400 would put the
        ' top at -100, so Y becomes 200 and the top lands at 0.
        If lPoint.Y - (lFtpUploadForm.Height / 2) < 0 Then
            lPoint = New Point(lPoint.X, lFtpUploadForm.Height / 2)
        End If
        lFtpUploadForm.Location = New Point(lPoint.X - (lFtpUploadForm.Width / 2), lPoint.Y - (lFtpUploadForm.Height / 2))
        lFtpUploadForm.ShowDialog()

    End Sub

    Private Sub cbxIP_KeyUp(sender As Object, e As KeyEventArgs) Handles cbxIP.KeyUp
        If e.KeyCode = Keys.Enter Then
            Connect()
        End If
    End Sub

    Private Sub btnServerControl_Click(sender As Object, e As EventArgs) Handles btnServerControl.Click
        Main.ServerControl1.Show()
    End Sub
End Class
