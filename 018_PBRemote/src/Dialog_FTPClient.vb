''' <summary>
''' Manages a two-pane file transfer dialog: tvLocal shows the local drives and folders, and tvFTP
''' shows a remote FTP site reached through the AxFtp1 control. Both trees fill lazily: a folder
''' gets a placeholder child until it is expanded, and then the expand handlers list its real
''' contents. Dragging a node from one tree to the other uploads or downloads it. The ItemDrag
''' handlers record the dragged path, whether it is a file, and which tree it came from in shared
''' fields, and the DragDrop handlers read those fields. Every remote action opens its own session
''' with the connection fields, does its work, logs out, and then relists the affected node.
''' </summary>
Public Class Dialog_FTPClient
    Dim tvImageList As New ImageList
    ''' <summary>
    ''' These connection fields are copied from the text boxes by their TextChanged handlers. Every
    ''' FTP call in this form logs in with the current values, so an edit takes effect on the next
    ''' action.
    ''' </summary>
    Dim FTP_IP As String
    Dim FTP_User As String
    Dim FTP_Password As String
    Dim FTP_Port As Integer = 21 'default port
    ''' <summary>
    ''' Shared by both trees: ItemDrag sets it and each DragDrop handler resets it to None. A drop
    ''' back onto the tree the drag started from is therefore ignored.
    ''' </summary>
    Dim dragsource As dragsources = dragsources.None 'prevent self drop

    ''' <summary>
    ''' Holds the dragged node's path for either direction. It is a local path for uploads and a
    ''' remote path for downloads.
    ''' </summary>
    Dim localDragItem As String 'stores which item is being dragged
    Dim localDragItemIsFile As Boolean
    ''' <summary>
    ''' Client coordinates of the last mouse move over either tree. The context-menu handlers use it
    ''' to find the node that was right-clicked.
    ''' </summary>
    Dim mousePos As Point 'used for RightClick

    Private Enum dragsources
        None
        Local
        FTP
    End Enum

    ''' <summary>
    ''' Logs in and rebuilds the remote tree from the site's root listing.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        UpdateFTPRoot()
    End Sub

    ''' <summary>
    ''' Refreshes the root listing of the FTP site.
    ''' </summary>
    ''' <remarks></remarks>
    Sub UpdateFTPRoot()
        Try
            ' If the login fails, the method returns before tvFTP is cleared, so the previous tree
            ' stays visible.
            AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
        Catch ex As Exception : Exit Sub : End Try

        tvFTP.Nodes.Clear()

        Try
            ' A failed listing is ignored; the loop below then reads whatever the Listing
            ' collection holds.
            AxFtp1.List() 'List the current directory.  
        Catch ex As Exception
        End Try

        'The contents of a directory are in the Listing collection.
        'Fill the tree with the contents of this directory.

        Dim DirCol As New Collection
        Dim FileCol As New Collection
        Dim folderName As String
        Dim fileName As String
        ' Only entries of type "d" (directory) and "-" (regular file) are kept, and every other
        ' entry type is left out. Folders are collected separately so they can be added ahead of
        ' the files.
        For Each ent As DorbeVan.ListEntry In AxFtp1.Listing
            'DIRECTORY LISTING
            If ent.Type = "d" Then
                ' "." and ".." are skipped because adding them would let the tree expand back into
                ' the current or parent folder.
                If Not ent.Name = "." And Not ent.Name = ".." Then
                    DirCol.Add(ent.Name)
                End If
            End If
            'FILE LISTING
            If ent.Type = "-" Then
                If Not ent.Name = "." And Not ent.Name = ".." Then
                    FileCol.Add(ent.Name)
                End If
            End If
        Next

        'DIRECTORY
        For Each folderName In DirCol 'listing
            Dim tnode As New TreeNode(folderName)
            ' This empty child only makes the expand arrow appear. TreeFTP_BeforeExpand replaces
            ' it with the real listing.
            tnode.Nodes.Add("")
            tvFTP.Nodes.Add(tnode)
            tnode.ImageIndex = 0
            tnode.SelectedImageIndex = 0
        Next

        'FILE
        For Each fileName In FileCol 'listing
            Dim tnode As New TreeNode(fileName)
            tvFTP.Nodes.Add(tnode)
            tnode.ImageIndex = 2
            tnode.SelectedImageIndex = 2
        Next

        ' The session is closed once the tree is built, and nothing stays connected between
        ' actions.
        AxFtp1.Logout()
    End Sub
    Private Sub AxFtp1_Progress(ByVal sender As System.Object, ByVal e As AxDorbeVan._IFtpEvents_ProgressEvent) Handles AxFtp1.Progress
        'e.status -> DorbeVan.StatusConstants
        '0 = ftpStatusMessage   - info message from the server 
        '1 = ftpStatusTransfer  - data transfer (uploading/downloading)

        Dim status As DorbeVan.StatusConstants = e.status

        If status = DorbeVan.StatusConstants.ftpStatusMessage Then
            Dim CommandCode As DorbeVan.CommandConstants = e.ftpCmd
        ElseIf status = DorbeVan.StatusConstants.ftpStatusTransfer Then
            ' Worked example: count 512 and size 2048 give fraction = 0.25, so the bar shows 25.
            ' When fraction reaches 1, the bar goes back to 0, ready for the next transfer.
            Dim fraction As Double = e.count / e.size
            If e.size <> 0 Then
                ProgressBar1.Value = fraction * 100
                ' Processes pending window messages so the bar repaints, and the Abort button can
                ' be clicked, while the transfer is raising these events.
                Application.DoEvents()
            End If
            If fraction = 1 Then
                ProgressBar1.Value = 0
            End If
        End If
    End Sub
    Private Sub TreeFTP_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvFTP.BeforeExpand
        'login to ftp server

        Try
            ' Every expand relists the folder from the server, so remote changes appear each time
            ' a node is opened.
            AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)

            e.Node.Nodes.Clear()
            With e.Node
                ' Remote path example: node "docs" under node "pub" has FullPath "pub\docs", so
                ' the listing request is for "\pub\docs\".
                AxFtp1.List("\" + .FullPath + "\")
                ' The session is closed before the loop, which reads the Listing collection left
                ' by the List call.
                AxFtp1.Logout()

                Dim DirCol As New Collection
                Dim FileCol As New Collection
                Dim folderName As String
                Dim fileName As String
                For Each ent As DorbeVan.ListEntry In AxFtp1.Listing
                    'DIRECTORY LISTING
                    If ent.Type = "d" Then
                        If Not ent.Name = "." And Not ent.Name = ".." Then
                            DirCol.Add(ent.Name)
                        End If
                    End If
                    'FILE LISTING
                    If ent.Type = "-" Then
                        If Not ent.Name = "." And Not ent.Name = ".." Then
                            FileCol.Add(ent.Name)
                        End If
                    End If
                Next
                'DIRECTORY
                For Each folderName In DirCol 'listing
                    Dim tnode As New TreeNode(folderName)
                    tnode.Nodes.Add("")
                    e.Node.Nodes.Add(tnode)
                    tnode.ImageIndex = 0
                    tnode.SelectedImageIndex = 0
                Next

                'FILE
                For Each fileName In FileCol 'listing
                    Dim tnode As New TreeNode(fileName)
                    e.Node.Nodes.Add(tnode)
                    tnode.ImageIndex = 2
                    tnode.SelectedImageIndex = 2
                Next

            End With
        Catch ex As Exception
            ' Any failure (login, listing or tree update) cancels the expansion.
            e.Cancel = True
        End Try
        ' Switches to the opened-folder icon. SelectedImageIndex stays 0, which is what the delete
        ' handler checks.
        e.Node.ImageIndex = 1
    End Sub
    Private Sub TreeFTP_BeforeCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvFTP.BeforeCollapse
        ' Restores the closed-folder icon.
        e.Node.ImageIndex = 0
    End Sub
    Private Sub Dialog_FTPClient_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A close by the user only hides the form, so the same instance, with its trees and
        ' connection fields, is reused the next time it is shown.
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True 'disable close
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'center to MainForm
        Me.Location = New Point(Main.Location.X + Main.Size.Width / 2 - Me.Size.Width / 2, Main.Location.Y + Main.Size.Height / 2 - Me.Size.Height / 2)
        ' The local tree is built before the image list is attached. Nodes store only image
        ' indexes, so they pick up the icons once the list is assigned.
        UpdateSourceRoot()

        UpdateImagelist()
    End Sub

    ''' <summary>
    ''' The order of the Add calls defines the indexes used throughout: 0 is a closed folder, 1 an
    ''' opened folder, and 2 a file.
    ''' </summary>
    Private Sub UpdateImagelist()
        'Images
        tvImageList.Images.Add(My.Resources.envIc_separatorClosed)
        tvImageList.Images.Add(My.Resources.envIc_separatorOpened)
        tvImageList.Images.Add(My.Resources.envIc_file)

        tvLocal.ImageList = tvImageList
        tvFTP.ImageList = tvImageList
    End Sub

    'LOCAL
    Private Sub tvLocal_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvLocal.BeforeExpand
        ' A "*" first child marks a folder that has not been read yet. After one load, later
        ' expands reuse the nodes already present.
        If e.Node.Nodes(0).Text = "*" Then
            ' BeginUpdate suspends redrawing while many nodes are added, and EndUpdate redraws
            ' once.
            tvLocal.BeginUpdate()
            e.Node.Nodes.Clear()
            Try
                addSourceChildNodes(e.Node)
            Catch ex As Exception : End Try

            tvLocal.EndUpdate()
        End If
        ' Only ImageIndex changes; SelectedImageIndex stays 0 so the node is still recognised as a
        ' directory when it is deleted.
        e.Node.ImageIndex = 1
    End Sub

    'LOCAL
    Private Sub tvLocal_BeforeCollapse(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvLocal.BeforeCollapse
        e.Node.ImageIndex = 0
    End Sub

    'LOCAL
    Private Sub UpdateSourceRoot()
        Dim driveList() As String
        Dim stringDrive As String
        Dim nodeDrive As TreeNode

        ' Each drive root is read one level deep right away. Its subfolders get "*" placeholders
        ' and load when expanded.
        driveList = Environment.GetLogicalDrives()
        For Each stringDrive In driveList 'GetLogicalDrives
            nodeDrive = New TreeNode(stringDrive)
            tvLocal.Nodes.Add(nodeDrive)
            Try
                addSourceChildNodes(nodeDrive)
            Catch ex As Exception : End Try

        Next
        ' Selects the first drive so SelectedNode is set before any refresh uses it.
        tvLocal.SelectedNode = tvLocal.Nodes(0)
    End Sub

    'LOCAL
    Private Sub addSourceChildNodes(ByVal dirNode As TreeNode)
        'add subdirectories and files
        Dim directories As System.IO.DirectoryInfo
        Dim directory As System.IO.DirectoryInfo
        Dim subFile As System.IO.FileInfo
        ' The node's FullPath, built from the drive root plus folder names joined by "\", serves
        ' as the disk path.
        directories = New System.IO.DirectoryInfo(dirNode.FullPath)
        Dim tnode As TreeNode

        'subdirectories
        Try
            For Each directory In directories.GetDirectories()
                tnode = New TreeNode(directory.Name)
                dirNode.Nodes.Add(tnode)
                ' A "*" placeholder child, detected by tvLocal_BeforeExpand, triggers the real
                ' load.
                tnode.Nodes.Add("*")
                tnode.ImageIndex = 0
                tnode.SelectedImageIndex = 0
            Next
        Catch ex As System.UnauthorizedAccessException 'the root folder might throw this exception
        End Try

        'files
        Try
            ' Files get icon 2 and no children. A node with zero children is what the ItemDrag
            ' handlers treat as a file.
            For Each subFile In directories.GetFiles()
                tnode = New TreeNode(subFile.Name)
                dirNode.Nodes.Add(tnode)
                tnode.ImageIndex = 2
                tnode.SelectedImageIndex = 2
            Next
        Catch ex As Exception ' ignore folders/files with no permissions
        End Try

    End Sub

    'LOCAL
    Private Sub tvLocal_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvLocal.ItemDrag
        'Set the drag node and initiate the DragDrop (local-ftp)
        If CType(e.Item, TreeNode).Nodes.Count = 0 Then
            'file
            localDragItemIsFile = True
        Else
            'dir
            localDragItemIsFile = False
        End If
        ' A node with no children counts as a file. Drive text already ends in "\", so FullPath
        ' doubles it: "C:\" plus "Temp" gives "C:\\Temp", which the next line reduces to
        ' "C:\Temp".
        localDragItem = CType(e.Item, TreeNode).FullPath

        'prevent double back-slash
        If localDragItem.Contains("\\") Then localDragItem = localDragItem.Replace("\\", "\")

        ' DoDragDrop does not return until the drop ends, so the target's DragDrop handler sees
        ' these fields as set here.
        dragsource = dragsources.Local
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    'FTP
    Private Sub tvftp_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvFTP.ItemDrag
        'Set the drag node and initiate the DragDrop (ftp-local)

        If CType(e.Item, TreeNode).Nodes.Count = 0 Then
            'file
            localDragItemIsFile = True
        Else
            'dir
            localDragItemIsFile = False
        End If

        ' For the remote tree the same field holds a remote path, such as "pub\readme.txt".
        localDragItem = CType(e.Item, TreeNode).FullPath

        'prevent double back-slash
        If localDragItem.Contains("\\") Then localDragItem = localDragItem.Replace("\\", "\")

        dragsource = dragsources.FTP
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    Private Sub TreeFTP_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvLocal.DragEnter, tvFTP.DragEnter
        'See if the data can be dropped here
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) = True Then
            ' Only a dragged TreeNode is accepted; any other data shows the no-drop cursor.
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    Public Sub TreeFTP_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvLocal.DragOver, tvFTP.DragOver
        ' Non-TreeNode data keeps the effect DragEnter already set.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", True) = False Then Exit Sub

        Dim selectedTreeviewDrop As System.Windows.Forms.TreeView = sender
        Dim dropSelection As System.Drawing.Point = New Point(e.X, e.Y) 'screen coordinates
        ' DragEventArgs gives screen coordinates, and GetNodeAt needs the tree's client
        ' coordinates.
        dropSelection = selectedTreeviewDrop.PointToClient(dropSelection)

        Dim destinationNode As System.Windows.Forms.TreeNode = selectedTreeviewDrop.GetNodeAt(dropSelection) ' highlights the node where the mouse points to
        ' The check runs only when the node under the cursor changes; otherwise the effect chosen
        ' on the previous move stays in place.
        If selectedTreeviewDrop.SelectedNode IsNot destinationNode Then
            selectedTreeviewDrop.SelectedNode = destinationNode 'moves selection (to drop to)
            Dim dragNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode) 'get where it came from

            ' Walking up the parent chain from the target rejects a drop onto the dragged node
            ' itself or any node below it.
            While (Not destinationNode Is Nothing) 'go up to include all grandparents
                If destinationNode Is dragNode Then
                    ' do not allow a node to be dragged into one of its children.
                    e.Effect = DragDropEffects.None
                    Return
                End If
                destinationNode = destinationNode.Parent 'check parent as well
            End While

            e.Effect = DragDropEffects.Move
        End If
    End Sub

    'FTP (REMOTE)
    Private Sub TreeFTP_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvFTP.DragDrop
        'prevent self drop
        If dragsource = dragsources.FTP Then
            ' A drop onto the tree the drag came from only clears the source marker.
            dragsource = dragsources.None
            Exit Sub
        End If

        Dim selectTech As System.Windows.Forms.TreeView = sender
        Dim DropTargetNode As System.Windows.Forms.TreeNode
        Dim DropTarget As System.Drawing.Point = New Point(e.X, e.Y)
        DropTarget = selectTech.PointToClient(DropTarget)

        DropTargetNode = tvFTP.GetNodeAt(DropTarget) 'based on mouse click
        ' A drop on empty space does nothing but clear the marker.
        If DropTargetNode Is Nothing Then dragsource = dragsources.None : Exit Sub
        ' The target node's FullPath is used as the remote directory the upload goes into.
        Dim target As String = DropTargetNode.FullPath

        'WHAT TO DO
        Dim filename As String = System.IO.Path.GetFileName(localDragItem)

        'FILE
        '  local to remote
        If localDragItemIsFile = True Then
            Try
                AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
                AxFtp1.Directory = target
                ' The remote name is the local file name. Transfer is binary and replaces an
                ' existing remote file.
                AxFtp1.Store(filename, localDragItem, DorbeVan.ConfirmConstants.ftpConfirmReplace, DorbeVan.TypeConstants.ftpTypeBinary)
                AxFtp1.Logout()
            Catch ex As Exception
            End Try

            tvFTP.SelectedNode = DropTargetNode
            ' The target node is selected first because the refresh reads tvFTP.SelectedNode to
            ' know which folder to relist.
            RefreshFTPSelectedNode()

            'DIRECTORY
        Else
            Try
                AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
                ' Example: dragging "C:\data\logs" onto remote node "pub" creates "pub\logs" and
                ' then switches into it.
                AxFtp1.MakeDirectory(target + "\" + filename)

                AxFtp1.Directory = target + "\" + filename 'change to directory

                Dim filePath As String
                ' Directory.GetFiles returns only the files directly inside the folder, so
                ' subfolders are not sent.
                Dim FilePaths() As String = System.IO.Directory.GetFiles(localDragItem)
                For Each filePath In FilePaths
                    Try
                        ' Each file has its own Try, so one failed upload does not stop the rest.
                        AxFtp1.Store(System.IO.Path.GetFileName(filePath), filePath, DorbeVan.ConfirmConstants.ftpConfirmReplace, DorbeVan.TypeConstants.ftpTypeBinary)
                    Catch ex As Exception
                    End Try
                Next
                AxFtp1.Logout()
            Catch ex As Exception
            End Try

            tvFTP.SelectedNode = DropTargetNode
            RefreshFTPSelectedNode()
        End If

        dragsource = dragsources.None
    End Sub

    'LOCAL
    Private Sub tvLocal_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvLocal.DragDrop

        'prevent self drop
        If dragsource = dragsources.Local Then
            ' Same self-drop guard as the remote tree, for a drag that started in tvLocal.
            dragsource = dragsources.None
            Exit Sub
        End If

        Dim selectTech As System.Windows.Forms.TreeView = sender
        Dim DropTargetNode As System.Windows.Forms.TreeNode
        Dim DropTarget As System.Drawing.Point = New Point(e.X, e.Y)
        DropTarget = selectTech.PointToClient(DropTarget)

        DropTargetNode = tvLocal.GetNodeAt(DropTarget) 'based on mouse click
        If DropTargetNode Is Nothing Then dragsource = dragsources.None : Exit Sub
        Dim target As String = DropTargetNode.FullPath

        'WHAT TO DO
        Dim filename As String = System.IO.Path.GetFileName(localDragItem) 'filename only

        Try
            AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)

            Dim CurrentPC As New DorbeVan.DartStrings
            Dim CurrentFTP As New DorbeVan.DartStrings

            'DIRECTORY
            If localDragItemIsFile = False Then
                'remote to local
                Dim localDragItemLocation As String = target + "\" + System.IO.Path.GetFileName(localDragItem)

                ' Adding "\" before GetDirectoryName keeps the full folder path: "pub\docs\" gives
                ' "pub\docs". The remote directory becomes the dragged folder itself, and "*.*"
                ' then fetches its files.
                AxFtp1.Directory = System.IO.Path.GetDirectoryName(localDragItem + "\")

                If Not System.IO.Directory.Exists(localDragItemLocation) _
                            Then System.IO.Directory.CreateDirectory(localDragItemLocation)

                ' Files are downloaded into a local folder named after the remote one, created
                ' under the drop target.
                AxFtp1.MGet("*.*", localDragItemLocation, CurrentPC, CurrentFTP)
                AxFtp1.Logout()

                tvLocal.SelectedNode = DropTargetNode
                RefreshSelectedLocalNode()

                'FILE
            Else
                'remote to local
                AxFtp1.Directory = System.IO.Path.GetDirectoryName(localDragItem)

                ' For a single file, the remote directory is the file's parent ("pub\readme.txt"
                ' gives "pub"), and the file is saved into the drop target's folder.
                If Not System.IO.Directory.Exists(target) _
                            Then System.IO.Directory.CreateDirectory(target)

                ' The file name is wrapped in double quotes and passed as the MGet pattern.
                AxFtp1.MGet("""" + System.IO.Path.GetFileName(localDragItem) + """",
                            target, CurrentPC, CurrentFTP)
                AxFtp1.Logout()

                tvLocal.SelectedNode = DropTargetNode
                RefreshSelectedLocalNode()
            End If

        Catch ex As Exception
        End Try

        ' Reached on success or failure, so the next drag starts with no source recorded.
        dragsource = dragsources.None
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Stops the current transfer and clears the bar. Any error, for example when nothing
            ' is running, is ignored.
            AxFtp1.Abort()
            ProgressBar1.Value = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Try
            AxFtp1.Abort()
            ProgressBar1.Value = 0
        Catch ex As Exception
        End Try

        ' Me.Close raises FormClosing with CloseReason.UserClosing, so the form is hidden, not
        ' disposed.
        Me.Close()
    End Sub

    'synchronize FTP hostname(IP), username and password to the txt boxes
    Private Sub txtIP_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtIP.TextChanged
        ' Copies the text on every keystroke, so the fields always match the boxes.
        FTP_IP = txtIP.Text
    End Sub
    Private Sub txtUser_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUser.TextChanged
        FTP_User = txtUser.Text
    End Sub
    Private Sub txtPassword_MaskInput(sender As Object, e As System.EventArgs) Handles txtPassword.TextChanged
        FTP_Password = txtPassword.Text
    End Sub

    'synchronize FTP port to the txt box
    Private Sub txtPort_TextChanged(sender As Object, e As EventArgs) Handles txtPort.TextChanged
        ' Text that is not numeric leaves the last valid port in place. "2121" sets 2121, while
        ' "abc" keeps the previous value, 21 at start.
        If IsNumeric(txtPort.Text) Then
            FTP_Port = CInt(txtPort.Text)
        End If
    End Sub

    Private Sub Dialog_FTPClient_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Centers on Main each time the form is shown or hidden. Example: Main at X 100 with width
        ' 800 and this form 400 wide gives 100 + 400 - 200 = 300.
        Me.Location = New Point(Main.Location.X + Main.Size.Width / 2 - Me.Size.Width / 2, Main.Location.Y + Main.Size.Height / 2 - Me.Size.Height / 2)
        ' Keeps the dialog above other windows while it is open.
        Me.TopMost = True
    End Sub

    'REFRESH SELECTED LOCAL NODE
    Private Sub RefreshLocalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshLocalToolStripMenuItem.Click, RefreshLocalToolStripMenuItem.Click
        RefreshSelectedLocalNode()
    End Sub
    Sub RefreshSelectedLocalNode()
        ' Requires a selected node. The folder is reread one level deep, and its children get
        ' fresh "*" placeholders.
        tvLocal.SelectedNode.Nodes.Clear()
        addSourceChildNodes(tvLocal.SelectedNode)
        ' Opens the reloaded node and scrolls it into view.
        tvLocal.SelectedNode.Expand()
        tvLocal.SelectedNode.EnsureVisible()
    End Sub
    Private Sub RClickLocal_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles RClickLocal.Opening
        Dim DropTargetNode As TreeNode 'TreeNode
        ' Selects the right-clicked node so the menu commands act on it. Clicking empty space
        ' keeps the previous selection.
        DropTargetNode = tvLocal.GetNodeAt(mousePos)
        If DropTargetNode IsNot Nothing Then tvLocal.SelectedNode = DropTargetNode
    End Sub
    Private Sub RClickFTP_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles RClickFTP.Opening
        Dim DropTargetNode As TreeNode 'TreeNode
        DropTargetNode = tvFTP.GetNodeAt(mousePos)
        If DropTargetNode IsNot Nothing Then tvFTP.SelectedNode = DropTargetNode
    End Sub
    Private Sub tvLocal_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles tvLocal.MouseMove, tvFTP.MouseMove
        ' One handler serves both trees. The position is always in the client coordinates of the
        ' tree under the mouse.
        mousePos = e.Location
    End Sub
    ''' <summary>
    ''' Relists the selected remote folder, or the site root when nothing is selected, and rebuilds
    ''' that part of tvFTP. The upload, delete and menu handlers call this after changing the
    ''' server.
    ''' </summary>
    Sub RefreshFTPSelectedNode()

        Try
            AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)

            If tvFTP.SelectedNode IsNot Nothing Then
                With tvFTP.SelectedNode
                    ' Same path form as the expand handler: node "pub" is listed as "\pub\".
                    AxFtp1.List("\" + .FullPath + "\")
                End With
            Else
                AxFtp1.List()
            End If
            AxFtp1.Logout()

            Dim DirCol As New Collection
            Dim FileCol As New Collection

            Dim folderName As String
            Dim fileName As String
            For Each ent As DorbeVan.ListEntry In AxFtp1.Listing


                'DIRECTORY LISTING
                If ent.Type = "d" Then
                    If Not ent.Name = "." And Not ent.Name = ".." Then
                        DirCol.Add(ent.Name)
                    End If
                End If
                'FILE LISTING
                If ent.Type = "-" Then
                    If Not ent.Name = "." And Not ent.Name = ".." Then
                        FileCol.Add(ent.Name)
                    End If
                End If
            Next

            ' An empty raw listing returns before any nodes are cleared, so the tree keeps its old
            ' children.
            If AxFtp1.Listing.Count = 0 Then Exit Sub

            If tvFTP.SelectedNode IsNot Nothing Then
                tvFTP.SelectedNode.Nodes.Clear()

                'DIRECTORY
                For Each folderName In DirCol 'listing
                    Dim tnode As New TreeNode(folderName)
                    tnode.Nodes.Add("")
                    tvFTP.SelectedNode.Nodes.Add(tnode)
                    tnode.ImageIndex = 0
                    tnode.SelectedImageIndex = 0
                Next

                'FILE
                For Each fileName In FileCol 'listing
                    Dim tnode As New TreeNode(fileName)
                    tvFTP.SelectedNode.Nodes.Add(tnode)
                    tnode.ImageIndex = 2
                    tnode.SelectedImageIndex = 2
                Next
            Else
                tvFTP.Nodes.Clear()

                'DIRECTORY
                For Each folderName In DirCol 'listing
                    Dim tnode As New TreeNode(folderName)
                    tnode.Nodes.Add("")
                    tvFTP.Nodes.Add(tnode)
                    tnode.ImageIndex = 0
                    tnode.SelectedImageIndex = 0
                Next

                'FILE
                For Each fileName In FileCol 'listing
                    Dim tnode As New TreeNode(fileName)
                    tvFTP.Nodes.Add(tnode)
                    tnode.ImageIndex = 2
                    tnode.SelectedImageIndex = 2
                Next
            End If
        Catch ex As Exception
        End Try
        ' Marks the refreshed folder with the opened icon.
        If tvFTP.SelectedNode IsNot Nothing Then tvFTP.SelectedNode.ImageIndex = 1
    End Sub
    Private Sub RefreshFtpToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles RefreshFtpToolStripMenuItem1.Click
        RefreshFTPSelectedNode()
    End Sub
    Private Sub DeleteFtpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteFtpToolStripMenuItem.Click

        Dim DropTargetNode As TreeNode 'TreeNode
        ' The node is taken from the last mouse position, not from the selection.
        DropTargetNode = tvFTP.GetNodeAt(mousePos)
        If DropTargetNode Is Nothing Then Exit Sub
        Dim target As String = DropTargetNode.FullPath

        If MessageBox.Show("Do your really want to delete " + target, "Delete File(s)", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then

            ' SelectedImageIndex separates files (2) from directories (0). It stays fixed when
            ' expand and collapse swap ImageIndex.
            If DropTargetNode.SelectedImageIndex = 2 Then
                'file selected (delete file)
                Try
                    AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
                    AxFtp1.Delete(target)
                    AxFtp1.Logout()
                Catch ex As Exception
                End Try
                ' Deleting a top-level node leaves Parent as Nothing, so the refresh lists the
                ' root instead.
                tvFTP.SelectedNode = DropTargetNode.Parent
                RefreshFTPSelectedNode()
            End If


            If DropTargetNode.SelectedImageIndex = 0 Then
                'directory selected (delete directory)
                Dim subNode As TreeNode
                Try
                    AxFtp1.Login(FTP_IP, FTP_User, FTP_Password, "", FTP_Port)
                Catch ex As Exception

                End Try

                'REMOVE ALL SUBFILES
                For Each subNode In DropTargetNode.Nodes
                    Try
                        ' Only children already loaded in the tree are deleted one by one. Errors,
                        ' such as for subfolders, are ignored.
                        AxFtp1.Delete(subNode.FullPath)
                    Catch ex As Exception
                    End Try

                Next

                'REMOVE FOLDER
                Try
                    ' RemoveDirectory runs after the children, so it succeeds only if the folder
                    ' is now empty. Otherwise the user is asked to remove subfolders first.
                    AxFtp1.RemoveDirectory(target)
                Catch ex As Exception
                    MessageBox.Show("Please delete subdirectories first!")
                End Try

                Try
                    AxFtp1.Logout()
                Catch ex As Exception

                End Try

                tvFTP.SelectedNode = DropTargetNode.Parent
                RefreshFTPSelectedNode()
            End If
        End If
    End Sub
    Private Sub DeleteLocalToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DeleteLocalToolStripMenuItem1.Click
        Dim DropTargetNode As TreeNode = tvLocal.GetNodeAt(mousePos)
        If DropTargetNode Is Nothing Then Exit Sub
        Dim target As String = DropTargetNode.FullPath

        If MessageBox.Show("Do your really want to delete " + target, "Delete File(s)", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
            ' Uses the same icon-index test as the remote delete to choose between a file and a
            ' folder.
            If DropTargetNode.SelectedImageIndex = 2 Then
                'file selected (delete file)
                Try
                    System.IO.File.Delete(DropTargetNode.FullPath)
                Catch ex As Exception
                End Try
            End If

            If DropTargetNode.SelectedImageIndex = 0 Then
                'directory selected (delete directory)
                Try
                    ' The True argument deletes the folder with everything inside it.
                    System.IO.Directory.Delete(DropTargetNode.FullPath, True) 'recursive
                Catch ex As Exception
                End Try
            End If

            ' Selects the parent and reloads it so the deleted entry disappears from the tree.
            tvLocal.SelectedNode = DropTargetNode.Parent
            RefreshSelectedLocalNode()
        End If
    End Sub
End Class
