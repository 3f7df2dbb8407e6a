Imports PB_Remote

''' <summary>
''' Shares the one running RemoteApp with ProjectTests, so this class sees whatever items earlier
''' tests left.
''' </summary>
<Collection("PB Remote")>
Public Class StartTests
    Private ReadOnly app As RemoteApp

    Public Sub New(a As RemoteApp)
        app = a
    End Sub

    <Fact>
    Public Sub StartBuildsMainWithPagesAndMenus()
        Assert.NotNull(app.Form)
        app.Run(Sub()
                    Dim m = app.Form
                    Assert.True(m.Visible)
                    Assert.Equal("Pandoras Box Remote", m.Text)
                    Assert.Equal("Default", m.PagesToolStripComboBox.Text)
                    ' Take(5) checks only the first five menus, so menus added after them don't
                    ' fail the test.
                    Assert.Equal({"File", "Edit", "VNC", "Commands", "Tools"}, m.MenuStrip1.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text).Take(5))
                    ' The default adapter choice is always the first entry, ahead of the machine's
                    ' own adapters.
                    Assert.Equal("Any(System Selects)", m.AdapterToolStripComboBox.Items(0))
                    Assert.Contains("Loopback Adapter", m.AdapterToolStripComboBox.Items.Cast(Of String)())
                    Assert.Contains(m.VNCViewer, m.Controls.Cast(Of Control)())
                    Assert.Contains(m.UDPReceiverInput, m.Controls.Cast(Of Control)())
                    Assert.StartsWith("v", m.Rev1ToolStripMenuItem.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub SavedProjectOpensAgain()
        ' Deleted first so the existence check proves this run's save wrote the file.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "pbremote-test.pbr")
        IO.File.Delete(file)
        ' New asks for confirmation; Yes clears the items of the shared form before the test adds
        ' its own.
        app.Dialogs(Sub() app.Form.NewToolStripMenuItem.PerformClick(), DialogResult.Yes)
        app.Run(Sub()
                    Dim m = app.Form
                    m.PagesToolStripComboBox.Items.Add("Stage")
                    m.ControlCol.Add(New ControlItem With {.IP = "127.0.0.2", .Name = "Left", .Page = "Stage", .Location = New Point(40, 60), .Type = ControlItem.ItemTypes.QuadServer, .FtpPort = 2121, .FtpUser = "u"}, "127.0.0.2")
                    ' A key may carry a port after the IP, and it must survive saving and loading
                    ' unchanged.
                    m.ControlCol.Add(New ControlItem With {.IP = "127.0.0.3:5901", .Page = "Default"}, "127.0.0.3:5901")
                End Sub)
        ' FileAnswer types the path into the dialog's file name box and presses Save.
        app.Dialogs(Sub() app.Form.SaveSettingsToolStripMenuItem.PerformClick(), answer:=RemoteApp.FileAnswer(file))
        Assert.True(IO.File.Exists(file))
        app.Dialogs(Sub() app.Form.NewToolStripMenuItem.PerformClick(), DialogResult.Yes)
        ' New empties the collection, so the two items counted after loading come from the file.
        Assert.Equal(0, app.Run(Function() app.Form.ControlCol.Count))
        app.Dialogs(Sub() app.Form.LoadSettingsToolStripMenuItem.PerformClick(), answer:=RemoteApp.FileAnswer(file))
        app.Run(Sub()
                    Dim m = app.Form
                    Assert.Equal(2, m.ControlCol.Count)
                    Dim c As ControlItem = m.ControlCol("127.0.0.2")
                    Assert.Equal({"Left", "Stage", "QuadServer", "u"}, {c.Name, c.Page, c.Type.ToString(), c.FtpUser})
                    Assert.Equal(New Point(40, 60), c.Location)
                    Assert.Equal(2121, c.FtpPort)
                    ' Sorted because the order of the loaded pages is not what is being tested.
                    Assert.Equal({"Default", "Stage"}, m.PagesToolStripComboBox.Items.Cast(Of String)().OrderBy(Function(p) p))
                    ' The IP list is expected in the order the items were added.
                    Assert.Equal({"127.0.0.2", "127.0.0.3:5901"}, m.toolcmbIPlist.Items.Cast(Of String)())
                End Sub)
    End Sub
End Class
