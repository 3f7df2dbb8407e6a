' Main window of the remote-control tool: it hosts a docked VNC viewer, draws a map of ControlItem
' entries with their online state and FPS, and sends UDP commands (start, close, reboot, shutdown)
' to one address or to all. Main_Load sets up the skin, the FTP and viewer controls, the network
' lists, the saved settings and the UDP listeners, and Main_Shown then fills the adapter combo and
' subscribes to status replies. Health datagrams update PB_HealthIPCol and trigger a throttled
' repaint, and Main_Paint draws the items from ControlCol and those health entries. The mouse
' handlers select, drag and connect to items. lastIP is the shared target: Main_MouseDown and
' VNCViewer_ConnectedEvent set it, and the single-server command handlers read it. Closing saves
' the IP list and the config, then stops both UDP listeners.
Imports AxViewerX
Imports ViewerX
Imports Sellaza.Tools.Ui
Imports System.ComponentModel
Imports System.Threading
Imports System.Net
Imports System.Net.Sockets
Imports System.Net.NetworkInformation
Imports System.Reflection

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Public RevNumber As Integer = 264
    Public lastAdapter As String = ""
    ''' <summary>
    ''' Keyed by the IP string itself, so Contains(ip) is the duplicate test; UpdateIPLIst copies
    ''' its values into the IP combo box.
    ''' </summary>
    Public IPcollection As New Collection
    ''' <summary>
    ''' Time of the last repaint caused by health data; NewPBHealthMessage repaints only when more
    ''' than 1000 ms have passed since this value.
    ''' </summary>
    Public LastInvalidate As Date = Now()

    ''' <summary>
    ''' PB_HeathIPitem objects keyed by dotted IP; Main_Paint treats the presence of a key as online
    ''' and reads FPS from it.
    ''' </summary>
    Public PB_HealthIPCol As New Collection
    ''' <summary>
    ''' Checked by IP key in Main_Paint; an address present here counts as online, but no FPS is
    ''' drawn for it.
    ''' </summary>
    Public DalneLioIPCol As New Collection
    Public UDP_PBHealth As New UDPConnection(Me)

    Public InputMode As InputModes = InputModes.Click
    ''' <summary>
    ''' ControlItem entries that the mouse handlers hit-test and Main_Paint draws, in enumeration
    ''' order; Paint also looks items up by IP key, so mode text shows only for entries that were
    ''' added with their IP as key.
    ''' </summary>
    Public ControlCol As New Microsoft.VisualBasic.Collection

    Friend WithEvents VNCViewer As New AxViewerX.AxCSC_ViewerXControl
    Private WithEvents AxFtp1 As AxDorbeVan.AxFtp
    Private Const SERIAL_NUMBER As String = "YOUR-DORBEVAN-LICENSE-KEY"

    Public ServerControl1 As New PB_Remote.ServerControlForm

    Friend CurrentIp As String = ""

    'ping stuff
    Private m_ping As New Ping
    Private m_pingoptions As New PingOptions
    Private m_pingdata As String = "aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa"
    Private m_pingTimeout As Integer = 500

    Private FTPClient As New FtpBrowserForm

    Public IPList As New ArrayList
    ''' <summary>
    ''' Each entry becomes a choice in the adapter combo, after the fixed "Any(System Selects)"
    ''' entry.
    ''' </summary>
    Public IPAdapterList As New ArrayList
    Public IPAdapterMacList As New Collection
    Public IPAdapterIPv4List As New Collection
    Public IPAdapterNameList As New Collection

    ''' <summary>
    ''' Accepts only a 30-byte datagram whose first twelve bytes match a fixed signature, and
    ''' ignores anything else without notice; any exception during parsing is swallowed, so a
    ''' malformed packet never escapes this handler.
    ''' </summary>
    Public Sub NewPBHealthMessage(ByVal msg As Byte())
        Try
            If msg.Length = 30 AndAlso (msg(0) = 80 And msg(1) = 66 And msg(2) = 95 And msg(3) = 69 And msg(4) = 78 And msg(5) = 95 And msg(6) = 72 And msg(7) = 69 And msg(8) = 65 And msg(9) = 76 And msg(10) = 84 And msg(11) = 72) Then
                Dim ipString As String = CStr(msg(19)) & "." & CStr(msg(18)) & "." & CStr(msg(17)) & "." & CStr(msg(16))
                ' Each multi-byte field is copied in reverse order before BitConverter, so on a
                ' little-endian host the field's first packet byte is the most significant; e.g.
                ' bytes 20,21 = 0,60 give fpsBytes {60,0} and FPS 60.
                Dim sMemBytes As Byte() = {msg(29), msg(28), msg(27), msg(26)}
                Dim vMemBytes As Byte() = {msg(25), msg(24), msg(23), msg(22)}
                Dim fpsBytes As Byte() = {msg(21), msg(20)}
                Dim sMem As Integer = BitConverter.ToInt32(sMemBytes, 0)
                Dim vMem As Integer = BitConverter.ToInt32(vMemBytes, 0)
                Dim fps As Short = BitConverter.ToInt16(fpsBytes, 0)
                ' A known address has its existing item updated in place; a new address gets a new
                ' item keyed by that address.
                If PB_HealthIPCol.Contains(ipString) Then
                    CType(PB_HealthIPCol(ipString), PB_HeathIPitem).TimeStamp = Now
                    CType(PB_HealthIPCol(ipString), PB_HeathIPitem).FPS = fps
                    CType(PB_HealthIPCol(ipString), PB_HeathIPitem).VMem = vMem
                    CType(PB_HealthIPCol(ipString), PB_HeathIPitem).SMem = sMem
                Else
                    Dim newItem As New PB_HeathIPitem
                    newItem.TimeStamp = Now
                    newItem.IP = ipString
                    newItem.VMem = vMem
                    newItem.SMem = sMem
                    newItem.FPS = fps
                    PB_HealthIPCol.Add(newItem, ipString)
                End If
                ' Repaint throttle: packets that arrive within 1000 ms of the last invalidate
                ' still update the data, but only the first packet after that window repaints.
                If LastInvalidate.AddMilliseconds(1000) < Now Then
                    LastInvalidate = Now
                    Me.Invalidate()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub ConnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectToolStripMenuItem.Click
        ConnectDialog.Show()
        ' The dialog is shown first and then centred on this form: a form at (100,50) of size
        ' 1200x800 with a 300x200 dialog puts the dialog at (550,350).
        ConnectDialog.Location = New System.Drawing.Point(CInt(Location.X + Size.Width / 2 - ConnectDialog.Size.Width / 2), CInt(Location.Y + Size.Height / 2 - ConnectDialog.Size.Height / 2))
    End Sub

    ''' <summary>
    ''' The window title is reset and the viewer hidden; tempIP is added to the history only if it
    ''' is missing, and the combo is rebuilt.
    ''' </summary>
    Private Sub VNCViewer_Disconnected(ByVal sender As Object, ByVal e As System.EventArgs) Handles VNCViewer.Disconnected
        Me.Text = "Pandoras Box Remote"
        VNCViewer.Visible = False
        If Not IPcollection.Contains(tempIP) Then
            IPcollection.Add(tempIP, tempIP)
            UpdateIPLIst()
        End If
    End Sub

    Private Sub VNCViewer_ConnectedEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles VNCViewer.ConnectedEvent
        Me.Text = "Pandoras Box Remote - " & tempIP
        If Not IPcollection.Contains(tempIP) Then
            IPcollection.Add(tempIP, tempIP)
            ' lastIP is assigned only inside this branch, so connecting to an address already in
            ' IPcollection leaves lastIP unchanged.
            lastIP = tempIP
            UpdateIPLIst()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the combo from scratch so it matches IPcollection's order; blank entries are
    ''' skipped, and the form is repainted afterwards.
    ''' </summary>
    Public Sub UpdateIPLIst()
        toolcmbIPlist.Items.Clear()
        For Each ipItem As String In IPcollection
            If ipItem <> "" Then
                toolcmbIPlist.Items.Add(ipItem)
            End If
        Next
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The window is minimized and hidden first; then the IP history and config are written before
    ''' the UDP health listener and the input receiver stop. The close itself is not cancelled.
    ''' </summary>
    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        WindowState = FormWindowState.Minimized
        Me.Hide()
        ListIP_INI.WriteINI(Application.StartupPath & "\ipList.ini")
        Config_INI.WriteConfig()
        UDP_PBHealth.StopConnection()
        UDPReceiverInput.StopRemoting()
    End Sub

    ''' <summary>
    ''' Creates the hidden UDP input receiver as a child control; it has to exist before Main_Shown
    ''' attaches StatusInfoReceived and before Main_FormClosing calls StopRemoting.
    ''' </summary>
    Private Sub CreateUDPReceiver()
        Dim adapterIp As IPAddress = Nothing
        Dim adapterName As String = ""
        ' An empty adapter name is passed; whatever adapterIp holds after this call is handed to
        ' the receiver as its address.
        GetAdapterIp("", adapterName, adapterIp)
        UDPReceiverInput = New UDPReceiver(adapterIp)
        UDPReceiverInput.Name = "UDPInput"
        UDPReceiverInput.Visible = False
        Me.Controls.Add(UDPReceiverInput)
    End Sub

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'configure skin
        Skin = New Sellaza.Interop.Wbocx.Skinning
        Try
            ' A skin failure is treated as fatal: the message is shown and the process ends at
            ' once with exit code -1.
            Skin.Apply(0, "PB_Dark")
        Catch ex As InvalidOperationException
            MsgBox.Show(ex.Message & vbCrLf & "Application will terminate.", "Skinning failed", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            Environment.Exit(-1)
        End Try

        'create a ftp object
        AxFtp1 = New AxDorbeVan.AxFtp()
        ' AxHost keeps licenseKey private and reads it when the control is created, so the key is
        ' set by reflection before CreateControl; the ?. skips the assignment if the field is not
        ' found.
        GetType(AxHost).GetField("licenseKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.SetValue(AxFtp1, SERIAL_NUMBER)
        AxFtp1.CreateControl()

        'standard setup
        WindowState = FormWindowState.Maximized

        ' set double buffering
        MyBase.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)

        'add viewer and set properties
        GetType(AxHost).GetField("licenseKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.SetValue(VNCViewer, "scviewxlickey")

        ' The viewer fills the form but stays hidden until a connection; BringToFront places it
        ' above the other child controls when it is visible.
        Me.Controls.Add(VNCViewer)
        VNCViewer.Anchor = AnchorStyles.None
        VNCViewer.Enabled = True
        VNCViewer.Name = "VNCViewer"
        VNCViewer.Dock = DockStyle.Fill
        VNCViewer.TabIndex = 1
        VNCViewer.Visible = False
        VNCViewer.Encoding = VNCEncoding.RFB_ULTRA
        VNCViewer.DisconnectedText = "VNC Viewer Disconnected"
        VNCViewer.ConnectingText = "VNC Viewer Connecting ..."
        VNCViewer.MessageBoxes = False
        VNCViewer.BringToFront()

        GetLocalIP()
        GetIPlist()
        CreateUDPReceiver()

        PagesToolStripComboBox.Items.Add("Default")
        PagesToolStripComboBox.Text = "Default"

        ' The history is read from ipList.ini in the application folder, the same path
        ' Main_FormClosing writes to.
        ListIP_INI.ReadINI(Application.StartupPath & "\ipList.ini")
        Config_INI.ReadConfig()

        ' The menu check and the viewer's ViewOnly are set from isViewerOnly as it stands after
        ' ReadConfig.
        If isViewerOnly = True Then
            ViewerOnlyToolStripMenuItem.Checked = True
            VNCViewer.ViewOnly = True

        Else
            ViewerOnlyToolStripMenuItem.Checked = False
            VNCViewer.ViewOnly = False
        End If

        tViewOnly.Start()

        ' Likewise, isAutoScale chooses aspect-preserving stretch or no stretch, and the menu
        ' check matches that choice.
        If isAutoScale = True Then
            AutoScaleToolStripMenuItem.Checked = True
            VNCViewer.StretchMode = ScreenStretchMode.SSM_ASPECT
        Else
            AutoScaleToolStripMenuItem.Checked = False
            VNCViewer.StretchMode = ScreenStretchMode.SSM_NONE
        End If


        AddHandler VNCViewer.Disconnected, AddressOf VNCViewer_Disconnected
        UDPSender.ResetUDPClientToLocalAdapter()

        'version
        Dim versionMatch As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(
            If(System.Reflection.Assembly.GetExecutingAssembly().GetCustomAttribute(Of Reflection.AssemblyInformationalVersionAttribute)?.InformationalVersion, ""),
            "[0-9]+\.[0-9]+\.[0-9]+\-([a-zA-Z0-9\-]+(?:\.[0-9]+)).*")
        ' The regex takes the prerelease label from the informational version: "1.2.3-beta.4+abc"
        ' yields "beta.4", while "1.2.3-beta" (no ".number") or a missing attribute yields "".
        Dim built As String = If(versionMatch.Success AndAlso versionMatch.Groups.Count > 1, versionMatch.Groups.Item(1).Value, "")

        Dim currentV As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' The numbers come from the file version, not from the informational version: file version
        ' 2.5.1 with label "beta.4" shows "v2.5.1-beta.4", and with no label "v2.5.1".
        Dim result As String = If(String.IsNullOrWhiteSpace(built), String.Format("v{0}.{1}.{2}", currentV.FileMajorPart, currentV.FileMinorPart, currentV.FileBuildPart),
                                  String.Format("v{0}.{1}.{2}-{3}", currentV.FileMajorPart, currentV.FileMinorPart, currentV.FileBuildPart, built))
        Rev1ToolStripMenuItem.Text = result
        Start_UDP_PBHealth()

        ' NewPBHealthMessage is subscribed only after the health listener has been started.
        AddHandler UDP_PBHealth.NewMessage, AddressOf NewPBHealthMessage

    End Sub

    ''' <summary>
    ''' Shown fires after Load, so IPAdapterList and UDPReceiverInput already exist here;
    ''' "Any(System Selects)" is always the first entry, and a non-empty lastAdapter overrides the
    ''' selected text.
    ''' </summary>
    Private Sub Main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        AdapterToolStripComboBox.Items.Add("Any(System Selects)")
        For Each Item As String In IPAdapterList
            AdapterToolStripComboBox.Items.Add(Item)
        Next
        If LocalAdapter = "" Then
            AdapterToolStripComboBox.Text = "Any(System Selects)"
        End If

        ' The label shows LocalIPString as it stands after the discovery calls made in Load.
        lblIP.Text = "IP: " & LocalIPString
        If lastAdapter <> "" Then
            AdapterToolStripComboBox.Text = lastAdapter
        End If

        AddHandler UDPReceiverInput.StatusInfoReceived, AddressOf Me.NewStatusInfo

        ' A failing initial status request is ignored, and startup continues without it.
        Try
            UDPSender.UDPSendStatusRequest()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the menu check, isViewerOnly and the viewer's ViewOnly in step; lblViewMode is hidden
    ''' only when view-only is switched off.
    ''' </summary>
    Private Sub ViewerOnlyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewerOnlyToolStripMenuItem.Click
        'toggle view only
        If ViewerOnlyToolStripMenuItem.Checked = False Then
            ViewerOnlyToolStripMenuItem.Checked = True
            isViewerOnly = True
            VNCViewer.ViewOnly = True
        Else
            ViewerOnlyToolStripMenuItem.Checked = False
            isViewerOnly = False
            VNCViewer.ViewOnly = False
            lblViewMode.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same toggle pattern for scaling: when checked, the viewer stretches with aspect kept; when
    ''' unchecked, it does not stretch.
    ''' </summary>
    Private Sub AutoScaleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoScaleToolStripMenuItem.Click
        'toggle auto scale
        If AutoScaleToolStripMenuItem.Checked = False Then
            AutoScaleToolStripMenuItem.Checked = True
            isAutoScale = True
            VNCViewer.StretchMode = ScreenStretchMode.SSM_ASPECT
        Else
            AutoScaleToolStripMenuItem.Checked = False
            isAutoScale = False
            VNCViewer.StretchMode = ScreenStretchMode.SSM_NONE
        End If
    End Sub

    ''' <summary>
    ''' Single-server commands go to lastIP, which is the item last pressed on the map or the last
    ''' newly added connection.
    ''' </summary>
    Private Sub StartMasterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartMasterToolStripMenuItem.Click
        UDPSender.UDPSendPBStartMaster(lastIP)
    End Sub

    Private Sub StartClientToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartClientToolStripMenuItem.Click
        UDPSender.UDPSendPBStartClient(lastIP)
    End Sub

    Private Sub ClosePBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClosePBToolStripMenuItem.Click
        UDPSender.UDPSendPBClose(lastIP)
    End Sub

    ''' <summary>
    ''' Hides ServerControl1 before asking; RebootToolStripMenuItem1 and ShutdownToolStripMenuItem1
    ''' ask without hiding it. In every case a command is sent only on OK.
    ''' </summary>
    Private Sub RebootToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RebootToolStripMenuItem.Click
        ServerControl1.Hide()
        If (MsgBox.Show("Please confirm to reboot " & lastIP, "Reboot Server", MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.OK) Then
            UDPSender.UDPSendPBReboot(lastIP)
        End If
    End Sub

    Private Sub RebootToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RebootToolStripMenuItem1.Click
        If (MsgBox.Show("Please confirm to reboot " & lastIP, "Reboot Server", MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.OK) Then
            UDPSender.UDPSendPBReboot(lastIP)
        End If
    End Sub

    Private Sub ShutdownToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShutdownToolStripMenuItem.Click
        ServerControl1.Hide()
        If (MsgBox.Show("Please confirm to shutdown " & lastIP, "Shutdown Server", MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.OK) Then
            UDPSender.UDPSendPBShutDown(lastIP)
        End If
    End Sub

    Private Sub ShutdownToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShutdownToolStripMenuItem1.Click
        If (MsgBox.Show("Please confirm to shutdown " & lastIP, "Shutdown Server", MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.OK) Then
            UDPSender.UDPSendPBShutDown(lastIP)
        End If
    End Sub

    ''' <summary>
    ''' The "All" commands take no address; the target set is decided inside UDPSender.
    ''' </summary>
    Private Sub StartAllMasterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartAllMasterToolStripMenuItem.Click
        UDPSender.UDPSendPBStartMasterAll()
    End Sub

    Private Sub StartAllClientToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartAllClientToolStripMenuItem.Click
        UDPSender.UDPSendPBStartClientAll()
    End Sub

    Private Sub CloseAllPBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllPBToolStripMenuItem.Click
        UDPSender.UDPSendPBCloseAll()
    End Sub

    Private Sub RebootAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RebootAllToolStripMenuItem.Click
        ServerControl1.Hide()
        ' Rebooting and shutting down every server both require an OK in the confirmation box
        ' first.
        If (MsgBox.Show("Please confirm to reboot all PB Servers!", "Reboot All Servers", MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.OK) Then
            UDPSender.UDPSendPBRebootAll()
        End If
    End Sub

    Private Sub ShutdownAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShutdownAllToolStripMenuItem.Click
        ServerControl1.Hide()
        If (MsgBox.Show("Please confirm to shutdown all PB Servers!", "Shutdown All Servers", MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.OK) Then
            UDPSender.UDPSendPBShutDownAll()
        End If
    End Sub

    Private Sub ServerControlToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServerControlToolStripMenuItem.Click
        ' ServerControl1 is created once as a field, so this only shows it again and does not
        ' recreate it.
        ServerControl1.Show()
    End Sub

#Region "DoubleClickFunctionality"
    ''' <summary>
    ''' The hit test uses inclusive bounds, so a point on the right or bottom edge still counts; the
    ''' first matching item on the current page wins, and only that item is connected.
    ''' </summary>
    Private Sub Main_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDoubleClick
        'select items inside control collection (loop through)
        For Each ControlItem As ControlItem In ControlCol
            'select the right page
            If ControlItem.Page = PagesToolStripComboBox.Text Then
                If e.X >= ControlItem.Location.X And e.X <= (ControlItem.Location.X + ControlItem.Size.Width) Then
                    If e.Y >= ControlItem.Location.Y And e.Y <= (ControlItem.Location.Y + ControlItem.Size.Height) Then
                        'connect if it is online
                        Connect(ControlItem.IP)
                        Exit Sub
                    End If
                End If
            End If
        Next
        ' When no item was hit, the dialog is centred on the click point: a 300x200 dialog with a
        ' click at (500,400) is placed at (350,300).
        ConnectDialog.Location = New System.Drawing.Point(e.X - ConnectDialog.Size.Width / 2, e.Y - ConnectDialog.Size.Height / 2)
        ConnectDialog.Show()
    End Sub
#End Region

#Region "MouseDown anfd MoveItemFunctionality"


    ''' <summary>
    ''' Every item is deselected first, so at most one item is selected after a press; a press on
    ''' empty space selects nothing and leaves lastIP as it was.
    ''' </summary>
    Private Sub Main_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        'deselect everything
        For Each ControlItem As ControlItem In ControlCol
            ControlItem.Selected = False
        Next

        'select items inside control collection (loop through)
        For Each ControlItem As ControlItem In ControlCol
            'select the right page
            If ControlItem.Page = PagesToolStripComboBox.Text Then
                If e.X >= ControlItem.Location.X And e.X <= (ControlItem.Location.X + ControlItem.Size.Width) Then
                    If e.Y >= ControlItem.Location.Y And e.Y <= (ControlItem.Location.Y + ControlItem.Size.Height) Then
                        ControlItem.Selected = True
                        If InputMode = InputModes.Move Then
                            ' Stores the pointer's offset inside the item so that dragging does
                            ' not jump: a click at (120,90) on an item at (100,80) stores (20,10).
                            m_ItemClickDelta = New Point(e.X - ControlItem.Location.X, e.Y - ControlItem.Location.Y)
                        End If
                        lastIP = ControlItem.IP
                        Exit Sub
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Dragging works only in Move mode with the left button held; moving to (300,200) with offset
    ''' (20,10) puts the item at (280,190), and every move repaints.
    ''' </summary>
    Private Sub Main_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        'Move Selected Items with mouse
        If e.Button = Windows.Forms.MouseButtons.Left Then 'left mouse
            If InputMode = InputModes.Move Then
                For Each ControlItem As ControlItem In ControlCol
                    If ControlItem.Selected Then
                        ControlItem.Location = New Point(e.X - m_ItemClickDelta.X, e.Y - m_ItemClickDelta.Y)
                        Me.Invalidate()
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub Main_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        'repaint screen to deselect items
        Me.Invalidate()
    End Sub

#End Region

#Region "paint"
    ''' <summary>
    ''' Repaints the whole client area on each call: first the gradient, then, for each item on the
    ''' current page, its status background, icon, labels and selection frame; in "Multi-View" only
    ''' the gradient is drawn.
    ''' </summary>
    Private Sub Main_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        'draw the background gradient
        Dim Background As New Drawing2D.LinearGradientBrush(New Point(0, 0), New Point(0, Me.Height), Color.FromArgb(27, 24, 22), Color.FromArgb(70, 83, 102))
        e.Graphics.FillRectangle(Background, Me.ClientRectangle)

        If tscViewMode.Text <> "Multi-View" Then
            'loop through items and draw options
            For Each ControlItem As ControlItem In ControlCol
                If ControlItem.Page = PagesToolStripComboBox.Text Then
                    'draw the online/offline background
                    Dim bgRect As New System.Drawing.Rectangle(ControlItem.Location, ControlItem.Size)
                    ' An item counts as online when its IP is a key in either health collection,
                    ' and it then gets a gray background.
                    If (PB_HealthIPCol.Contains(ControlItem.IP)) Or (DalneLioIPCol.Contains(ControlItem.IP)) Then
                        e.Graphics.FillRectangle(Brushes.Gray, bgRect)
                    End If

                    'draw control
                    Select Case ControlItem.Type
                        Case ControlItem.ItemTypes.DualPlayer
                            e.Graphics.DrawImageUnscaledAndClipped(My.Resources.workstation, New Rectangle(ControlItem.Location, ControlItem.Size))
                        Case ControlItem.ItemTypes.QuadPlayer
                            e.Graphics.DrawImageUnscaledAndClipped(My.Resources.quad_player, New Rectangle(ControlItem.Location, ControlItem.Size))
                        Case ControlItem.ItemTypes.DualServer
                            e.Graphics.DrawImageUnscaledAndClipped(My.Resources.server, New Rectangle(ControlItem.Location, ControlItem.Size))
                        Case ControlItem.ItemTypes.QuadServer
                            e.Graphics.DrawImageUnscaledAndClipped(My.Resources.quad_server, New Rectangle(ControlItem.Location, ControlItem.Size))
                        Case ControlItem.ItemTypes.Workstation
                            e.Graphics.DrawImageUnscaledAndClipped(My.Resources.workstation, New Rectangle(ControlItem.Location, ControlItem.Size))
                        Case ControlItem.ItemTypes.Laptop
                            e.Graphics.DrawImageUnscaledAndClipped(My.Resources.laptop, New Rectangle(ControlItem.Location, ControlItem.Size))
                        Case ControlItem.ItemTypes.CompactPlayer
                            e.Graphics.DrawImageUnscaledAndClipped(My.Resources.compact_player, New Rectangle(ControlItem.Location, ControlItem.Size))
                        Case ControlItem.ItemTypes.PC
                            e.Graphics.DrawImageUnscaledAndClipped(My.Resources.pc, New Rectangle(ControlItem.Location, ControlItem.Size))
                        ' Custom items draw their TypeImage stretched to the item rectangle;
                        ' without an image, only the background and the text appear.
                        Case ControlItem.ItemTypes.Custom
                            Dim customRect As New System.Drawing.Rectangle(ControlItem.Location, ControlItem.Size)
                            If ControlItem.TypeImage IsNot Nothing Then
                                e.Graphics.DrawImage(ControlItem.TypeImage, customRect)
                            End If

                        Case Else
                            e.Graphics.DrawImageUnscaledAndClipped(My.Resources.workstation, New Rectangle(ControlItem.Location, ControlItem.Size))
                    End Select
                    ' The font, format and brush are created for each item and disposed at the end
                    ' of that item's block.
                    Dim drawFont As New Font("Arial Unicode MS", 8)
                    Dim drawFormat As New StringFormat
                    drawFormat.Alignment = StringAlignment.Center
                    drawFormat.LineAlignment = StringAlignment.Far
                    Dim whiteBrush As Brush = New SolidBrush(Color.White)

                    'draw IP address
                    If ControlItem.Name <> "" Then
                        e.Graphics.DrawString(ControlItem.Name & " - " & ControlItem.IP, drawFont, whiteBrush, bgRect, drawFormat)
                    Else
                        e.Graphics.DrawString(ControlItem.IP, drawFont, whiteBrush, bgRect, drawFormat)
                    End If

                    'draw FPS if online
                    If PB_HealthIPCol.Contains(ControlItem.IP) Then
                        Dim tempPBIPItem As PB_HeathIPitem
                        tempPBIPItem = PB_HealthIPCol.Item(ControlItem.IP)
                        ' drawFormat is reused, and only its alignment changes, placing the FPS
                        ' text at the top right.
                        drawFormat.Alignment = StringAlignment.Far
                        drawFormat.LineAlignment = StringAlignment.Near
                        Dim tempFPSStr As String = "FPS: " & tempPBIPItem.FPS
                        e.Graphics.DrawString(tempFPSStr, drawFont, whiteBrush, bgRect, drawFormat)
                    End If


                    'PB Application messages
                    If (PB_HealthIPCol.Contains(ControlItem.IP)) Or (DalneLioIPCol.Contains(ControlItem.IP)) Then
                        drawFormat.Alignment = StringAlignment.Near
                        drawFormat.LineAlignment = StringAlignment.Near
                        ' The mode is looked up in ControlCol by IP key; a PB_Mode other than
                        ' "None" is shown in upper case, otherwise "ONLINE" is shown.
                        If ControlCol.Contains(ControlItem.IP) Then
                            If CType(ControlCol.Item(ControlItem.IP), ControlItem).PB_Mode <> "None" Then
                                e.Graphics.DrawString(CType(ControlCol.Item(ControlItem.IP), ControlItem).PB_Mode.ToUpper, drawFont, whiteBrush, bgRect, drawFormat)
                            Else
                                e.Graphics.DrawString("ONLINE", drawFont, whiteBrush, bgRect, drawFormat)
                            End If
                        Else
                            e.Graphics.DrawString("ONLINE", drawFont, whiteBrush, bgRect, drawFormat)
                        End If
                    Else
                        ' Items with no health entry are labelled "OFFLINE" at the top left.
                        drawFormat.Alignment = StringAlignment.Near
                        drawFormat.LineAlignment = StringAlignment.Near
                        e.Graphics.DrawString("OFFLINE", drawFont, whiteBrush, bgRect, drawFormat)
                    End If


                    'draw bounds if selected
                    If ControlItem.Selected = True Then
                        ' A selected item gets a blue frame around its rectangle.
                        e.Graphics.DrawRectangle(Pens.RoyalBlue, bgRect)
                    End If
                    drawFont.Dispose()
                    drawFormat.Dispose()
                    whiteBrush.Dispose()
                End If
            Next
        End If


    End Sub
#End Region


End Class
