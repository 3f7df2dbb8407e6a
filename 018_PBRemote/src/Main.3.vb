' Receives status packets from remote machines as string arrays and keeps two keyed collections
' current: ControlCol holds the items drawn on the form, and DalneLioIPCol holds addresses heard
' from in the last 8 seconds, which later decides how Connect and the context menu behave. Connect
' opens the remote-screen viewer for one address and records it in lastIP, which the menu handlers
' then use as the target of their UDP commands. A timer pass drops stale entries even when no
' packets arrive. Repaints are requested through Invalidate, throttled while packets stream in.
' Context-menu entries follow the one selected item on the current page.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports Sellaza.Tools.Settings
Imports System.Threading
Imports System.Net.Sockets
Imports System.Collections.Concurrent
Imports System.Net.NetworkInformation
Imports System.Management
Imports System.Drawing.Text
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Private Sub NewStatusInfo(ByVal sender As Object, ByVal _info As Object)
        ' The sender passes an Object that must hold a String array; the late-bound assignment
        ' throws if it holds anything else.
        Dim Info() As String = _info
        'Info(0) ClientName
        'Info(1) ClientIP
        'Info(2) ClientPort
        'Info(3) ServerIP
        'Info(4) ServerPort
        'Info(5) Multicast
        'Info(6) MulticastIsMemberOfGroup
        'Info(7) TransferProgress
        'Info(8) PB State
        'Info(9) GPU Driver
        'Info(10) VideoChromSubsampling
        'Info(11) OperatingSystem
        'Info(12) size on disk

        If (CurrentIp = Info(1).ToString Or CurrentIp = Info(3).ToString) AndAlso Info.Length > 11 AndAlso (Info(11).ToString.ToLower = "win7" Or Info(11).ToString.ToLower = "win8.1") Then

            ' Reached only when the packet comes from the machine currently viewed (CurrentIp
            ' matches the client or server field) and it reports win7 or win8.1 in any letter
            ' case; the fullscreen states "Client F" and "Master F" then show the warning label
            ' over the viewer.
            If Info(8) = "Client F" Or Info(8) = "Master F" Then
                ' The label is placed only while it is hidden and the viewer is up, so repeated
                ' packets do not move it again.
                If Not lblInfo.Visible And VNCViewer.Visible Then
                    ' Centres the label on the form, e.g. a form 1000 wide and a label 200 wide
                    ' give X = 500 - 100 = 400.
                    lblInfo.Location = New Point(Me.Width / 2 - lblInfo.Width / 2, Me.Height / 2 - lblInfo.Height / 2)
                    lblInfo.Show()
                    lblInfo.BringToFront()
                End If
            Else
                ' Any other state from the viewed machine hides the label; packets from other
                ' machines leave it unchanged.
                lblInfo.Hide()
            End If
        End If

        ' The full array goes to the server control before the local collections are updated.
        ServerControl1.NewStatusInfo(sender, Info)

        'Add PB Status Info to controlcollection objects
        ' -1 means neither address is a known agent. Otherwise it holds the field index, 1 or 3,
        ' whose value is the ControlCol key.
        Dim ipField As Integer = -1

        'Detect if Ip is in agents list
        If ControlCol.Contains(Info(1)) And Info(1) <> "" Then
            ipField = 1
        End If
        ' Checked after the client field, so when both addresses are known agents the server
        ' field, index 3, wins.
        If ControlCol.Contains(Info(3)) And Info(3) <> "" Then
            ipField = 3
        End If
        If ipField = 1 Or ipField = 3 Then

            ' Copies OS, mode, GPU and disk size from indices 11, 8, 9 and 12 onto the drawn item;
            ' the mode later decides which context-menu entries are enabled.
            CType(ControlCol(Info(ipField)), ControlItem).OS_Name = Info(11)
            CType(ControlCol(Info(ipField)), ControlItem).PB_Mode = Info(8)
            CType(ControlCol(Info(ipField)), ControlItem).GPU_Name = Info(9)
            CType(ControlCol(Info(ipField)), ControlItem).SizeOnDisc = Info(12)
        End If

        'Add IP to MenuIP List
        If Not DalneLioIPCol.Contains(Info(1)) Or Not DalneLioIPCol.Contains(Info(3)) Then
            If Info(1) = "" Or Info(1) = "0.0.0.0" Then
                If Info(3) <> "" Then
                    If Not DalneLioIPCol.Contains(Info(3)) Then

                        ' A new entry stores the OS once; later packets refresh only PBState and
                        ' LastPacket, so an existing entry keeps its first OS value.
                        Dim nMenuIPitem As New MenuIPitem
                        nMenuIPitem.IP = Info(3)
                        nMenuIPitem.OS = Info(11)
                        nMenuIPitem.PBState = Info(8)
                        nMenuIPitem.LastPacket = Now
                        DalneLioIPCol.Add(nMenuIPitem, Info(3))
                    Else
                        CType(DalneLioIPCol(Info(3)), MenuIPitem).PBState = Info(8)
                        CType(DalneLioIPCol(Info(3)), MenuIPitem).LastPacket = Now
                    End If
                End If

            Else
                If Not DalneLioIPCol.Contains(Info(1)) Then

                    Dim nMenuIPitem As New MenuIPitem
                    nMenuIPitem.IP = Info(1)
                    nMenuIPitem.OS = Info(11)
                    nMenuIPitem.PBState = Info(8)
                    nMenuIPitem.LastPacket = Now
                    DalneLioIPCol.Add(nMenuIPitem, Info(1))
                Else
                    CType(DalneLioIPCol(Info(1)), MenuIPitem).PBState = Info(8)
                    CType(DalneLioIPCol(Info(1)), MenuIPitem).LastPacket = Now

                End If
            End If

        End If

        ' Entries silent for more than 8 seconds are dropped on every packet; tchecksites_Tick
        ' applies the same rule when no packets come in.
        For Each mipitem As MenuIPitem In DalneLioIPCol
            If Now > mipitem.LastPacket.AddSeconds(8) Then

                    DalneLioIPCol.Remove(mipitem.IP)
            End If
        Next

        ' Limits repaints to at most one per second however fast packets arrive, e.g. with the
        ' last repaint at 12.4 s, a packet at 13.2 s does not repaint but one at 13.5 s does.
        If LastInvalidate.AddMilliseconds(1000) < Now Then

            LastInvalidate = Now
            Me.Invalidate()
        End If
    End Sub
    'Start Pandoras Box Taskmanager on remote PC
    Private Sub StartTaskmanagerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartTaskmanagerToolStripMenuItem.Click
        ' Sent to lastIP, the address of the last connection made through Connect.
        UDPSender.UDPSendPBStartTaskManager(lastIP)
    End Sub
    'refresh viewservice frame
    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        ' Errors from the refresh request are ignored, so a dropped connection does not raise from
        ' the menu.
        Try
            VNCViewer.RequestRefresh()
        Catch ex As Exception
        End Try
    End Sub
    'Disconnect ViewServer client
    Private Sub QDisconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QDisconnectToolStripMenuItem.Click
        VNCDisconnect()
    End Sub
    Private Sub VNCDisconnect()
        ' Clearing CurrentIp stops NewStatusInfo from matching status packets to a viewed machine.
        CurrentIp = ""
        VNCViewer.Hide()
        ' The viewer is hidden even when it was not connected; Disconnect is called only on a live
        ' connection.
        If VNCViewer.Connected Then
            VNCViewer.Disconnect()
        End If
        Me.Invalidate()
    End Sub
    Private Sub Main_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the view-mode label 175 pixels from the right edge at a fixed top of 7 after every
        ' resize.
        lblViewMode.Location = New Point(Me.Width - 175, 7)
        lblViewMode.BringToFront()
    End Sub
    Private Sub CTRLAToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Declares no Handles clause, so it runs only when attached with AddHandler.
        VNCViewer.SendCAD()
    End Sub

    ''' <summary>
    ''' Runs on the tVNCRefresh timer and asks for a new frame only while connected; any error is
    ''' ignored.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles tVNCRefresh.Tick
        Try
            If VNCViewer.Connected Then

                VNCViewer.RequestRefresh()

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub SetTimeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetTimeToolStripMenuItem.Click
        If SetupDateTimeDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The timezone goes first and the time half a second later, each as a comma-separated
            ' command prefixed with the target address; the sleep blocks the UI thread for that
            ' half second.
            UDPSender.UDPSendPB(lastIP & ",PBSetTimezone," & SetupDateTimeDialog.TimeZonestr)
            Thread.Sleep(500)
            UDPSender.UDPSendPB(lastIP & ",PBSetTime," & SetupDateTimeDialog.TimeStr)

        End If
    End Sub
    Private Sub SetTimeAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetTimeAllToolStripMenuItem.Click
        If SetupDateTimeDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' Same order and pause, but the commands carry no address and use the All variants.
            UDPSender.UDPSendPB("PBSetTimezoneAll," & SetupDateTimeDialog.TimeZonestr)
            Thread.Sleep(500)
            UDPSender.UDPSendPB("PBSetTimeAll," & SetupDateTimeDialog.TimeStr)

        End If
    End Sub
    Private Sub ResetIPListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetIPListToolStripMenuItem.Click
        If Sellaza.Tools.Ui.MsgBox.Show("Do you really want to delete all items?", "Reset Connections", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
            ' Clears the saved addresses, the drawn items and the combo list together.
            ' DalneLioIPCol is left as is and keeps refreshing from packets.
            IPcollection.Clear()
            ControlCol.Clear()
            toolcmbIPlist.Items.Clear()
            Me.Invalidate()
        End If
    End Sub
    Private Sub CloseAllClientsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseAllClientsToolStripMenuItem.Click
        UDPSender.UDPSendPBCloseAllClients()
    End Sub

    Private Sub toolcmbIPlist_SelectedIndexChanged(sender As Object, e As EventArgs) Handles toolcmbIPlist.SelectedIndexChanged
        ' An open session is closed and hidden first, with a 200 ms pause on the UI thread, before
        ' Connect opens the newly chosen address.
        If VNCViewer.Connected Then
            VNCViewer.Disconnect()
            VNCViewer.Hide()
            Thread.Sleep(200)
        End If

        Connect(toolcmbIPlist.Text)
    End Sub

    Private Sub Connect(address As String)

        ' Accepts commas as separators, e.g. 192,168,0,5 becomes 192.168.0.5.
        If address.Contains(",") Then
            address = address.Replace(",", ".")

        End If

        ' Set before any check, so status packets from this address are matched to the view even
        ' if the connection is then refused.
        CurrentIp = address

        ArrowToolStripMenuItem.Image = My.Resources.arrow_down
        MoveToolStripMenuItem.Image = My.Resources.move

        Me.Cursor = Cursors.Arrow
        ' Each connect returns the form to click input with the arrow cursor and resets both tool
        ' images.
        InputMode = Main.InputModes.Click

        Dim canconnect As Boolean = False

        ' A machine that is already sending status packets is treated as reachable without a ping.
        ' Only an address missing from DalneLioIPCol is pinged first.
        If DalneLioIPCol.Contains(address) Then

            ' OS is compared case-sensitively with "Win7" here, while NewStatusInfo lowercases it.
            ' Every branch sets canconnect; the question only decides whether a leave-fullscreen
            ' command is sent first.
            If CType(DalneLioIPCol(address), MenuIPitem).OS = "Win7" Then
                If CType(DalneLioIPCol(address), MenuIPitem).PBState = "Client F" Or CType(DalneLioIPCol(address), MenuIPitem).PBState = "Master F" Then
                    If Sellaza.Tools.Ui.MsgBox.Show("Do you wish to take it out of Fullscreen to connect?", "Target System is in FullScreen", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                        UDPSender.UDPSendLeaveFullScreen(address)
                    End If

                    canconnect = True
                Else
                    canconnect = True
                End If
            Else
                canconnect = True
            End If

        Else

            ' Only the address part is pinged; a failed ping ends here with a message and no
            ' connection.
            If IsPingOk(address.GetIpAddress) = True Then
                canconnect = True
            Else
                Sellaza.Tools.Ui.MsgBox.Show("IP Address is not available, VNC connection failed.", "Connection Error", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            End If

        End If

        If canconnect Then
            ' The trimmed address gives the host and the port, which falls back to 5900 when
            ' GetPortOrDefault finds none.
            Dim withPortPart = address.Trim()
            VNCViewer.HostIP = withPortPart.GetIpAddress()
            VNCViewer.Port = withPortPart.GetPortOrDefault(5900)

            ' The viewer fills the form below the 25-pixel top strip and is 60 pixels shorter than
            ' the form.
            VNCViewer.Visible = True
            VNCViewer.Location = New Point(0, 25)
            VNCViewer.Size = New Size(Me.Width, Me.Height - 60)

            ' The connection runs asynchronously; lastIP and tempIP are set right away, before it
            ' is known to succeed.
            VNCViewer.ConnectAsync()

            lastIP = withPortPart
            tempIP = withPortPart


        End If
    End Sub


    ''' <summary>
    ''' Returns True only for a reply whose status is Success, the zero IPStatus value; any other
    ''' status, or an exception thrown by Send, gives False.
    ''' </summary>
    Private Function IsPingOk(ByVal Ip As String) As Boolean
        Try
            m_pingreply = m_ping.Send(Ip, m_pingTimeout)
            If m_pingreply.Status Then
                Return False 'return false 
            End If
            Return True 'else return true
        Catch ex As Exception
            Return False

        End Try
    End Function

    Private Sub toolcmbIPlist_KeyUp(sender As Object, e As KeyEventArgs) Handles toolcmbIPlist.KeyUp
        ' Enter with a non-empty address connects without needing a list selection.
        If e.KeyCode = Keys.Enter And toolcmbIPlist.Text <> "" Then

            Connect(toolcmbIPlist.Text)
        End If
    End Sub

    Private Sub Main_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' Each selected item is asked about in turn; a confirmed one is removed from both
            ' IPcollection and ControlCol, keyed by its IP.
            For Each cntItem As ControlItem In ControlCol
                If cntItem.Selected Then
                    If Sellaza.Tools.Ui.MsgBox.Show("Do really want to delete " & cntItem.IP & "?", "Delete System From View?", MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                        If IPcollection.Contains(cntItem.IP) Then IPcollection.Remove(cntItem.IP)
                        If ControlCol.Contains(cntItem.IP) Then ControlCol.Remove(cntItem.IP)
                    End If
                End If
            Next
            ' The list and view are refreshed once after the loop, whether or not anything was
            ' removed.
            UpdateIPLIst()
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Public counterpart of the Delete-key removal, with no confirmation; an address missing from
    ''' either collection is simply skipped there.
    ''' </summary>
    Public Sub DeleteItem(ItemIP As String)
        If IPcollection.Contains(ItemIP) Then IPcollection.Remove(ItemIP)
        If ControlCol.Contains(ItemIP) Then ControlCol.Remove(ItemIP)
        UpdateIPLIst()
        Me.Invalidate()
    End Sub

    Private Sub ResetMenuAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuAllToolStripMenuItem.Click
        ' Sent with no address, unlike the single reset below.
        UDPSender.UDPSendPBResetMenuAll()

    End Sub

    Private Sub ResetMenuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuToolStripMenuItem.Click
        ' Both reset-menu entries send the same command to lastIP.
        UDPSender.UDPSendPBResetMenu(lastIP)
    End Sub

    Private Sub ResetMenuToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetMenuToolStripMenuItem1.Click
        UDPSender.UDPSendPBResetMenu(lastIP)
    End Sub

    Private Sub ResetVNCServerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetVNCServerToolStripMenuItem.Click
        ' Both reset entries likewise send to lastIP.
        UDPSender.UDPSendPBResetVNCServer(lastIP)
    End Sub

    Private Sub ResetVNCServerToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetVNCServerToolStripMenuItem1.Click
        UDPSender.UDPSendPBResetVNCServer(lastIP)
    End Sub

    Private Sub SaveScreenshotToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveScreenshotToolStripMenuItem.Click
        'Get Screen
        Dim dialog As New SaveFileDialog
        Try

            ' The bitmap handle is taken before the dialog opens, so the file holds the frame
            ' shown when the menu was chosen. Any failure is shown in a message box.
            Dim bitmapHandle As IntPtr = VNCViewer.ScreenBitmap
            dialog.Filter = "PNG (*.png)|*.png"
            If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The Using block disposes the image once it is written to the chosen file.
                Using screenImage As System.Drawing.Image = System.Drawing.Image.FromHbitmap(bitmapHandle)
                    screenImage.Save(dialog.FileName)
                End Using
            End If
        Catch ex As Exception
            Sellaza.Tools.Ui.MsgBox.Show("Screenshot could not be saved: " & ex.Message, "Save Screenshot", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub tViewOnly_Tick(sender As Object, e As EventArgs) Handles tViewOnly.Tick
        ' While view-only is checked each tick toggles the label so it blinks; unchecking leaves
        ' it in its last state.
        If ViewerOnlyToolStripMenuItem.Checked Then
            lblViewMode.Visible = Not lblViewMode.Visible
        End If
    End Sub

    Private Sub tchecksites_Tick(sender As Object, e As EventArgs) Handles tchecksites.Tick
        Dim phc As PB_HeathIPitem
        'Med IP List Remove IP if >10sec
        For Each phc In PB_HealthIPCol
            ' Health entries expire after 10 seconds without a new timestamp, and each removal
            ' requests a repaint.
            If Now > phc.TimeStamp.AddMilliseconds(10000) Then
                PB_HealthIPCol.Remove(phc.IP)
                Me.Invalidate()
            End If
        Next

        ' Same 8-second rule as in NewStatusInfo, so the list shrinks even when no packets arrive.
        For Each mipitem As MenuIPitem In DalneLioIPCol
            If Now > mipitem.LastPacket.AddSeconds(8) Then

                DalneLioIPCol.Remove(mipitem.IP)
                Me.Invalidate()
            End If
        Next

    End Sub

    Private Sub EditToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EditToolStripMenuItem1.Click
        Dim SelectedIP As String = ""
        Dim HasSelectedItem As Boolean = False

        ' Only the first selected item is edited.
        For Each cntItem As ControlItem In ControlCol

            If cntItem.Selected Then
                SelectedIP = cntItem.IP
                HasSelectedItem = True
                Exit For
            End If
        Next

        If HasSelectedItem Then
            Dim newdialog As New EditConnectionItemDialog
            newdialog.StartPosition = FormStartPosition.Manual
            Dim point As Point = MousePosition
            ' Centres the dialog on the mouse pointer.
            newdialog.Location = New Point(point.X - (newdialog.Width / 2), point.Y - (newdialog.Height / 2))

            ' LastIP keeps the address the item was found under, separate from the editable IP
            ' text box.
            If ControlCol.Contains(SelectedIP) Then
                newdialog.LastIP = SelectedIP
                newdialog.txtIP.Text = SelectedIP
                newdialog.txtName.Text = CType(ControlCol(SelectedIP), ControlItem).Name
                ' Maps the stored type to the combo text; only Custom also fills the file path and
                ' image.
                Select Case CType(ControlCol(SelectedIP), ControlItem).Type
                    Case ControlItem.ItemTypes.DualServer
                        newdialog.cmbType.Text = "Dual Server"
                    Case ControlItem.ItemTypes.QuadServer
                        newdialog.cmbType.Text = "Quad Server"
                    Case ControlItem.ItemTypes.DualPlayer
                        newdialog.cmbType.Text = "Dual Player"
                    Case ControlItem.ItemTypes.QuadPlayer
                        newdialog.cmbType.Text = "Quad Player"
                    Case ControlItem.ItemTypes.Workstation
                        newdialog.cmbType.Text = "Workstation"
                    Case ControlItem.ItemTypes.PC
                        newdialog.cmbType.Text = "PC"
                    Case ControlItem.ItemTypes.Laptop
                        newdialog.cmbType.Text = "Laptop"
                    Case ControlItem.ItemTypes.CompactPlayer
                        newdialog.cmbType.Text = "Compact Player"
                    Case ControlItem.ItemTypes.Custom
                        newdialog.cmbType.Text = "Custom"
                        newdialog.txtFile.Text = CType(ControlCol(SelectedIP), ControlItem).TypeCustomFile
                        newdialog.customImage = CType(ControlCol(SelectedIP), ControlItem).TypeImage
                End Select

                ' FTP settings are copied in as text, the port via ToString.
                newdialog.txtFTPPort.Text = CType(ControlCol(SelectedIP), ControlItem).FtpPort.ToString
                newdialog.txtFtpRoot.Text = CType(ControlCol(SelectedIP), ControlItem).FtpRoot
                newdialog.txtFtpUser.Text = CType(ControlCol(SelectedIP), ControlItem).FtpUser
                newdialog.txtFtpPassword.Text = CType(ControlCol(SelectedIP), ControlItem).FtpPassword

                newdialog.ShowDialog()


            End If
        End If
    End Sub


    Private Sub RClick_Opening(sender As Object, e As CancelEventArgs) Handles RClick.Opening
        Dim FoundSelectedItem As Boolean = False

        For Each cntItem As ControlItem In ControlCol
            ' Only a selected item on the page shown in PagesToolStripComboBox counts; selected
            ' items on other pages are treated as no selection.
            If cntItem.Page = PagesToolStripComboBox.Text AndAlso cntItem.Selected Then
                FoundSelectedItem = True
                AddToolStripMenuItem.Visible = False
                EditToolStripMenuItem1.Enabled = True

                EditToolStripMenuItem1.Visible = True
                PandorasBoxToolStripMenuItem1.Visible = True
                ConnectToolStripMenuItem1.Visible = True
                UploadMediaToolStripMenuItem.Visible = True
                SetDMXStartAdressToolStripMenuItem.Visible = True
                SaveProjectToolStripMenuItem.Visible = True
                FTPClientToolStripMenuItem1.Visible = True
                EnterFullscreenToolStripMenuItem.Visible = True
                LeaveFullscreenToolStripMenuItem.Visible = True


                ToolStripSeparator21.Visible = False
                ToolStripSeparator19.Visible = True
                ToolStripSeparator15.Visible = True
                ToolStripSeparator11.Visible = True
                ToolStripSeparator10.Visible = True
                ToolStripSeparator9.Visible = True

                ' Network actions are enabled only for an address heard from in the last 8
                ' seconds.
                If DalneLioIPCol.Contains(cntItem.IP) Then
                    ConnectToolStripMenuItem1.Enabled = True
                    FTPClientToolStripMenuItem1.Enabled = True
                    ' Fullscreen entries need a Master or Client mode, plain or with the F or W
                    ' suffix, e.g. "Client W" enables them.
                    If cntItem.PB_Mode = "Master" Or cntItem.PB_Mode = "Master F" Or cntItem.PB_Mode = "Master W" Or cntItem.PB_Mode = "Client" Or cntItem.PB_Mode = "Client F" Or cntItem.PB_Mode = "Client W" Then
                        EnterFullscreenToolStripMenuItem.Enabled = True
                        LeaveFullscreenToolStripMenuItem.Enabled = True
                    Else
                        EnterFullscreenToolStripMenuItem.Enabled = False
                        LeaveFullscreenToolStripMenuItem.Enabled = False
                    End If

                    ' DMX start address, upload and project save need a Master mode, e.g. "Client
                    ' F" leaves them disabled.
                    If cntItem.PB_Mode = "Master" Or cntItem.PB_Mode = "Master F" Or cntItem.PB_Mode = "Master W" Then


                        SetDMXStartAdressToolStripMenuItem.Enabled = True
                        UploadMediaToolStripMenuItem.Enabled = True
                        SaveProjectToolStripMenuItem.Enabled = True
                    Else
                        SetDMXStartAdressToolStripMenuItem.Enabled = False
                        UploadMediaToolStripMenuItem.Enabled = False
                        SaveProjectToolStripMenuItem.Enabled = False
                    End If
                Else
                    UploadMediaToolStripMenuItem.Enabled = False
                    ConnectToolStripMenuItem1.Enabled = False
                    SetDMXStartAdressToolStripMenuItem.Enabled = False
                    SaveProjectToolStripMenuItem.Enabled = False
                    FTPClientToolStripMenuItem1.Enabled = False
                    EnterFullscreenToolStripMenuItem.Enabled = False
                    LeaveFullscreenToolStripMenuItem.Enabled = False
                End If


                Exit For 'Mit .Selected ist nur ein element erlaubt
            End If
        Next
        ' With no selection only Add and its separator are shown; every item-specific entry is
        ' disabled and hidden.
        If FoundSelectedItem = False Then
            AddToolStripMenuItem.Enabled = True
            EditToolStripMenuItem1.Enabled = False
            ConnectToolStripMenuItem1.Enabled = False
            UploadMediaToolStripMenuItem.Enabled = False
            SetDMXStartAdressToolStripMenuItem.Enabled = False
            SaveProjectToolStripMenuItem.Enabled = False
            FTPClientToolStripMenuItem1.Enabled = False
            EnterFullscreenToolStripMenuItem.Enabled = False
            LeaveFullscreenToolStripMenuItem.Enabled = False
            AddToolStripMenuItem.Visible = True
            EditToolStripMenuItem1.Visible = False
            PandorasBoxToolStripMenuItem1.Visible = False
            ConnectToolStripMenuItem1.Visible = False
            UploadMediaToolStripMenuItem.Visible = False
            SetDMXStartAdressToolStripMenuItem.Visible = False
            SaveProjectToolStripMenuItem.Visible = False
            FTPClientToolStripMenuItem1.Visible = False
            EnterFullscreenToolStripMenuItem.Visible = False
            LeaveFullscreenToolStripMenuItem.Visible = False
            ToolStripSeparator21.Visible = True
            ToolStripSeparator19.Visible = False
            ToolStripSeparator15.Visible = False
            ToolStripSeparator11.Visible = False
            ToolStripSeparator10.Visible = False
            ToolStripSeparator9.Visible = False
        End If
    End Sub

    Private Sub ConnectToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ConnectToolStripMenuItem1.Click

        Dim SelectedIP As String = ""

        ' Connects to the first selected item in ControlCol, whatever page it is on.
        For Each cntItem As ControlItem In ControlCol

            If cntItem.Selected Then
                SelectedIP = cntItem.IP
                Connect(SelectedIP)
                Exit For
            End If
        Next

    End Sub

    Private Sub MultiViewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MultiViewToolStripMenuItem.Click
        MultiViewDialog.ShowDialog()
    End Sub

    Private Sub tscViewMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tscViewMode.SelectedIndexChanged
        ' Any other text leaves the viewers' visibility as it is; the form is repainted either
        ' way.
        Select Case tscViewMode.Text

            Case "Overview"
                For Each vnci As VNCViewerItem In VNCViewers.VNCCollection
                    vnci.VNCViewer.Visible = False
                Next
            Case "Multi-View"
                For Each vnci As VNCViewerItem In VNCViewers.VNCCollection
                    vnci.VNCViewer.Visible = True
                Next

        End Select
        Me.Invalidate()
    End Sub

    Private Sub AddToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles AddToolStripMenuItem.Click
        Dim newdialog As New NewConnectionDialog
        Dim point As Point = MousePosition
        ' itemlocation gets the raw pointer position, before the clamp below changes point.
        newdialog.itemlocation = point
        newdialog.StartPosition = FormStartPosition.Manual

        ' Keeps the dialog's top on screen, e.g. height 300 and pointer Y 100 give 100 - 150 < 0,
        ' so Y becomes 150 and the top lands at 0.
        If point.Y - (newdialog.Height / 2) < 0 Then
            point = New Point(point.X, (newdialog.Height / 2))
        End If

        newdialog.Location = New Point(point.X - (newdialog.Width / 2), point.Y - (newdialog.Height / 2))
        newdialog.ShowDialog()
    End Sub

    Private Sub UploadMediaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UploadMediaToolStripMenuItem.Click
        For Each cntItem As ControlItem In ControlCol
            If cntItem.Selected Then
                Dim StrickIP As String = cntItem.IP
                Dim point As Point = MousePosition
                ' The upload form gets the address and FTP root, user, password and port stored on
                ' the first selected item.
                Dim ftp As New FtpMediaUploadForm(cntItem.IP, cntItem.FtpRoot, cntItem.FtpUser, cntItem.FtpPassword, cntItem.FtpPort)

                ftp.StartPosition = FormStartPosition.Manual

                ' Same top clamp as the add dialog.
                If point.Y - (ftp.Height / 2) < 0 Then
                    point = New Point(point.X, (ftp.Height / 2))
                End If

                ftp.Location = New Point(point.X - (ftp.Width / 2), point.Y - (ftp.Height / 2))

                ftp.ShowDialog()
                Exit For
            End If

        Next
    End Sub

    Private Sub SaveProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveProjectToolStripMenuItem.Click

        Dim SelectedIP As String = ""
        For Each cntItem As ControlItem In ControlCol
            If cntItem.Selected Then
                SelectedIP = cntItem.IP
                ' Reads the IP back through the collection key, so the key must match the item's
                ' IP.
                Dim IP As String = CType(ControlCol(SelectedIP), ControlItem).IP
                Dim domainNumber As Integer = 11259375
                PBAutomation.AutoInitializeTCP(IP, domainNumber, False)
                'WAITFORCONNECT Save Project
                Me.Cursor = Cursors.WaitCursor
                Dim starttime As Date = Now
                ' Polls AutoGetIsConnected in a tight loop on the UI thread for up to 10 seconds;
                ' on timeout it shows a message, uninitializes and leaves the whole handler.
                Do
                    If Now > starttime.AddSeconds(10) Then
                        Sellaza.Tools.Ui.MsgBox.Show("Could not connect to IP", Nothing, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                        PBAutomation.AutoUnInitialize()
                        Me.Cursor = Cursors.Arrow
                        Exit Sub
                    End If
                Loop Until PBAutomation.AutoGetIsConnected()


                starttime = Now
                ' The connection stays open for 2 seconds after the save command, then
                ' AutoUnInitialize closes it and the cursor returns to the arrow.
                PBAutomation.AutoSaveProject()

                Threading.Thread.Sleep(2000)
                PBAutomation.AutoUnInitialize()
                Me.Cursor = Cursors.Arrow
                Exit For
            End If
        Next

    End Sub

End Class
