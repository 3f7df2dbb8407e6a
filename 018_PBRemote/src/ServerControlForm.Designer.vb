<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServerControlForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnScan = New System.Windows.Forms.Button()
        Me.listServer = New System.Windows.Forms.ListView()
        Me.colComputerName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colIP1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colMac1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colIP2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colMac2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOUT1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colOUT2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colMosaic = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colGraficCard = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colFTP = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.CMListview = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConnectToIP1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectToIP2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.StartMasterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClosePBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetIP1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetIP2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RebootToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShutdownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetVNCServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetFTPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StartFTPServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StopFTPServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.StartTaskmanagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddToViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UDPTimer = New System.Windows.Forms.Timer(Me.components)
        Me.btnAddAlltoView = New System.Windows.Forms.Button()
        Me.tScan = New System.Windows.Forms.Timer(Me.components)
        Me.CMListview.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnScan
        '
        Me.btnScan.Location = New System.Drawing.Point(7, 12)
        Me.btnScan.Name = "btnScan"
        Me.btnScan.Size = New System.Drawing.Size(110, 23)
        Me.btnScan.TabIndex = 0
        Me.btnScan.Text = "Scan Network..."
        Me.btnScan.UseVisualStyleBackColor = True
        '
        'listServer
        '
        Me.listServer.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.listServer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listServer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colComputerName, Me.colIP1, Me.colMac1, Me.colIP2, Me.colMac2, Me.colOUT1, Me.colOUT2, Me.colMosaic, Me.colStatus, Me.colGraficCard, Me.colFTP})
        Me.listServer.ContextMenuStrip = Me.CMListview
        Me.listServer.FullRowSelect = True
        Me.listServer.GridLines = True
        Me.listServer.Location = New System.Drawing.Point(7, 41)
        Me.listServer.Margin = New System.Windows.Forms.Padding(0, 0, 0, 30)
        Me.listServer.Name = "listServer"
        Me.listServer.Size = New System.Drawing.Size(895, 357)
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
        'colMosaic
        '
        Me.colMosaic.Text = "Mosaic"
        Me.colMosaic.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colMosaic.Width = 54
        '
        'colStatus
        '
        Me.colStatus.Text = "Mode"
        Me.colStatus.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'colGraficCard
        '
        Me.colGraficCard.Text = "GPU"
        '
        'colFTP
        '
        Me.colFTP.Text = "FTP Server"
        '
        'CMListview
        '
        Me.CMListview.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToIP1ToolStripMenuItem, Me.ConnectToIP2ToolStripMenuItem, Me.ToolStripSeparator2, Me.StartMasterToolStripMenuItem, Me.StartClientToolStripMenuItem, Me.ClosePBToolStripMenuItem, Me.ToolStripSeparator1, Me.SetIP1ToolStripMenuItem, Me.SetIP2ToolStripMenuItem, Me.ToolStripSeparator4, Me.RebootToolStripMenuItem, Me.ShutdownToolStripMenuItem, Me.ToolStripSeparator5, Me.ResetMenuToolStripMenuItem, Me.ToolStripSeparator6, Me.ResetVNCServerToolStripMenuItem, Me.ToolStripSeparator7, Me.ResetFTPToolStripMenuItem, Me.StartFTPServerToolStripMenuItem, Me.StopFTPServerToolStripMenuItem, Me.ToolStripSeparator8, Me.StartTaskmanagerToolStripMenuItem, Me.ToolStripSeparator9, Me.AddToViewToolStripMenuItem})
        Me.CMListview.Name = "CMListview"
        Me.CMListview.Size = New System.Drawing.Size(177, 432)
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
        Me.btnAddAlltoView.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddAlltoView.Location = New System.Drawing.Point(768, 12)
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
        'ServerControlForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(907, 410)
        Me.Controls.Add(Me.listServer)
        Me.Controls.Add(Me.btnAddAlltoView)
        Me.Controls.Add(Me.btnScan)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ServerControlForm"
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
    Friend WithEvents colMosaic As System.Windows.Forms.ColumnHeader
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
