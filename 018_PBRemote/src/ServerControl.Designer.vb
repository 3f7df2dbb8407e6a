<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServerControl
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btnScan = New System.Windows.Forms.Button
        Me.listServer = New System.Windows.Forms.ListView
        Me.colComputerName = New System.Windows.Forms.ColumnHeader
        Me.colIP1 = New System.Windows.Forms.ColumnHeader
        Me.colMac1 = New System.Windows.Forms.ColumnHeader
        Me.colIP2 = New System.Windows.Forms.ColumnHeader
        Me.colMac2 = New System.Windows.Forms.ColumnHeader
        Me.colOUT1 = New System.Windows.Forms.ColumnHeader
        Me.colOUT2 = New System.Windows.Forms.ColumnHeader
        Me.colDualView = New System.Windows.Forms.ColumnHeader
        Me.colStatus = New System.Windows.Forms.ColumnHeader
        Me.colGraficCard = New System.Windows.Forms.ColumnHeader
        Me.colFTP = New System.Windows.Forms.ColumnHeader
        Me.CMListview = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConnectToIP1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConnectToIP2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.StartMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StartClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClosePBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.SetIP1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetIP2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.SetOutput1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetOutput2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeactivateOutput2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.RebootToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShutdownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ResetMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ResetVNCServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ResetFTPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StartFTPServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StopFTPServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.StartTaskmanagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.AddToViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UDPTimer = New System.Windows.Forms.Timer(Me.components)
        Me.btnAddAlltoView = New System.Windows.Forms.Button
        Me.tScan = New System.Windows.Forms.Timer(Me.components)
        Me.CMListview.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnScan
        '
        Me.btnScan.Location = New System.Drawing.Point(12, 12)
        Me.btnScan.Name = "btnScan"
        Me.btnScan.Size = New System.Drawing.Size(110, 23)
        Me.btnScan.TabIndex = 0
        Me.btnScan.Text = "Scan Network..."
        Me.btnScan.UseVisualStyleBackColor = True
        '
        'listServer
        '
        Me.listServer.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.listServer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colComputerName, Me.colIP1, Me.colMac1, Me.colIP2, Me.colMac2, Me.colOUT1, Me.colOUT2, Me.colDualView, Me.colStatus, Me.colGraficCard, Me.colFTP})
        Me.listServer.ContextMenuStrip = Me.CMListview
        Me.listServer.FullRowSelect = True
        Me.listServer.GridLines = True
        Me.listServer.Location = New System.Drawing.Point(12, 41)
        Me.listServer.Name = "listServer"
        Me.listServer.Size = New System.Drawing.Size(860, 302)
        Me.listServer.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.listServer.TabIndex = 2
        Me.listServer.UseCompatibleStateImageBehavior = False
        Me.listServer.View = System.Windows.Forms.View.Details
        '
        'colComputerName
        '
        Me.colComputerName.Text = "Name"
        Me.colComputerName.Width = 90
        '
        'colIP1
        '
        Me.colIP1.Text = "IP Address 1"
        Me.colIP1.Width = 95
        '
        'colMac1
        '
        Me.colMac1.Text = "Mac1"
        Me.colMac1.Width = 73
        '
        'colIP2
        '
        Me.colIP2.Text = "IP Address 2"
        Me.colIP2.Width = 95
        '
        'colMac2
        '
        Me.colMac2.Text = "Mac 2"
        Me.colMac2.Width = 71
        '
        'colOUT1
        '
        Me.colOUT1.Text = "Output 1"
        Me.colOUT1.Width = 90
        '
        'colOUT2
        '
        Me.colOUT2.Text = "Output 2"
        Me.colOUT2.Width = 90
        '
        'colDualView
        '
        Me.colDualView.Text = "DualView"
        Me.colDualView.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colDualView.Width = 54
        '
        'colStatus
        '
        Me.colStatus.Text = "Mode"
        Me.colStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'colGraficCard
        '
        Me.colGraficCard.Text = "Grafic Card"
        '
        'colFTP
        '
        Me.colFTP.Text = "FTP Server"
        '
        'CMListview
        '
        Me.CMListview.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToIP1ToolStripMenuItem, Me.ConnectToIP2ToolStripMenuItem, Me.ToolStripSeparator2, Me.StartMasterToolStripMenuItem, Me.StartClientToolStripMenuItem, Me.ClosePBToolStripMenuItem, Me.ToolStripSeparator1, Me.SetIP1ToolStripMenuItem, Me.SetIP2ToolStripMenuItem, Me.ToolStripSeparator4, Me.SetOutput1ToolStripMenuItem, Me.SetOutput2ToolStripMenuItem, Me.DeactivateOutput2ToolStripMenuItem, Me.ToolStripSeparator3, Me.RebootToolStripMenuItem, Me.ShutdownToolStripMenuItem, Me.ToolStripSeparator5, Me.ResetMenuToolStripMenuItem, Me.ToolStripSeparator6, Me.ResetVNCServerToolStripMenuItem, Me.ToolStripSeparator7, Me.ResetFTPToolStripMenuItem, Me.StartFTPServerToolStripMenuItem, Me.StopFTPServerToolStripMenuItem, Me.ToolStripSeparator8, Me.StartTaskmanagerToolStripMenuItem, Me.ToolStripSeparator9, Me.AddToViewToolStripMenuItem})
        Me.CMListview.Name = "CMListview"
        Me.CMListview.Size = New System.Drawing.Size(177, 476)
        '
        'ConnectToIP1ToolStripMenuItem
        '
        Me.ConnectToIP1ToolStripMenuItem.Name = "ConnectToIP1ToolStripMenuItem"
        Me.ConnectToIP1ToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ConnectToIP1ToolStripMenuItem.Text = "Connect to IP 1"
        '
        'ConnectToIP2ToolStripMenuItem
        '
        Me.ConnectToIP2ToolStripMenuItem.Name = "ConnectToIP2ToolStripMenuItem"
        Me.ConnectToIP2ToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ConnectToIP2ToolStripMenuItem.Text = "Connect to IP 2"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(173, 6)
        '
        'StartMasterToolStripMenuItem
        '
        Me.StartMasterToolStripMenuItem.Name = "StartMasterToolStripMenuItem"
        Me.StartMasterToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.StartMasterToolStripMenuItem.Text = "Start Master"
        '
        'StartClientToolStripMenuItem
        '
        Me.StartClientToolStripMenuItem.Name = "StartClientToolStripMenuItem"
        Me.StartClientToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.StartClientToolStripMenuItem.Text = "Start Client"
        '
        'ClosePBToolStripMenuItem
        '
        Me.ClosePBToolStripMenuItem.Name = "ClosePBToolStripMenuItem"
        Me.ClosePBToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ClosePBToolStripMenuItem.Text = "Close PB"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(173, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'SetIP1ToolStripMenuItem
        '
        Me.SetIP1ToolStripMenuItem.Name = "SetIP1ToolStripMenuItem"
        Me.SetIP1ToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.SetIP1ToolStripMenuItem.Text = "Set IP1"
        Me.SetIP1ToolStripMenuItem.Visible = False
        '
        'SetIP2ToolStripMenuItem
        '
        Me.SetIP2ToolStripMenuItem.Name = "SetIP2ToolStripMenuItem"
        Me.SetIP2ToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.SetIP2ToolStripMenuItem.Text = "Set IP2"
        Me.SetIP2ToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(173, 6)
        '
        'SetOutput1ToolStripMenuItem
        '
        Me.SetOutput1ToolStripMenuItem.Name = "SetOutput1ToolStripMenuItem"
        Me.SetOutput1ToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.SetOutput1ToolStripMenuItem.Text = "Set Output1"
        '
        'SetOutput2ToolStripMenuItem
        '
        Me.SetOutput2ToolStripMenuItem.Name = "SetOutput2ToolStripMenuItem"
        Me.SetOutput2ToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.SetOutput2ToolStripMenuItem.Text = "Set Output2"
        '
        'DeactivateOutput2ToolStripMenuItem
        '
        Me.DeactivateOutput2ToolStripMenuItem.Name = "DeactivateOutput2ToolStripMenuItem"
        Me.DeactivateOutput2ToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.DeactivateOutput2ToolStripMenuItem.Text = "Deactivate Output2"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(173, 6)
        '
        'RebootToolStripMenuItem
        '
        Me.RebootToolStripMenuItem.Name = "RebootToolStripMenuItem"
        Me.RebootToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.RebootToolStripMenuItem.Text = "Reboot"
        '
        'ShutdownToolStripMenuItem
        '
        Me.ShutdownToolStripMenuItem.Name = "ShutdownToolStripMenuItem"
        Me.ShutdownToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ShutdownToolStripMenuItem.Text = "Shutdown"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(173, 6)
        '
        'ResetMenuToolStripMenuItem
        '
        Me.ResetMenuToolStripMenuItem.Name = "ResetMenuToolStripMenuItem"
        Me.ResetMenuToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ResetMenuToolStripMenuItem.Text = "Reset Menu"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(173, 6)
        '
        'ResetVNCServerToolStripMenuItem
        '
        Me.ResetVNCServerToolStripMenuItem.Name = "ResetVNCServerToolStripMenuItem"
        Me.ResetVNCServerToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ResetVNCServerToolStripMenuItem.Text = "Reset VNC Server"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(173, 6)
        '
        'ResetFTPToolStripMenuItem
        '
        Me.ResetFTPToolStripMenuItem.Name = "ResetFTPToolStripMenuItem"
        Me.ResetFTPToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ResetFTPToolStripMenuItem.Text = "Reset FTP"
        '
        'StartFTPServerToolStripMenuItem
        '
        Me.StartFTPServerToolStripMenuItem.Name = "StartFTPServerToolStripMenuItem"
        Me.StartFTPServerToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.StartFTPServerToolStripMenuItem.Text = "Start FTP Server"
        '
        'StopFTPServerToolStripMenuItem
        '
        Me.StopFTPServerToolStripMenuItem.Name = "StopFTPServerToolStripMenuItem"
        Me.StopFTPServerToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.StopFTPServerToolStripMenuItem.Text = "Stop FTP Server"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(173, 6)
        '
        'StartTaskmanagerToolStripMenuItem
        '
        Me.StartTaskmanagerToolStripMenuItem.Name = "StartTaskmanagerToolStripMenuItem"
        Me.StartTaskmanagerToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.StartTaskmanagerToolStripMenuItem.Text = "Start Taskmanager"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(173, 6)
        '
        'AddToViewToolStripMenuItem
        '
        Me.AddToViewToolStripMenuItem.Name = "AddToViewToolStripMenuItem"
        Me.AddToViewToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.AddToViewToolStripMenuItem.Text = "Add To View"
        '
        'UDPTimer
        '
        Me.UDPTimer.Interval = 3000
        '
        'btnAddAlltoView
        '
        Me.btnAddAlltoView.Location = New System.Drawing.Point(762, 12)
        Me.btnAddAlltoView.Name = "btnAddAlltoView"
        Me.btnAddAlltoView.Size = New System.Drawing.Size(110, 23)
        Me.btnAddAlltoView.TabIndex = 1
        Me.btnAddAlltoView.Text = "Add All to View"
        Me.btnAddAlltoView.UseVisualStyleBackColor = True
        '
        'tScan
        '
        Me.tScan.Interval = 3000
        '
        'ServerControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 356)
        Me.Controls.Add(Me.listServer)
        Me.Controls.Add(Me.btnAddAlltoView)
        Me.Controls.Add(Me.btnScan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ServerControl"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Server Control"
        Me.TopMost = True
        Me.CMListview.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnScan As System.Windows.Forms.Button
    Friend WithEvents listServer As System.Windows.Forms.ListView
    Friend WithEvents colIP1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colIP2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOUT1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOUT2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colComputerName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDualView As System.Windows.Forms.ColumnHeader
    Friend WithEvents colStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents CMListview As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents StartMasterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartClientToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClosePBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RebootToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShutdownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConnectToIP1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectToIP2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetIP1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetIP2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetOutput1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetOutput2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeactivateOutput2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UDPTimer As System.Windows.Forms.Timer
    Friend WithEvents colMac1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMac2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colGraficCard As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAddAlltoView As System.Windows.Forms.Button
    Friend WithEvents ResetMenuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StartTaskmanagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents colFTP As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResetVNCServerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResetFTPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StartFTPServerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StopFTPServerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddToViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tScan As System.Windows.Forms.Timer
End Class
