''' <summary>
''' Later form of the on-screen menu: the OnScreenDialog with caption labels over the three
''' configurable buttons, its settings panel cd (ConfigurationDialog2), a clock (t_Time) and
''' tAliveTimer, which hides the settings panel after ten seconds without mouse movement over the
''' menu or its panels (they restart it).
''' </summary>
Public Class OnScreenDialog2
    Inherits OnScreenDialog

    Public cd As New ConfigurationDialog2
    Friend WithEvents lblBrowser As New Label
    Friend WithEvents lblOutput As New Label
    Friend WithEvents lblNetwork As New Label
    Friend WithEvents lblTime As New Label
    Friend WithEvents tAliveTimer As New Timer With {.Interval = 10000}
    Friend WithEvents t_Time As New Timer With {.Interval = 1000}

    Public Sub New()
        MyBase.New()
        ' Each caption covers its button and forwards the click, so the button's handler runs.
        For Each pair In {Tuple.Create(lblBrowser, btnBrowser), Tuple.Create(lblOutput, btnOutput), Tuple.Create(lblNetwork, btnNetwork)}
            Dim lbl As Label = pair.Item1, btn As Button = pair.Item2
            lbl.Bounds = btn.Bounds
            lbl.Font = btn.Font
            lbl.Text = btn.Text
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.BackColor = Color.FromArgb(70, 83, 102)
            lbl.ForeColor = Color.White
            AddHandler lbl.Click, Sub() btn.PerformClick()
            Controls.Add(lbl)
            lbl.BringToFront()
        Next
        lblTime.SetBounds(70, 459, 40, 12)
        lblTime.Font = lblHDDSpace.Font
        lblTime.ForeColor = Color.DarkGray
        Controls.Add(lblTime)
        t_Time.Start()
    End Sub

    Private Sub OnScreenDialog2_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' Raised once more now that their windows exist: Mono stacks child windows in creation order.
        For Each lbl In {lblBrowser, lblOutput, lblNetwork}
            lbl.BringToFront()
        Next
    End Sub

    Private Sub t_Time_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles t_Time.Tick
        lblTime.Text = Now.ToString("HH:mm")
    End Sub

    Private Sub tAliveTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tAliveTimer.Tick
        tAliveTimer.Stop()
        cd.Hide()
    End Sub

    Private Sub OnScreenDialog2_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
        tAliveTimer.Stop()
        tAliveTimer.Start()
    End Sub

End Class
