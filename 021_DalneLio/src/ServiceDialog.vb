''' <summary>
''' Service menu form that hides itself and hands each action to another dialog or to a method on
''' MainProg.OSD. On load it sets the EULA checkbox and the taskbar button text from MainProg flags,
''' and in OEM_Jolly mode it hides some buttons and copies sizes and positions from
''' ServiceJollyLayoutDialog. The reset handler stops the VNC and FTP helper programs, starts
''' ResetMenu.exe and then kills DalneLio processes. The taskbar and EULA handlers change shared
''' MainProg state, and the EULA choice is written to disk through ReadWriteSettings.
''' </summary>
Public Class ServiceDialog
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

    Private Sub btnTaskManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaskManager.Click
        Me.Hide()
        MainProg.OSD.TaskManagerShow()
    End Sub
    Private Sub btnRaidBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRaidBrowser.Click
        Me.Hide()
        MainProg.OSD.RaidUtility()
    End Sub

    ''' <summary>
    ''' Friend, so other code in the assembly can call it directly. Each helper is first asked to
    ''' close through a command-line argument ("close" or "closeftp") and then killed by name. Every
    ''' step has its own Try, so a failure in one stage does not stop the stages after it.
    ''' </summary>
    Friend Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Try
            Process.Start(Application.StartupPath + "\PB VNC Server.exe", "close")
        Catch ex As Exception

        End Try
        ' The one-second pause gives the VNC server time to exit on its own before any copy still
        ' running is killed.
        Threading.Thread.Sleep(1000)

        Try
            ' An exception during the scan is swallowed and ends the scan, so any later matching
            ' processes in the list are left running.
            For Each PROC As Process In Process.GetProcesses()
                If ProcessNameOf(PROC) = "PB VNC Server" Then
                    PROC.Kill()
                End If
            Next PROC
        Catch ex As Exception

        End Try

        Try
            Process.Start(Application.StartupPath + "\PB FTP Server.exe", "closeftp")
        Catch ex As Exception

        End Try
        Threading.Thread.Sleep(1000)

        ' Same forced cleanup as for the VNC server, using the name "PB FTP Server".
        Try
            For Each PROC As Process In Process.GetProcesses()
                If ProcessNameOf(PROC) = "PB FTP Server" Then
                    PROC.Kill()
                End If
            Next
        Catch ex As Exception

        End Try
        ' Pause after the FTP cleanup before ResetMenu.exe is launched.
        Threading.Thread.Sleep(1000)

        ' ResetMenu.exe must be started before the DalneLio kill below, because that kill can end
        ' this process and nothing after it would run.
        Try
            Process.Start(Application.StartupPath + "\ResetMenu.exe")
        Catch ex As Exception

        End Try

        ' Kills every process named DalneLio, not only this one. This is the only failure here that
        ' is reported to the user.
        Try
            For Each PROC As Process In Process.GetProcesses()
                If ProcessNameOf(PROC) = "DalneLio" Then
                    PROC.Kill()
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Process DalneLio could not be Reset!")
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub btnVersionMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVersionMode.Click
        ' A new ModeDialog is created on each click. Its location is set after Show, so it appears
        ' first and is then moved to (150, 5).
        Dim dialog As New ModeDialog
        dialog.Show()
        dialog.Location = New Point(150, 5)
        Me.Hide()

    End Sub

    Private Sub btnWDSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWDSetup.Click
        Dim dialog As New WDModeDialog
        dialog.Show()
        dialog.Location = New Point(150, 5)
        Me.Hide()

    End Sub

    Private Sub btnTaskbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaskbar.Click
        Me.Hide()
        ' The button text is the only record of the toggle state here. "TASKBAR ON" means the
        ' taskbar is hidden and the click shows it. Any other text only hides this form.
        If btnTaskbar.Text = "TASKBAR ON" Then
            Call Desktoptool.StartButton(True)
            Call Desktoptool.StartOrb(True)
            Call Desktoptool.taskbar(True)
            MainProg.isTaskbarShown = True
            Call Desktoptool.deskicon(True)
            btnTaskbar.Text = "TASKBAR OFF"
            ' OSD dragging is allowed only while the taskbar is visible. When the taskbar is
            ' hidden, the OSD is pinned back to (5, 5) with dragging off.
            MainProg.OSD.DragEnabled = True
        ElseIf btnTaskbar.Text = "TASKBAR OFF" Then
            Call Desktoptool.StartButton(False)
            Call Desktoptool.StartOrb(False)
            Call Desktoptool.deskicon(False)
            Call Desktoptool.taskbar(False)
            MainProg.isTaskbarShown = False
            MainProg.OSD.DragEnabled = False
            MainProg.OSD.Location = New Point(5, 5)
            btnTaskbar.Text = "TASKBAR ON"
        End If
    End Sub

    Private Sub ServiceDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The checkbox meaning is inverted: checked means the EULA is not yet accepted, so it is
        ' shown again on the next start.
        If MainProg.MySystemQT7EulaAccepted = True Then
            cbxEulaOnStart.Checked = False
        Else
            cbxEulaOnStart.Checked = True
        End If

        ' Syncs the button text with MainProg.isTaskbarShown so btnTaskbar_Click toggles in the
        ' right direction.
        If MainProg.isTaskbarShown = False Then
            btnTaskbar.Text = "TASKBAR ON"
        Else
            btnTaskbar.Text = "TASKBAR OFF"
        End If

        ' Only OEM_Jolly changes the layout. Every other mode keeps the designer layout.
        Select Case MainProg.MenuMode
            Case MainProg.MenuModes.OEM_Jolly
                ' ServiceJollyLayoutDialog acts as a template: its form size and control positions
                ' are copied onto the matching controls here.
                Me.Size = ServiceJollyLayoutDialog.Size
                btnRaidBrowser.Visible = False
                btnDisplay.Visible = False
                btnWDSetup.Visible = False
                btnConfig.Visible = False
                btnDateTime.Visible = False
                btnEdidLinkSetup.Visible = False

                btnVersionMode.Location = ServiceJollyLayoutDialog.btnVersionMode.Location
                btnDMXRemote.Location = ServiceJollyLayoutDialog.btnDMXRemote.Location
                btnNetwork.Location = ServiceJollyLayoutDialog.btnNetwork.Location
                btnReset.Location = ServiceJollyLayoutDialog.btnReset.Location
                btnShowLog.Location = ServiceJollyLayoutDialog.btnShowLog.Location
                btnTaskManager.Location = ServiceJollyLayoutDialog.btnTaskManager.Location
                btnTestPattern.Location = ServiceJollyLayoutDialog.btnTestPattern.Location
                btnTaskbar.Location = ServiceJollyLayoutDialog.btnTaskbar.Location
                btnVNCServer.Location = ServiceJollyLayoutDialog.btnVNCServer.Location
                btnFTPServer.Location = ServiceJollyLayoutDialog.btnFTPServer.Location
                cbxEulaOnStart.Location = ServiceJollyLayoutDialog.cbxEulaOnStart.Location
                Label1.Location = ServiceJollyLayoutDialog.Label1.Location

        End Select

        ' Shows the revision next to the "Rev:" prefix in Label1.
        Label1.Text = "Rev:" & MainProg.Revision
    End Sub

    Private Sub btnTestPattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestPattern.Click
        Me.Hide()
        MainProg.OSD.TestPattern()

    End Sub

    Private Sub cbxEulaOnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxEulaOnStart.Click
        Me.Hide()

        ' Click fires after the check state has toggled, so Checked is the new value. Both EULA
        ' flags are set together, and both branches persist them with WriteAutoStartConfig.
        If cbxEulaOnStart.Checked = True Then
            MainProg.MySystemQT7EulaAccepted = False
            MainProg.MySystemWinEulaAccepted = False
            ReadWriteSettings.WriteAutoStartConfig()
        Else
            MainProg.MySystemQT7EulaAccepted = True
            MainProg.MySystemWinEulaAccepted = True
            ReadWriteSettings.WriteAutoStartConfig()
        End If
    End Sub

    Private Sub btnDateTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateTime.Click
        Me.Hide()
        DateTimeSetupDialog.Show()
        DateTimeSetupDialog.Location = New Point(150, 5)
    End Sub

    Private Sub ServiceDialog_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The right and bottom edges use Width - 1 and Height - 1 so the whole frame falls inside
        ' the form. For a 300-pixel-wide form, the frame covers x from 0 to 299.
        Using framePen As New Pen(Color.FromArgb(70, 83, 102))
            e.Graphics.DrawRectangle(framePen, 0, 0, Me.Width - 1, Me.Height - 1)
        End Using
    End Sub

    ''' <summary>
    ''' A close by the user is cancelled so this single instance stays reusable. It is hidden
    ''' instead.
    ''' </summary>
    Private Sub ServiceDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closes for other reasons, such as Windows shutdown or Application.Exit, are not
        ' cancelled.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click
        Me.Hide()
        MainProg.OSD.DisplaySetup()

    End Sub

    Private Sub btnNetwork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNetwork.Click
        Me.Hide()
        MainProg.OSD.NetworkSetup()

    End Sub

    Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfig.Click
        Me.Hide()
        ' ButtonDialog is used through its default instance, so the same form is reused on each
        ' click.
        ButtonDialog.Show()
        ButtonDialog.Location = New Point(150, 5)

    End Sub

    Private Sub btnShowLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowLog.Click
        Me.Hide()
        MainProg.OSD.PBShowLog()
    End Sub

    Private Sub btnVNCServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVNCServer.Click
        ' Unlike most buttons, the VNC, FTP and DMX buttons leave this dialog visible while their
        ' own dialog opens at (150, 5).
        VNCServerDialog.Show()
        VNCServerDialog.Location = New Point(150, 5)

    End Sub

    Private Sub btnFTPServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFTPServer.Click
        FTPServerDialog.Show()
        FTPServerDialog.Location = New Point(150, 5)
    End Sub

    Private Sub btnEdidLinkSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdidLinkSetup.Click
        Me.Hide()
        MainProg.OSD.EDIDLinkSetup()

    End Sub

    Private Sub btnDMXRemote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDMXRemote.Click
        DMXRemoteDialog.Show()
        DMXRemoteDialog.Location = New Point(150, 5)
    End Sub
End Class
