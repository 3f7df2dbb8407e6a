' Lists the servers that answer a status request and sends per-server UDP commands to a chosen
' address of each. ReScan and the first Shown event clear the list and send the request. Each
' reply reaches NewStatusInfo as a string array and becomes one row: column 0 is a name, column 1
' the first address and column 3 the second. The menu handlers pick an address per selected row
' with the same fallback pattern and call the matching UDPSender method. Other handlers point the
' VNC viewer on Main at a row or add rows as ControlItem entries in Main's collections.
Imports System.Net
Imports PB_Remote.Helper

Public Class ServerControlForm

    Dim count As Integer = 0

    Private Sub btnScan_Click(sender As Object, e As EventArgs) Handles btnScan.Click
        ReScan()
    End Sub

    ''' <summary>
    ''' Public so other code can trigger a refresh. tScan works as a cooldown: the button stays
    ''' disabled until the timer's first tick, where tScan_Tick stops it and enables the button
    ''' again.
    ''' </summary>
    Public Sub ReScan()
        btnScan.Enabled = False
        tScan.Start()
        SendStatusRequest()
    End Sub

    Private Sub SendStatusRequest()
        ' Clearing before sending means rows only come from replies to this request. A server that
        ' stops answering disappears on the next scan instead of lingering.
        listServer.Items.Clear()

        ' A failed send is swallowed, so the list simply stays empty and the user gets no message.
        Try
            UDPSender.UDPSendStatusRequest()
        Catch

        End Try
    End Sub

    Private Sub TimerTick(sender As Object, e As EventArgs)

    End Sub

    Private Sub ServerControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centres this form over Main. For example, Main at X=100 and 800 wide, with this form 400
        ' wide, gives X = 100 + 400 - 200 = 300; the divisions produce Double, so CInt rounds the
        ' result.
        Me.Location = New Point(CInt(Main.Location.X + Main.Size.Width / 2 - Me.Size.Width / 2), CInt(Main.Location.Y + Main.Size.Height / 2 - Me.Size.Height / 2))
        ' Load runs once per instance, and closing only hides the form, so this handler is
        ' attached a single time.
        AddHandler UDPTimer.Tick, AddressOf TimerTick
        listServer.Items.Clear()
    End Sub

    Private Sub ServerControl_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Shown is raised only on the first display, so showing the hidden form again does not
        ' rescan; ReScan is the way to refresh it later.
        SendStatusRequest()
    End Sub

    ''' <summary>
    ''' Expects info to be a String array of at least nine elements; a shorter array throws at
    ''' fields(8), and a non-array fails the DirectCast.
    ''' </summary>
    Public Sub NewStatusInfo(sender As Object, info As Object)
        Dim fields As String() = DirectCast(info, String())

        Dim NoDuplicate As Boolean = True
        ' A reply counts as a duplicate when its first five fields equal the first five subitems
        ' of any existing row. Differences only in later fields, such as the role in fields(8), do
        ' not create a new row.
        If (listServer.Items.Count > 0) Then
            For Each item As ListViewItem In listServer.Items
                If (item.SubItems(0).Text = fields(0)) AndAlso (item.SubItems(1).Text = fields(1)) AndAlso (item.SubItems(2).Text = fields(2)) AndAlso (item.SubItems(3).Text = fields(3)) AndAlso (item.SubItems(4).Text = fields(4)) Then
                    NoDuplicate = False
                End If
            Next
        End If

        If (NoDuplicate) Then
            ' Both role variants are shown as plain "Client". Any other value in fields(8) is kept
            ' as sent.
            If fields(8) = "Client W" Then
                fields(8) = "Client"
            End If
            If fields(8) = "Client F" Then
                fields(8) = "Client"
            End If
            ' The ListViewItem constructor takes fields(0) as the item text and the rest as
            ' subitems in order, so the array order defines the columns used by every handler
            ' here.
            listServer.Items.Add(New ListViewItem(fields))
            listServer.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' A close by the user only hides the window and cancels the close, so the same instance and
    ''' its list survive. Replies passed to NewStatusInfo keep landing in this form while it is hidden.
    ''' </summary>
    Private Sub ServerControl_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            Me.Hide()
            e.Cancel = True
        End If
    End Sub

    Private Sub StartMasterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartMasterToolStripMenuItem.Click
        Dim i As Integer
        For i = 0 To listServer.SelectedItems.Count - 1
            Dim ip1 As String = listServer.SelectedItems(i).SubItems(1).Text
            Dim ip2 As String = listServer.SelectedItems(i).SubItems(3).Text
            Try
                If ip1 <> "0.0.0.0" Then
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip1)
                    ' A send exception here also falls to the outer Catch. The command is then
                    ' tried on the second address.
                    UDPSender.UDPSendPBStartMaster(ip1)
                Else
                    Try
                        Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                        UDPSender.UDPSendPBStartMaster(ip2)
                    Catch innerEx As Exception

                    End Try
                End If

            Catch outerEx As Exception
                Try
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                    UDPSender.UDPSendPBStartMaster(ip2)
                Catch innerEx As Exception

                End Try
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Same address choice and fallback as the start-master handler, but it sends the reset-menu
    ''' command.
    ''' </summary>
    Private Sub ResetMenuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetMenuToolStripMenuItem.Click
        Dim i As Integer
        For i = 0 To listServer.SelectedItems.Count - 1
            Dim ip1 As String = listServer.SelectedItems(i).SubItems(1).Text
            Dim ip2 As String = listServer.SelectedItems(i).SubItems(3).Text
            Try
                If ip1 <> "0.0.0.0" Then
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip1)
                    UDPSender.UDPSendPBResetMenu(ip1)
                Else
                    Try
                        Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                        UDPSender.UDPSendPBResetMenu(ip2)
                    Catch innerEx As Exception

                    End Try
                End If

            Catch outerEx As Exception
                Try
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                    UDPSender.UDPSendPBResetMenu(ip2)
                Catch innerEx As Exception

                End Try
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Same address choice and fallback as the other command handlers, sending the task-manager
    ''' start command.
    ''' </summary>
    Private Sub StartTaskmanagerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartTaskmanagerToolStripMenuItem.Click
        Dim i As Integer
        For i = 0 To listServer.SelectedItems.Count - 1
            Dim ip1 As String = listServer.SelectedItems(i).SubItems(1).Text
            Dim ip2 As String = listServer.SelectedItems(i).SubItems(3).Text
            Try
                If ip1 <> "0.0.0.0" Then
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip1)
                    UDPSender.UDPSendPBStartTaskManager(ip1)
                Else
                    Try
                        Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                        UDPSender.UDPSendPBStartTaskManager(ip2)
                    Catch innerEx As Exception

                    End Try
                End If

            Catch outerEx As Exception
                Try
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                    UDPSender.UDPSendPBStartTaskManager(ip2)
                Catch innerEx As Exception

                End Try
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Same address choice and fallback as the other command handlers, sending the client start
    ''' command.
    ''' </summary>
    Private Sub StartClientToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartClientToolStripMenuItem.Click
        Dim i As Integer
        For i = 0 To listServer.SelectedItems.Count - 1
            Dim ip1 As String = listServer.SelectedItems(i).SubItems(1).Text
            Dim ip2 As String = listServer.SelectedItems(i).SubItems(3).Text
            Try
                If ip1 <> "0.0.0.0" Then
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip1)
                    UDPSender.UDPSendPBStartClient(ip1)
                Else
                    Try
                        Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                        UDPSender.UDPSendPBStartClient(ip2)
                    Catch innerEx As Exception

                    End Try
                End If

            Catch outerEx As Exception
                Try
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                    UDPSender.UDPSendPBStartClient(ip2)
                Catch innerEx As Exception

                End Try
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Same address choice and fallback as the other command handlers, sending the close command.
    ''' </summary>
    Private Sub ClosePBToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClosePBToolStripMenuItem.Click
        Dim i As Integer
        For i = 0 To listServer.SelectedItems.Count - 1
            Dim ip1 As String = listServer.SelectedItems(i).SubItems(1).Text
            Dim ip2 As String = listServer.SelectedItems(i).SubItems(3).Text
            Try
                If ip1 <> "0.0.0.0" Then
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip1)
                    UDPSender.UDPSendPBClose(ip1)
                Else
                    Try
                        Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                        UDPSender.UDPSendPBClose(ip2)
                    Catch innerEx As Exception

                    End Try
                End If

            Catch outerEx As Exception
                Try
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                    UDPSender.UDPSendPBClose(ip2)
                Catch innerEx As Exception

                End Try
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Uses the same fallback pattern but asks for confirmation before each send. Cancelling skips
    ''' only that server, and the loop continues with the next selected row.
    ''' </summary>
    Private Sub RebootToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RebootToolStripMenuItem.Click
        Dim i As Integer
        For i = 0 To listServer.SelectedItems.Count - 1
            Dim ip1 As String = listServer.SelectedItems(i).SubItems(1).Text
            Dim ip2 As String = listServer.SelectedItems(i).SubItems(3).Text
            Try
                If ip1 <> "0.0.0.0" Then
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip1)
                    ' The dialog appears only after the address has parsed, so a malformed first
                    ' address never prompts for it. The user is asked about the second address
                    ' instead.
                    If Sellaza.Tools.Ui.MsgBox.Show("Please confirm to reboot " & ip1, "Reboot Server", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                        UDPSender.UDPSendPBReboot(ip1)
                    End If
                Else
                    Try
                        Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                        If Sellaza.Tools.Ui.MsgBox.Show("Please confirm to reboot " & ip2, "Reboot Server", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                            UDPSender.UDPSendPBReboot(ip2)
                        End If
                    Catch innerEx As Exception

                    End Try
                End If

            Catch outerEx As Exception
                Try
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                    If Sellaza.Tools.Ui.MsgBox.Show("Please confirm to reboot " & ip2, "Reboot Server", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                        UDPSender.UDPSendPBReboot(ip2)
                    End If
                Catch innerEx As Exception

                End Try
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Same confirmation-per-server flow as the reboot handler, sending the shutdown command
    ''' instead.
    ''' </summary>
    Private Sub ShutdownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShutdownToolStripMenuItem.Click
        Dim i As Integer
        For i = 0 To listServer.SelectedItems.Count - 1
            Dim ip1 As String = listServer.SelectedItems(i).SubItems(1).Text
            Dim ip2 As String = listServer.SelectedItems(i).SubItems(3).Text
            Try
                If ip1 <> "0.0.0.0" Then
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip1)
                    If Sellaza.Tools.Ui.MsgBox.Show("Please confirm to shutdown " & ip1, "Shutdown Server", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                        UDPSender.UDPSendPBShutDown(ip1)
                    End If
                Else
                    Try
                        Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                        If Sellaza.Tools.Ui.MsgBox.Show("Please confirm to shutdown " & ip2, "Shutdown Server", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                            UDPSender.UDPSendPBShutDown(ip2)
                        End If
                    Catch innerEx As Exception

                    End Try
                End If

            Catch outerEx As Exception
                Try
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                    If Sellaza.Tools.Ui.MsgBox.Show("Please confirm to shutdown " & ip2, "Shutdown Server", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                        UDPSender.UDPSendPBShutDown(ip2)
                    End If
                Catch innerEx As Exception

                End Try
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Only the first selected row is used, even when several are selected.
    ''' </summary>
    Private Sub ConnectToIP1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConnectToIP1ToolStripMenuItem.Click
        If listServer.SelectedItems.Count <> 0 Then
            Dim ip1 As String = listServer.SelectedItems(0).SubItems(1).Text

            If Not String.IsNullOrEmpty(ip1) Then
                ' The Helper extensions split host and port out of the cell text, with 5900 passed
                ' as the fallback port. The full cell text, port included, is what gets stored in
                ' Main's IP fields below.
                Main.VNCViewer.HostIP = ip1.GetIpAddress()
                Main.VNCViewer.Port = ip1.GetPortOrDefault(5900)

                ' An open session is closed first, so the viewer starts a fresh connection with
                ' the new host and port.
                If Main.VNCViewer.Connected Then
                    Main.VNCViewer.Disconnect()
                End If

                ' The viewer is placed at (0, 25) and sized to Main's width and Main's height
                ' minus 60. ConnectAsync is not awaited, so this handler returns before the
                ' connection completes.
                Main.VNCViewer.Visible = True
                Main.VNCViewer.Location = New Point(0, 25)
                Main.VNCViewer.Size = New Size(Main.Width, Main.Height - 60)
                Main.VNCViewer.ConnectAsync()

                ' All three of Main's address fields receive the same text.
                Main.tempIP = ip1
                Main.lastIP = ip1
                Main.CurrentIp = ip1
            End If

        End If

    End Sub

    ''' <summary>
    ''' Mirrors ConnectToIP1 using column 3, the second address. No fallback is made to the first
    ''' address when this one is empty.
    ''' </summary>
    Private Sub ConnectToIP2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConnectToIP2ToolStripMenuItem.Click
        If listServer.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim ip2 As String = listServer.SelectedItems(0).SubItems(3).Text

        If Not String.IsNullOrEmpty(ip2) Then
            Main.VNCViewer.HostIP = ip2.GetIpAddress()
            Main.VNCViewer.Port = ip2.GetPortOrDefault(5900)

            If Main.VNCViewer.Connected Then
                Main.VNCViewer.Disconnect()
            End If

            Main.VNCViewer.Visible = True
            Main.VNCViewer.Location = New Point(0, 25)
            Main.VNCViewer.Size = New Size(Main.Width, Main.Height - 60)
            Main.VNCViewer.ConnectAsync()

            Main.tempIP = ip2
            Main.lastIP = ip2
            Main.CurrentIp = ip2
        End If

    End Sub

    Private Sub SetIP1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetIP1ToolStripMenuItem.Click

    End Sub

    Private Sub SetIP2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetIP2ToolStripMenuItem.Click

    End Sub

    Private Sub ServerControl_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Keeps the list 32 px narrower and 77 px shorter than the form. The button is kept 21 px
        ' from the right edge at its current height.
        listServer.Size = New Size(Me.Width - 32, Me.Height - 77)
        btnAddAlltoView.Location = New Point(Me.Width - btnAddAlltoView.Width - 21, btnAddAlltoView.Location.Y)
    End Sub

    Private Sub listServer_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles listServer.ColumnClick
        ' Set the ListViewItemSorter property to a new ListViewItemComparer
        ' object. Setting this property immediately sorts the 
        ' ListView using the ListViewItemComparer object.

        listServer.ListViewItemSorter = New ListViewItemComparer(e.Column)
        listServer.Sort()
    End Sub

    Private Sub btnAddAlltoView_Click(sender As Object, e As EventArgs) Handles btnAddAlltoView.Click
        AddAllToView(listServer)
    End Sub

    ''' <summary>
    ''' Adds a control for every listed server; ServerControl's button does the same with its list.
    ''' </summary>
    Friend Shared Sub AddAllToView(ByVal listServer As ListView)
        ' LoopCount offsets each new control so stacked controls stay visible. It grows only when
        ' a control is added from the first address.
        Dim LoopCount As Integer = 0
        For Each item As ListViewItem In listServer.Items
            '#######################################
            If item.SubItems(1).Text <> "0.0.0.0" Then
                ' IPcollection and ControlCol are both keyed by the address text. The address is
                ' entered in IPcollection before ControlCol is checked, so it stays there even
                ' when ControlCol already holds it.
                If Not Main.IPcollection.Contains(item.SubItems(1).Text) Then
                    Main.IPcollection.Add(item.SubItems(1).Text, (item.SubItems(1).Text))
                    If Not Main.ControlCol.Contains(item.SubItems(1).Text) Then
                        Dim coItem = New ControlItem
                        coItem.IP = item.SubItems(1).Text
                        coItem.Name = item.SubItems(0).Text
                        ' The next line places the control at Main's centre plus 5 px per earlier
                        ' addition. The third control added from a first address sits at centre +
                        ' (10, 10).
                        coItem.Page = Main.PagesToolStripComboBox.Text
                        '--- place next control
                        coItem.Location = New Point(CInt(Main.Width / 2 + LoopCount * 5), CInt(Main.Height / 2 + LoopCount * 5))
                        Main.ControlCol.Add(coItem, item.SubItems(1).Text)
                        LoopCount += 1
                        ' Once a control is made from the first address, the second address of
                        ' that row is not considered. If the first address was already known, the
                        ' code falls through and may add the second.
                        Continue For
                    End If
                End If
            End If
            '########################################
            If item.SubItems(3).Text <> "0.0.0.0" Then
                If item.SubItems(3).Text <> "" Then
                    If Not Main.IPcollection.Contains(item.SubItems(3).Text) Then
                        Main.IPcollection.Add(item.SubItems(3).Text, (item.SubItems(3).Text))
                        If Not Main.ControlCol.Contains(item.SubItems(3).Text) Then
                            Dim coItem = New ControlItem
                            coItem.IP = item.SubItems(3).Text
                            coItem.Name = item.SubItems(0).Text
                            coItem.Page = Main.PagesToolStripComboBox.Text
                            '--- place next control
                            coItem.Location = New Point(CInt(Main.Width / 2 + LoopCount * 5), CInt(Main.Height / 2 + LoopCount * 5))
                            ' This branch does not advance LoopCount, so this control shares the
                            ' offset of the next control added from a first address.
                            Main.ControlCol.Add(coItem, item.SubItems(3).Text)
                        End If
                    End If
                End If
            End If
        Next

        LoopCount += 1
        ' Refreshes Main's address list and repaints once after the whole loop, not once per added
        ' control.
        Main.UpdateIPLIst()
        Main.Invalidate()

    End Sub

    ''' <summary>
    ''' Same address choice and fallback as the other command handlers, sending the VNC-server reset
    ''' command.
    ''' </summary>
    Private Sub ResetVNCServerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetVNCServerToolStripMenuItem.Click
        Dim i As Integer
        For i = 0 To listServer.SelectedItems.Count - 1
            Dim ip1 As String = listServer.SelectedItems(i).SubItems(1).Text
            Dim ip2 As String = listServer.SelectedItems(i).SubItems(3).Text
            Try
                If ip1 <> "0.0.0.0" Then
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip1)
                    UDPSender.UDPSendPBResetVNCServer(ip1)
                Else
                    Try
                        Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                        UDPSender.UDPSendPBResetVNCServer(ip2)
                    Catch innerEx As Exception

                    End Try
                End If

            Catch outerEx As Exception
                Try
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                    UDPSender.UDPSendPBResetVNCServer(ip2)
                Catch innerEx As Exception

                End Try
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Same address choice and fallback as the other command handlers, sending the FTP-server start
    ''' command.
    ''' </summary>
    Private Sub StartFTPServerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StartFTPServerToolStripMenuItem.Click
        Dim i As Integer
        For i = 0 To listServer.SelectedItems.Count - 1
            Dim ip1 As String = listServer.SelectedItems(i).SubItems(1).Text
            Dim ip2 As String = listServer.SelectedItems(i).SubItems(3).Text
            Try
                If ip1 <> "0.0.0.0" Then
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip1)
                    UDPSender.UDPSendPBStartFTPServer(ip1)
                Else
                    Try
                        Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                        UDPSender.UDPSendPBStartFTPServer(ip2)
                    Catch innerEx As Exception

                    End Try
                End If

            Catch outerEx As Exception
                Try
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                    UDPSender.UDPSendPBStartFTPServer(ip2)
                Catch innerEx As Exception

                End Try
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Same address choice and fallback as the other command handlers, sending the FTP-server stop
    ''' command.
    ''' </summary>
    Private Sub StopFTPServerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StopFTPServerToolStripMenuItem.Click
        Dim i As Integer
        For i = 0 To listServer.SelectedItems.Count - 1
            Dim ip1 As String = listServer.SelectedItems(i).SubItems(1).Text
            Dim ip2 As String = listServer.SelectedItems(i).SubItems(3).Text
            Try
                If ip1 <> "0.0.0.0" Then
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip1)
                    UDPSender.UDPSendPBStopFTPServer(ip1)
                Else
                    Try
                        Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                        UDPSender.UDPSendPBStopFTPServer(ip2)
                    Catch innerEx As Exception

                    End Try
                End If

            Catch outerEx As Exception
                Try
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                    UDPSender.UDPSendPBStopFTPServer(ip2)
                Catch innerEx As Exception

                End Try
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Same address choice and fallback as the other command handlers, sending the FTP-server reset
    ''' command.
    ''' </summary>
    Private Sub ResetFTPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetFTPToolStripMenuItem.Click
        Dim i As Integer
        For i = 0 To listServer.SelectedItems.Count - 1
            Dim ip1 As String = listServer.SelectedItems(i).SubItems(1).Text
            Dim ip2 As String = listServer.SelectedItems(i).SubItems(3).Text
            Try
                If ip1 <> "0.0.0.0" Then
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip1)
                    UDPSender.UDPSendPBResetFTPServer(ip1)
                Else
                    Try
                        Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                        UDPSender.UDPSendPBResetFTPServer(ip2)
                    Catch innerEx As Exception

                    End Try
                End If

            Catch outerEx As Exception
                Try
                    Dim parsedAddress As IPAddress = IPAddress.Parse(ip2)
                    UDPSender.UDPSendPBResetFTPServer(ip2)
                Catch innerEx As Exception

                End Try
            End Try

        Next
    End Sub

    Private Sub AddToViewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddToViewToolStripMenuItem.Click
        AddSelectedToView(listServer)
    End Sub

    ''' <summary>
    ''' Adds a control for the first selected server; ServerControl's menu does the same with its list.
    ''' </summary>
    Friend Shared Sub AddSelectedToView(ByVal listServer As ListView)
        ' Only SelectedItems(0) is used below. Without this guard, indexing it would throw on an
        ' empty selection.
        If listServer.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        If listServer.SelectedItems(0).SubItems(1).Text <> "0.0.0.0" Then
            ' If the first address is already in IPcollection, the message is shown and execution
            ' still continues to the second-address block. One selection can therefore show two
            ' messages.
            If Not Main.IPcollection.Contains(listServer.SelectedItems(0).SubItems(1).Text) Then
                Main.IPcollection.Add(listServer.SelectedItems(0).SubItems(1).Text, (listServer.SelectedItems(0).SubItems(1).Text))
                If Not Main.ControlCol.Contains(listServer.SelectedItems(0).SubItems(1).Text) Then
                    Dim coItem = New ControlItem
                    coItem.IP = listServer.SelectedItems(0).SubItems(1).Text
                    coItem.Name = listServer.SelectedItems(0).SubItems(0).Text
                    coItem.Page = Main.PagesToolStripComboBox.Text
                    '--- place next control
                    coItem.Location = New Point(CInt(Main.Width / 2), CInt(Main.Height / 2))

                    Main.ControlCol.Add(coItem, listServer.SelectedItems(0).SubItems(1).Text)
                    Main.UpdateIPLIst()
                    Main.Invalidate()
                    ' A successful add from the first address ends here, so the second address is
                    ' never added for the same row.
                    Exit Sub
                Else
                    Sellaza.Tools.Ui.MsgBox.Show("Could not add item to view.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                End If
            Else
                Sellaza.Tools.Ui.MsgBox.Show("Could not add item to view.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            End If
        End If

        If listServer.SelectedItems(0).SubItems(3).Text <> "0.0.0.0" Then
            If listServer.SelectedItems(0).SubItems(3).Text <> "" Then
                If Not Main.IPcollection.Contains(listServer.SelectedItems(0).SubItems(3).Text) Then
                    Main.IPcollection.Add(listServer.SelectedItems(0).SubItems(3).Text, (listServer.SelectedItems(0).SubItems(3).Text))
                    ' When ControlCol already holds the second address, nothing is added and no
                    ' message is shown. The address has still been entered in IPcollection.
                    If Not Main.ControlCol.Contains(listServer.SelectedItems(0).SubItems(3).Text) Then
                        Dim coItem = New ControlItem
                        coItem.IP = listServer.SelectedItems(0).SubItems(3).Text
                        coItem.Name = listServer.SelectedItems(0).SubItems(0).Text
                        coItem.Page = Main.PagesToolStripComboBox.Text
                        '--- place next control
                        coItem.Location = New Point(CInt(Main.Width / 2), CInt(Main.Height / 2))

                        Main.ControlCol.Add(coItem, listServer.SelectedItems(0).SubItems(3).Text)
                        Main.UpdateIPLIst()
                        Main.Invalidate()
                    End If
                Else
                    Sellaza.Tools.Ui.MsgBox.Show("Could not add item to view.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
                End If
            Else
                Sellaza.Tools.Ui.MsgBox.Show("Could not add item to view.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            End If
        End If
    End Sub

    Private Sub listServer_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles listServer.MouseDoubleClick
        If listServer.SelectedItems.Count <> 0 Then
            Dim ip1 As String = listServer.SelectedItems(0).SubItems(1).Text
            Dim ip2 As String = listServer.SelectedItems(0).SubItems(3).Text
            Dim currentIP As String = ""

            If ip1 = "0.0.0.0" Or ip1 = "" Then
                If ip2 = "0.0.0.0" Or ip2 = "" Then
                    Exit Sub
                Else
                    currentIP = ip2
                End If
            Else
                currentIP = ip1
            End If

            If Not String.IsNullOrEmpty(currentIP) Then
                ' Host and port are split the same way as in the connect menu items, with 5900 as
                ' the fallback port.
                Main.VNCViewer.HostIP = currentIP.GetIpAddress()
                Main.VNCViewer.Port = currentIP.GetPortOrDefault(5900)

                If Main.VNCViewer.Connected Then
                    Main.VNCViewer.Disconnect()
                End If

                Main.VNCViewer.Visible = True
                Main.VNCViewer.Location = New Point(0, 25)
                Main.VNCViewer.Size = New Size(Main.Width, Main.Height - 60)
                Main.VNCViewer.ConnectAsync()

                ' Only tempIP and lastIP are set here. CurrentIp keeps whatever value it had
                ' before.
                Main.tempIP = currentIP
                Main.lastIP = currentIP
            End If
        End If

    End Sub

    Private Sub tScan_Tick(sender As Object, e As EventArgs) Handles tScan.Tick
        ' A single tick ends the scan cooldown started in ReScan. Stopping the timer first keeps
        ' it from firing again until the next scan.
        tScan.Stop()
        btnScan.Enabled = True
    End Sub

    ''' <summary>
    ''' Sorts ListView rows by one column's text. The column index is fixed at construction and
    ''' defaults to 0, the name column.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private col As Integer
        Public Sub New()
            col = 0
        End Sub 'New

        Public Sub New(column As Integer)
            col = column
        End Sub 'New
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            ' Both arguments must be ListViewItems holding a subitem at col; otherwise the cast or
            ' the index throws. The comparison is case-sensitive and culture-aware, not numeric.
            Return [String].Compare(DirectCast(x, ListViewItem).SubItems(col).Text, DirectCast(y, ListViewItem).SubItems(col).Text)
        End Function 'IComparer.Compare
    End Class 'ListViewItemComparer
End Class
