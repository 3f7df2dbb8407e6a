' Presents the remote server's project as a tree and lets the user upload files or folders over
' FTP, add them to the project through PBAutomation, remove or delete project items, and assign
' folder/file IDs. The constructor opens the automation connection and caches the top-level FTP
' listing. Project tree rebuilds are deferred: actions start TimerPBRefresh, and its tick stops
' the timer and rebuilds the tree once. lastSelectedNode is shared by every action: it is set from
' selection and mouse-down, and it is Nothing for the root, which makes adds go to the project
' root. Each FTP action logs in on AxFtp1, does its work and logs out, and upload actions first
' refresh m_DirList/m_FileList so they can ask before overwriting.
Imports DorbeVan
Imports System.IO
Imports AxDorbeVan
Public Class FtpMediaUploadForm
    ''' <summary>
    ''' The node last clicked or selected, or Nothing for the root or empty space. Its Name is
    ''' either a numeric index string (item nodes) or an accumulated path ending in "\" (folder
    ''' nodes), as keyed by PopulateTreeView.
    ''' </summary>
    Dim lastSelectedNode As TreeNode
    Public PB_IP As String
    ''' <summary>
    ''' Passed together with PB_IP to AutoInitializeTCP when the form is constructed.
    ''' </summary>
    Public PB_Domain As Integer = 11259375
    Private PB_FTP_Root As String = ""
    Private PB_FTP_User As String = ""
    Private PB_FTP_Password As String = ""
    Private PB_FTP_Port As Integer
    ''' <summary>
    ''' Keyed by entry name, so Contains(name) is a plain lookup. Only the login directory's
    ''' top-level listing is held here.
    ''' </summary>
    Private m_DirList As New Collection
    Private m_FileList As New Collection
    Private lastFolderPath As String = ""
    ''' <summary>
    ''' Reset to False at the start of each upload and set by Button1 during a transfer. After the
    ''' FTP loop it decides whether the files are added to the project.
    ''' </summary>
    Private m_FTP_Abort As Boolean = False


    ''' <summary>
    ''' Stopping first makes each Start produce exactly one rebuild, however many actions restarted
    ''' the timer.
    ''' </summary>
    Private Sub TimerPBRefresh_Tick(sender As Object, e As EventArgs) Handles TimerPBRefresh.Tick
        TimerPBRefresh.Stop()
        RefreshProjectTree()
    End Sub

    Public Sub RefreshProjectTree()
        Dim paths(0) As String
        Dim idPaths(0) As String
        ' PopulateTreeView reads paths and idPaths as parallel arrays: index i of each describes
        ' the same item, segment by segment.
        PBAutomation.PBA_GetProjectTree(New TimeSpan(0, 0, 4), paths, idPaths, True)

        trvProject.Nodes.Clear()
        PopulateTreeView(trvProject, paths, idPaths)

        ' Count is used as a Boolean, so any nonzero count expands the root. When nothing was
        ' built, a single placeholder node is added. It has no key and no context menu.
        If trvProject.Nodes.Count Then
            If trvProject.Nodes(0) IsNot Nothing Then trvProject.Nodes(0).Expand()

        Else
            trvProject.Nodes.Add("No Pandoras Box connection available")
        End If
    End Sub

    ''' <summary>
    ''' Builds the tree from "\"-separated paths whose ids increase in order of first appearance.
    ''' Entry 0 becomes the root. A segment whose id exceeds the highest id seen so far is new and
    ''' goes under the node of the previous segment's id. Lower ids are treated as already present
    ''' and only advance prevID. Example: paths {"Root","Root\Clips\","Root\Clips\a.mov"} with ids
    ''' {"0","0\1\","0\1\2"} gives Root (key "0"), Clips (key "Root\Clips\") and a.mov (key "2").
    ''' </summary>
    Private Sub PopulateTreeView(ByRef treeView As TreeView, ByVal paths() As String, ByVal idPaths() As String)
        Dim path As String
        Dim separator As String = "\"
        Dim lastID As Integer = 0
        ' Indexed by id, so ids must stay below paths.Length. An out-of-range or non-numeric id
        ' throws, and the empty Catch keeps whatever was built up to that point.
        Dim nodes(paths.Length - 1) As TreeNode

        Try
            For i As Integer = 0 To paths.Length - 1
                path = String.Empty
                If paths(i) IsNot Nothing Then
                    Dim steps() As String = paths(i).Split(New [Char]() {separator(0)})
                    Dim idSteps() As String = idPaths(i).Split(New [Char]() {separator(0)})
                    If i = 0 Then
                        nodes(lastID) = treeView.Nodes.Add(i.ToString, steps(0))
                    Else
                        Dim prevID As Integer = 0
                        For j As Integer = 0 To steps.Length - 1
                            If steps(j) <> "" Then
                                path += steps(j) & separator
                                If CDbl(idSteps(j)) > lastID Then
                                    lastID = CInt(idSteps(j))

                                    ' A second-last segment followed by an empty one means the
                                    ' path ended in "\", so it is a folder. The folder node is
                                    ' keyed by its accumulated path. Other new nodes are keyed by
                                    ' the entry index i, which DeleteMediaFromProject looks up in
                                    ' PBA_ProjectItemCollection.
                                    If j = steps.Length - 2 Then
                                        If steps(j + 1) = "" Then
                                            nodes(lastID) = nodes(prevID).Nodes.Add(path, steps(j))
                                        Else
                                            nodes(lastID) = nodes(prevID).Nodes.Add(i.ToString, steps(j))
                                        End If
                                    Else
                                        nodes(lastID) = nodes(prevID).Nodes.Add(i.ToString, steps(j))
                                    End If

                                End If
                                prevID = CInt(idSteps(j))
                            End If
                        Next
                    End If

                End If
            Next
        Catch ex As Exception

        End Try

        ' Only top-level nodes are visited here; AddCMSToNode descends into the children so every
        ' node gets cmsTree.
        For Each n As TreeNode In treeView.Nodes
            n.ContextMenuStrip = cmsTree
            AddCMSToNode(n)
        Next
    End Sub

    ''' <summary>
    ''' Recurses depth-first, attaching the context menu to every descendant.
    ''' </summary>
    Private Sub AddCMSToNode(ByRef inNode As TreeNode)
        For Each n As TreeNode In inNode.Nodes
            n.ContextMenuStrip = cmsTree
            AddCMSToNode(n)

        Next
    End Sub

    Private Sub trvProject_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles trvProject.AfterSelect
        lastSelectedNode = e.Node

        ' The root node is treated as "no selection", so uploads target the project root rather
        ' than a folder named after it.
        If trvProject.Nodes(0).FullPath = e.Node.FullPath Then lastSelectedNode = Nothing
    End Sub
    ''' <summary>
    ''' Runs before the context menu opens, so a right-click acts on the node under the pointer.
    ''' Clicking empty space clears the target so later actions use the root.
    ''' </summary>
    Private Sub trvProject_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles trvProject.MouseDown
        Dim pnt = New Point(e.X, e.Y)
        Dim node As TreeNode = trvProject.GetNodeAt(pnt)
        If node IsNot Nothing Then
            lastSelectedNode = node
            If trvProject.Nodes.Count > 0 Then
                If trvProject.Nodes(0).FullPath = node.FullPath Then lastSelectedNode = Nothing
            End If
            ' Selecting the node raises AfterSelect when the selection changes, and that handler
            ' applies the same root rule.
            trvProject.SelectedNode = node
        Else : lastSelectedNode = Nothing
        End If

    End Sub


    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshToolStripMenuItem.Click
        TimerPBRefresh.Start()
    End Sub

    Private Sub FTPUpload_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Releases the automation connection opened in the constructor.
        PBAutomation.AutoUnInitialize()
    End Sub

    ''' <summary>
    ''' Automation is initialised before the first deferred refresh and released again in
    ''' FormClosing. The server listing is cached at start, and again before each upload.
    ''' </summary>
    Public Sub New(ByVal IP As String, ByVal Root As String, ByVal User As String, ByVal Password As String, ByVal Port As Integer)
        InitializeComponent()
        Me.Text = "FTP Media Upload - " & IP
        PB_IP = IP
        PB_FTP_Root = Root
        PB_FTP_User = User
        PB_FTP_Password = Password
        PB_FTP_Port = Port
        PBAutomation.AutoInitializeTCP(PB_IP, PB_Domain, True)
        TimerPBRefresh.Start()
        ' This runs synchronously during construction. A failed connection shows its message
        ' before the form appears and leaves both caches empty, and the form is still created.
        GetFTPFileList()
    End Sub

    ''' <summary>
    ''' Clears both caches first, so a failed login leaves them empty and every upload then treats
    ''' its names as new. Collection.Add with a key that is already present throws, which lands in
    ''' the Catch, shows the failure message and leaves a partial list.
    ''' </summary>
    Private Sub GetFTPFileList()
        m_DirList.Clear()
        m_FileList.Clear()
        Try
            AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
            AxFtp1.List()
            For Each entry As DorbeVan.ListEntry In AxFtp1.Listing
                ' "d" entries are directories and "-" entries are regular files. Any other entry
                ' type is ignored.
                If entry.Type = "d" Then
                    If entry.Name <> "." And entry.Name <> ".." Then
                        m_DirList.Add(entry.Name, entry.Name)
                    End If
                End If
                If entry.Type = "-" Then
                    If entry.Name <> "." And entry.Name <> ".." Then
                        m_FileList.Add(entry.Name, entry.Name)
                    End If
                End If
            Next
        Catch ex As Exception
            Sellaza.Tools.Ui.MsgBox.Show("FTP connection failed!", "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
        End Try
        ' Logout sits in its own Try, so it is attempted even after a failed listing, and its
        ' errors are ignored.
        Try
            AxFtp1.Logout()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Answers from the cache filled by the last GetFTPFileList, without contacting the server.
    ''' </summary>
    Private Function FTP_File_Exists(ByVal file As String) As Boolean
        Return m_FileList.Contains(file)
    End Function

    Private Function FTP_Dir_Exists(ByVal dir As String) As Boolean
        Return m_DirList.Contains(dir)
    End Function

    ''' <summary>
    ''' Resolves the selected node to a project path with the first (root) segment dropped, removes
    ''' it from the project, and with deletefile also deletes it over FTP. A numeric Name missing
    ''' from PBA_ProjectItemCollection matches neither branch, so nothing is removed and no refresh
    ''' is started. With nothing selected, nothing happens.
    ''' </summary>
    Private Sub DeleteMediaFromProject(ByVal deletefile As Boolean)
        If lastSelectedNode IsNot Nothing Then
            Dim deserializeName As String = lastSelectedNode.Name
            If IsNumeric(deserializeName) Then
                If PBAutomation.PBA_ProjectItemCollection.Contains(deserializeName) Then
                    Try
                        ' An item that is not a PBProjectItem throws here and is swallowed, but
                        ' the refresh below still starts.
                        deserializeName = CType(PBAutomation.PBA_ProjectItemCollection.Item(deserializeName), PBProjectItem).ProjectPath
                        If deserializeName.Contains("\") Then
                            Dim stringSteps() As String = deserializeName.Split("\")
                            deserializeName = ""
                            ' Starting at 1 drops segment 0 and joins the rest with "\" between
                            ' them. Example: "Project\Clips\a.mov" becomes "Clips\a.mov". A path
                            ' without "\" is used unchanged.
                            For j As Integer = 1 To stringSteps.Length - 1
                                If j < stringSteps.Length - 1 Then
                                    deserializeName += stringSteps(j) & "\"
                                Else : deserializeName += stringSteps(j)
                                End If
                            Next
                        End If
                        ' The item is removed from the project before the FTP step, so a failed
                        ' delete on the server still leaves it out of the project.
                        PBAutomation.AutoRemoveContentByNameW(deserializeName, False)
                        If deletefile Then
                            ' A failed login is ignored here. The List call that follows then
                            ' throws into its own Catch, so no file is deleted.
                            Try
                                AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
                            Catch ex As Exception
                            End Try
                            Try
                                Dim path() As String = deserializeName.Split("\")
                                Dim file As String
                                Dim mediapath As String = ""
                                file = path(path.Length - 1)
                                ' Joins the directory segments. For example, "A\Clips\a.mov" lists
                                ' "A\Clips\", and the file is deleted only if the listing contains
                                ' "a.mov".
                                mediapath = String.Join("\", path, 0, path.Length - 1) & "\"
                                AxFtp1.List(mediapath)
                                For Each entry As DorbeVan.ListEntry In AxFtp1.Listing
                                    If entry.Type = "d" Then
                                        If entry.Name <> "." And entry.Name <> ".." Then

                                        End If
                                    End If
                                    If entry.Type = "-" Then
                                        If entry.Name <> "." And entry.Name <> ".." Then
                                            If entry.Name = file Then
                                                ' Deletes by the full relative path and stops at the
                                                ' first name match.
                                                AxFtp1.Delete(deserializeName)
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
                    TimerPBRefresh.Start()
                    Exit Sub
                End If
            Else
                Try
                    ' Folder keys end in "\", so "Root\Clips\" splits into Root, Clips and "" and
                    ' becomes "Clips\" with its trailing separator kept.
                    If deserializeName.Contains("\") Then
                        Dim stringSteps() As String = deserializeName.Split("\")
                        deserializeName = ""
                        For j As Integer = 1 To stringSteps.Length - 1
                            If j < stringSteps.Length - 1 Then
                                deserializeName += stringSteps(j) & "\"
                            Else : deserializeName += stringSteps(j)
                            End If
                        Next
                    End If
                    PBAutomation.AutoRemoveFolderFromProjectW(deserializeName)
                    ' Removes every backslash to get the bare folder name on the server, e.g.
                    ' "Clips\" becomes "Clips".
                    deserializeName = deserializeName.Replace("\", "")
                    If deletefile Then
                        Try
                            AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
                        Catch ex As Exception
                        End Try
                        Try
                            ' With Directory set to the folder, Delete is called with bare entry
                            ' names. Subdirectory entries are skipped, so only the files directly
                            ' in the folder are deleted.
                            AxFtp1.Directory = deserializeName
                            AxFtp1.List("\" & deserializeName & "\")
                            For Each entry As DorbeVan.ListEntry In AxFtp1.Listing
                                If entry.Type = "d" Then
                                    If entry.Name <> "." And entry.Name <> ".." Then
                                    End If
                                End If
                                If entry.Type = "-" Then
                                    If entry.Name <> "." And entry.Name <> ".." Then
                                        AxFtp1.Delete(entry.Name)
                                    End If
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                        Try
                            ' Attempted even if deleting files failed, and its own errors are
                            ' ignored.
                            AxFtp1.RemoveDirectory("\" & deserializeName & "\")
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
        End If

    End Sub

    Private Sub RemoveMediaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveMediaToolStripMenuItem.Click
        ' Removes the item from the project only; server files stay.
        DeleteMediaFromProject(False)
    End Sub

    Private Sub DeleteMediaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteMediaToolStripMenuItem.Click
        If Sellaza.Tools.Ui.MsgBox.Show("This action wil remove the file(s) from the project and delete it from the harddisc!" & vbNewLine & vbNewLine & "Do you wish to proceed?", "File Remove and Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            ' Only a Yes answer deletes the files on the server as well.
            DeleteMediaFromProject(True)
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uploads the chosen files into the FTP login directory and then adds them to the project
    ''' under PB_FTP_Root. The cache is refreshed first so the conflict checks reflect the server at
    ''' this moment.
    ''' </summary>
    Private Sub UploadFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UploadFileToolStripMenuItem.Click
        Dim openFileDialog As New OpenFileDialog()
        openFileDialog.Multiselect = True
        Dim result = openFileDialog.ShowDialog()
        If result = DialogResult.OK Then
            GetFTPFileList()
            Dim TargetFilePath As String
            Dim FileName As String
            Dim overwrite As Boolean
            m_FTP_Abort = False
            Try
                AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
            Catch ex As Exception
                Sellaza.Tools.Ui.MsgBox.Show(ex.ToString, "FTP Connection Failed!", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
            overwrite = False
            ' While overwrite is False, each existing name gets its own prompt; Cancel skips that
            ' file. For multi-file selections, the "all files" question follows each conflict
            ' whether or not that file was stored, and a Yes stores later conflicts without
            ' asking. Example: with a and c existing and Yes to "all" after a, c is stored
            ' silently.
            For Each safeFileName As String In openFileDialog.FileNames
                ' FileName is both the remote name and the key checked against m_FileList.
                TargetFilePath = Path.GetFullPath(safeFileName)
                FileName = Path.GetFileName(safeFileName)
                If m_FileList.Contains(FileName) Then
                    If overwrite = False Then
                        If Sellaza.Tools.Ui.MsgBox.Show("Do you wish to overwrite this file?" & vbNewLine & FileName, "File Exists!", MessageBoxButtons.OKCancel, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                            Try
                                AxFtp1.Directory = ""
                                AxFtp1.Store(FileName, TargetFilePath, 0, 0)
                            Catch ex As Exception
                            End Try
                        End If
                        If openFileDialog.FileNames.Length > 1 Then
                            If Sellaza.Tools.Ui.MsgBox.Show("Do you wish to overwrite all files?", "Overwrite All Files", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                                overwrite = True
                            End If
                        End If
                    Else
                        Try
                            AxFtp1.Directory = ""
                            AxFtp1.Store(FileName, TargetFilePath, 0, 0)
                        Catch ex As Exception
                        End Try

                    End If
                Else
                    Try
                        AxFtp1.Directory = ""
                        AxFtp1.Store(FileName, TargetFilePath, 0, 0)
                    Catch ex As Exception
                    End Try
                End If
            Next
            Try
                AxFtp1.Logout()
            Catch ex As Exception
                ' A failed logout returns here, skipping the project add and the refresh.
                Exit Sub
            End Try
            ' Every selected file is added, including ones skipped at a prompt or whose Store
            ' threw; only an abort stops the add.
            If m_FTP_Abort = False Then
                For Each safeFileName As String In openFileDialog.FileNames
                    FileName = PB_FTP_Root & "\" & Path.GetFileName(safeFileName)
                    If lastSelectedNode Is Nothing Then
                        PBAutomation.AutoAddContentFromLocalNodeW(FileName)
                    Else
                        ' The target folder is passed by the node's display Text, not its key.
                        PBAutomation.AutoAddContentFromLocalNodeToFolderW(FileName, lastSelectedNode.Text)
                    End If
                Next
                TimerPBRefresh.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uploads the top-level files of one local folder into a server directory of the same name.
    ''' Directory.GetFiles does not descend into subfolders. The chosen path is remembered in
    ''' lastFolderPath as the next dialog's start.
    ''' </summary>
    Private Sub UploadFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UploadFolderToolStripMenuItem.Click
        Dim openFolderDialog As New FolderBrowserDialog()
        openFolderDialog.SelectedPath = lastFolderPath
        Dim result = openFolderDialog.ShowDialog()
        Dim TargetFilePath As String
        Dim FileName As String
        Dim FolderName As String
        Dim Overwrite As Boolean
        If result = Windows.Forms.DialogResult.OK Then
            lastFolderPath = openFolderDialog.SelectedPath
            GetFTPFileList()
            m_FTP_Abort = False
            Try
                AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
            Catch ex As Exception
                Sellaza.Tools.Ui.MsgBox.Show(ex.ToString, "FTP Connection Failed!", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
            FolderName = System.IO.Path.GetFileName(lastFolderPath)
            Overwrite = False
            If m_DirList.Contains(FolderName) Then
                If Overwrite = False Then
                    ' Cancel skips the whole upload, but the folder is still added to the project
                    ' below.
                    If Sellaza.Tools.Ui.MsgBox.Show("Do you wish to overwrite this Directory?" & vbNewLine & lastFolderPath, "Directory Exists!", MessageBoxButtons.OKCancel, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                        ' An exception from MakeDirectory or any Store ends the Try, so the
                        ' remaining files are not stored and no message is shown.
                        Try
                            AxFtp1.Directory = ""
                            AxFtp1.MakeDirectory(FolderName)
                            AxFtp1.Directory = FolderName
                            For Each safeFileName As String In Directory.GetFiles(lastFolderPath)
                                TargetFilePath = Path.GetFullPath(safeFileName)
                                FileName = Path.GetFileName(safeFileName)
                                AxFtp1.Store(FileName, TargetFilePath, 0, 0)
                            Next
                        Catch ex As Exception
                        End Try
                    End If

                Else
                    Try
                        AxFtp1.Directory = ""
                        AxFtp1.MakeDirectory(FolderName)
                        AxFtp1.Directory = FolderName
                        For Each safeFileName As String In Directory.GetFiles(lastFolderPath)
                            TargetFilePath = Path.GetFullPath(safeFileName)
                            FileName = Path.GetFileName(safeFileName)
                            AxFtp1.Store(FileName, TargetFilePath, 0, 0)
                        Next
                    Catch ex As Exception
                    End Try
                End If
            Else
                Try
                    AxFtp1.Directory = ""
                    AxFtp1.MakeDirectory(FolderName)
                    AxFtp1.Directory = FolderName
                    For Each safeFileName As String In Directory.GetFiles(lastFolderPath)
                        TargetFilePath = Path.GetFullPath(safeFileName)
                        FileName = Path.GetFileName(safeFileName)
                        AxFtp1.Store(FileName, TargetFilePath, 0, 0)
                    Next
                Catch ex As Exception
                End Try
            End If

            ' As with single-file upload, the server-side path, PB_FTP_Root plus folder name, is
            ' added. Unlike it, m_FTP_Abort is not checked.
            If lastSelectedNode Is Nothing Then
                PBAutomation.AutoAddContentFolderFromLocalNodeW(PB_FTP_Root & "\" & FolderName)
            Else
                PBAutomation.AutoAddContentFolderFromLocalNodeToFolderW(PB_FTP_Root & "\" & FolderName, lastSelectedNode.Text)
            End If

            TimerPBRefresh.Start()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as single-file upload, but first asks FolderFileIdDialog for starting
    ''' folder/content IDs. The values are read however the dialog was closed.
    ''' </summary>
    Private Sub UploadDMXFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UploadDMXFileToolStripMenuItem.Click
        Dim ContentId As Integer = 0
        Dim FolderId As Integer = 0
        Dim openFileDialog As New OpenFileDialog()
        openFileDialog.Multiselect = True
        Dim result = openFileDialog.ShowDialog()
        If result = DialogResult.OK Then
            Dim Dialog As New FolderFileIdDialog
            Dialog.ShowDialog()
            ContentId = Convert.ToInt32(Dialog.numFile.Value)
            FolderId = Convert.ToInt32(Dialog.numFolder.Value)
            Dim TargetFilePath As String
            Dim FileName As String
            Dim overwrite As Boolean
            GetFTPFileList()
            m_FTP_Abort = False
            Try
                AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
            Catch ex As Exception
                Sellaza.Tools.Ui.MsgBox.Show(ex.ToString, "FTP Connection Failed!", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
            overwrite = False
            For Each safeFileName As String In openFileDialog.FileNames
                TargetFilePath = Path.GetFullPath(safeFileName)
                FileName = Path.GetFileName(safeFileName)
                If m_FileList.Contains(FileName) Then
                    If overwrite = False Then
                        If Sellaza.Tools.Ui.MsgBox.Show("Do you wish to overwrite this file?" & vbNewLine & FileName, "File Exists!", MessageBoxButtons.OKCancel, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                            Try
                                AxFtp1.Directory = ""
                                AxFtp1.Store(FileName, TargetFilePath, 0, 0)
                            Catch ex As Exception
                            End Try
                        End If
                        If openFileDialog.FileNames.Length > 1 Then
                            If Sellaza.Tools.Ui.MsgBox.Show("Do you wish to overwrite all files?", "Overwrite All Files", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                                overwrite = True
                            End If
                        End If
                    Else
                        Try
                            AxFtp1.Directory = ""
                            AxFtp1.Store(FileName, TargetFilePath, 0, 0)
                        Catch ex As Exception
                        End Try

                    End If
                Else
                    Try
                        AxFtp1.Directory = ""
                        AxFtp1.Store(FileName, TargetFilePath, 0, 0)
                    Catch ex As Exception
                    End Try
                End If
            Next
            Try
                AxFtp1.Logout()
            Catch ex As Exception
                Exit Sub
            End Try
            If Not m_FTP_Abort Then
                For Each safeFileName As String In openFileDialog.FileNames
                    FileName = PB_FTP_Root & "\" & Path.GetFileName(safeFileName)
                    If lastSelectedNode Is Nothing Then
                        ' Each file gets the current pair of IDs, and the pair then advances.
                        PBAutomation.AutoAddContentFromLocalNodeWithIdW(FileName, FolderId, ContentId)
                    Else
                        PBAutomation.AutoAddContentFromLocalNodeToFolderWithIdW(FileName, lastSelectedNode.Text, FolderId, ContentId)
                    End If
                    ContentId += 1
                    ' Content IDs run 0 to 255 within a folder ID. Example: starting at folder 2,
                    ' content 254 with three files gives (2,254), (2,255) and (3,0).
                    If ContentId = 256 Then
                        FolderId += 1
                        ContentId = 0
                    End If
                Next
                TimerPBRefresh.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as folder upload, but the folder is added once with the starting IDs from
    ''' FolderFileIdDialog. Unlike DMX file upload, nothing is incremented here.
    ''' </summary>
    Private Sub UploadDMXFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UploadDMXFolderToolStripMenuItem.Click
        Dim ContentId As Integer = 0
        Dim FolderId As Integer = 0
        Dim openFolderDialog As New FolderBrowserDialog()
        openFolderDialog.SelectedPath = lastFolderPath
        Dim result = openFolderDialog.ShowDialog()
        Dim TargetFilePath As String
        Dim FileName As String
        Dim FolderName As String
        Dim Overwrite As Boolean
        If result = Windows.Forms.DialogResult.OK Then
            Dim Dialog As New FolderFileIdDialog
            Dialog.ShowDialog()
            ContentId = Convert.ToInt32(Dialog.numFile.Value)
            FolderId = Convert.ToInt32(Dialog.numFolder.Value)
            lastFolderPath = openFolderDialog.SelectedPath
            GetFTPFileList()
            m_FTP_Abort = False
            Try
                AxFtp1.Login(PB_IP, PB_FTP_User, PB_FTP_Password, "", PB_FTP_Port)
            Catch ex As Exception
                Sellaza.Tools.Ui.MsgBox.Show(ex.ToString, "FTP Connection Failed!", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                Exit Sub
            End Try
            FolderName = System.IO.Path.GetFileName(lastFolderPath)
            Overwrite = False
            If m_DirList.Contains(FolderName) Then
                If Overwrite = False Then
                    If Sellaza.Tools.Ui.MsgBox.Show("Do you wish to overwrite this Directory?" & vbNewLine & lastFolderPath, "Directory Exists!", MessageBoxButtons.OKCancel, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                        Try
                            AxFtp1.Directory = ""
                            AxFtp1.MakeDirectory(FolderName)
                            AxFtp1.Directory = FolderName
                            For Each safeFileName As String In Directory.GetFiles(lastFolderPath)
                                TargetFilePath = Path.GetFullPath(safeFileName)
                                FileName = Path.GetFileName(safeFileName)
                                AxFtp1.Store(FileName, TargetFilePath, 0, 0)
                            Next
                        Catch ex As Exception
                        End Try
                    End If

                Else
                    Try
                        AxFtp1.Directory = ""
                        AxFtp1.MakeDirectory(FolderName)
                        AxFtp1.Directory = FolderName
                        For Each safeFileName As String In Directory.GetFiles(lastFolderPath)
                            TargetFilePath = Path.GetFullPath(safeFileName)
                            FileName = Path.GetFileName(safeFileName)
                            AxFtp1.Store(FileName, TargetFilePath, 0, 0)
                        Next
                    Catch ex As Exception
                    End Try
                End If
            Else
                Try
                    AxFtp1.Directory = ""
                    AxFtp1.MakeDirectory(FolderName)
                    AxFtp1.Directory = FolderName
                    For Each safeFileName As String In Directory.GetFiles(lastFolderPath)
                        TargetFilePath = Path.GetFullPath(safeFileName)
                        FileName = Path.GetFileName(safeFileName)
                        AxFtp1.Store(FileName, TargetFilePath, 0, 0)
                    Next
                Catch ex As Exception
                End Try
            End If
            If lastSelectedNode Is Nothing Then
                PBAutomation.AutoAddContentFolderFromLocalNodeWithIdW(PB_FTP_Root & "\" & FolderName, FolderId, ContentId)
            Else
                PBAutomation.AutoAddContentFolderFromLocalNodeToFolderWithIdW(PB_FTP_Root & "\" & FolderName, lastSelectedNode.Text, FolderId, ContentId)
            End If

            TimerPBRefresh.Start()
        End If
    End Sub

    Private Sub AxFtp1_Progress(sender As Object, e As _IFtpEvents_ProgressEvent) Handles AxFtp1.Progress
        If e.status = StatusConstants.stIdle Then
            Select Case e.ftpCmd
                Case CommandConstants.cmdLogin

            End Select
        ElseIf e.status = StatusConstants.stInTransfer Then
            ' Computed before the size check, so a zero size yields a non-finite Double instead of
            ' throwing. Example: count 512 of size 2048 gives 0.25 and a bar value of 25.
            Dim percent As Double = e.count / e.size
            If e.size <> 0 Then
                ProgressBar1.Value = CInt(percent * 100)
                ProgressBar1.Style = ProgressBarStyle.Blocks
                Me.Invalidate()
                ' Pumps messages during the transfer so the window repaints and a Button1 click
                ' can be handled mid-transfer.
                Application.DoEvents()
            End If
            ' A finished transfer resets the bar to empty.
            If percent = 1 Then ProgressBar1.Value = 0
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The flag is set before aborting. It is what stops the upload handlers from adding the
        ' files once their FTP loop returns.
        m_FTP_Abort = True
        AxFtp1.Abort()
        ProgressBar1.Value = 0
    End Sub

    Private Sub SetFileFolderIDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetFileFolderIDToolStripMenuItem.Click
        ' Centres the dialog on the pointer. When its top would fall above the screen's top edge,
        ' the centre is moved down to half the dialog height. Example: height 200 and pointer Y 60
        ' give 60 - 100 < 0, so Y becomes 100 and the top lands at 0. The horizontal position is
        ' not adjusted.
        Dim position As Point = MousePosition
        Dim Dialog As New FolderFileIdDialog
        Dialog.StartPosition = FormStartPosition.Manual
        If position.Y - Dialog.Height / 2 < 0 Then
            position = New Point(position.X, CInt(Dialog.Height / 2))
        End If
        Dialog.Location = New Point(CInt(position.X - Dialog.Width / 2), CInt(position.Y - Dialog.Height / 2))
        Dialog.ShowDialog()
        ' Read whatever way the dialog closed, so closing it without confirming still applies the
        ' values it shows.
        Dim FolderId As Integer = Convert.ToInt32(Dialog.numFolder.Value)
        Dim ContentId As Integer = Convert.ToInt32(Dialog.numFile.Value)
        If lastSelectedNode IsNot Nothing Then
            Dim deserializeName As String = lastSelectedNode.Name
            ' Resolves the path as DeleteMediaFromProject does. Folder nodes keep their trailing
            ' "\", since no backslashes are stripped here.
            If IsNumeric(deserializeName) Then
                If PBAutomation.PBA_ProjectItemCollection.Contains(deserializeName) Then
                    Try
                        deserializeName = CType(PBAutomation.PBA_ProjectItemCollection.Item(deserializeName), PBProjectItem).ProjectPath
                        If deserializeName.Contains("\") Then
                            Dim stringSteps() As String = deserializeName.Split("\")
                            deserializeName = ""
                            For j As Integer = 1 To stringSteps.Length - 1
                                If j < stringSteps.Length - 1 Then
                                    deserializeName += stringSteps(j) & "\"
                                Else : deserializeName += stringSteps(j)
                                End If
                            Next
                        End If

                        PBAutomation.AutoSetContentIdW(deserializeName, FolderId, ContentId)
                    Catch ex As Exception

                    End Try
                    TimerPBRefresh.Start()
                    Exit Sub
                End If
            Else
                Try
                    If deserializeName.Contains("\") Then
                        Dim stringSteps() As String = deserializeName.Split("\")
                        deserializeName = ""
                        For j As Integer = 1 To stringSteps.Length - 1
                            If j < stringSteps.Length - 1 Then
                                deserializeName += stringSteps(j) & "\"
                            Else : deserializeName += stringSteps(j)
                            End If
                        Next
                    End If
                    PBAutomation.AutoSetContentIdW(deserializeName, FolderId, ContentId)
                Catch ex As Exception

                End Try
                TimerPBRefresh.Start()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the automation module to save the current project. The tree is not refreshed
    ''' afterwards.
    ''' </summary>
    Private Sub btnSaveProject_Click(sender As Object, e As EventArgs) Handles btnSaveProject.Click
        PBAutomation.AutoSaveProject()
    End Sub
End Class
