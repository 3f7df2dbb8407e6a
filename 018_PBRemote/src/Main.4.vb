' Main-form menu and toolbar handlers for a set of remote systems held in ControlCol, keyed by IP.
' They set a DMX start address over a TCP automation link, prefill the FTP client and send UDP
' commands such as fullscreen, start, close and standby to the selected system, lastIP or
' CurrentIp. Other handlers manage pages and project files. The adapter region merges
' NetworkInterface and WMI data into keyed collections and fills IPList, which GetAdapterIp and
' GetAdapterIpEXT read, so GetIPlist must run before them. Choosing an adapter rebinds the UDP
' sender and receiver to its address.
Imports AxViewerX
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "FTP Client"

    ''' <summary>
    ''' Acts on the first selected item only: the method returns after configuring it. Nothing
    ''' happens when no item is selected, or when the dialog is closed without OK.
    ''' </summary>
    Private Sub SetDMXStartAdressToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetDMXStartAdressToolStripMenuItem.Click
        ' DMXStartIP is set from the selected item and then used as the key to fetch that same
        ' item from ControlCol again.
        Dim DMXStartIP As String = ""
        Dim DMXStartDialog As SetupDmxStartDialog


        For Each item As ControlItem In ControlCol
            If item.Selected Then
                DMXStartIP = item.IP
                Dim pos As Point = MousePosition
                DMXStartDialog = New SetupDmxStartDialog
                DMXStartDialog.StartPosition = FormStartPosition.Manual
                ' The dialog is centred on the mouse. If its top edge would go above y = 0, the
                ' centre is moved down to half the height. For example, with height 200 and the
                ' mouse at y 50, 50 - 100 < 0, so y becomes 100 and the top lands at 0. The X
                ' position and the bottom edge are not clamped.
                If pos.Y - DMXStartDialog.Height / 2 < 0 Then
                    pos = New Point(pos.X, CInt(DMXStartDialog.Height / 2))
                End If
                DMXStartDialog.Location = New Point(CInt(pos.X - DMXStartDialog.Width / 2), CInt(pos.Y - DMXStartDialog.Height / 2))
                If DMXStartDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                ' The numeric controls are read after the dialog closes with OK.
                Dim Channel As Integer = CInt(DMXStartDialog.numChannel.Value)
                Dim Subnet As Integer = CInt(DMXStartDialog.numSubnet.Value)
                Dim Universe As Integer = CInt(DMXStartDialog.numUniverse.Value)
                ' Opens the TCP automation link to the item's IP, passing a fixed numeric argument
                ' and False.
                PBAutomation.AutoInitializeTCP(CType(ControlCol(DMXStartIP), ControlItem).IP, 11259375, False)
                Me.Cursor = Cursors.WaitCursor
                Dim startTime As Date = Now
                ' Polls AutoGetIsConnected in a tight loop on the UI thread, so the form does not
                ' repaint while it waits. After 10 seconds it reports the failure, uninitializes
                ' the link and restores the cursor before leaving.
                Do
                    If Now > startTime.AddSeconds(10) Then
                        Sellaza.Tools.Ui.MsgBox.Show("Could not connect to IP")
                        PBAutomation.AutoUnInitialize()
                        Me.Cursor = Cursors.Arrow
                        Exit Sub
                    End If
                Loop Until PBAutomation.AutoGetIsConnected()
                startTime = Now

                ' The dialog channel is 1-based and is passed zero-based: channel 1 is sent as 0.
                ' The first argument is the site id 1.
                PBAutomation.AutoSetSiteDmxAddressById(1, Channel - 1, Subnet, Universe)
                PBAutomation.AutoSaveProject()
                ' Keeps the link open for two seconds after the save request before tearing it
                ' down.
                Thread.Sleep(2000)
                PBAutomation.AutoUnInitialize()

                Me.Cursor = Cursors.Arrow
                Exit Sub
            End If
        Next
    End Sub
    Private Sub FTPClientToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FTPClientToolStripMenuItem.Click
        FTPClient.Show()
    End Sub
    ''' <summary>
    ''' Unlike the DMX handler this loop has no Exit. With several items selected, the FTP client
    ''' ends up filled from the last selected one.
    ''' </summary>
    Private Sub FTPClientToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FTPClientToolStripMenuItem1.Click
        Dim FTPIP As String = ""

        For Each item As ControlItem In ControlCol
            If item.Selected Then
                FTPIP = item.IP
                Dim pos As Point = MousePosition
                ' Centres the window on the mouse without any screen-edge clamping.
                FTPClient.Location = New Point(CInt(pos.X - FTPClient.Width / 2), CInt(pos.Y - FTPClient.Height / 2))
                FTPClient.Show()
                ' Fills the connection fields after Show, and UpdateFTPRoot runs last so it sees
                ' the new IP, user, password and port.
                FTPClient.txtIP.Text = CType(ControlCol(FTPIP), ControlItem).IP
                FTPClient.txtUser.Text = CType(ControlCol(FTPIP), ControlItem).FtpUser
                FTPClient.txtPassword.Text = CType(ControlCol(FTPIP), ControlItem).FtpPassword
                FTPClient.txtPort.Text = CType(ControlCol(FTPIP), ControlItem).FtpPort.ToString
                FTPClient.UpdateFTPRoot()
            End If
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Loads a .pbr project through ListIP_INI.ReadINI. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub LoadSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadSettingsToolStripMenuItem.Click
        Dim OFD As New OpenFileDialog
        OFD.Filter = "PB Remote Projects (*.pbr)|*.pbr"
        If OFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ListIP_INI.ReadINI(OFD.FileName.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Writes the current project to the chosen .pbr file through ListIP_INI.WriteINI.
    ''' </summary>
    Private Sub SaveSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveSettingsToolStripMenuItem.Click
        Dim SFD As New SaveFileDialog
        SFD.Filter = "PB Remote Projects (*.pbr)|*.pbr"
        If SFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ListIP_INI.WriteINI(SFD.FileName.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Each timer tick sends one status request, so the request rate follows the timer interval.
    ''' </summary>
    Private Sub tCheckStatus_Tick(sender As Object, e As EventArgs) Handles tCheckStatus.Tick
        UDPSender.UDPSendStatusRequest()
    End Sub

    ''' <summary>
    ''' Only the first selected item is targeted. With no selection nothing is sent.
    ''' </summary>
    Private Sub EnterFullscreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnterFullscreenToolStripMenuItem.Click
        Dim selectedIP As String = ""
        Dim hasSelection As Boolean = False

        For Each item As ControlItem In ControlCol
            If item.Selected Then
                selectedIP = item.IP
                hasSelection = True
                Exit For
            End If
        Next

        If hasSelection Then
            UDPSender.UDPSendEnterFullScreen(selectedIP)
        End If
    End Sub

    ''' <summary>
    ''' Same selection rule as entering fullscreen: first selected item only, nothing sent without a
    ''' selection.
    ''' </summary>
    Private Sub LeaveFullscreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LeaveFullscreenToolStripMenuItem.Click
        Dim selectedIP As String = ""
        Dim hasSelection As Boolean = False

        For Each item As ControlItem In ControlCol
            If item.Selected Then
                selectedIP = item.IP
                hasSelection = True
                Exit For
            End If
        Next

        If hasSelection Then
            UDPSender.UDPSendLeaveFullScreen(selectedIP)
        End If
    End Sub

#Region "Toolstrip Stuff"

    Private Sub QDisconnectToolStripMenuItem_MouseDown(sender As Object, e As MouseEventArgs) Handles QDisconnectToolStripMenuItem.MouseDown
        ' The pressed image and crimson text give press feedback, and MouseUp restores the normal
        ' image and colour.
        QDisconnectToolStripMenuItem.Image = My.Resources.Delete_Down
        QDisconnectToolStripMenuItem.ForeColor = Color.Crimson
    End Sub

    Private Sub QDisconnectToolStripMenuItem_MouseUp(sender As Object, e As MouseEventArgs) Handles QDisconnectToolStripMenuItem.MouseUp
        QDisconnectToolStripMenuItem.Image = My.Resources.Delete
        QDisconnectToolStripMenuItem.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
    End Sub

    ''' <summary>
    ''' Arrow and move images are swapped together so only one looks pressed. The cursor and
    ''' InputMode are switched in the same step.
    ''' </summary>
    Private Sub ArrowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArrowToolStripMenuItem.Click
        ArrowToolStripMenuItem.Image = My.Resources.arrow_down
        MoveToolStripMenuItem.Image = My.Resources.move
        Me.Cursor = Cursors.Arrow
        InputMode = InputModes.Click
    End Sub

    Private Sub MoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveToolStripMenuItem.Click
        MoveToolStripMenuItem.Image = My.Resources.move_down
        ArrowToolStripMenuItem.Image = My.Resources.arrow
        Me.Cursor = Cursors.SizeAll
        InputMode = InputModes.Move
    End Sub

    ''' <summary>
    ''' Alt+M and Alt+R repeat the move and arrow toolbar handlers step for step. A change to either
    ''' pair has to be mirrored in the other.
    ''' </summary>
    Private Sub Main_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Alt Then
            If e.KeyCode = Keys.M Then
                MoveToolStripMenuItem.Image = My.Resources.move_down
                ArrowToolStripMenuItem.Image = My.Resources.arrow
                Me.Cursor = Cursors.SizeAll
                InputMode = InputModes.Move
            End If
            If e.KeyCode = Keys.R Then
                ArrowToolStripMenuItem.Image = My.Resources.arrow_down
                MoveToolStripMenuItem.Image = My.Resources.move
                Me.Cursor = Cursors.Arrow
                InputMode = InputModes.Click
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Repaints after the dialog closes so a page it created is drawn.
    ''' </summary>
    Private Sub CreatePageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreatePageToolStripMenuItem.Click
        Dim diag As New CreatePageDialog
        diag.ShowDialog()
        Me.Invalidate()
    End Sub

    Private Sub PagesToolStripComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PagesToolStripComboBox.SelectedIndexChanged
        ' Repaints so the view follows the newly selected page.
        Me.Invalidate()
    End Sub


    Private Sub DeletePageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeletePageToolStripMenuItem.Click
        ' Removes every item whose Page equals the current page name, then the name itself.
        ' "Default" is re-added when no page is left, so index 0 always exists for the selection
        ' that follows.
        If Sellaza.Tools.Ui.MsgBox.Show("Do you really want to delete page " & PagesToolStripComboBox.Text & "?", "Page Delete", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            For Each item As ControlItem In ControlCol
                If item.Page = PagesToolStripComboBox.Text Then
                    ControlCol.Remove(item.IP)
                End If
            Next
            If PagesToolStripComboBox.Items.Contains(PagesToolStripComboBox.Text) Then
                PagesToolStripComboBox.Items.Remove(PagesToolStripComboBox.Text)
            End If
            If PagesToolStripComboBox.Items.Count = 0 Then
                PagesToolStripComboBox.Items.Add("Default")
            End If
            PagesToolStripComboBox.SelectedIndex = 0
            Me.Invalidate()
        End If
    End Sub

    Private Sub RenamePageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenamePageToolStripMenuItem.Click
        Dim diag As New EditPageDialog
        ' The dialog gets both the editable text and the old name. The repaint runs whatever the
        ' dialog result.
        diag.txtName.Text = PagesToolStripComboBox.Text
        diag.OldPageName = PagesToolStripComboBox.Text
        diag.ShowDialog()
        Me.Invalidate()
    End Sub

    Private Sub PagesToolStripComboBox_KeyDown(sender As Object, e As KeyEventArgs) Handles PagesToolStripComboBox.KeyDown
        ' Delete and Backspace are swallowed so these keys cannot edit the page name typed in the
        ' combo box.
        If e.KeyCode = Keys.Delete Then
            e.SuppressKeyPress = True
        End If

        If e.KeyCode = Keys.Back Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click
        ' After confirmation, clears items, the IP collection, the IP combo and the pages, leaving
        ' the single "Default" page.
        If Sellaza.Tools.Ui.MsgBox.Show("Do really want to create a new project and delete all items?", "New Project", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            ControlCol.Clear()
            IPcollection.Clear()
            toolcmbIPlist.Items.Clear()
            PagesToolStripComboBox.Items.Clear()
            PagesToolStripComboBox.Items.Add("Default")
            PagesToolStripComboBox.Text = "Default"
            ' Forces a collection and waits for finalizers so the cleared items are reclaimed at
            ' once.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Me.Invalidate()
        End If

    End Sub

    Private Sub PBMasterStartToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PBMasterStartToolStripMenuItem1.Click
        ' These start and close commands target lastIP, not the current selection.
        UDPSender.UDPSendPBStartMaster(lastIP)
    End Sub

    Private Sub PBStartClientToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PBStartClientToolStripMenuItem1.Click
        UDPSender.UDPSendPBStartClient(lastIP)
    End Sub

    Private Sub PBCloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PBCloseToolStripMenuItem.Click
        UDPSender.UDPSendPBClose(lastIP)
    End Sub

    Private Sub DeleteSystemToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteSystemToolStripMenuItem.Click
        ' Asks once for each selected item and removes it from both IPcollection and ControlCol by
        ' IP. The IP list and the view are refreshed once after the loop.
        For Each item As ControlItem In ControlCol
            If item.Selected Then
                If Sellaza.Tools.Ui.MsgBox.Show("Do really want to delete " & item.IP & "?", "Delete System From View?", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    If IPcollection.Contains(item.IP) Then IPcollection.Remove(item.IP)
                    If ControlCol.Contains(item.IP) Then ControlCol.Remove(item.IP)
                End If
            End If
        Next
        UpdateIPLIst()
        Me.Invalidate()
    End Sub

    Private Sub ServerControlToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ServerControlToolStripMenuItem1.Click
        ServerControl1.Show()
    End Sub

    Private Sub ToolStripMenuItem3_MouseDown(sender As Object, e As MouseEventArgs) Handles ToolStripMenuItem3.MouseDown
        ' Press feedback: RoyalBlue while held, back to the control text colour on MouseUp.
        ToolStripMenuItem3.ForeColor = Color.RoyalBlue
    End Sub

    Private Sub ToolStripMenuItem3_MouseUp(sender As Object, e As MouseEventArgs) Handles ToolStripMenuItem3.MouseUp
        ToolStripMenuItem3.ForeColor = Color.FromKnownColor(KnownColor.ControlText)
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        ' Sends leave-fullscreen to CurrentIp and does nothing while it is empty.
        If CurrentIp <> "" Then
            UDPSender.UDPSendLeaveFullScreen(CurrentIp)
        End If
    End Sub

    Private Sub RestartMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RestartMasterToolStripMenuItem.Click
        ' Restart is close, a 500 ms pause that blocks the UI thread, then start as master. The
        ' client variant below differs only in the start command.
        UDPSender.UDPSendPBClose(lastIP)
        Thread.Sleep(500)
        UDPSender.UDPSendPBStartMaster(lastIP)
    End Sub

    Private Sub RestartClientToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RestartClientToolStripMenuItem.Click
        UDPSender.UDPSendPBClose(lastIP)
        Thread.Sleep(500)
        UDPSender.UDPSendPBStartClient(lastIP)
    End Sub

    Private Sub tClientWin7FullScreen_Tick(sender As Object, e As EventArgs) Handles tClientWin7FullScreen.Tick
        ' Each tick hides lblInfo whenever the VNC viewer is not visible.
        If VNCViewer.Visible = False Then
            lblInfo.Hide()
        End If
    End Sub

    Private Sub StandbyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StandbyToolStripMenuItem.Click
        ' This variant hides ServerControl1 before asking. The handler below asks without hiding
        ' it.
        ServerControl1.Hide()
        If Sellaza.Tools.Ui.MsgBox.Show("Please confirm to set to Standby " & lastIP, "Standby Server", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            UDPSender.UDPSendPBSleep(lastIP)
        End If
    End Sub

    Private Sub StandbyToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles StandbyToolStripMenuItem1.Click
        If Sellaza.Tools.Ui.MsgBox.Show("Please confirm to set to Standby " & lastIP, "Standby Server", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            UDPSender.UDPSendPBSleep(lastIP)
        End If
    End Sub

    Private Sub StandbyAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StandbyAllToolStripMenuItem.Click
        ServerControl1.Hide()
        ' After confirmation sends one standby command meant for all servers, with no target IP.
        If Sellaza.Tools.Ui.MsgBox.Show("Please confirm to set all PB Servers to Standby!", "Standby All Servers", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            UDPSender.UDPSendPBSleepAll()
        End If
    End Sub
#Region "Getting Adapters"
    ''' <summary>
    ''' Three passes. First, NetworkInterface adapters that are not tunnel or loopback and support
    ''' IPv4 become NetworkAdapter entries keyed by MAC. Second, WMI adds caption, DHCP state, IPv4
    ''' and subnet. Third, the IPv4-keyed and name-keyed collections are built. A failure in listing
    ''' the adapters exits right after the lists are cleared.
    ''' </summary>
    Public Sub GetIPlist()
        Try
            Dim AdapterList() As System.Net.NetworkInformation.NetworkInterface = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            IPList.Clear()
            IPAdapterList.Clear()

            IPAdapterMacList.Clear()

            IPAdapterIPv4List.Clear()
            IPAdapterNameList.Clear()
            For Each adapter As System.Net.NetworkInformation.NetworkInterface In AdapterList
                ' Errors for one adapter are swallowed so the remaining adapters are still
                ' processed.
                Try
                    If adapter.NetworkInterfaceType <> Net.NetworkInformation.NetworkInterfaceType.Tunnel And _
                        adapter.NetworkInterfaceType <> Net.NetworkInformation.NetworkInterfaceType.Loopback Then
                        If adapter.Supports(Net.NetworkInformation.NetworkInterfaceComponent.IPv4) Then
                            Dim nadapt As New NetworkAdapter
                            nadapt.Name = adapter.Name
                            nadapt.Description = adapter.Description
                            nadapt.MacAddress = adapter.GetPhysicalAddress.ToString
                            Dim properties As Net.NetworkInformation.IPv4InterfaceProperties = adapter.GetIPProperties.GetIPv4Properties
                            If properties Is Nothing Then
                                ' Pindex is -1 when the adapter reports no IPv4 properties.
                                nadapt.Pindex = -1
                            Else
                                ' Stores the interface index byte-swapped on little-endian hosts:
                                ' index 3 becomes 50331648.
                                nadapt.Pindex = Net.IPAddress.HostToNetworkOrder(properties.Index)
                            End If
                            ' The MAC text from PhysicalAddress has no separators. A duplicate MAC
                            ' key makes Add throw, and the per-adapter catch then skips that
                            ' adapter.
                            IPAdapterMacList.Add(nadapt, nadapt.MacAddress)
                        End If
                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception
            Exit Sub
        End Try
        ' WMI reports the MAC with colons, e.g. 00:1A:2B:3C:4D:5E. Joining the parts gives
        ' 001A2B3C4D5E, the same form used as the key above.
        Dim MClass As New System.Management.ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim MCol As System.Management.ManagementObjectCollection = MClass.GetInstances
        For Each adapterConfig As System.Management.ManagementObject In MCol
            Dim mac As String = CStr(adapterConfig.Item("MacAddress"))
            If mac IsNot Nothing Then
                Dim macParts() As String = Strings.Split(mac, ":")
                Dim macBuilder As New System.Text.StringBuilder
                For i As Integer = 0 To macParts.Length - 1
                    macBuilder.Append(macParts(i))
                Next
                mac = macBuilder.ToString
                ' Only IP-enabled configurations whose MAC matches a first-pass adapter are
                ' updated. Only the first entry of IPAddress and of IPSubnet is kept.
                If IPAdapterMacList.Contains(mac) AndAlso CBool(adapterConfig.Item("IPEnabled")) Then
                    DirectCast(IPAdapterMacList.Item(mac), NetworkAdapter).Caption = CStr(adapterConfig.Item("Caption"))
                    DirectCast(IPAdapterMacList.Item(mac), NetworkAdapter).DHCPEnabled = CBool(adapterConfig.Item("DHCPEnabled"))
                    If DirectCast((adapterConfig.Item("IPAddress")), String()) IsNot Nothing Then _
                        DirectCast(IPAdapterMacList.Item(mac), NetworkAdapter).IPv4 = DirectCast((adapterConfig.Item("IPAddress")), String())(0)
                    If DirectCast((adapterConfig.Item("IPSubnet")), String()) IsNot Nothing Then _
                        DirectCast(IPAdapterMacList.Item(mac), NetworkAdapter).SubnetMask = DirectCast((adapterConfig.Item("IPSubnet")), String())(0)
                End If
            End If
        Next

        ' Adapters with no IPv4 from WMI stay out of the IPv4 list. When two adapters share an
        ' address or name, the first one enumerated keeps it.
        For Each netAdapter As NetworkAdapter In IPAdapterMacList
            If netAdapter.IPv4 <> "" Then
                If Not IPAdapterIPv4List.Contains(netAdapter.IPv4) Then IPAdapterIPv4List.Add(netAdapter, netAdapter.IPv4)
            End If
            If netAdapter.Name <> "" Then
                If Not IPAdapterNameList.Contains(netAdapter.Name) Then
                    IPAdapterNameList.Add(netAdapter, netAdapter.Name)
                End If
                If Not IPAdapterList.Contains(netAdapter.Name) Then
                    IPAdapterList.Add(netAdapter.Name)
                End If
            End If
        Next

        ' A synthetic loopback entry is added to all three lists, because the first pass skips
        ' loopback interfaces.
        Dim loopbackAdapter As New NetworkAdapter
        loopbackAdapter.Name = "Loopback Adapter"
        loopbackAdapter.IPv4 = "127.0.0.1"
        If Not IPAdapterIPv4List.Contains("127.0.0.1") Then
            IPAdapterIPv4List.Add(loopbackAdapter, "127.0.0.1")
        End If
        If Not IPAdapterNameList.Contains("Loopback Adapter") Then
            IPAdapterNameList.Add(loopbackAdapter, "Loopback Adapter")
        End If
        If Not IPAdapterList.Contains("Loopback Adapter") Then
            IPAdapterList.Add("Loopback Adapter")
        End If

        Try
            Console.WriteLine(Net.Dns.GetHostEntry(My.Computer.Name).AddressList.Length)
            For i As Integer = 0 To Net.Dns.GetHostEntry(My.Computer.Name).AddressList.Length - 1
                If Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i).AddressFamily <> Net.Sockets.AddressFamily.InterNetworkV6 Then
                    IPList.Add(Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i).ToString)
                    Console.WriteLine(Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i).ToString)
                End If
            Next
            If Not IPList.Contains("127.0.0.1") Then
                IPList.Add("127.0.0.1")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Takes the first non-IPv6 address of the host entry and clears LocalAdapter. If the lookup
    ''' fails, LocalIPString becomes "None". With no non-IPv6 address, LocalIP and LocalIPString are
    ''' left unchanged.
    ''' </summary>
    Public Sub GetLocalIP()
        Try
            For i As Integer = 0 To Net.Dns.GetHostEntry(My.Computer.Name).AddressList.Length - 1
                If Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i).AddressFamily <> Net.Sockets.AddressFamily.InterNetworkV6 Then
                    LocalIP = Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i)
                    LocalIPString = LocalIP.ToString
                    LocalAdapter = ""
                    Exit For
                End If
            Next
        Catch ex As Exception
            LocalIPString = "None"
            LocalAdapter = ""
        End Try
    End Sub

    ''' <summary>
    ''' A known adapter name yields its IPv4. An unknown or empty name falls back to the first
    ''' IPList entry. If parsing fails, for example on an adapter with an empty IPv4, NicAdr is left
    ''' as the caller passed it.
    ''' </summary>
    Public Sub GetAdapterIp(NicAdapterName As String, ByRef NicIP As String, ByRef NicAdr As IPAddress)
        If NicAdapterName <> "" Then
            If IPAdapterNameList.Contains(NicAdapterName) Then
                NicIP = CType(IPAdapterNameList.Item(NicAdapterName), NetworkAdapter).IPv4
                Try
                    NicAdr = IPAddress.Parse(NicIP)
                Catch ex As Exception

                End Try
            Else
                NicIP = IPList.Item(0).ToString
                Try
                    NicAdr = IPAddress.Parse(NicIP)
                Catch ex As Exception

                End Try
            End If
        Else
            NicIP = IPList.Item(0).ToString
            Try
                NicAdr = IPAddress.Parse(NicIP)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Like GetAdapterIp, but also returns Pindex. An unknown name leaves Pindex unchanged. An
    ''' empty name reads Pindex from the entry at index 1 of the name list, or -1 if that lookup
    ''' throws.
    ''' </summary>
    Public Sub GetAdapterIpEXT(NicAdapterName As String, ByRef NicIP As String, ByRef NicAdr As IPAddress, ByRef Pindex As Integer)
        If NicAdapterName <> "" Then
            If IPAdapterNameList.Contains(NicAdapterName) Then
                NicIP = CType(IPAdapterNameList.Item(NicAdapterName), NetworkAdapter).IPv4
                Pindex = CType(IPAdapterNameList.Item(NicAdapterName), NetworkAdapter).Pindex
                Try
                    NicAdr = IPAddress.Parse(NicIP)
                Catch ex As Exception

                End Try
            Else
                NicIP = IPList.Item(0).ToString

                Try
                    NicAdr = IPAddress.Parse(NicIP)
                Catch ex As Exception

                End Try
            End If
        Else

            NicIP = IPList.Item(0).ToString
            Try
                Pindex = CType(IPAdapterNameList.Item(1), NetworkAdapter).Pindex
            Catch ex As Exception
                Pindex = -1
            End Try
            Try
                NicAdr = IPAddress.Parse(NicIP)
            Catch ex As Exception

            End Try
        End If
    End Sub
#End Region

    Private Sub AdapterToolStripComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AdapterToolStripComboBox.SelectedIndexChanged
        ' Runs only while the form is visible, so setting the combo before the form is shown does
        ' not rebind the network.
        If Me.Visible Then
            Dim adapterIP As String = ""
            Dim currentAdrr As IPAddress = Nothing

            ' The "Any(System Selects)" entry maps to an empty adapter name, so the address comes
            ' from the first IPList entry and LocalAdapter is cleared.
            If AdapterToolStripComboBox.Text = "Any(System Selects)" Then

                GetAdapterIp("", adapterIP, currentAdrr)
                LocalIP = currentAdrr
                LocalAdapter = ""

            Else
                GetAdapterIp(AdapterToolStripComboBox.Text, adapterIP, currentAdrr)
                LocalIP = currentAdrr
                LocalAdapter = AdapterToolStripComboBox.Text

            End If

            lblIP.Text = "IP: " & adapterIP

            ' Order matters: the sender is reset, the receiver stopped, then after a one-second
            ' pause the receiver gets the new address and restarts. ServerControl1 rescans last,
            ' over the new binding.
            UDPSender.ResetUDPClientToLocalAdapter()
            UDPReceiverInput.StopRemoting()
            System.Threading.Thread.Sleep(1000)
            UDPReceiverInput.AdapterIP = currentAdrr
            UDPReceiverInput.StartRemoting()
            ServerControl1.ReScan()
        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the designer component container only on an explicit dispose, then lets the
        ' base form release its own resources.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
