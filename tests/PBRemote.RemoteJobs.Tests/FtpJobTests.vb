Imports PB_Remote

<Collection("PB Remote")>
Public Class FtpJobTests
    Inherits FtpTest

    Public Sub New(a As RemoteApp)
        MyBase.New(a)
    End Sub

    Private Function Remote(name As String) As String
        Return Path.Combine(server.Root, name)
    End Function

    Private Shared Function Node(nodes As TreeNodeCollection, ParamArray names() As String) As TreeNode
        Dim n As TreeNode = Nothing
        For Each name In names
            n = nodes.Cast(Of TreeNode)().First(Function(x) x.Text = name)
            n.Expand()
            nodes = n.Nodes
        Next
        Return n
    End Function

    ''' <summary>Drops item (a local path, or an FTP node path) onto a node of the other tree.</summary>
    Private Shared Sub Drop(f As FtpBrowserForm, fromFtp As Boolean, item As String, isFile As Boolean, target As TreeNode)
        RemoteApp.SetField(f, "localDragItem", item)
        RemoteApp.SetField(f, "localDragItemIsFile", isFile)
        RemoteApp.SetField(f, "dragsource", If(fromFtp, 2, 1))
        Dim tree = target.TreeView
        Dim p = tree.PointToScreen(New Point(target.Bounds.X + 2, target.Bounds.Y + 2))
        Dim e As New DragEventArgs(New DataObject(target), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move)
        RemoteApp.CallPrivate(f, If(fromFtp, "tvLocal_DragDrop", "TreeFTP_DragDrop"), tree, e)
    End Sub

    ''' <summary>Connections held open to the port on this machine (ESTABLISHED in /proc/net/tcp).</summary>
    Private Shared Function OpenTo(port As Integer) As Integer
        Return File.ReadAllLines("/proc/net/tcp").Skip(1).Select(Function(l) l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)) _
            .Count(Function(c) c(2).EndsWith(":" & port.ToString("X4")) AndAlso c(3) = "01")
    End Function

    <Fact>
    Public Sub FtpClientBrowsesUploadsDownloadsDeletesAndAborts()
        Directory.CreateDirectory(Remote("media"))
        File.WriteAllText(Remote("media/old.txt"), "old")
        File.WriteAllText(Path.Combine(local, "a.txt"), "alpha")
        Directory.CreateDirectory(Path.Combine(local, "set"))
        File.WriteAllText(Path.Combine(local, "set/1.txt"), "one")
        File.WriteAllText(Path.Combine(local, "set/2.txt"), "two")
        Dim big = Path.Combine(local, "big.bin")
        File.WriteAllBytes(big, New Byte(8 * 1024 * 1024 - 1) {})
        Dim f As FtpBrowserForm = app.Run(Function()
                                              Dim m = app.Form
                                              m.ControlCol.Clear()
                                              m.ControlCol.Add(New ControlItem With {.IP = "127.0.0.1", .Page = "Default", .FtpUser = "pb", .FtpPassword = "secret", .FtpPort = server.Port, .Selected = True}, "127.0.0.1")
                                              m.FTPClientToolStripMenuItem1.PerformClick()
                                              Return Application.OpenForms.OfType(Of FtpBrowserForm)().First()
                                          End Function)
        app.Run(Sub()
                    ' The root listing, then a file and a folder dropped onto "media".
                    Assert.Equal({"media"}, f.tvFTP.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                    ' A drop onto empty space in either tree does nothing, and so does Delete there.
                    For Each tree In {f.tvFTP, f.tvLocal}
                        RemoteApp.SetField(f, "dragsource", If(tree Is f.tvFTP, 1, 2))
                        Dim p = tree.PointToScreen(New Point(2, tree.Height - 4))
                        RemoteApp.CallPrivate(f, If(tree Is f.tvFTP, "TreeFTP_DragDrop", "tvLocal_DragDrop"), tree, New DragEventArgs(New DataObject(""), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move))
                    Next
                    RemoteApp.SetField(f, "mousePos", New Point(2, f.tvFTP.Height - 4))
                    f.DeleteFtpToolStripMenuItem.PerformClick()
                    f.DeleteLocalToolStripMenuItem1.PerformClick()
                    Drop(f, False, Path.Combine(local, "a.txt"), True, Node(f.tvFTP.Nodes, "media"))
                    Drop(f, False, Path.Combine(local, "set"), False, Node(f.tvFTP.Nodes, "media"))
                    Assert.Equal("alpha", File.ReadAllText(Remote("media/a.txt")))
                    Assert.Equal("two", File.ReadAllText(Remote("media/set/2.txt")))
                    Assert.Equal({"set", "a.txt", "old.txt"}, Node(f.tvFTP.Nodes, "media").Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).OrderBy(Function(t) If(t = "set", "", t)))
                    ' Listing and refreshing leave no session open.
                    Assert.Equal(0, OpenTo(server.Port))

                    ' Downloads: a file and a whole folder, dropped onto the local folder (shown as a
                    ' drive node: below "/" the tree's paths start "/\", which Mono reads as UNC).
                    f.tvLocal.Nodes.Insert(0, local)
                    Drop(f, True, "media\old.txt", True, Node(f.tvLocal.Nodes, local))
                    Assert.Equal("old", File.ReadAllText(Path.Combine(local, "old.txt")))
                    Drop(f, True, "media", False, Node(f.tvLocal.Nodes, local))
                    Assert.Equal("alpha", File.ReadAllText(Path.Combine(local, "media/a.txt")))

                    ' Abort clicked during a transfer ends it; the form goes on working.
                    AddHandler f.AxFtp1.Progress, Sub(s, e) f.Button2.PerformClick()
                    Drop(f, False, big, True, Node(f.tvFTP.Nodes, "media"))
                    Assert.True(New FileInfo(Remote("media/big.bin")).Length < New FileInfo(big).Length)
                End Sub)

        ' Delete on the server: a file, then a folder with its files.
        For Each item In {"a.txt", "set"}
            app.Dialogs(Sub()
                            Dim n = Node(f.tvFTP.Nodes, "media", item)
                            RemoteApp.SetField(f, "mousePos", New Point(n.Bounds.X + 2, n.Bounds.Y + 2))
                            f.DeleteFtpToolStripMenuItem.PerformClick()
                        End Sub)
        Next
        Assert.False(File.Exists(Remote("media/a.txt")))
        Assert.False(Directory.Exists(Remote("media/set")))
        app.Run(Sub() f.btnClose.PerformClick())
    End Sub
End Class
