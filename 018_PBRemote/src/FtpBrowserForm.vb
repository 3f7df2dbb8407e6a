' A two-pane file manager that shows the local drives and a remote FTP server as two tree views
' and copies files between them by drag and drop. Every FTP action logs in with the connection
' fields, does one list, store, get or delete, and logs out, so no session is kept between events.
' Both trees load lazily: a directory node gets a placeholder child ("*" locally, an empty text
' remotely), and its BeforeExpand handler replaces that placeholder with the real listing.
' ItemDrag records the source tree and the dragged path in shared fields, and the drop handler on
' the other tree reads them, transfers, refreshes the target node and resets the source to None.
' Image index 0 marks a closed folder, 1 an opened one and 2 a file, and the delete handlers use
' the same indexes to tell files from directories.
Imports DorbeVan
Imports Sellaza.Tools.Ui
Imports System.IO

Public Class FtpBrowserForm

    ''' <summary>
    ''' Shared by both trees. The order of the adds in UpdateImagelist fixes the indexes used
    ''' everywhere: 0 closed folder, 1 opened folder, 2 file.
    ''' </summary>
    Dim tvImageList As New ImageList
    ''' <summary>
    ''' The connection fields are copied from the text boxes on every TextChanged and read by each
    ''' Login call, so an edit takes effect on the next action.
    ''' </summary>
    Dim FTP_IP As String
    Dim FTP_User As String
    Dim FTP_Password As String
    ''' <summary>
    ''' Stays at 21 until the port box holds numeric text.
    ''' </summary>
    Dim FTP_Port As Integer = 21
    ''' <summary>
    ''' Set by ItemDrag, and reset to None by whichever drop handler runs. A drop handler returns at
    ''' once when this names its own tree, so a drop onto the source tree does nothing.
    ''' </summary>
    Dim dragsource As dragsources = dragsources.None
    ''' <summary>
    ''' Holds the dragged node's path for drags from either tree, so for an FTP drag it is a remote
    ''' path. The flag below is true when the node has no child nodes.
    ''' </summary>
    Dim localDragItem As String
    Dim localDragItemIsFile As Boolean
    ''' <summary>
    ''' The last pointer position over either tree, in that tree's client coordinates. The context
    ''' menus and delete handlers use it to find the node under the cursor.
    ''' </summary>
    Dim mousePos As Point
    Private Enum dragsources
        None
        Local
        FTP
    End Enum

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        UpdateFTPRoot()
    End Sub

    ''' <summary>
    ''' Logs in and lists the server's default directory, then rebuilds the top level of tvFTP with
    ''' directories first and then files. If the login fails, it returns and the tree is not
    ''' changed. A failing List is ignored, and the loop then reads whatever Listing holds.
    ''' </summary>
    Public Sub UpdateFTPRoot()

        Try
            AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
        Catch ex As Exception
            Exit Sub
        End Try

        tvFTP.Nodes.Clear()

        Try
            AxFtp1.List()
        Catch ex As Exception

        End Try

        Dim DirCol As New Collection
        Dim FileCol As New Collection

        ' Entries of type "d" become directories and "-" become files. Any other type is skipped,
        ' and so are "." and "..".
        For Each le As ListEntry In AxFtp1.Listing
            If le.Type = "d" AndAlso (le.Name <> "." And le.Name <> "..") Then DirCol.Add(le.Name)
            If le.Type = "-" AndAlso (le.Name <> "." And le.Name <> "..") Then FileCol.Add(le.Name)
        Next

        For Each direct As String In DirCol
            Dim NewNode As TreeNode = New TreeNode(direct)
            ' The empty child gives the node an expand button, so BeforeExpand runs later and
            ' loads the real contents.
            NewNode.Nodes.Add("")
            tvFTP.Nodes.Add(NewNode)
            NewNode.ImageIndex = 0
            NewNode.SelectedImageIndex = 0
        Next

        For Each fil As String In FileCol
            Dim NewNode As TreeNode = New TreeNode(fil)
            tvFTP.Nodes.Add(NewNode)
            NewNode.ImageIndex = 2
            NewNode.SelectedImageIndex = 2
        Next

        ' The Listing has already been read at this point, so logging out here does not affect the
        ' tree.
        AxFtp1.Logout()
    End Sub

    Private Sub AxFtp1_Progress(ByVal sender As Object, ByVal e As AxDorbeVan._IFtpEvents_ProgressEvent) Handles AxFtp1.Progress
        Select Case e.status
            Case DorbeVan.StatusConstants.stStatus
                Dim text As String = e.ftpCmd
            Case DorbeVan.StatusConstants.stTransferProgress
                ' The fraction of bytes moved so far. For example, 512 of 2048 bytes gives 0.25,
                ' so the bar is set to 25.
                Dim percentage As Double = e.count / e.size
                If (e.size <> 0) Then
                    ProgressBar1.Value = (percentage * 100)
                    ' Lets the bar repaint while the transfer runs on the UI thread.
                    Application.DoEvents()
                End If
                ' Once the whole size has been counted, the bar returns to empty.
                If percentage = 1 Then ProgressBar1.Value = 0
        End Select
    End Sub

    ''' <summary>
    ''' Relists the node on every expand, not only the first time. The remote path is the node's
    ''' FullPath wrapped in backslashes: a node "pub" under "data" gives "\data\pub\". Any failure
    ''' cancels the expand.
    ''' </summary>
    Private Sub TreeFTP_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvFTP.BeforeExpand
        Try
            AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
            e.Node.Nodes.Clear()
            Dim expfull As String = e.Node.FullPath
            AxFtp1.List("\" & expfull & "\")
            ' Logs out before the loop, so the loop depends on Listing still holding the last
            ' result after Logout.
            AxFtp1.Logout()

            Dim DirCol As New Collection
            Dim FileCol As New Collection

            For Each le As ListEntry In AxFtp1.Listing
                If le.Type = "d" AndAlso (le.Name <> "." And le.Name <> "..") Then DirCol.Add(le.Name)
                If le.Type = "-" AndAlso (le.Name <> "." And le.Name <> "..") Then FileCol.Add(le.Name)
            Next

            For Each direct As String In DirCol
                Dim NewNode As TreeNode = New TreeNode(direct)
                NewNode.Nodes.Add("")
                e.Node.Nodes.Add(NewNode)
                NewNode.ImageIndex = 0
                NewNode.SelectedImageIndex = 0
            Next

            For Each fil As String In FileCol
                Dim NewNode As TreeNode = New TreeNode(fil)
                e.Node.Nodes.Add(NewNode)
                NewNode.ImageIndex = 2
                NewNode.SelectedImageIndex = 2
            Next
        Catch ex As Exception
            e.Cancel = True
        End Try
        ' Switches to the opened-folder image; BeforeCollapse sets it back to 0.
        e.Node.ImageIndex = 1
    End Sub

    Private Sub TreeFTP_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvFTP.BeforeCollapse
        e.Node.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' A close by the user only hides the form, so the same instance, its login fields and its
    ''' trees are reused the next time it is shown.
    ''' </summary>
    Private Sub Dialog_FTPClient_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres the form on Main. With Main at X 100 and width 800 and this form 400 wide, X =
        ' 100 + 400 − 200 = 300. The same is done for Y.
        Me.Location = New Point(Main.Location.X + (Main.Size.Width / 2) - ((Me.Size.Width) / 2), Main.Location.Y + (Main.Size.Height / 2) - ((Me.Size.Height) / 2))
        UpdateSourceRoot()
        UpdateImagelist()
    End Sub

    ''' <summary>
    ''' Called once from Load. Another call would append three more images after index 2.
    ''' </summary>
    Private Sub UpdateImagelist()
        tvImageList.Images.Add(My.Resources.envIc_separatorClosed)
        tvImageList.Images.Add(My.Resources.envIc_separatorOpened)
        tvImageList.Images.Add(My.Resources.envIc_file)
        tvLocal.ImageList = tvImageList
        tvFTP.ImageList = tvImageList
    End Sub

    Private Sub tvLocal_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvLocal.BeforeExpand

        ' Only a node whose first child is the "*" placeholder is loaded, so a local directory is
        ' read from disk once. Later reloads come from RefreshSelectedLocalNode.
        If e.Node.Nodes.Item(0).Text = "*" Then

            tvLocal.BeginUpdate()
            e.Node.Nodes.Clear()
            Try
                ' Any error leaves the node with no children, since the placeholder was already
                ' cleared.
                addSourceChildNodes(e.Node)
            Catch ex As Exception
            End Try

            tvLocal.EndUpdate()
        End If
        e.Node.ImageIndex = 1
    End Sub

    Private Sub tvLocal_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvLocal.BeforeCollapse
        e.Node.ImageIndex = 0
    End Sub

    ''' <summary>
    ''' Adds one root node per logical drive and fills each drive's first level at once. Deeper
    ''' levels load on expand.
    ''' </summary>
    Private Sub UpdateSourceRoot()

        Dim drives As String() = System.Environment.GetLogicalDrives()

        For Each drive As String In drives
            Dim dirNode As New TreeNode(drive)


            tvLocal.Nodes.Add(dirNode)

            Try
                addSourceChildNodes(dirNode)
            Catch ex As Exception
            End Try

        Next

        tvLocal.SelectedNode = tvLocal.Nodes.Item(0)

    End Sub

    ''' <summary>
    ''' Appends subdirectories, each with a "*" placeholder, and then files. It does not clear the
    ''' node first, so callers clear it. Only UnauthorizedAccessException is caught around the
    ''' directory listing, and other errors reach the caller. The file listing catches every error.
    ''' </summary>
    Private Sub addSourceChildNodes(ByVal dirNode As TreeNode)
        ' The root "/" of Linux joins a child as "/\tmp", which Mono reads as a network path, so
        ' "/\" becomes "/" wherever a local node's FullPath is used (Windows paths never hold it).
        Dim dir As DirectoryInfo = New DirectoryInfo(dirNode.FullPath.Replace("/\", "/"))

        Try

            For Each subDir As DirectoryInfo In dir.GetDirectories
                Dim newDirNode As New TreeNode(subDir.Name)
                dirNode.Nodes.Add(newDirNode)
                newDirNode.Nodes.Add("*")
                newDirNode.ImageIndex = 0
                newDirNode.SelectedImageIndex = 0
            Next
        Catch UAex As UnauthorizedAccessException

        End Try

        Try
            For Each fi As System.IO.FileInfo In dir.GetFiles()
                Dim newFileNode As New TreeNode(fi.Name)
                dirNode.Nodes.Add(newFileNode)
                newFileNode.ImageIndex = 2
                newFileNode.SelectedImageIndex = 2
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A node with no child nodes is treated as a file. Unexpanded local directories still hold
    ''' "*", so they count as directories.
    ''' </summary>
    Private Sub tvLocal_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvLocal.ItemDrag
        If DirectCast(e.Item, TreeNode).Nodes.Count = 0 Then
            localDragItemIsFile = True
        Else
            localDragItemIsFile = False
        End If
        localDragItem = DirectCast(e.Item, TreeNode).FullPath.Replace("/\", "/")
        ' A drive root "C:\" joined to child "temp" gives a FullPath of "C:\\temp", which this
        ' collapses to "C:\temp".
        If localDragItem.Contains("\\") Then localDragItem = localDragItem.Replace("\\", "\")
        dragsource = dragsources.Local
        ' Passes the TreeNode itself as the drag data, which DragEnter and DragOver check for. The
        ' call does not return until the drop has finished.
        Me.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Private Sub tvftp_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvFTP.ItemDrag
        If DirectCast(e.Item, TreeNode).Nodes.Count = 0 Then
            localDragItemIsFile = True
        Else
            localDragItemIsFile = False
        End If
        ' Remote paths keep the tree's form and get no "/\" replacement.
        localDragItem = DirectCast(e.Item, TreeNode).FullPath
        If localDragItem.Contains("\\") Then localDragItem = localDragItem.Replace("\\", "\")
        dragsource = dragsources.FTP
        Me.DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Both trees accept a drag only when it carries TreeNode data.
    ''' </summary>
    Private Sub TreeFTP_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvFTP.DragEnter, tvLocal.DragEnter
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Selects the node under the cursor as visual feedback. It refuses Move when that node is the
    ''' dragged node or one of its descendants.
    ''' </summary>
    Public Sub TreeFTP_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvFTP.DragOver, tvLocal.DragOver
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) Then
            ' Check that the folder being dragged over is not the originator (or the next level up).
            ' this only matter if the item being dragged is a directory.
            Dim MyTview As TreeView = sender

            ' the sender is your treeview
            ' Find the item in the list currently being dragged over.
            Dim pt As Point = DirectCast(sender, TreeView).PointToClient(New Point(e.X, e.Y))

            Dim NodeOver As TreeNode = MyTview.GetNodeAt(pt)

            ' Are you just hovering over the same node, or over empty space?
            ' If so, then exit as there is nothing more to do. (Mono's TreeView throws after a drag
            ' that leaves the source tree without a selected node.)
            If NodeOver Is Nothing OrElse MyTview.SelectedNode Is NodeOver Then Exit Sub

            ' Highlight the selected node
            MyTview.SelectedNode = NodeOver

            Dim DragNode As TreeNode = e.Data.GetData("System.Windows.Forms.TreeNode")

            ' Walks from the hovered node up to the root. Dragging "a" over "a\b\c" checks c, then
            ' b, then a, finds the dragged node and refuses the drop. A node from the other tree
            ' is never found on this chain.
            While Not (NodeOver Is Nothing)
                If NodeOver Is DragNode Then
                    ' The node being dragged is over itself.
                    e.Effect = DragDropEffects.None
                    Exit Sub
                End If
                NodeOver = NodeOver.Parent
            End While

            e.Effect = DragDropEffects.Move
        End If
    End Sub

    ''' <summary>
    ''' Uploads the local item recorded by tvLocal_ItemDrag into the remote directory given by the
    ''' FullPath of the node dropped on.
    ''' </summary>
    Private Sub TreeFTP_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvFTP.DragDrop
        If dragsource = dragsources.FTP Then
            dragsource = dragsources.None
            Exit Sub
        End If

        Dim pt As Point = DirectCast(sender, TreeView).PointToClient(New Point(e.X, e.Y))

        Dim NodeOver As TreeNode = tvFTP.GetNodeAt(pt)
        If NodeOver Is Nothing Then dragsource = dragsources.None : Exit Sub

        Dim ftpUploadPath As String = NodeOver.FullPath
        Dim itemName As String = System.IO.Path.GetFileName(localDragItem)

        ' A file is stored under its local file name. For a directory, a remote folder of the same
        ' name is created and only the files directly inside the local folder are uploaded.
        If localDragItemIsFile Then


            ' An upload failure is ignored, and the tree is still refreshed.
            Try
                AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
                AxFtp1.Directory = ftpUploadPath
                AxFtp1.Store(itemName, localDragItem, 0, 0)
                AxFtp1.Logout()
            Catch ex As Exception
            End Try

            ' The drop target is selected first because RefreshFTPSelectedNode reloads the
            ' selected node.
            tvFTP.SelectedNode = NodeOver
            RefreshFTPSelectedNode()
        Else

            Try
                AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
                AxFtp1.MakeDirectory(ftpUploadPath & "\" & itemName)
                AxFtp1.Directory = ftpUploadPath & "\" & itemName

                Dim f As String
                For Each f In System.IO.Directory.GetFiles(localDragItem)
                    ' Each file is tried on its own, so one failed store does not stop the rest.
                    Try
                        AxFtp1.Store(System.IO.Path.GetFileName(f), f, 0, 0)
                    Catch ex As Exception
                    End Try
                Next

                AxFtp1.Logout()
            Catch ex As Exception

            End Try

            tvFTP.SelectedNode = NodeOver
            RefreshFTPSelectedNode()
        End If
        dragsource = dragsources.None

    End Sub

    ''' <summary>
    ''' Downloads the remote item recorded by tvftp_ItemDrag into the local directory of the node
    ''' dropped on.
    ''' </summary>
    Private Sub tvLocal_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvLocal.DragDrop
        If dragsource = dragsources.Local Then
            dragsource = dragsources.None
            Exit Sub
        End If

        Dim pt As Point = DirectCast(sender, TreeView).PointToClient(New Point(e.X, e.Y))
        Dim NodeOver As TreeNode = tvLocal.GetNodeAt(pt)
        If NodeOver Is Nothing Then dragsource = dragsources.None : Exit Sub

        Dim localDir As String = NodeOver.FullPath.Replace("/\", "/")


        Try
            AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
            Dim Exceptions As New DartStrings
            Dim Rejected As New DartStrings

            If Not (localDragItemIsFile) Then
                ' The local target is a new folder named after the remote directory, inside the
                ' drop directory.
                Dim savePath As String = localDir & "\" & System.IO.Path.GetFileName(localDragItem)
                ' Adding "\" before GetDirectoryName returns the path itself: "data\pub" becomes
                ' "data\pub\" and then "data\pub". The "*.*" pattern then fetches that directory's
                ' contents.
                AxFtp1.Directory = System.IO.Path.GetDirectoryName(localDragItem & "\")
                If Not (System.IO.Directory.Exists(savePath)) Then
                    System.IO.Directory.CreateDirectory(savePath)
                End If
                AxFtp1.MGet("*.*", savePath, Exceptions, Rejected)
                AxFtp1.Logout()
                tvLocal.SelectedNode = NodeOver
                RefreshSelectedLocalNode()

            Else
                ' For a file, the remote directory is its parent: "data\pub\a.txt" gives
                ' "data\pub". Only that one name is fetched.
                AxFtp1.Directory = System.IO.Path.GetDirectoryName(localDragItem)
                If Not (System.IO.Directory.Exists(localDir)) Then
                    System.IO.Directory.CreateDirectory(localDir)
                End If
                AxFtp1.MGet("""" & System.IO.Path.GetFileName(localDragItem) & """", localDir, Exceptions, Rejected)
                AxFtp1.Logout()
                tvLocal.SelectedNode = NodeOver
                RefreshSelectedLocalNode()
            End If
        Catch ex As Exception
        End Try

        dragsource = dragsources.None
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            AxFtp1.Abort()
            ProgressBar1.Value = 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Close raises FormClosing with a user close as the reason, so the form is hidden rather than
    ''' disposed.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            AxFtp1.Abort()
            ProgressBar1.Value = 0
        Catch ex As Exception
        End Try
        Me.Close()
    End Sub

    Private Sub txtIP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIP.TextChanged
        FTP_IP = txtIP.Text
    End Sub

    Private Sub txtUser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser.TextChanged
        FTP_User = txtUser.Text
    End Sub

    Private Sub txtPassword_MaskInput(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        FTP_Password = txtPassword.Text
    End Sub

    Private Sub txtPort_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPort.TextChanged
        ' Non-numeric text such as "21a" keeps the last valid port.
        If IsNumeric(txtPort.Text) Then FTP_Port = txtPort.Text
    End Sub

    ''' <summary>
    ''' Runs on every show and hide. It recentres the form on Main and keeps it above other windows.
    ''' </summary>
    Private Sub Dialog_FTPClient_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Me.Location = New Point(Main.Location.X + (Main.Size.Width / 2) - ((Me.Size.Width) / 2), Main.Location.Y + (Main.Size.Height / 2) - ((Me.Size.Height) / 2))
        Me.TopMost = True
    End Sub

    Private Sub RefreshLocalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshLocalToolStripMenuItem.Click, RefreshLocalToolStripMenuItem.Click
        RefreshSelectedLocalNode()
    End Sub

    ''' <summary>
    ''' Rebuilds the selected node's children from disk, one level deep with new "*" placeholders,
    ''' then expands it into view. It needs a selected node.
    ''' </summary>
    Public Sub RefreshSelectedLocalNode()
        tvLocal.SelectedNode.Nodes.Clear()
        addSourceChildNodes(tvLocal.SelectedNode)
        tvLocal.SelectedNode.Expand()
        tvLocal.SelectedNode.EnsureVisible()
    End Sub

    ''' <summary>
    ''' Selects the node under the last pointer position so that menu commands act on it. Over empty
    ''' space, the previous selection is kept.
    ''' </summary>
    Private Sub RClickLocal_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles RClickLocal.Opening
        Dim nodeAt As TreeNode = tvLocal.GetNodeAt(mousePos)
        If nodeAt IsNot Nothing Then
            tvLocal.SelectedNode = nodeAt
        End If
    End Sub

    Private Sub RClickFTP_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles RClickFTP.Opening
        Dim nodeAt As TreeNode = tvFTP.GetNodeAt(mousePos)
        If nodeAt IsNot Nothing Then
            tvFTP.SelectedNode = nodeAt
        End If
    End Sub

    Private Sub tvLocal_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvLocal.MouseMove, tvFTP.MouseMove
        mousePos = e.Location
    End Sub

    ''' <summary>
    ''' Lists the selected node's remote path, or the server's default directory when nothing is
    ''' selected. The second case rebuilds the whole top level.
    ''' </summary>
    Public Sub RefreshFTPSelectedNode()
        Try
            AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
            If Not (tvFTP.SelectedNode Is Nothing) Then
                Dim expfull As String = tvFTP.SelectedNode.FullPath
                AxFtp1.List("\" & expfull & "\")
            Else
                AxFtp1.List()
            End If
            AxFtp1.Logout()

            Dim DirCol As New Collection
            Dim FileCol As New Collection

            For Each le As ListEntry In AxFtp1.Listing
                If le.Type = "d" AndAlso (le.Name <> "." And le.Name <> "..") Then DirCol.Add(le.Name)
                If le.Type = "-" AndAlso (le.Name <> "." And le.Name <> "..") Then FileCol.Add(le.Name)
            Next
            ' An empty listing returns before anything is cleared, so the node keeps its previous
            ' children and image.
            If AxFtp1.Listing.Count = 0 Then Exit Sub
            If Not (tvFTP.SelectedNode Is Nothing) Then
                tvFTP.SelectedNode.Nodes.Clear()
                For Each direct As String In DirCol
                    Dim NewNode As TreeNode = New TreeNode(direct)
                    NewNode.Nodes.Add("")
                    tvFTP.SelectedNode.Nodes.Add(NewNode)
                    NewNode.ImageIndex = 0
                    NewNode.SelectedImageIndex = 0
                Next
                For Each fil As String In FileCol
                    Dim NewNode As TreeNode = New TreeNode(fil)
                    tvFTP.SelectedNode.Nodes.Add(NewNode)
                    NewNode.ImageIndex = 2
                    NewNode.SelectedImageIndex = 2
                Next
            Else
                tvFTP.Nodes.Clear()
                For Each direct As String In DirCol
                    Dim NewNode As TreeNode = New TreeNode(direct)
                    NewNode.Nodes.Add("")
                    tvFTP.Nodes.Add(NewNode)
                    NewNode.ImageIndex = 0
                    NewNode.SelectedImageIndex = 0
                Next
                For Each fil As String In FileCol
                    Dim NewNode As TreeNode = New TreeNode(fil)
                    tvFTP.Nodes.Add(NewNode)
                    NewNode.ImageIndex = 2
                    NewNode.SelectedImageIndex = 2
                Next
            End If
        Catch ex As Exception
        End Try
        ' Shows the refreshed node as an opened folder.
        If Not (tvFTP.SelectedNode Is Nothing) Then tvFTP.SelectedNode.ImageIndex = 1
    End Sub

    Private Sub RefreshFtpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshFtpToolStripMenuItem1.Click
        RefreshFTPSelectedNode()
    End Sub

    ''' <summary>
    ''' Deletes the remote node under the cursor after an OK. SelectedImageIndex tells files (2)
    ''' from directories (0) because expand and collapse change only ImageIndex.
    ''' </summary>
    Private Sub DeleteFtpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteFtpToolStripMenuItem.Click
        Dim nodeAt As TreeNode = tvFTP.GetNodeAt(mousePos)
        If nodeAt Is Nothing Then Exit Sub
        Dim ftpPath As String = nodeAt.FullPath()
        Dim result As DialogResult = MsgBox.Show("Do your really want to delete " & ftpPath, "Delete File(s)", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

        If result = DialogResult.OK Then

            If nodeAt.SelectedImageIndex = 2 Then
                Try
                    AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
                    AxFtp1.Delete(ftpPath)
                    AxFtp1.Logout()
                Catch ex As Exception
                End Try
                tvFTP.SelectedNode = nodeAt.Parent
                RefreshFTPSelectedNode()
            End If

            If nodeAt.SelectedImageIndex = 0 Then
                Try
                    AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
                Catch ex As Exception
                End Try

                ' Deletes each child as the tree shows it. Failures, such as a child that is
                ' itself a directory, are ignored. RemoveDirectory then fails while anything is
                ' left, which triggers the message.
                For Each node In nodeAt.Nodes
                    Try
                        AxFtp1.Delete(CType(node, TreeNode).FullPath)
                    Catch ex As Exception
                    End Try
                Next
                Try
                    AxFtp1.RemoveDirectory(ftpPath)
                Catch ex As Exception
                    MsgBox.Show("Please delete subdirectories first!", Nothing, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                End Try
                Try
                    AxFtp1.Logout()
                Catch ex As Exception
                End Try

                ' For a top-level node, Parent is Nothing, so the refresh lists the default
                ' directory and rebuilds the root.
                tvFTP.SelectedNode = nodeAt.Parent
                RefreshFTPSelectedNode()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the local node under the cursor after an OK. The same SelectedImageIndex test
    ''' separates files (2) from directories (0), and directories are deleted recursively.
    ''' </summary>
    Private Sub DeleteLocalToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteLocalToolStripMenuItem1.Click
        Dim nodeAt As TreeNode = tvLocal.GetNodeAt(mousePos)
        If nodeAt Is Nothing Then Exit Sub
        Dim localPath As String = nodeAt.FullPath.Replace("/\", "/")

        Dim result As DialogResult = MsgBox.Show("Do your really want to delete " & localPath, "Delete File(s)", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

        If result = DialogResult.OK Then
            If nodeAt.SelectedImageIndex = 2 Then
                Try
                    System.IO.File.Delete(localPath)
                Catch ex As Exception
                End Try
            End If

            If nodeAt.SelectedImageIndex = 0 Then
                Try
                    System.IO.Directory.Delete(localPath, True)
                Catch ex As Exception
                End Try

            End If

            ' Selects the parent and rereads it from disk so the deleted entry disappears.
            tvLocal.SelectedNode = nodeAt.Parent
            RefreshSelectedLocalNode()
        End If
    End Sub
End Class
