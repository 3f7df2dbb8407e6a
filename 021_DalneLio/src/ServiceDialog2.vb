' Implements a service menu form whose buttons and labels mostly hide the form and then either
' open another dialog or call into MainProg.OSD. On Load it sets the toggle captions from MainProg
' state, can switch to a reduced layout copied from ServiceJollyLayoutDialog, and builds the
' gradient brush that Paint fills the background with. Child dialogs are placed so that their
' centre falls 320 pixels right of and 240 pixels below this form's top-left corner. A user close
' and the inactivity timer only hide the form, and mouse movement over it restarts both this
' form's timer and the OSD's. The reset button stops the helper servers and then kills the
' DalneLio processes.
Imports System.Diagnostics
Imports System.Threading
Imports System.Net.Sockets
Imports System.Math
Imports System.Net.Mail

Public Class ServiceDialog2

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Hide()

    End Sub

    Public GradientBrush As Drawing2D.LinearGradientBrush
    Public GradientCol1 As Color
    Public GradientCol2 As Color

    Private Sub btnTaskManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaskManager.Click

        Hide()
        MainProg.OSD.TaskManagerShow()
    End Sub

    Private Sub btnRaidBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRaidBrowser.Click
        Hide()
        MainProg.OSD.RaidUtility()
    End Sub

    ''' <summary>
    ''' Stops the VNC server, then the FTP server, then starts ResetMenu.exe and kills every DalneLio
    ''' process. Each helper is first sent its close argument and given one second before any
    ''' leftover copy is killed. The sleeps block the UI thread for about three seconds in total.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click

        Try
            ' Start failures, such as a missing executable, are swallowed, and the sequence
            ' carries on to the kill loop.
            Process.Start(Application.StartupPath & "\PB VNC Server.exe", "close") 'Schließt den Vnc Server ab 
        Catch ex As Exception

        End Try

        Threading.Thread.Sleep(1000)

        Try
            ' A Kill that throws, for example on a process that has already exited, jumps to the
            ' empty Catch and ends the scan, so any later matches in the list are left running.
            For Each prs As Process In Process.GetProcesses
                If ProcessNameOf(prs) = "PB VNC Server" Then
                    prs.Kill()
                End If
            Next
        Catch ex As Exception

        End Try

        Try
            Process.Start(Application.StartupPath & "\PB FTP Server.exe", "closeftp") 'Schließt den Ftp Server ab 
        Catch ex As Exception

        End Try

        Threading.Thread.Sleep(1000)

        Try
            For Each prs As Process In Process.GetProcesses
                If ProcessNameOf(prs) = "PB FTP Server" Then
                    prs.Kill()
                End If
            Next
        Catch ex As Exception

        End Try

        ' This third pause comes after the FTP kill and before ResetMenu.exe is started, which is
        ' why the total blocking time is about three seconds.
        Threading.Thread.Sleep(1000)

        Try
            Process.Start(Application.StartupPath & "\ResetMenu.exe") 'Beendet den Prozess Menu
        Catch ex As Exception

        End Try

        '------------------------------- Prozess DalneLio wird abgeschossen ----------------------------

        Try
            ' This loop runs last because killing DalneLio can end this process when it runs under
            ' that name. Nothing placed after it is guaranteed to run.
            For Each prs As Process In Process.GetProcesses
                ' ProcessNameOf decides the match, so a process counts only when its result equals
                ' "DalneLio" exactly.
                If ProcessNameOf(prs) = "DalneLio" Then
                    prs.Kill()
                End If
            Next
        Catch ex As Exception
            ' Only a failure in this final loop is reported; the first box gives a short notice
            ' and the second the full exception text.
            MessageBox.Show("Process DalneLio could not be Reset!")
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Private Sub btnVersionMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVersionMode.Click

        Hide()
        Dim dialog As ModeDialog = New ModeDialog
        dialog.Show()
        ' Width / 2 is a Double, and the result is rounded to Integer for Point. With the form at
        ' (100, 50) and a 200 x 100 dialog, the dialog lands at (320, 240), so its centre is at
        ' (420, 290). Here the position is set after Show, so the dialog moves once it is visible.
        dialog.Location = New Point(Me.Location.X + 320 - dialog.Width / 2, Me.Location.Y + 240 - dialog.Height / 2)

    End Sub

    Private Sub btnWDSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWDSetup.Click

        Hide()
        Dim dialog As WDModeDialog = New WDModeDialog
        dialog.Show()
        dialog.Location = New Point(Me.Location.X + 320 - dialog.Width / 2, Me.Location.Y + 240 - dialog.Height / 2)

    End Sub

    ''' <summary>
    ''' Load runs only on the first Show of an instance, and the form is only ever hidden, so these
    ''' captions, the layout and the brush are set once per instance.
    ''' </summary>
    Private Sub ServiceDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' A caption reads as the action a click will take: an accepted EULA shows "SHOW EULA", and
        ' clicking it clears acceptance. Only the QT7 flag is read here, although
        ' lblShowEula_Click sets both flags.
        If MainProg.MySystemQT7EulaAccepted = True Then
            lblShowEula.Text = "SHOW EULA"
        Else
            lblShowEula.Text = "HIDE EULA"
        End If

        If MainProg.isTaskbarShown = False Then
            btnTaskbar.Text = "TASKBAR ON"
        Else
            btnTaskbar.Text = "TASKBAR OFF"
        End If

        ' Any mode other than OEM_Jolly keeps the designer layout unchanged.
        Select Case MainProg.MenuMode
            Case MainProg.MenuModes.OEM_Jolly
                ' Reading ServiceJollyLayoutDialog creates its default instance, which serves only
                ' as a template. Its size and button locations are copied, but button sizes are
                ' not.
                Me.Size = ServiceJollyLayoutDialog.Size
                btnRaidBrowser.Visible = False
                btnDisplay.Visible = False
                btnWDSetup.Visible = False
                btnConfig.Visible = False
                btnDateTime.Visible = False
                btnEdidLinkSetup.Visible = False
                ' Buttons hidden above are not moved, so only the buttons still visible take
                ' positions from the template.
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
                lblRev.Location = ServiceJollyLayoutDialog.Label1.Location
            Case Else

        End Select

        lblRev.Text = "REV: " & MainProg.Revision

        GradientCol1 = Color.FromArgb(255, 27, 24, 22)
        GradientCol2 = Color.FromArgb(255, 70, 83, 102)

        ' The brush is built after any Jolly resize, so it spans 0 to the final Height. It is not
        ' rebuilt if the form is resized later.
        GradientBrush = New System.Drawing.Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height), GradientCol1, GradientCol2)
    End Sub

    Private Sub btnTestPattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestPattern.Click, lblTestPattern.Click

        Hide()
        MainProg.OSD.TestPattern()
    End Sub

    Private Sub btnDateTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateTime.Click, lblDateTime.Click

        Hide()
        DateTimeSetupDialog.Show()
        DateTimeSetupDialog.Location = New Point(Me.Location.X + 320 - DateTimeSetupDialog.Width / 2, Me.Location.Y + 240 - DateTimeSetupDialog.Height / 2)

    End Sub

    Private Sub ServiceDialog_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Paint can run before Load has created the brush; in that case only the border is drawn.
        If GradientBrush IsNot Nothing Then
            e.Graphics.FillRectangle(GradientBrush, ClientRectangle)
        End If

        ' Using Width - 1 and Height - 1 puts the one-pixel white frame on the last pixel column
        ' and row instead of outside them.
        e.Graphics.DrawRectangle(Pens.White, 0, 0, Me.Width - 1, Me.Height - 1)
    End Sub

    ''' <summary>
    ''' A close by the user is cancelled and the form only hides, so the same instance is reused
    ''' the next time the menu is opened. Removing the cancel would dispose it.
    ''' </summary>
    Private Sub ServiceDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplay.Click, lblDisplay.Click

        Hide()
        MainProg.OSD.DisplaySetup()
    End Sub

    Private Sub btnNetwork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNetwork.Click, lblNetwork.Click

        Hide()
        MainProg.OSD.NetworkSetup()
    End Sub

    Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfig.Click

        Hide()
        ButtonDialog.Show()
        ButtonDialog.Location = New Point(Me.Location.X + 320 - ButtonDialog.Width / 2, Me.Location.Y + 240 - ButtonDialog.Height / 2)

    End Sub

    Private Sub btnShowLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowLog.Click
        Hide()
        MainProg.OSD.PBShowLog()
    End Sub

    Private Sub btnVNCServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVNCServer.Click

        Hide()
        ' Unlike the other dialogs, this one is positioned before Show, so it first appears at the
        ' centred point.
        VNCServerDialog.Location = New Point(Me.Location.X + 320 - VNCServerDialog.Width / 2, Me.Location.Y + 240 - VNCServerDialog.Height / 2)
        VNCServerDialog.Show()

    End Sub

    Private Sub btnFTPServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFTPServer.Click

        Hide()
        FTPServerDialog.Location = New Point(Me.Location.X + 320 - FTPServerDialog.Width / 2, Me.Location.Y + 240 - FTPServerDialog.Height / 2)
        FTPServerDialog.Show()

    End Sub

    Private Sub btnEdidLinkSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdidLinkSetup.Click, lblEdidLinkSetup.Click
        Hide()
        MainProg.OSD.EDIDLinkSetup()

    End Sub
    Private Sub btnDMXRemote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDMXRemote.Click
        Hide()
        DMXRemoteDialog.Show()
        DMXRemoteDialog.Location = New Point(Me.Location.X + 320 - DMXRemoteDialog.Width / 2, Me.Location.Y + 240 - DMXRemoteDialog.Height / 2)
    End Sub

    ''' <summary>
    ''' One handler serves all six labels. Refresh repaints the label at once so the highlight
    ''' appears while the pointer is still over it.
    ''' </summary>
    Private Sub lblVNCServer_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDisplay.MouseEnter, lblNetwork.MouseEnter, lblTestPattern.MouseEnter, lblShowEula.MouseEnter, lblEdidLinkSetup.MouseEnter, lblDateTime.MouseEnter
        DirectCast(sender, Label).ForeColor = Color.RoyalBlue
        DirectCast(sender, Label).Refresh()
    End Sub

    Private Sub lblVNCServer_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDisplay.MouseLeave, lblEdidLinkSetup.MouseLeave, lblDateTime.MouseLeave, lblNetwork.MouseLeave, lblTestPattern.MouseLeave, lblShowEula.MouseLeave
        DirectCast(sender, Label).ForeColor = Color.White
        DirectCast(sender, Label).Refresh()
    End Sub

    ''' <summary>
    ''' MouseMove reapplies the hover colour, in case the label has been repainted white while the
    ''' pointer is still over it.
    ''' </summary>
    Private Sub Label5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblDisplay.MouseMove, lblDateTime.MouseMove, lblShowEula.MouseMove, lblNetwork.MouseMove, lblTestPattern.MouseMove, lblEdidLinkSetup.MouseMove
        DirectCast(sender, Label).ForeColor = Color.RoyalBlue
        DirectCast(sender, Label).Refresh()
    End Sub


    ''' <summary>
    ''' The timer firing means no mouse movement over the form restarted it within its interval.
    ''' Stop keeps it from firing again while the form is hidden.
    ''' </summary>
    Private Sub tAliveTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tAliveTimer.Tick
        tAliveTimer.Stop()
        Me.Hide()
    End Sub

    Private Sub ServiceDialog2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Stop followed by Start restarts the interval, because Start alone on a running Timer
        ' leaves the countdown unchanged. Only movement over the form's own surface reaches this
        ' handler; movement over child controls does not.
        MainProg.OSD.tAliveTimer.Stop()
        MainProg.OSD.tAliveTimer.Start()
        tAliveTimer.Stop()
        tAliveTimer.Start()
    End Sub

    Private Sub lblShowEula_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblShowEula.Click
        Hide()

        ' The caption holds the toggle state. "SHOW EULA" clears both acceptance flags and flips
        ' the caption, and WriteAutoStartConfig persists the new flags in either branch.
        If lblShowEula.Text = "SHOW EULA" Then
            lblShowEula.Text = "HIDE EULA"
            MainProg.MySystemQT7EulaAccepted = False
            MainProg.MySystemWinEulaAccepted = False
            ReadWriteSettings.WriteAutoStartConfig()
        Else
            lblShowEula.Text = "SHOW EULA"
            MainProg.MySystemQT7EulaAccepted = True
            MainProg.MySystemWinEulaAccepted = True
            ReadWriteSettings.WriteAutoStartConfig()
        End If

    End Sub

End Class
