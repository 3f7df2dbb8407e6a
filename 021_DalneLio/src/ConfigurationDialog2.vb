' A service menu form that hides itself on every button action and hands control to another
' screen, either through a MainProg.OSD method or by showing a separate dialog placed around a
' point offset (320, 240) from this form's top-left corner. On load it picks the taskbar caption
' from MainProg.isTaskbarShown, rearranges the buttons when MenuMode is OEM_Jolly, and builds the
' gradient brush that Paint fills the background with. The taskbar toggle uses the button's own
' text as its record of the current state. Mouse movement restarts this form's alive timer and the
' OSD's alive timer, and this form hides itself when its own timer fires.
Imports System.Drawing.Drawing2D

Public Class ConfigurationDialog2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays Nothing until Load runs, so Paint skips the fill before then.
    ''' </summary>
    Public GradientBrush As LinearGradientBrush
    Public GradientCol1 As Drawing.Color
    Public GradientCol2 As Drawing.Color

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Handles the caption label too, so clicking either the button or its text does the same
    ''' thing.
    ''' </summary>
    Private Sub btnTaskManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaskManager.Click, lblTaskManager.Click

        Me.Hide()
        MainProg.OSD.TaskManagerShow()

    End Sub

    Private Sub btnRaidBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRaidBrowser.Click

        Me.Hide()
        MainProg.OSD.RaidUtility()

    End Sub

    Private Sub btnVersionMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVersionMode.Click, lblVersionMode.Click

        Me.Hide()

        Dim box As New ModeDialog

        box.Show()

        ' Subtracting half the size centres the dialog on (Location.X + 320, Location.Y + 240);
        ' for example, a form at (100, 50) and a 200x100 dialog give (320, 240).
        box.Location = New Point((Location.X + 320) - box.Width / 2, (Location.Y + 240) - box.Height / 2)

    End Sub

    Private Sub btnWDSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWDSetup.Click, lblWDSetup.Click

        Me.Hide()
        Dim box As New WDModeDialog

        box.Show()

        box.Location = New Point((Location.X + 320) - box.Width / 2, (Location.Y + 240) - box.Height / 2)

    End Sub

    Private Sub btnTaskbar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaskbar.Click, lblTaskbar.Click

        Me.Hide()

        ' The caption shows what a click will do: "TASKBAR ON" means the taskbar is hidden now.
        ' Text matching neither branch does nothing beyond the Hide above.
        If (btnTaskbar.Text = "TASKBAR ON") Then

            WindowsDingSound(True)

            StartButton(True)
            StartOrb(True)
            taskbar(True)
            ' Load reads this flag to pick the caption, so it must stay in step with the text set
            ' below.
            MainProg.isTaskbarShown = True
            deskicon(True)

            btnTaskbar.Text = "TASKBAR OFF"
            lblTaskbar.Text = "TASKBAR OFF"

            ' Dragging is allowed only while the taskbar is visible; the OFF branch turns it off
            ' and pins the OSD at the origin.
            MainProg.OSD.DragEnabled = True

            MainProg.pTestPatternDisplayHide()

        ElseIf (btnTaskbar.Text = "TASKBAR OFF") Then

            WindowsDingSound(False)

            StartButton(False)
            StartOrb(False)
            deskicon(False)

            taskbar(False)

            MainProg.isTaskbarShown = False
            MainProg.OSD.DragEnabled = False
            MainProg.OSD.Location = New System.Drawing.Point(0, 0)
            btnTaskbar.Text = "TASKBAR ON"
            lblTaskbar.Text = "TASKBAR ON"

            ' The OSD is shown and raised after the test pattern display, so it ends up on top of
            ' it.
            MainProg.pTestPatternDisplayShow(False)
            MainProg.OSD.Show()
            MainProg.OSD.BringToFront()

        End If

    End Sub

    Private Sub ConfigurationDialog2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        If MainProg.isTaskbarShown = False Then

            btnTaskbar.Text = "TASKBAR ON"

        Else

            btnTaskbar.Text = "TASKBAR OFF"

        End If

        ' Only OEM_Jolly changes the layout; every other mode keeps the designer layout.
        ' ServiceJollyLayoutDialog serves as a template, with its size and button positions copied
        ' onto the matching buttons here, while the buttons with no place in that mode are hidden.
        Select Case MainProg.MenuMode

            Case MainProg.MenuModes.OEM_Jolly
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
        End Select


        ' Both colours are fully opaque (alpha 255), fading from a near-black top to a blue-grey
        ' bottom.
        GradientCol1 = System.Drawing.Color.FromArgb(255, 27, 24, 22)
        GradientCol2 = System.Drawing.Color.FromArgb(255, 70, 83, 102)
        ' The gradient runs vertically over the height the form has at load time; the brush is not
        ' rebuilt if the form is resized later.
        Me.GradientBrush = New LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height), Me.GradientCol1, Me.GradientCol2)

    End Sub

    Private Sub btnTestPattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestPattern.Click

        Me.Hide()
        ' Both this menu and the OSD are hidden before the test pattern starts.
        MainProg.OSD.Hide()
        MainProg.OSD.TestPattern()

    End Sub

    Private Sub btnDateTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateTime.Click

        Me.Hide()
        DateTimeSetupDialog.Show()

        ' Uses the same centring formula as the other dialogs, but here the position is set after
        ' Show.
        DateTimeSetupDialog.Location = New Point((Location.X + 320) - DateTimeSetupDialog.Width / 2, (Location.Y + 240) - DateTimeSetupDialog.Height / 2)

    End Sub

    Private Sub ConfigurationDialog2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        If Not GradientBrush Is Nothing Then
            e.Graphics.FillRectangle(GradientBrush, Me.ClientRectangle)
        End If

        ' The -1 keeps the right and bottom edges inside the form, because DrawRectangle covers
        ' one pixel more than the given width and height.
        e.Graphics.DrawRectangle(Pens.White, 0, 0, Me.Width - 1, Me.Height - 1)

    End Sub

    Private Sub ConfigurationDialog2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Cancelling keeps the form alive so it can be shown again; a close by the user only
        ' hides it.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            ' Other close reasons, such as an application exit or Windows shutdown, are not
            ' cancelled and let the form close.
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

    Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfig.Click, lblConfig.Click

        Me.Hide()
        ButtonDialog.Show()

        ButtonDialog.Location = New Point((Location.X + 320) - ButtonDialog.Width / 2, (Location.Y + 240) - ButtonDialog.Height / 2)

    End Sub

    Private Sub btnShowLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowLog.Click, lblShowLog.Click

        Me.Hide()
        MainProg.OSD.PBShowLog()

    End Sub

    Private Sub btnVNCServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVNCServer.Click, lblVNCServer.Click

        Me.Hide()
        ' Here the position is set before Show, so the dialog first appears already in place.
        VNCServerDialog.Location = New Point((Location.X + 320) - VNCServerDialog.Width / 2, (Location.Y + 240) - VNCServerDialog.Height / 2)
        VNCServerDialog.Show()

    End Sub

    Private Sub btnFTPServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFTPServer.Click, lblFTPServer.Click

        Me.Hide()
        FTPServerDialog.Location = New Point((Location.X + 320) - FTPServerDialog.Width / 2, (Location.Y + 240) - FTPServerDialog.Height / 2)
        FTPServerDialog.Show()

    End Sub

    Private Sub btnEdidLinkSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdidLinkSetup.Click
        Me.Hide()
        MainProg.OSD.EDIDLinkSetup()
    End Sub

    Private Sub btnDMXRemote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDMXRemote.Click, lblDMXRemote.Click
        Me.Hide()
        DMXRemoteDialog.Show()

        DMXRemoteDialog.Location = New Point((Location.X + 320) - DMXRemoteDialog.Width / 2, (Location.Y + 240) - DMXRemoteDialog.Height / 2)
    End Sub

    ''' <summary>
    ''' One shared hover handler for all the caption labels, highlighting the one under the pointer.
    ''' The CType assumes every wired sender is a Label.
    ''' </summary>
    Private Sub lblVNCServer_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVNCServer.MouseEnter, lblVersionMode.MouseEnter, lblWDSetup.MouseEnter, lblConfig.MouseEnter, lblTaskbar.MouseEnter, lblTaskManager.MouseEnter, lblShowLog.MouseEnter, lblFTPServer.MouseEnter, lblDMXRemote.MouseEnter
        CType(sender, Label).ForeColor = Drawing.Color.RoyalBlue
    End Sub

    Private Sub lblVNCServer_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblVNCServer.MouseLeave, lblVersionMode.MouseLeave, lblWDSetup.MouseLeave, lblConfig.MouseLeave, lblTaskbar.MouseLeave, lblTaskManager.MouseLeave, lblShowLog.MouseLeave, lblFTPServer.MouseLeave, lblDMXRemote.MouseLeave
        ' Restores the default white when the pointer leaves, undoing the highlight from
        ' MouseEnter.
        CType(sender, Label).ForeColor = Drawing.Color.White
    End Sub

    Private Sub tAliveTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tAliveTimer.Tick
        ' Stopping first keeps the timer from firing again while the form is hidden; only the
        ' MouseMove handler below starts it again.
        tAliveTimer.Stop()
        Hide()
    End Sub

    ''' <summary>
    ''' Fires only while the pointer is over the form's own surface, not over its child controls.
    ''' </summary>
    Private Sub ConfigurationDialog2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' Stop followed by Start resets the countdown. The OSD's timer is reset as well, so
        ' activity on this menu also keeps the OSD from timing out.
        MainProg.OSD.tAliveTimer.Stop()
        MainProg.OSD.tAliveTimer.Start()
        tAliveTimer.Stop()
        tAliveTimer.Start()
    End Sub

End Class
