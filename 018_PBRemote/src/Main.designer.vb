Partial Class Main
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.LoadSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveScreenshotToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetIPListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.CreatePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenamePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeletePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewerOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoScaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.MultiViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComandsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PandorasBoxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClosePBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.RestartMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestartClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.StartAllMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartAllClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllPBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllClientsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RebootToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandbyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShutdownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetVNCServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RebootAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandbyAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShutdownAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetMenuAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.StartTaskmanagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetTimeAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FTPClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ServerControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Rev1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArrowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VNCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolcmbIPlist = New System.Windows.Forms.ToolStripComboBox()
        Me.QDisconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tscViewMode = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PagesToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdapterToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.lblIP = New System.Windows.Forms.ToolStripMenuItem()
        Me.tVNCRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.lblViewMode = New System.Windows.Forms.Label()
        Me.tViewOnly = New System.Windows.Forms.Timer(Me.components)
        Me.tchecksites = New System.Windows.Forms.Timer(Me.components)
        Me.RClick = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.PandorasBoxToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PBMasterStartToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PBStartClientToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PBCloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.EnterFullscreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeaveFullscreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetDMXStartAdressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RebootToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandbyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShutdownToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetMenuToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetVNCServerToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConnectToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.UploadMediaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FTPClientToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.ServerControlToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tCheckStatus = New System.Windows.Forms.Timer(Me.components)
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.tClientWin7FullScreen = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.RClick.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Visible
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuToolStripMenuItem, Me.EditToolStripMenuItem, Me.ViewToolStripMenuItem, Me.ComandsToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.ToolStripMenuItem1, Me.ArrowToolStripMenuItem, Me.MoveToolStripMenuItem, Me.VNCToolStripMenuItem, Me.toolcmbIPlist, Me.QDisconnectToolStripMenuItem, Me.tscViewMode, Me.ToolStripMenuItem2, Me.PagesToolStripComboBox, Me.ToolStripMenuItem3, Me.AdapterToolStripComboBox, Me.lblIP})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1392, 27)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenuToolStripMenuItem
        '
        Me.MenuToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.ToolStripSeparator16, Me.LoadSettingsToolStripMenuItem, Me.SaveSettingsToolStripMenuItem, Me.ToolStripSeparator13, Me.SaveScreenshotToolStripMenuItem, Me.ToolStripSeparator12, Me.ExitToolStripMenuItem})
        Me.MenuToolStripMenuItem.Name = "MenuToolStripMenuItem"
        Me.MenuToolStripMenuItem.Size = New System.Drawing.Size(37, 23)
        Me.MenuToolStripMenuItem.Text = "File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(183, 6)
        '
        'LoadSettingsToolStripMenuItem
        '
        Me.LoadSettingsToolStripMenuItem.Name = "LoadSettingsToolStripMenuItem"
        Me.LoadSettingsToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.LoadSettingsToolStripMenuItem.Text = "Open Project"
        '
        'SaveSettingsToolStripMenuItem
        '
        Me.SaveSettingsToolStripMenuItem.Name = "SaveSettingsToolStripMenuItem"
        Me.SaveSettingsToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.SaveSettingsToolStripMenuItem.Text = "Save Project"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(183, 6)
        '
        'SaveScreenshotToolStripMenuItem
        '
        Me.SaveScreenshotToolStripMenuItem.Name = "SaveScreenshotToolStripMenuItem"
        Me.SaveScreenshotToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.SaveScreenshotToolStripMenuItem.Text = "Save VNC Screenshot"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(183, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToolStripMenuItem, Me.ToolStripSeparator3, Me.ResetIPListToolStripMenuItem, Me.ToolStripSeparator7, Me.CreatePageToolStripMenuItem, Me.RenamePageToolStripMenuItem, Me.DeletePageToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 23)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'ConnectToolStripMenuItem
        '
        Me.ConnectToolStripMenuItem.Name = "ConnectToolStripMenuItem"
        Me.ConnectToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ConnectToolStripMenuItem.Text = "Connections ..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(150, 6)
        '
        'ResetIPListToolStripMenuItem
        '
        Me.ResetIPListToolStripMenuItem.Name = "ResetIPListToolStripMenuItem"
        Me.ResetIPListToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ResetIPListToolStripMenuItem.Text = "Reset IP List"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(150, 6)
        '
        'CreatePageToolStripMenuItem
        '
        Me.CreatePageToolStripMenuItem.Name = "CreatePageToolStripMenuItem"
        Me.CreatePageToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.CreatePageToolStripMenuItem.Text = "Create Page ..."
        '
        'RenamePageToolStripMenuItem
        '
        Me.RenamePageToolStripMenuItem.Name = "RenamePageToolStripMenuItem"
        Me.RenamePageToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.RenamePageToolStripMenuItem.Text = "Rename Page"
        '
        'DeletePageToolStripMenuItem
        '
        Me.DeletePageToolStripMenuItem.Name = "DeletePageToolStripMenuItem"
        Me.DeletePageToolStripMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.DeletePageToolStripMenuItem.Text = "Delete Page"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewerOnlyToolStripMenuItem, Me.AutoScaleToolStripMenuItem, Me.RefreshToolStripMenuItem, Me.ToolStripSeparator8, Me.MultiViewToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(43, 23)
        Me.ViewToolStripMenuItem.Text = "VNC"
        '
        'ViewerOnlyToolStripMenuItem
        '
        Me.ViewerOnlyToolStripMenuItem.Name = "ViewerOnlyToolStripMenuItem"
        Me.ViewerOnlyToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.ViewerOnlyToolStripMenuItem.Text = "View Only"
        '
        'AutoScaleToolStripMenuItem
        '
        Me.AutoScaleToolStripMenuItem.Name = "AutoScaleToolStripMenuItem"
        Me.AutoScaleToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AutoScaleToolStripMenuItem.Text = "Auto Scale"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(162, 6)
        Me.ToolStripSeparator8.Visible = False
        '
        'MultiViewToolStripMenuItem
        '
        Me.MultiViewToolStripMenuItem.Name = "MultiViewToolStripMenuItem"
        Me.MultiViewToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.MultiViewToolStripMenuItem.Text = "Multi-View Setup"
        Me.MultiViewToolStripMenuItem.Visible = False
        '
        'ComandsToolStripMenuItem
        '
        Me.ComandsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PandorasBoxToolStripMenuItem, Me.SystemToolStripMenuItem, Me.SetupToolStripMenuItem})
        Me.ComandsToolStripMenuItem.Name = "ComandsToolStripMenuItem"
        Me.ComandsToolStripMenuItem.Size = New System.Drawing.Size(81, 23)
        Me.ComandsToolStripMenuItem.Text = "Commands"
        '
        'PandorasBoxToolStripMenuItem
        '
        Me.PandorasBoxToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StartMasterToolStripMenuItem, Me.StartClientToolStripMenuItem, Me.ClosePBToolStripMenuItem, Me.ToolStripSeparator2, Me.RestartMasterToolStripMenuItem, Me.RestartClientToolStripMenuItem, Me.ToolStripSeparator22, Me.StartAllMasterToolStripMenuItem, Me.StartAllClientToolStripMenuItem, Me.CloseAllPBToolStripMenuItem, Me.CloseAllClientsToolStripMenuItem})
        Me.PandorasBoxToolStripMenuItem.Name = "PandorasBoxToolStripMenuItem"
        Me.PandorasBoxToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.PandorasBoxToolStripMenuItem.Text = "Pandoras Box"
        '
        'StartMasterToolStripMenuItem
        '
        Me.StartMasterToolStripMenuItem.Name = "StartMasterToolStripMenuItem"
        Me.StartMasterToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.StartMasterToolStripMenuItem.Text = "Start Master"
        '
        'StartClientToolStripMenuItem
        '
        Me.StartClientToolStripMenuItem.Name = "StartClientToolStripMenuItem"
        Me.StartClientToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.StartClientToolStripMenuItem.Text = "Start Client"
        '
        'ClosePBToolStripMenuItem
        '
        Me.ClosePBToolStripMenuItem.Name = "ClosePBToolStripMenuItem"
        Me.ClosePBToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ClosePBToolStripMenuItem.Text = "Close PB"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(156, 6)
        '
        'RestartMasterToolStripMenuItem
        '
        Me.RestartMasterToolStripMenuItem.Name = "RestartMasterToolStripMenuItem"
        Me.RestartMasterToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.RestartMasterToolStripMenuItem.Text = "Restart Master"
        '
        'RestartClientToolStripMenuItem
        '
        Me.RestartClientToolStripMenuItem.Name = "RestartClientToolStripMenuItem"
        Me.RestartClientToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.RestartClientToolStripMenuItem.Text = "Restart Client"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(156, 6)
        '
        'StartAllMasterToolStripMenuItem
        '
        Me.StartAllMasterToolStripMenuItem.Name = "StartAllMasterToolStripMenuItem"
        Me.StartAllMasterToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.StartAllMasterToolStripMenuItem.Text = "Start All Master"
        '
        'StartAllClientToolStripMenuItem
        '
        Me.StartAllClientToolStripMenuItem.Name = "StartAllClientToolStripMenuItem"
        Me.StartAllClientToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.StartAllClientToolStripMenuItem.Text = "Start All Client"
        '
        'CloseAllPBToolStripMenuItem
        '
        Me.CloseAllPBToolStripMenuItem.Name = "CloseAllPBToolStripMenuItem"
        Me.CloseAllPBToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.CloseAllPBToolStripMenuItem.Text = "Close All PB"
        '
        'CloseAllClientsToolStripMenuItem
        '
        Me.CloseAllClientsToolStripMenuItem.Name = "CloseAllClientsToolStripMenuItem"
        Me.CloseAllClientsToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.CloseAllClientsToolStripMenuItem.Text = "Close All Clients"
        '
        'SystemToolStripMenuItem
        '
        Me.SystemToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RebootToolStripMenuItem, Me.StandbyToolStripMenuItem, Me.ShutdownToolStripMenuItem, Me.ResetMenuToolStripMenuItem, Me.ToolStripSeparator18, Me.ResetVNCServerToolStripMenuItem, Me.ToolStripSeparator1, Me.RebootAllToolStripMenuItem, Me.StandbyAllToolStripMenuItem, Me.ShutdownAllToolStripMenuItem, Me.ResetMenuAllToolStripMenuItem, Me.ToolStripSeparator5, Me.StartTaskmanagerToolStripMenuItem})
        Me.SystemToolStripMenuItem.Name = "SystemToolStripMenuItem"
        Me.SystemToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.SystemToolStripMenuItem.Text = "System"
        '
        'RebootToolStripMenuItem
        '
        Me.RebootToolStripMenuItem.Name = "RebootToolStripMenuItem"
        Me.RebootToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RebootToolStripMenuItem.Text = "Reboot"
        '
        'StandbyToolStripMenuItem
        '
        Me.StandbyToolStripMenuItem.Name = "StandbyToolStripMenuItem"
        Me.StandbyToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.StandbyToolStripMenuItem.Text = "Standby"
        '
        'ShutdownToolStripMenuItem
        '
        Me.ShutdownToolStripMenuItem.Name = "ShutdownToolStripMenuItem"
        Me.ShutdownToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ShutdownToolStripMenuItem.Text = "Shutdown"
        '
        'ResetMenuToolStripMenuItem
        '
        Me.ResetMenuToolStripMenuItem.Name = "ResetMenuToolStripMenuItem"
        Me.ResetMenuToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ResetMenuToolStripMenuItem.Text = "Reset Menu"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(168, 6)
        '
        'ResetVNCServerToolStripMenuItem
        '
        Me.ResetVNCServerToolStripMenuItem.Name = "ResetVNCServerToolStripMenuItem"
        Me.ResetVNCServerToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ResetVNCServerToolStripMenuItem.Text = "Reset VNC Server"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(168, 6)
        '
        'RebootAllToolStripMenuItem
        '
        Me.RebootAllToolStripMenuItem.Name = "RebootAllToolStripMenuItem"
        Me.RebootAllToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.RebootAllToolStripMenuItem.Text = "Reboot All"
        '
        'StandbyAllToolStripMenuItem
        '
        Me.StandbyAllToolStripMenuItem.Name = "StandbyAllToolStripMenuItem"
        Me.StandbyAllToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.StandbyAllToolStripMenuItem.Text = "Standby All"
        '
        'ShutdownAllToolStripMenuItem
        '
        Me.ShutdownAllToolStripMenuItem.Name = "ShutdownAllToolStripMenuItem"
        Me.ShutdownAllToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ShutdownAllToolStripMenuItem.Text = "Shutdown All"
        '
        'ResetMenuAllToolStripMenuItem
        '
        Me.ResetMenuAllToolStripMenuItem.Name = "ResetMenuAllToolStripMenuItem"
        Me.ResetMenuAllToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ResetMenuAllToolStripMenuItem.Text = "Reset Menu All"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(168, 6)
        '
        'StartTaskmanagerToolStripMenuItem
        '
        Me.StartTaskmanagerToolStripMenuItem.Name = "StartTaskmanagerToolStripMenuItem"
        Me.StartTaskmanagerToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.StartTaskmanagerToolStripMenuItem.Text = "Start Taskmanager"
        '
        'SetupToolStripMenuItem
        '
        Me.SetupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetTimeToolStripMenuItem, Me.ToolStripSeparator6, Me.SetTimeAllToolStripMenuItem})
        Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        Me.SetupToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.SetupToolStripMenuItem.Text = "Setup"
        '
        'SetTimeToolStripMenuItem
        '
        Me.SetTimeToolStripMenuItem.Name = "SetTimeToolStripMenuItem"
        Me.SetTimeToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SetTimeToolStripMenuItem.Text = "Set Date / Time"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(169, 6)
        '
        'SetTimeAllToolStripMenuItem
        '
        Me.SetTimeAllToolStripMenuItem.Name = "SetTimeAllToolStripMenuItem"
        Me.SetTimeAllToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SetTimeAllToolStripMenuItem.Text = "Set Date / Time All"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FTPClientToolStripMenuItem, Me.ToolStripSeparator4, Me.ServerControlToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(47, 23)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'FTPClientToolStripMenuItem
        '
        Me.FTPClientToolStripMenuItem.Name = "FTPClientToolStripMenuItem"
        Me.FTPClientToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.FTPClientToolStripMenuItem.Text = "FTP Client ..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(158, 6)
        '
        'ServerControlToolStripMenuItem
        '
        Me.ServerControlToolStripMenuItem.Name = "ServerControlToolStripMenuItem"
        Me.ServerControlToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.ServerControlToolStripMenuItem.Text = "Server Control ..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Rev1ToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(24, 23)
        Me.ToolStripMenuItem1.Text = "?"
        '
        'Rev1ToolStripMenuItem
        '
        Me.Rev1ToolStripMenuItem.Name = "Rev1ToolStripMenuItem"
        Me.Rev1ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.Rev1ToolStripMenuItem.Text = "Rev - Set in Main"
        '
        'ArrowToolStripMenuItem
        '
        Me.ArrowToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ArrowToolStripMenuItem.Image = My.Resources.Resources.arrow_down
        Me.ArrowToolStripMenuItem.Name = "ArrowToolStripMenuItem"
        Me.ArrowToolStripMenuItem.Size = New System.Drawing.Size(28, 23)
        '
        'MoveToolStripMenuItem
        '
        Me.MoveToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.MoveToolStripMenuItem.Image = My.Resources.Resources.move
        Me.MoveToolStripMenuItem.Name = "MoveToolStripMenuItem"
        Me.MoveToolStripMenuItem.Size = New System.Drawing.Size(28, 23)
        '
        'VNCToolStripMenuItem
        '
        Me.VNCToolStripMenuItem.Name = "VNCToolStripMenuItem"
        Me.VNCToolStripMenuItem.Size = New System.Drawing.Size(46, 23)
        Me.VNCToolStripMenuItem.Text = "VNC:"
        '
        'toolcmbIPlist
        '
        Me.toolcmbIPlist.Name = "toolcmbIPlist"
        Me.toolcmbIPlist.Size = New System.Drawing.Size(121, 23)
        Me.toolcmbIPlist.ToolTipText = "Quick Connect, type IP address here."
        '
        'QDisconnectToolStripMenuItem
        '
        Me.QDisconnectToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.QDisconnectToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.QDisconnectToolStripMenuItem.Image = CType(resources.GetObject("QDisconnectToolStripMenuItem.Image"), System.Drawing.Image)
        Me.QDisconnectToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.QDisconnectToolStripMenuItem.Name = "QDisconnectToolStripMenuItem"
        Me.QDisconnectToolStripMenuItem.Size = New System.Drawing.Size(94, 23)
        Me.QDisconnectToolStripMenuItem.Text = "Disconnect"
        Me.QDisconnectToolStripMenuItem.ToolTipText = "Disconnect Connection"
        '
        'tscViewMode
        '
        Me.tscViewMode.Items.AddRange(New Object() {"Overview", "Multi-View"})
        Me.tscViewMode.Name = "tscViewMode"
        Me.tscViewMode.Size = New System.Drawing.Size(121, 23)
        Me.tscViewMode.Text = "Overview"
        Me.tscViewMode.Visible = False
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(48, 23)
        Me.ToolStripMenuItem2.Text = "Page:"
        '
        'PagesToolStripComboBox
        '
        Me.PagesToolStripComboBox.Name = "PagesToolStripComboBox"
        Me.PagesToolStripComboBox.Size = New System.Drawing.Size(121, 23)
        Me.PagesToolStripComboBox.Sorted = True
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripMenuItem3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(93, 23)
        Me.ToolStripMenuItem3.Text = "Exit Fullscreen"
        '
        'AdapterToolStripComboBox
        '
        Me.AdapterToolStripComboBox.Name = "AdapterToolStripComboBox"
        Me.AdapterToolStripComboBox.Size = New System.Drawing.Size(160, 23)
        '
        'lblIP
        '
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(61, 23)
        Me.lblIP.Text = "IP:None"
        '
        'tVNCRefresh
        '
        Me.tVNCRefresh.Enabled = True
        Me.tVNCRefresh.Interval = 20000
        '
        'lblViewMode
        '
        Me.lblViewMode.AutoSize = True
        Me.lblViewMode.BackColor = System.Drawing.Color.White
        Me.lblViewMode.ForeColor = System.Drawing.Color.Black
        Me.lblViewMode.Location = New System.Drawing.Point(912, 47)
        Me.lblViewMode.Name = "lblViewMode"
        Me.lblViewMode.Padding = New System.Windows.Forms.Padding(2)
        Me.lblViewMode.Size = New System.Drawing.Size(58, 17)
        Me.lblViewMode.TabIndex = 1
        Me.lblViewMode.Text = "View Only"
        Me.lblViewMode.Visible = False
        '
        'tViewOnly
        '
        Me.tViewOnly.Interval = 500
        '
        'tchecksites
        '
        Me.tchecksites.Enabled = True
        Me.tchecksites.Interval = 500
        '
        'RClick
        '
        Me.RClick.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.ToolStripSeparator21, Me.EditToolStripMenuItem1, Me.ToolStripSeparator9, Me.DeleteSystemToolStripMenuItem, Me.ToolStripSeparator15, Me.PandorasBoxToolStripMenuItem1, Me.SystemToolStripMenuItem1, Me.ToolStripSeparator19, Me.ConnectToolStripMenuItem1, Me.ToolStripSeparator10, Me.UploadMediaToolStripMenuItem, Me.FTPClientToolStripMenuItem1, Me.ToolStripSeparator20, Me.ServerControlToolStripMenuItem1})
        Me.RClick.Name = "RClick"
        Me.RClick.Size = New System.Drawing.Size(172, 238)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.AddToolStripMenuItem.Text = "Add System"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(168, 6)
        '
        'EditToolStripMenuItem1
        '
        Me.EditToolStripMenuItem1.Name = "EditToolStripMenuItem1"
        Me.EditToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.EditToolStripMenuItem1.Text = "Edit Properties"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(168, 6)
        '
        'DeleteSystemToolStripMenuItem
        '
        Me.DeleteSystemToolStripMenuItem.Name = "DeleteSystemToolStripMenuItem"
        Me.DeleteSystemToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.DeleteSystemToolStripMenuItem.Text = "Delete System"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(168, 6)
        '
        'PandorasBoxToolStripMenuItem1
        '
        Me.PandorasBoxToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PBMasterStartToolStripMenuItem1, Me.PBStartClientToolStripMenuItem1, Me.PBCloseToolStripMenuItem, Me.ToolStripSeparator17, Me.EnterFullscreenToolStripMenuItem, Me.LeaveFullscreenToolStripMenuItem, Me.ToolStripSeparator11, Me.SetDMXStartAdressToolStripMenuItem, Me.ToolStripSeparator14, Me.SaveProjectToolStripMenuItem})
        Me.PandorasBoxToolStripMenuItem1.Name = "PandorasBoxToolStripMenuItem1"
        Me.PandorasBoxToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.PandorasBoxToolStripMenuItem1.Text = "Pandoras Box"
        '
        'PBMasterStartToolStripMenuItem1
        '
        Me.PBMasterStartToolStripMenuItem1.Name = "PBMasterStartToolStripMenuItem1"
        Me.PBMasterStartToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.PBMasterStartToolStripMenuItem1.Text = "Start Master"
        '
        'PBStartClientToolStripMenuItem1
        '
        Me.PBStartClientToolStripMenuItem1.Name = "PBStartClientToolStripMenuItem1"
        Me.PBStartClientToolStripMenuItem1.Size = New System.Drawing.Size(172, 22)
        Me.PBStartClientToolStripMenuItem1.Text = "Start Client"
        '
        'PBCloseToolStripMenuItem
        '
        Me.PBCloseToolStripMenuItem.Name = "PBCloseToolStripMenuItem"
        Me.PBCloseToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.PBCloseToolStripMenuItem.Text = "Close"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(169, 6)
        '
        'EnterFullscreenToolStripMenuItem
        '
        Me.EnterFullscreenToolStripMenuItem.Name = "EnterFullscreenToolStripMenuItem"
        Me.EnterFullscreenToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.EnterFullscreenToolStripMenuItem.Text = "Enter Fullscreen"
        '
        'LeaveFullscreenToolStripMenuItem
        '
        Me.LeaveFullscreenToolStripMenuItem.Name = "LeaveFullscreenToolStripMenuItem"
        Me.LeaveFullscreenToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.LeaveFullscreenToolStripMenuItem.Text = "Leave Fullscreen"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(169, 6)
        '
        'SetDMXStartAdressToolStripMenuItem
        '
        Me.SetDMXStartAdressToolStripMenuItem.Name = "SetDMXStartAdressToolStripMenuItem"
        Me.SetDMXStartAdressToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SetDMXStartAdressToolStripMenuItem.Text = "DMX Start Address"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(169, 6)
        '
        'SaveProjectToolStripMenuItem
        '
        Me.SaveProjectToolStripMenuItem.Name = "SaveProjectToolStripMenuItem"
        Me.SaveProjectToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.SaveProjectToolStripMenuItem.Text = "Save Project"
        '
        'SystemToolStripMenuItem1
        '
        Me.SystemToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RebootToolStripMenuItem1, Me.StandbyToolStripMenuItem1, Me.ShutdownToolStripMenuItem1, Me.ResetMenuToolStripMenuItem1, Me.ToolStripSeparator23, Me.ResetVNCServerToolStripMenuItem1})
        Me.SystemToolStripMenuItem1.Name = "SystemToolStripMenuItem1"
        Me.SystemToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.SystemToolStripMenuItem1.Text = "System"
        '
        'RebootToolStripMenuItem1
        '
        Me.RebootToolStripMenuItem1.Name = "RebootToolStripMenuItem1"
        Me.RebootToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.RebootToolStripMenuItem1.Text = "Reboot"
        '
        'StandbyToolStripMenuItem1
        '
        Me.StandbyToolStripMenuItem1.Name = "StandbyToolStripMenuItem1"
        Me.StandbyToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.StandbyToolStripMenuItem1.Text = "Standby"
        '
        'ShutdownToolStripMenuItem1
        '
        Me.ShutdownToolStripMenuItem1.Name = "ShutdownToolStripMenuItem1"
        Me.ShutdownToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.ShutdownToolStripMenuItem1.Text = "Shutdown"
        '
        'ResetMenuToolStripMenuItem1
        '
        Me.ResetMenuToolStripMenuItem1.Name = "ResetMenuToolStripMenuItem1"
        Me.ResetMenuToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.ResetMenuToolStripMenuItem1.Text = "Reset Menu"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(161, 6)
        '
        'ResetVNCServerToolStripMenuItem1
        '
        Me.ResetVNCServerToolStripMenuItem1.Name = "ResetVNCServerToolStripMenuItem1"
        Me.ResetVNCServerToolStripMenuItem1.Size = New System.Drawing.Size(164, 22)
        Me.ResetVNCServerToolStripMenuItem1.Text = "Reset VNC Server"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(168, 6)
        '
        'ConnectToolStripMenuItem1
        '
        Me.ConnectToolStripMenuItem1.Name = "ConnectToolStripMenuItem1"
        Me.ConnectToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.ConnectToolStripMenuItem1.Text = "VNC Connect"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(168, 6)
        '
        'UploadMediaToolStripMenuItem
        '
        Me.UploadMediaToolStripMenuItem.Name = "UploadMediaToolStripMenuItem"
        Me.UploadMediaToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.UploadMediaToolStripMenuItem.Text = "FTP Media Upload"
        '
        'FTPClientToolStripMenuItem1
        '
        Me.FTPClientToolStripMenuItem1.Name = "FTPClientToolStripMenuItem1"
        Me.FTPClientToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.FTPClientToolStripMenuItem1.Text = "FTP Client"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(168, 6)
        '
        'ServerControlToolStripMenuItem1
        '
        Me.ServerControlToolStripMenuItem1.Name = "ServerControlToolStripMenuItem1"
        Me.ServerControlToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.ServerControlToolStripMenuItem1.Text = "Server Control ..."
        '
        'tCheckStatus
        '
        Me.tCheckStatus.Enabled = True
        Me.tCheckStatus.Interval = 5000
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.BackColor = System.Drawing.Color.RoyalBlue
        Me.lblInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.White
        Me.lblInfo.Location = New System.Drawing.Point(441, 27)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(441, 29)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "Client in Fullscreen Mode - Press Ctrl+F"
        Me.lblInfo.Visible = False
        '
        'tClientWin7FullScreen
        '
        Me.tClientWin7FullScreen.Enabled = True
        Me.tClientWin7FullScreen.Interval = 1000
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer), CType(CType(10, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(1392, 668)
        Me.ContextMenuStrip = Me.RClick
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.lblViewMode)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Main"
        Me.Text = "Pandoras Box Remote"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.RClick.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
