' Shows a power menu on a form painted with a vertical gradient and a white outline. Shutdown,
' reboot and sleep each save the auto-start configuration first and then hand off to MainProg.OSD.
' Reset asks the VNC and FTP helpers to close and kills any that remain. It then starts
' ResetMenu.exe and ends the DalneLio processes. Moving the mouse over the form restarts this
' dialog's idle timer and OSD's, and when this dialog's timer fires the form hides.
Imports System.Drawing.Drawing2D
Imports System.Threading
Public Class ShutDownDialog2

    ''' <summary>
    ''' Stays Nothing until Load runs, which is why Paint checks it before filling.
    ''' </summary>
    Public GradientBrush As LinearGradientBrush
    Public GradientCol1 As Color
    Public GradientCol2 As Color
    Private Sub ShutDownDialog2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GradientCol1 = Color.FromArgb(255, 27, 24, 22)
        GradientCol2 = Color.FromArgb(255, 70, 83, 102)
        ' Runs from GradientCol1 at the top to GradientCol2 at the form's height as measured at
        ' load time.
        GradientBrush = New LinearGradientBrush(New Point(0, 0), _
                                                New Point(0, Me.Height), GradientCol1, GradientCol2)
    End Sub

    Private Sub SaveMode()
        WriteAutoStartConfig()
    End Sub

    Private Sub lblShutDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblShutDown.Click
        ' The configuration is written before the shutdown request so it is saved before the
        ' system goes down.
        Call SaveMode()
        Call MainProg.OSD.Shutdown()
        Me.Close()
    End Sub

    Private Sub lblReboot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblReboot.Click
        Call SaveMode()
        Call MainProg.OSD.Reboot()
        Me.Close()
    End Sub

    Private Sub ShutDownDialog2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If Not GradientBrush Is Nothing Then e.Graphics.FillRectangle(GradientBrush, Me.ClientRectangle)

        ' Width - 1 and Height - 1 keep the one-pixel outline inside the form; on a 200-pixel-wide
        ' form the right edge is drawn at x = 199.
        e.Graphics.DrawRectangle(Pens.White, 0, 0, Me.Width - 1, Me.Height - 1)

    End Sub
    Private Sub Label5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReboot.MouseEnter, lblShutDown.MouseEnter, lblReset.MouseEnter, lblSleep.MouseEnter
        CType(sender, Label).ForeColor = Color.RoyalBlue
        CType(sender, Label).Refresh()
    End Sub
    Private Sub Label5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblReboot.MouseLeave, lblShutDown.MouseLeave, lblReset.MouseLeave, lblSleep.MouseLeave
        CType(sender, Label).ForeColor = Color.White
        CType(sender, Label).Refresh()
    End Sub
    ''' <summary>
    ''' Sets the same colour as MouseEnter, so moving over a label keeps it highlighted.
    ''' </summary>
    Private Sub Label5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblReboot.MouseMove, lblShutDown.MouseMove, lblReset.MouseMove, lblSleep.MouseMove
        CType(sender, Label).ForeColor = Color.RoyalBlue
        CType(sender, Label).Refresh()
    End Sub

    Private Sub tAliveTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tAliveTimer.Tick
        ' Stopping first makes the timer fire once per idle period; the form's MouseMove handler
        ' starts it again.
        tAliveTimer.Stop()
        Me.Hide()
    End Sub

    Private Sub ShutDownDialog2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        ' Stop followed by Start restarts each interval from zero, so neither timer runs out while
        ' the pointer keeps moving over the form.
        MainProg.OSD.tAliveTimer.Stop()
        MainProg.OSD.tAliveTimer.Start()
        tAliveTimer.Stop()
        tAliveTimer.Start()
    End Sub
    Private Sub lblReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblReset.Click
        Try
            ' Launch errors are swallowed so the reset still goes on if this request cannot be
            ' sent.
            Process.Start(Application.StartupPath & "\PB VNC Server.exe", "close")
        Catch ex As Exception
        End Try

        ' The one-second pause gives the server time to exit on its own before any instance left
        ' behind is killed.
        System.Threading.Thread.Sleep(1000)

        Try
            For Each p As Process In Process.GetProcesses()
                If ProcessNameOf(p) = "PB VNC Server" Then p.Kill()
            Next
        Catch ex As Exception
        End Try

        Try
            Process.Start(Application.StartupPath & "\PB FTP Server.exe", "closeftp")
        Catch ex As Exception
        End Try

        System.Threading.Thread.Sleep(1000)
        Try
            For Each p As Process In Process.GetProcesses()
                If ProcessNameOf(p) = "PB FTP Server" Then p.Kill()
            Next
        Catch ex As Exception
        End Try

        System.Threading.Thread.Sleep(1000)

        Try


            ' UseShellExecute must be True for Verb to apply; "runas" asks for elevation only when
            ' strOS is "Win8.1".
            Dim psi As New ProcessStartInfo
            psi.UseShellExecute = True
            psi.FileName = "ResetMenu.exe"
            psi.WorkingDirectory = Application.StartupPath
            If strOS = "Win8.1" Then
                psi.Verb = "runas"
            End If
            Process.Start(psi)
        Catch ex As Exception
            ' If the reset tool cannot be started, the method returns and the DalneLio processes
            ' keep running.
            Exit Sub
        End Try



        ' Runs last: the reset tool must already be started before the DalneLio processes are
        ' ended.
        Try

            For Each p As Process In Process.GetProcesses()
                If ProcessNameOf(p) = "DalneLio" Then p.Kill()
            Next

        Catch exError As Exception
            ' A failure is reported twice: a short message, then the full exception text.
            MessageBox.Show("Process DalneLio could not be Reset!")
            MessageBox.Show(exError.ToString)
            Exit Sub
        End Try


    End Sub

    Private Sub lblSleep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSleep.Click
        ' Unlike shutdown and reboot, this handler leaves the dialog open after the sleep call.
        SaveMode()
        MainProg.OSD.SystemSleep()
    End Sub
End Class
