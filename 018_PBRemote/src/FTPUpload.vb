' Uploads local files or folders by FTP to the host at PB_IP, registers them with the remote
' project through PBAutomation, and lets the user remove items or set their folder and file
' numbers from a project tree. The constructor stores the connection settings, opens the
' automation TCP link, starts TimerPBRefresh and caches the FTP root listing. Each action that
' changes the project restarts that timer, and its tick rebuilds the tree once. The context-menu
' handlers share lastSelectedNode and read node keys: numeric keys are looked up in
' PBA_ProjectItemCollection as files, and other keys are handled as folder paths.
Imports DorbeVan

Public Class FTPUpload

    ''' <summary>
    ''' The node that menu actions work on. It is set to Nothing when the top node or empty space is
    ''' chosen. Then uploads add content at the project root, and delete and set-ID return without
    ''' doing anything.
    ''' </summary>
    Dim lastSelectedNode As TreeNode

    Public PB_IP As String
    ''' <summary>
    ''' Passed as the second argument to AutoInitializeTCP in the constructor.
    ''' </summary>
    Public PB_Domain As Integer = 11259375
    ''' <summary>
    ''' Put in front of uploaded names when they are added to the project. For example, root
    ''' "D:\Media" and file "a.mov" give "D:\Media\a.mov".
    ''' </summary>
    Dim PB_FTP_Root As String = ""
    Dim PB_FTP_User As String = ""
    Dim PB_FTP_Password As String = ""
    Dim PB_FTP_Port As Integer

    ''' <summary>
    ''' Keyed by entry name and filled only by GetFTPFileList from the root listing. The upload
    ''' handlers use it to detect names already on the server. Adding a key that is already present
    ''' throws, which ends the listing through that method's catch.
    ''' </summary>
    Dim m_DirList As New Collection
    Dim m_FileList As New Collection
    ''' <summary>
    ''' Remembered between folder dialogs so the next dialog opens at the last chosen folder.
    ''' </summary>
    Dim lastFolderPath As String = ""
    ''' <summary>
    ''' Set by Button1 and cleared before each file upload. It is checked after logout so an aborted
    ''' batch is not added to the project.
    ''' </summary>
    Dim m_FTP_Abort As Boolean = False

    Private Sub TimerPBRefresh_Tick(sender As System.Object, e As System.EventArgs) Handles TimerPBRefresh.Tick
        ' Stopping first makes the timer a one-shot delay, so each Start elsewhere leads to one
        ' rebuild.
        TimerPBRefresh.Stop()
        RefreshProjectTree()
    End Sub

    Public Sub RefreshProjectTree()
        Dim SzPaths(0) As String
        Dim IdPaths(0) As String
        PBAutomation.PBA_GetProjectTree(New TimeSpan(0, 0, 4), SzPaths, IdPaths, True)

        ' Cleared before rebuilding so entries from the previous refresh are not repeated.
        trvProject.Nodes.Clear()

        PopulateTreeView(trvProject, SzPaths, IdPaths)

        If Not trvProject.Nodes.Count = 0 Then
            If Not trvProject.Nodes(0) Is Nothing Then
                trvProject.Nodes(0).Expand()
            End If
        Else
            ' The placeholder becomes Nodes(0), so selecting it clears lastSelectedNode like the
            ' top node does.
            trvProject.Nodes.Add("No Pandoras Box connection available")
        End If

    End Sub

    ''' <summary>
    ''' Builds the tree from two parallel arrays: paths(pathIndex) holds names and
    ''' idPaths(pathIndex) holds numeric ids, both split on backslash segment by segment. NewNode
    ''' is indexed by id and has one slot per path, so every id must be below paths.Length. Any
    ''' exception stops the build and keeps the nodes added so far.
    ''' </summary>
    Private Sub PopulateTreeView(ByRef treeView As TreeView, ByVal paths As String(), ByVal idPaths As String())
        Dim lastID As Integer
        Dim separator As String = "\"
        Dim pathIndex As Integer
        lastID = 0
        Dim keyPath As String
        Dim NewNode(paths.Length - 1) As TreeNode
        Try
            For pathIndex = 0 To paths.Length - 1
                keyPath = String.Empty

                If paths(pathIndex) IsNot Nothing Then
                    Dim path As String = paths(pathIndex)
                    ' separator(0) is the backslash as a Char, so names and ids split on the same
                    ' boundaries.
                    Dim parts As String() = path.Split({separator(0)})
                    Dim path_id As String = idPaths(pathIndex)
                    Dim ids As String() = path_id.Split({separator(0)})

                    ' The first entry becomes the single top node, keyed "0" and stored in
                    ' NewNode(0). Its id path is not read, and lastID stays 0. Every later entry
                    ' starts with prevID 0, so its first segment attaches under this node.
                    If pathIndex = 0 Then
                        NewNode(lastID) = treeView.Nodes.Add(pathIndex.ToString, parts(0))
                    Else
                        Dim prevID = 0

                        For j As Integer = 0 To parts.Length - 1
                            ' Empty segments from leading, doubled or trailing backslashes create
                            ' no node and do not move prevID.
                            If Not parts(j) = "" Then
                                keyPath = keyPath & parts(j) & separator
                                ' A node is made only when the segment id is above every id seen
                                ' so far. Ancestors built by earlier entries are reused, which
                                ' needs ids to grow in path order. Example: "Root\Videos\a.mov"
                                ' with ids "0\1\2" after lastID is 1 skips Root and Videos and
                                ' adds key "2" under NewNode(1). A non-numeric id throws and ends
                                ' the build.
                                If CDbl(ids(j)) > lastID Then
                                    lastID = CInt(ids(j))
                                    ' Node keys carry meaning for later handlers. A path ending in
                                    ' a separator is a folder and is keyed by its accumulated
                                    ' path, for example "Root\Videos\" gives parts Root, Videos
                                    ' and "" and the key "Root\Videos\". Any other entry is keyed
                                    ' by its index pathIndex, such as "5", and
                                    ' DeleteMediaFromProject and SetFileFolderID treat numeric keys
                                    ' as files.
                                    If j = parts.Length - 2 Then
                                        If parts(j + 1) = "" Then
                                            NewNode(lastID) = NewNode(prevID).Nodes.Add(keyPath, parts(j))
                                        Else
                                            NewNode(lastID) = NewNode(prevID).Nodes.Add(pathIndex.ToString, parts(j))
                                        End If
                                    Else
                                        NewNode(lastID) = NewNode(prevID).Nodes.Add(pathIndex.ToString, parts(j))
                                    End If
                                End If
                                ' prevID moves on for each non-empty segment, whether or not a
                                ' node was made, so the next segment hangs under the right parent.
                                prevID = CInt(ids(j))
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

        ' Runs after the Try, so a partly built tree still gets the context menu on every node.
        For Each node As TreeNode In treeView.Nodes()
            node.ContextMenuStrip = cmsTree
            AddCMSToNode(node)
        Next node
    End Sub

    ''' <summary>
    ''' Walks the subtree depth-first so each descendant gets the same menu as the top nodes.
    ''' </summary>
    Private Sub AddCMSToNode(ByRef inNode As TreeNode)
        For Each outnode As TreeNode In inNode.Nodes()
            outnode.ContextMenuStrip = cmsTree
            AddCMSToNode(outnode)
        Next
    End Sub


    Private Sub trvProject_AfterSelect(sender As System.Object, e As System.Windows.Forms.TreeViewEventArgs) Handles trvProject.AfterSelect
        lastSelectedNode = e.Node
        ' The top node stands for the whole project and is not a target, so selecting it clears
        ' the target.
        If trvProject.Nodes(0).FullPath = e.Node.FullPath Then
            lastSelectedNode = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Right-clicking a TreeView does not change its selection. Recording the node under the cursor
    ''' here makes the context menu act on the node that was clicked.
    ''' </summary>
    Private Sub trvProject_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles trvProject.MouseDown
        Dim pt As New Point(e.X, e.Y)
        Dim CurrentTreeNode As TreeNode
        CurrentTreeNode = trvProject.GetNodeAt(pt)
        If Not CurrentTreeNode Is Nothing Then
            lastSelectedNode = CurrentTreeNode
            If trvProject.Nodes.Count > 0 Then
                If trvProject.Nodes(0).FullPath = CurrentTreeNode.FullPath Then
                    lastSelectedNode = Nothing
                End If
            End If
            trvProject.SelectedNode = CurrentTreeNode
        Else
            ' Clicking empty space clears the target, so a following upload goes to the project
            ' root.
            lastSelectedNode = Nothing
        End If
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        ' Refreshes through the timer so the rebuild runs on its tick, like every other refresh.
        TimerPBRefresh.Start()
    End Sub

    Private Sub FTPUpload_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closes the automation link opened in the constructor.
        PBAutomation.AutoUnInitialize()
    End Sub

    Sub New(ByVal IP As String, ByVal Root As String, ByVal User As String, ByVal Password As String, Port As Integer)
        InitializeComponent()
        Me.Text = "FTP Media Upload - " & IP
        PB_IP = IP
        PB_FTP_Root = Root
        PB_FTP_User = User
        PB_FTP_Password = Password
        PB_FTP_Port = Port
        ' The link is opened before the timer starts, so the first tick can read the project tree.
        PBAutomation.AutoInitializeTCP(PB_IP, PB_Domain, True)
        TimerPBRefresh.Start()

        ' Runs before the form is shown, so a failed login shows its error first.
        GetFTPFileList()
    End Sub

    Private Sub GetFTPFileList()
        ' Cleared first so names from an earlier listing do not stay after a failed login.
        m_DirList.Clear()
        m_FileList.Clear()
        Try
            AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
            AxFtp1.List()
            For Each item As DorbeVan.ListEntry In AxFtp1.Listing
                ' Entries typed "d" are kept as folders and "-" as files. Any other type is
                ' ignored.
                If item.Type = "d" Then
                    'it is a directory
                    If Not item.Name = "." And Not item.Name = ".." Then
                        m_DirList.Add(item.Name, item.Name)
                    End If
                End If
                If item.Type = "-" Then
                    'it is a file
                    If Not item.Name = "." And Not item.Name = ".." Then
                        m_FileList.Add(item.Name, item.Name)
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("FTP connection failed!", "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Logout has its own Try, so it is still tried after the listing failed.
        Try
            AxFtp1.Logout()
        Catch ex As Exception
            'logout Failed (might not be logged in)
        End Try
    End Sub

    Private Function FTP_File_Exists(ByVal file As String) As Boolean
        ' Reflects the server only as of the last GetFTPFileList.
        Return m_FileList.Contains(file)
    End Function

    Private Function FTP_Dir_Exists(ByVal dir As String) As Boolean
        Return m_DirList.Contains(dir)
    End Function

    Private Sub RemoveMediaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RemoveMediaToolStripMenuItem.Click
        DeleteMediaFromProject(False)
    End Sub

    Private Sub DeleteMediaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteMediaToolStripMenuItem.Click
        ' Only the variant that also deletes from disk asks for confirmation.
        If MessageBox.Show("This action wil remove the file(s) from the project and delete it from the harddisc!" + vbNewLine + vbNewLine + "Do you wish to proceed?", "File Remove and Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
            DeleteMediaFromProject(True)
        End If
    End Sub

    ''' <summary>
    ''' With deletefile False the item is only removed from the project. With True it is also
    ''' deleted over FTP, after the removal.
    ''' </summary>
    Private Sub DeleteMediaFromProject(ByVal deletefile As Boolean)
        If lastSelectedNode Is Nothing Then Exit Sub
        Dim itemPath = lastSelectedNode.Name
        ' File nodes are keyed by their entry index, for example "5". Folder nodes are keyed by a
        ' backslash path.
        If IsNumeric(itemPath) Then
            'its a file
            If PBAutomation.PBA_ProjectItemCollection.Contains(itemPath) = True Then
                Try
                    itemPath = DirectCast(PBAutomation.PBA_ProjectItemCollection(itemPath), PBProjectItem).ProjectPath

                    ' Drops the first path segment: "Root\Videos\a.mov" becomes "Videos\a.mov". A
                    ' path without a backslash is kept as it is.
                    If itemPath.Contains("\") Then
                        Dim pathParts As String() = itemPath.Split(New [Char]() {"\"c})
                        itemPath = ""
                        For a = 1 To pathParts.Length - 1
                            If a < pathParts.Length - 1 Then
                                itemPath = itemPath & pathParts(a) & "\"
                            Else
                                itemPath = itemPath & pathParts(a)
                            End If
                        Next
                    End If

                    PBAutomation.AutoRemoveContentByNameW(itemPath, False)

                    If deletefile = True Then
                        Try
                            ' A login failure is ignored here. The listing below then fails inside
                            ' its own Try.
                            AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
                        Catch ex As Exception

                        End Try
                        Try
                            Dim partstr As String() = itemPath.Split(New [Char]() {"\"c})
                            Dim path As String = ""

                            Dim fileName As String = partstr(partstr.Length - 1)
                            ' Splits into folder and name. "Videos\a.mov" gives path "Videos\" and
                            ' fileName "a.mov". A top-level "a.mov" gives path "\".
                            path = String.Join("\", partstr, 0, partstr.Length - 1) & "\"

                            AxFtp1.List(path)
                            For Each item As DorbeVan.ListEntry In AxFtp1.Listing
                                If item.Type = "d" Then
                                    'this is a folder
                                    If Not item.Name = "." And Not item.Name = ".." Then
                                        'do nothing
                                    End If
                                End If
                                If item.Type = "-" Then
                                    'file
                                    If Not item.Name = "." And Not item.Name = ".." Then
                                        ' Deletes only when the listing has an entry with exactly
                                        ' this name, then stops. A file absent from the server is
                                        ' left alone.
                                        If item.Name = fileName Then
                                            AxFtp1.Delete(itemPath)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                        Try
                            AxFtp1.Logout()
                        Catch ex As Exception

                        End Try
                    End If

                Catch ex As Exception

                End Try
                ' Starts the refresh whatever the FTP step did, since the project removal already
                ' ran.
                TimerPBRefresh.Start()
            End If
        Else
            Try
                ' A folder key such as "Root\Videos\" splits into Root, Videos and "". It becomes
                ' "Videos\" because the empty last part adds nothing.
                If itemPath.Contains("\") Then
                    Dim pathParts As String() = itemPath.Split(New [Char]() {"\"c})
                    itemPath = ""
                    For a = 1 To pathParts.Length - 1
                        If a < pathParts.Length - 1 Then
                            itemPath = itemPath & pathParts(a) & "\"
                        Else
                            itemPath = itemPath & pathParts(a)
                        End If
                    Next
                End If
                PBAutomation.AutoRemoveFolderFromProjectW(itemPath)

                ' Removes all backslashes for FTP use, so "Videos\" becomes "Videos".
                itemPath = itemPath.Replace("\", "")

                If deletefile = True Then
                    Try
                        AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
                    Catch ex As Exception

                    End Try
                    Try
                        ' With Directory set to the folder, the bare names passed to Delete below
                        ' refer to files inside it. Subfolders are not deleted.
                        AxFtp1.Directory = itemPath

                        AxFtp1.List("\" & itemPath & "\")
                        For Each item As DorbeVan.ListEntry In AxFtp1.Listing
                            If item.Type = "d" Then
                                If Not item.Name = "." And Not item.Name = ".." Then
                                    'do nothing
                                End If
                            End If
                            If item.Type = "-" Then
                                If Not item.Name = "." And Not item.Name = ".." Then
                                    AxFtp1.Delete(item.Name)
                                End If
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Try
                        ' An error from removing the folder is swallowed, like the other FTP steps
                        ' here.
                        AxFtp1.RemoveDirectory("\" & itemPath & "\")
                    Catch ex As Exception

                    End Try
                    Try
                        AxFtp1.Logout()
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception

            End Try
            TimerPBRefresh.Start()
        End If
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub UploadFileToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UploadFileToolStripMenuItem.Click
        Dim fileDialog As New OpenFileDialog
        fileDialog.Multiselect = True
        If fileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' Refreshes the cache so the existence checks match the server. GetFTPFileList logs
            ' out, so the next line logs in again.
            GetFTPFileList()
            m_FTP_Abort = False

            Dim active_file_name As String
            Dim active_path As String
            Try
                AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "FTP Connection Failed!")
                Exit Sub
            End Try
            Dim overwriteAll As Boolean = False
            For Each file In fileDialog.FileNames
                active_path = IO.Path.GetFullPath(file)
                active_file_name = IO.Path.GetFileName(file)

                ' Only the root cache is checked, matching the Directory = "" used for every Store
                ' below.
                If m_FileList.Contains(active_file_name) Then
                    'the file already exists
                    If Not overwriteAll Then
                        ' OK stores this file and Cancel skips it.
                        If MessageBox.Show("Do you wish to overwrite this file?" + vbNewLine + active_file_name, "File Exists!", MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                            'store the copied file
                            Try
                                ' Reset to the root so Store writes the bare file name at the top
                                ' of the FTP tree.
                                AxFtp1.Directory = ""
                                AxFtp1.Store(active_file_name, active_path, 0, 0)
                            Catch ex As Exception
                                'storing file failed!
                            End Try
                        End If
                        ' With more than one file selected, each conflict asks this until the
                        ' answer is Yes. After that, later conflicts are stored without a prompt.
                        If Not fileDialog.FileNames.Length <= 1 Then
                            If MessageBox.Show("Do you wish to overwrite all files?", "Overwrite All Files", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                overwriteAll = True
                            End If
                        End If
                    Else
                        'store the copied file
                        Try
                            AxFtp1.Directory = ""
                            AxFtp1.Store(active_file_name, active_path, 0, 0)
                        Catch ex As Exception
                            'storing file failed!
                        End Try
                    End If
                Else
                    'store the copied file
                    Try
                        AxFtp1.Directory = ""
                        AxFtp1.Store(active_file_name, active_path, 0, 0)
                    Catch ex As Exception
                        'storing file failed!
                    End Try
                End If
            Next file

            Try
                AxFtp1.Logout()
            Catch ex As Exception
                ' A failed logout ends the handler before anything is added to the project.
                Exit Sub
            End Try
            ' Button1 can run during the transfers because the Progress handler calls DoEvents.
            ' Its flag stops the project additions here.
            If m_FTP_Abort = True Then Exit Sub
            ' Adds every selected file, including ones skipped at an overwrite prompt or whose
            ' Store failed.
            For Each file In fileDialog.FileNames
                active_file_name = PB_FTP_Root & "\" & IO.Path.GetFileName(file)
                If lastSelectedNode Is Nothing Then
                    PBAutomation.AutoAddContentFromLocalNodeW(active_file_name)
                Else
                    ' Passes the node's display text as the target folder, not its key.
                    PBAutomation.AutoAddContentFromLocalNodeToFolderW(active_file_name, lastSelectedNode.Text)
                End If
            Next file
            TimerPBRefresh.Start()
        Else
            'ofd cancelled
        End If

    End Sub

    Private Sub UploadFolderToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UploadFolderToolStripMenuItem.Click
        Dim folderDialog As New FolderBrowserDialog
        folderDialog.SelectedPath = lastFolderPath
        If folderDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

            lastFolderPath = folderDialog.SelectedPath

            GetFTPFileList()
            m_FTP_Abort = False

            Dim active_file_name As String
            Dim active_dir_name As String
            Dim active_path As String
            Try
                AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "FTP Connection Failed!")
                Exit Sub
            End Try

            ' Takes the last segment of the local folder, so "C:\clips\show" gives "show". Only
            ' files directly inside it are uploaded.
            active_dir_name = IO.Path.GetFileName(lastFolderPath)

            Dim OverWriteFolders As Boolean = False
            If m_DirList.Contains(active_dir_name) Then
                'the directory already exists!
                If Not OverWriteFolders Then
                    If MessageBox.Show("Do you wish to overwrite this Directory?" + vbNewLine + lastFolderPath, "Directory Exists!", MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                        'create the directory and copy files
                        Try
                            AxFtp1.Directory = ""
                            AxFtp1.MakeDirectory(active_dir_name)
                            ' Stores that follow use bare names, so they land inside the new
                            ' folder. Any exception in the block ends the loop, and the remaining
                            ' files are not stored.
                            AxFtp1.Directory = active_dir_name
                            For Each file In IO.Directory.GetFiles(lastFolderPath)
                                active_path = IO.Path.GetFullPath(file)
                                active_file_name = IO.Path.GetFileName(file)
                                'store the copied file to the new directory
                                AxFtp1.Store(active_file_name, active_path, 0, 0)
                            Next
                        Catch ex As Exception
                            'create directory failed (overwrite)
                        End Try
                    End If
                Else
                    'create the directory and copy files
                    Try
                        AxFtp1.Directory = ""
                        AxFtp1.MakeDirectory(active_dir_name)
                        AxFtp1.Directory = active_dir_name
                        For Each file In IO.Directory.GetFiles(lastFolderPath)
                            active_path = IO.Path.GetFullPath(file)
                            active_file_name = IO.Path.GetFileName(file)
                            'store the copied file to the new directory
                            AxFtp1.Store(active_file_name, active_path, 0, 0)
                        Next
                    Catch ex As Exception
                        'create directory failed (overwrite)
                    End Try
                End If
            Else
                'directory doesn't exist yet
                'create the directory and copy files
                Try
                    AxFtp1.Directory = ""
                    AxFtp1.MakeDirectory(active_dir_name)
                    AxFtp1.Directory = active_dir_name
                    For Each file In IO.Directory.GetFiles(lastFolderPath)
                        active_path = IO.Path.GetFullPath(file)
                        active_file_name = IO.Path.GetFileName(file)
                        'store the copied file to the new directory
                        AxFtp1.Store(active_file_name, active_path, 0, 0)
                    Next
                Catch ex As Exception
                    'create directory failed
                End Try
            End If


            ' The folder is added to the project whatever the outcome of the uploads above.
            If lastSelectedNode Is Nothing Then
                PBAutomation.AutoAddContentFolderFromLocalNodeW(PB_FTP_Root & "\" & active_dir_name)
            Else
                PBAutomation.AutoAddContentFolderFromLocalNodeToFolderW(PB_FTP_Root & "\" & active_dir_name, lastSelectedNode.Text)
            End If

            TimerPBRefresh.Start()
        Else
            'ofd cancelled
        End If
    End Sub

    Private Sub UploadDMXFileToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UploadDMXFileToolStripMenuItem.Click
        Dim DMXFileNR As Integer = 0
        Dim DMXFolderNR As Integer = 0
        Dim fileDialog As New OpenFileDialog
        fileDialog.Multiselect = True
        If fileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim FolderIDDiag As New Dialog_FolderFileID
            ' The dialog's values are read however it was closed.
            FolderIDDiag.ShowDialog()
            DMXFileNR = Convert.ToInt32(FolderIDDiag.numFile.Value)
            DMXFolderNR = Convert.ToInt32(FolderIDDiag.numFolder.Value)

            GetFTPFileList()
            m_FTP_Abort = False

            Dim active_file_name As String
            Dim active_path As String
            Try
                AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "FTP Connection Failed!")
                Exit Sub
            End Try
            Dim overwriteAll As Boolean = False
            For Each file In fileDialog.FileNames
                active_path = IO.Path.GetFullPath(file)
                active_file_name = IO.Path.GetFileName(file)

                If m_FileList.Contains(active_file_name) Then
                    'the file already exists
                    If Not overwriteAll Then
                        If MessageBox.Show("Do you wish to overwrite this file?" + vbNewLine + active_file_name, "File Exists!", MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                            'store the copied file
                            Try
                                AxFtp1.Directory = ""
                                AxFtp1.Store(active_file_name, active_path, 0, 0)
                            Catch ex As Exception
                                'storing file failed!
                            End Try
                        End If
                        If Not fileDialog.FileNames.Length <= 1 Then
                            If MessageBox.Show("Do you wish to overwrite all files?", "Overwrite All Files", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                overwriteAll = True
                            End If
                        End If
                    Else
                        'store the copied file
                        Try
                            AxFtp1.Directory = ""
                            AxFtp1.Store(active_file_name, active_path, 0, 0)
                        Catch ex As Exception
                            'storing file failed!
                        End Try
                    End If
                Else
                    'store the copied file
                    Try
                        AxFtp1.Directory = ""
                        AxFtp1.Store(active_file_name, active_path, 0, 0)
                    Catch ex As Exception
                        'storing file failed!
                    End Try
                End If
            Next file

            Try
                AxFtp1.Logout()
            Catch ex As Exception
                Exit Sub
            End Try
            If m_FTP_Abort = True Then Exit Sub
            For Each file In fileDialog.FileNames
                active_file_name = PB_FTP_Root & "\" & IO.Path.GetFileName(file)
                If lastSelectedNode Is Nothing Then
                    ' The folder number is passed before the file number.
                    PBAutomation.AutoAddContentFromLocalNodeWithIdW(active_file_name, DMXFolderNR, DMXFileNR)
                Else
                    PBAutomation.AutoAddContentFromLocalNodeToFolderWithIdW(active_file_name, lastSelectedNode.Text, DMXFolderNR, DMXFileNR)
                End If
                ' Each file gets the next file number, which wraps at 256 into the next folder.
                ' Starting at folder 2, file 254 gives (2,254), (2,255), (3,0).
                DMXFileNR = DMXFileNR + 1
                If DMXFileNR = 256 Then
                    DMXFolderNR = DMXFolderNR + 1
                    DMXFileNR = 0
                End If
            Next file
            TimerPBRefresh.Start()
        Else
            'ofd cancelled
        End If
    End Sub

    Private Sub UploadDMXFolderToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UploadDMXFolderToolStripMenuItem.Click
        Dim DMXFileNR As Integer = 0
        Dim DMXFolderNR As Integer = 0
        Dim folderDialog As New FolderBrowserDialog
        folderDialog.SelectedPath = lastFolderPath
        If folderDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim FolderIDDiag As New Dialog_FolderFileID
            ' Only the starting folder and file pair is read, and it is passed once for the whole
            ' folder at the end.
            FolderIDDiag.ShowDialog()
            DMXFileNR = Convert.ToInt32(FolderIDDiag.numFile.Value)
            DMXFolderNR = Convert.ToInt32(FolderIDDiag.numFolder.Value)

            lastFolderPath = folderDialog.SelectedPath

            GetFTPFileList()
            m_FTP_Abort = False

            Dim active_file_name As String
            Dim active_dir_name As String
            Dim active_path As String
            Try
                AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
            Catch ex As Exception
                MessageBox.Show(ex.ToString, "FTP Connection Failed!")
                Exit Sub
            End Try

            active_dir_name = IO.Path.GetFileName(lastFolderPath)

            Dim OverWriteFolders As Boolean = False
            If m_DirList.Contains(active_dir_name) Then
                'the directory already exists!
                If Not OverWriteFolders Then
                    If MessageBox.Show("Do you wish to overwrite this Directory?" + vbNewLine + lastFolderPath, "Directory Exists!", MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                        'create the directory and copy files
                        Try
                            AxFtp1.Directory = ""
                            AxFtp1.MakeDirectory(active_dir_name)
                            AxFtp1.Directory = active_dir_name
                            For Each file In IO.Directory.GetFiles(lastFolderPath)
                                active_path = IO.Path.GetFullPath(file)
                                active_file_name = IO.Path.GetFileName(file)
                                'store the copied file to the new directory
                                AxFtp1.Store(active_file_name, active_path, 0, 0)
                            Next
                        Catch ex As Exception
                            'create directory failed (overwrite)
                        End Try
                    End If
                Else
                    'create the directory and copy files
                    Try
                        AxFtp1.Directory = ""
                        AxFtp1.MakeDirectory(active_dir_name)
                        AxFtp1.Directory = active_dir_name
                        For Each file In IO.Directory.GetFiles(lastFolderPath)
                            active_path = IO.Path.GetFullPath(file)
                            active_file_name = IO.Path.GetFileName(file)
                            'store the copied file to the new directory
                            AxFtp1.Store(active_file_name, active_path, 0, 0)
                        Next
                    Catch ex As Exception
                        'create directory failed (overwrite)
                    End Try
                End If
            Else
                'directory doesn't exist yet
                'create the directory and copy files
                Try
                    AxFtp1.Directory = ""
                    AxFtp1.MakeDirectory(active_dir_name)
                    AxFtp1.Directory = active_dir_name
                    For Each file In IO.Directory.GetFiles(lastFolderPath)
                        active_path = IO.Path.GetFullPath(file)
                        active_file_name = IO.Path.GetFileName(file)
                        'store the copied file to the new directory
                        AxFtp1.Store(active_file_name, active_path, 0, 0)
                    Next
                Catch ex As Exception
                    'create directory failed
                End Try
            End If


            If lastSelectedNode Is Nothing Then
                PBAutomation.AutoAddContentFolderFromLocalNodeWithIdW(PB_FTP_Root & "\" & active_dir_name, DMXFolderNR, DMXFileNR)
            Else
                PBAutomation.AutoAddContentFolderFromLocalNodeToFolderWithIdW(PB_FTP_Root & "\" & active_dir_name, lastSelectedNode.Text, DMXFolderNR, DMXFileNR)
            End If

            TimerPBRefresh.Start()
        Else
            'ofd cancelled
        End If
    End Sub

    Private Sub AxFtp1_Progress(sender As System.Object, e As AxDorbeVan._IFtpEvents_ProgressEvent) Handles AxFtp1.Progress
        ' Idle status does nothing, since both cases below are empty.
        If e.status = StatusConstants.stIdle Then
            'In Progress
            Select Case e.ftpCmd
                Case CommandConstants.commandDIRECTORY
                Case Else
            End Select
        ElseIf e.status = StatusConstants.stInTransfer Then
            ' Fraction of the transfer done. For example, count 512 of size 2048 gives 0.25 and a
            ' bar value of 25.
            Dim NewPer As Double = e.count / e.size

            ' A zero size leaves the bar unchanged.
            If e.size <> 0 Then
                ProgressBar1.Value = NewPer * 100

                ProgressBar1.Style = ProgressBarStyle.Blocks

                Me.Invalidate()
                ' Lets pending clicks run during the transfer, which is how Button1 can abort.
                ' Other handlers can also run at this point.
                Application.DoEvents()
            End If

            ' The bar returns to 0 when a transfer reaches its full size.
            If NewPer = 1 Then
                ProgressBar1.Value = 0
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' The flag is set before Abort, so the upload handler sees it once the store loop ends.
        m_FTP_Abort = True
        AxFtp1.Abort()
        ProgressBar1.Value = 0
    End Sub

    Private Sub SetFileFolderIDToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SetFileFolderIDToolStripMenuItem.Click
        Dim DMXFileNR As Integer
        Dim DMXFolderNR As Integer
        Dim currentmouseposition = MousePosition
        Dim FolderIDDiag As New Dialog_FolderFileID
        FolderIDDiag.StartPosition = FormStartPosition.Manual
        ' Centres the dialog on the mouse. If that would push it above the top, Y is raised so the
        ' top edge is 0. For example, height 200 and mouse Y 50 give Y 100.
        If currentmouseposition.Y - (FolderIDDiag.Height / 2) < 0 Then
            currentmouseposition = New Point(currentmouseposition.X, FolderIDDiag.Height / 2)
        End If
        FolderIDDiag.Location = New Point(currentmouseposition.X - FolderIDDiag.Width / 2, currentmouseposition.Y - FolderIDDiag.Height / 2)
        FolderIDDiag.ShowDialog()
        DMXFolderNR = Convert.ToInt32(FolderIDDiag.numFolder.Value)
        DMXFileNR = Convert.ToInt32(FolderIDDiag.numFile.Value)

        ' The dialog is shown before this check, so with no target its values are discarded.
        If lastSelectedNode Is Nothing Then Exit Sub
        Dim itemPath = lastSelectedNode.Name
        If IsNumeric(itemPath) Then
            'its a file
            If PBAutomation.PBA_ProjectItemCollection.Contains(itemPath) = True Then
                Try
                    itemPath = DirectCast(PBAutomation.PBA_ProjectItemCollection(itemPath), PBProjectItem).ProjectPath

                    If itemPath.Contains("\") Then
                        Dim pathParts As String() = itemPath.Split(New [Char]() {"\"c})
                        itemPath = ""
                        For a = 1 To pathParts.Length - 1
                            If a < pathParts.Length - 1 Then
                                itemPath = itemPath & pathParts(a) & "\"
                            Else
                                itemPath = itemPath & pathParts(a)
                            End If
                        Next
                    End If

                    ' Files are renumbered by their project path with the first segment dropped,
                    ' as in DeleteMediaFromProject.
                    PBAutomation.AutoSetContentIdW(itemPath, DMXFolderNR, DMXFileNR)

                Catch ex As Exception

                End Try
                TimerPBRefresh.Start()
            End If
        Else
            Try
                If itemPath.Contains("\") Then
                    Dim pathParts As String() = itemPath.Split(New [Char]() {"\"c})
                    itemPath = ""
                    For a = 1 To pathParts.Length - 1
                        If a < pathParts.Length - 1 Then
                            itemPath = itemPath & pathParts(a) & "\"
                        Else
                            itemPath = itemPath & pathParts(a)
                        End If
                    Next
                End If
                ' Folder keys keep their trailing backslash here, so "Root\Videos\" is passed as
                ' "Videos\".
                PBAutomation.AutoSetContentIdW(itemPath, DMXFolderNR, DMXFileNR)
            Catch ex As Exception

            End Try
            TimerPBRefresh.Start()
        End If
    End Sub

    Private Sub btnSaveProject_Click(sender As System.Object, e As System.EventArgs) Handles btnSaveProject.Click
        ' Saves the remote project. Nothing in this form calls it automatically.
        PBAutomation.AutoSaveProject()
    End Sub
End Class
