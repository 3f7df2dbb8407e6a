Imports PB_Remote

<Collection("PB Remote")>
Public Class VncJobTests
    Implements IDisposable
    Private ReadOnly app As RemoteApp
    Private ReadOnly server As New VncServer()

    Public Sub New(a As RemoteApp)
        app = a
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Dispose()
    End Sub

    Private Sub MoveMouse(x As Integer, y As Integer)
        app.Run(Sub() RemoteApp.CallPrivate(app.Form.VNCViewer, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0)))
        Threading.Thread.Sleep(500)
    End Sub

    <Fact>
    Public Sub QuickConnectViewsSavesScreenshotKeepsViewOnlyAndDisconnects()
        Dim address = "127.0.0.1:" & server.Port
        Dim m = app.Form
        app.Run(Sub()
                    m.toolcmbIPlist.Text = address
                    RemoteApp.CallPrivate(m, "toolcmbIPlist_KeyUp", m.toolcmbIPlist, New KeyEventArgs(Keys.Enter))
                End Sub)
        Assert.True(RemoteApp.Wait(Function() app.Run(Function() m.Text = "Pandoras Box Remote - " & address), 20))
        Assert.True(app.Run(Function() m.VNCViewer.Connected AndAlso m.VNCViewer.Visible))

        ' File > Save VNC Screenshot writes the server's screen as PNG.
        Dim png = Path.Combine(Path.GetTempPath(), "pbr-shot-" & server.Port & ".png")
        Threading.Thread.Sleep(500)
        app.Dialogs(Sub() m.SaveScreenshotToolStripMenuItem.PerformClick(), answer:=RemoteApp.FileAnswer(png))
        Using img = Image.FromFile(png)
            Assert.Equal(New Size(320, 240), img.Size)
        End Using
        File.Delete(png)

        ' The mouse reaches the server unless VNC > View Only is on.
        app.Run(Sub()
                    If m.ViewerOnlyToolStripMenuItem.Checked Then m.ViewerOnlyToolStripMenuItem.PerformClick()
                    m.AutoScaleToolStripMenuItem.Checked = True
                    m.AutoScaleToolStripMenuItem.PerformClick()
                End Sub)
        Dim start = server.Pointer()
        MoveMouse(10, 20)
        Assert.Equal("x:10 y:20", server.Pointer())
        app.Run(Sub() m.ViewerOnlyToolStripMenuItem.PerformClick())
        Assert.True(app.Run(Function() m.VNCViewer.ViewOnly))
        MoveMouse(30, 40)
        Assert.Equal("x:10 y:20", server.Pointer())
        app.Run(Sub() m.ViewerOnlyToolStripMenuItem.PerformClick())

        ' Disconnect hides the viewer; the title goes back and the address is in the history.
        app.Run(Sub() m.QDisconnectToolStripMenuItem.PerformClick())
        Assert.True(RemoteApp.Wait(Function() app.Run(Function() m.Text = "Pandoras Box Remote"), 10))
        app.Run(Sub()
                    Assert.False(m.VNCViewer.Connected)
                    Assert.False(m.VNCViewer.Visible)
                    Assert.Contains(address, m.toolcmbIPlist.Items.Cast(Of String)())
                End Sub)
    End Sub
End Class
