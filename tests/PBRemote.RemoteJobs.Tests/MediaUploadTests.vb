Imports PB_Remote

<Collection("PB Remote")>
Public Class MediaUploadTests
    Inherits FtpTest

    Public Sub New(a As RemoteApp)
        MyBase.New(a)
    End Sub

    Private Function NewFile(name As String) As String
        Dim p = Path.Combine(local, name)
        Directory.CreateDirectory(Path.GetDirectoryName(p))
        File.WriteAllText(p, Path.GetFileName(name))
        Return p
    End Function

    ''' <summary>Answers the dialogs of an upload: the file or folder choice, then the IDs.</summary>
    Private Shared Function Answer(file As String, folderId As Integer, fileId As Integer) As Action(Of Form)
        Return Sub(d)
                   Dim ids = TryCast(d, FolderFileIdDialog)
                   If ids IsNot Nothing Then
                       ids.numFolder.Value = folderId
                       ids.numFile.Value = fileId
                       ids.btnOK.PerformClick()
                   ElseIf RemoteApp.All(d).OfType(Of TreeView)().Any() Then
                       RemoteApp.All(d).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                   Else
                       RemoteApp.FileAnswer(file)(d)
                   End If
               End Sub
    End Function

    ''' <summary>The project tree after a refresh, as "parent/node" texts.</summary>
    Private Function Tree(f As FtpMediaUploadForm) As List(Of String)
        Return app.Run(Function()
                           f.RefreshProjectTree()
                           Dim all As New List(Of String)
                           Dim walk As Action(Of TreeNodeCollection) = Sub(nodes)
                                                                           For Each n As TreeNode In nodes
                                                                               all.Add(If(n.Parent Is Nothing, "", n.Parent.Text & "/") & n.Text)
                                                                               walk(n.Nodes)
                                                                           Next
                                                                       End Sub
                           walk(f.trvProject.Nodes)
                           Return all
                       End Function)
    End Function

    <Fact>
    Public Sub MediaUploadAddsToTheProjectWithIdsAndDeletesNestedMedia()
        Dim log = Path.Combine(local, "stub.log")
        Environment.SetEnvironmentVariable("PB_STUB_LOG", log)
        Dim clip = NewFile("clip.bin")
        NewFile("show/x.bin")
        NewFile("show/y.bin")
        NewFile("deep/z.bin")
        NewFile("dmx/w.bin")
        Dim f As FtpMediaUploadForm = app.Run(Function()
                                                  Dim x As New FtpMediaUploadForm("127.0.0.1", server.Root, "pb", "secret", server.Port)
                                                  x.Show()
                                                  Return x
                                              End Function)

        ' A file with IDs, then a folder without, into the project root.
        app.Dialogs(Sub() f.UploadDMXFileToolStripMenuItem.PerformClick(), answer:=Answer(clip, 1, 5))
        ' Uploading it again asks first, and a declined overwrite keeps the server's copy.
        File.WriteAllText(clip, "changed")
        app.Dialogs(Sub() f.UploadDMXFileToolStripMenuItem.PerformClick(), DialogResult.Cancel, Answer(clip, 1, 5))
        RemoteApp.SetField(f, "lastFolderPath", Path.Combine(local, "show"))
        app.Dialogs(Sub() f.UploadFolderToolStripMenuItem.PerformClick(), answer:=Answer("", 0, 0))
        Assert.Equal("clip.bin", File.ReadAllText(Path.Combine(server.Root, "clip.bin")))
        Assert.Equal("y.bin", File.ReadAllText(Path.Combine(server.Root, "show/y.bin")))
        Assert.Equal({"Project", "Project/clip.bin[1,5]", "Project/show", "show/x.bin[-]", "show/y.bin[-]"}, Tree(f))
        Assert.Equal({"Folder", "Media", "Folder", "Media", "Media"}, PBAutomation.PBA_ProjectItemCollection.Cast(Of PBProjectItem)().Select(Function(i) i.Type.ToString()))

        ' The folder's ID numbers its media; folders uploaded into it land below it, each added
        ' from where it was uploaded to on the server.
        app.Run(Sub() f.trvProject.SelectedNode = f.trvProject.Nodes(0).Nodes(1))
        app.Dialogs(Sub() f.SetFileFolderIDToolStripMenuItem.PerformClick(), answer:=Answer("", 2, 0))
        RemoteApp.SetField(f, "lastFolderPath", Path.Combine(local, "deep"))
        app.Dialogs(Sub() f.UploadFolderToolStripMenuItem.PerformClick(), answer:=Answer("", 0, 0))
        RemoteApp.SetField(f, "lastFolderPath", Path.Combine(local, "dmx"))
        app.Dialogs(Sub() f.UploadDMXFolderToolStripMenuItem.PerformClick(), answer:=Answer("", 3, 0))
        Assert.Equal({"Project", "Project/clip.bin[1,5]", "Project/show", "show/x.bin[2,0]", "show/y.bin[2,1]", "show/deep", "deep/z.bin[-]", "show/dmx", "dmx/w.bin[3,0]"}, Tree(f))
        Assert.Equal({"show", "deep", "dmx"}.Select(Function(d) server.Root & "\" & d), File.ReadAllLines(log).Where(Function(l) l.StartsWith("AutoAddContentFolder")).Select(Function(l) l.Split(" "c)(1)))

        ' Delete Media removes a nested item from the project and its file from the server.
        Directory.CreateDirectory(Path.Combine(server.Root, "show/deep"))
        File.WriteAllText(Path.Combine(server.Root, "show/deep/z.bin"), "z")
        app.Run(Sub() f.trvProject.SelectedNode = f.trvProject.Nodes(0).Nodes(1).Nodes(2).Nodes(0))
        app.Dialogs(Sub() f.DeleteMediaToolStripMenuItem.PerformClick(), reply:=DialogResult.Yes)
        Assert.False(File.Exists(Path.Combine(server.Root, "show/deep/z.bin")))
        Assert.DoesNotContain("deep/z.bin[-]", Tree(f))

        app.Run(Sub() f.btnSaveProject.PerformClick())
        Assert.Contains("AutoSaveProject", File.ReadAllText(log))
        app.Run(Sub() f.Close())
    End Sub
End Class
