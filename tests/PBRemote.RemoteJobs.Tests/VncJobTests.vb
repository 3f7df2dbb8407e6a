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

    Private Sub QuickConnect(address As String)
        app.Run(Sub()
                    app.Form.toolcmbIPlist.Text = address
                    RemoteApp.CallPrivate(app.Form, "toolcmbIPlist_KeyUp", app.Form.toolcmbIPlist, New KeyEventArgs(Keys.Enter))
                End Sub)
    End Sub

    <Fact>
    Public Sub QuickConnectViewsSavesScreenshotKeepsViewOnlyAndDisconnects()
        Dim address = "127.0.0.1:" & server.Port
        Dim m = app.Form
        QuickConnect(address)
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

    ''' <summary>Quick-connects to the server, waits for the viewer's password box and types the password into it.</summary>
    Private Sub ConnectWithPassword(address As String, password As String)
        QuickConnect(address)
        Dim box = RemoteApp.Wait(Function() app.Run(Function() Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Text = "VNC Authentication")), 20)
        Assert.NotNull(box)
        app.Run(Sub()
                    RemoteApp.All(box).OfType(Of TextBox)().Single().Text = password
                    CType(box.AcceptButton, Button).PerformClick()
                End Sub)
    End Sub

    <Fact>
    Public Sub ViewerAsksForThePasswordAndAWrongOneDisconnects()
        Using locked As New VncServer("secret")
            Dim address = "127.0.0.1:" & locked.Port
            Dim m = app.Form
            ConnectWithPassword(address, "secret")
            Assert.True(RemoteApp.Wait(Function() app.Run(Function() m.Text = "Pandoras Box Remote - " & address), 20))
            Assert.True(app.Run(Function() m.VNCViewer.Connected AndAlso m.VNCViewer.Visible))
            app.Run(Sub() m.QDisconnectToolStripMenuItem.PerformClick())
            Assert.True(RemoteApp.Wait(Function() app.Run(Function() m.Text = "Pandoras Box Remote"), 10))

            ' A wrong password ends in Disconnected: the viewer is hidden and not connected.
            ConnectWithPassword(address, "wrong")
            Assert.True(RemoteApp.Wait(Function() app.Run(Function() Not m.VNCViewer.Visible), 20))
            Assert.False(app.Run(Function() m.VNCViewer.Connected))
            Assert.Equal("Pandoras Box Remote", app.Run(Function() m.Text))
        End Using
    End Sub
End Class
