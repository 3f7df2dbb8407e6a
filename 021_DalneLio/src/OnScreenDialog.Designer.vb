<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OnScreenDialog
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OnScreenDialog))
        Me.btnBrowser = New System.Windows.Forms.Button()
        Me.btnMaster = New System.Windows.Forms.Button()
        Me.btnClient = New System.Windows.Forms.Button()
        Me.btnOutput = New System.Windows.Forms.Button()
        Me.btnTools = New System.Windows.Forms.Button()
        Me.btnNetwork = New System.Windows.Forms.Button()
        Me.btnSettings = New System.Windows.Forms.Button()
        Me.BtnWidget = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnShutDown = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnVNC = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblIP1 = New System.Windows.Forms.Label()
        Me.lblIP2 = New System.Windows.Forms.Label()
        Me.t_proc = New System.Windows.Forms.Timer(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblHDDSpace = New System.Windows.Forms.Label()
        Me.tray = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmTray = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tNetworkUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.tRestartTCPServer = New System.Windows.Forms.Timer(Me.components)
        Me.cmTray.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnBrowser
        '
        Me.btnBrowser.BackColor = System.Drawing.SystemColors.Control
        Me.btnBrowser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBrowser.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowser.Location = New System.Drawing.Point(8, 179)
        Me.btnBrowser.Name = "btnBrowser"
        Me.btnBrowser.Size = New System.Drawing.Size(99, 23)
        Me.btnBrowser.TabIndex = 4
        Me.btnBrowser.Text = "FILE BROWSER"
        Me.btnBrowser.UseVisualStyleBackColor = False
        '
        'btnMaster
        '
        Me.btnMaster.BackColor = System.Drawing.SystemColors.Control
        Me.btnMaster.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMaster.Location = New System.Drawing.Point(8, 36)
        Me.btnMaster.Name = "btnMaster"
        Me.btnMaster.Size = New System.Drawing.Size(99, 23)
        Me.btnMaster.TabIndex = 0
        Me.btnMaster.Text = "MASTER"
        Me.btnMaster.UseVisualStyleBackColor = False
        '
        'btnClient
        '
        Me.btnClient.BackColor = System.Drawing.SystemColors.Control
        Me.btnClient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClient.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClient.Location = New System.Drawing.Point(8, 65)
        Me.btnClient.Name = "btnClient"
        Me.btnClient.Size = New System.Drawing.Size(99, 23)
        Me.btnClient.TabIndex = 1
        Me.btnClient.Text = "CLIENT"
        Me.btnClient.UseVisualStyleBackColor = False
        '
        'btnOutput
        '
        Me.btnOutput.BackColor = System.Drawing.SystemColors.Control
        Me.btnOutput.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOutput.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOutput.Location = New System.Drawing.Point(8, 208)
        Me.btnOutput.Name = "btnOutput"
        Me.btnOutput.Size = New System.Drawing.Size(99, 23)
        Me.btnOutput.TabIndex = 5
        Me.btnOutput.Text = "DISPLAY SETUP"
        Me.btnOutput.UseVisualStyleBackColor = False
        '
        'btnTools
        '
        Me.btnTools.BackColor = System.Drawing.SystemColors.Control
        Me.btnTools.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTools.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTools.Location = New System.Drawing.Point(8, 94)
        Me.btnTools.Name = "btnTools"
        Me.btnTools.Size = New System.Drawing.Size(99, 23)
        Me.btnTools.TabIndex = 2
        Me.btnTools.Text = "TOOLS"
        Me.btnTools.UseVisualStyleBackColor = False
        '
        'btnNetwork
        '
        Me.btnNetwork.BackColor = System.Drawing.SystemColors.Control
        Me.btnNetwork.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNetwork.Location = New System.Drawing.Point(8, 237)
        Me.btnNetwork.Name = "btnNetwork"
        Me.btnNetwork.Size = New System.Drawing.Size(99, 23)
        Me.btnNetwork.TabIndex = 6
        Me.btnNetwork.Text = "NETWORK SETUP"
        Me.btnNetwork.UseVisualStyleBackColor = False
        '
        'btnSettings
        '
        Me.btnSettings.BackColor = System.Drawing.SystemColors.Control
        Me.btnSettings.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSettings.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSettings.Location = New System.Drawing.Point(8, 338)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(99, 23)
        Me.btnSettings.TabIndex = 9
        Me.btnSettings.Text = "SETTINGS"
        Me.btnSettings.UseVisualStyleBackColor = False
        '
        'BtnWidget
        '
        Me.BtnWidget.BackColor = System.Drawing.SystemColors.Control
        Me.BtnWidget.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.BtnWidget.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnWidget.Location = New System.Drawing.Point(8, 136)
        Me.BtnWidget.Name = "BtnWidget"
        Me.BtnWidget.Size = New System.Drawing.Size(99, 23)
        Me.BtnWidget.TabIndex = 3
        Me.BtnWidget.Text = "WIDGET DESIGNER"
        Me.BtnWidget.UseVisualStyleBackColor = False
        '
        'btnHelp
        '
        Me.btnHelp.BackColor = System.Drawing.SystemColors.Control
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHelp.Location = New System.Drawing.Point(8, 309)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(99, 23)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "HELP / MANUAL"
        Me.btnHelp.UseVisualStyleBackColor = False
        '
        'btnShutDown
        '
        Me.btnShutDown.BackColor = System.Drawing.SystemColors.Control
        Me.btnShutDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShutDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShutDown.Location = New System.Drawing.Point(8, 381)
        Me.btnShutDown.Name = "btnShutDown"
        Me.btnShutDown.Size = New System.Drawing.Size(99, 23)
        Me.btnShutDown.TabIndex = 10
        Me.btnShutDown.Text = "SHUT DOWN"
        Me.btnShutDown.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkGray
        Me.Label1.Location = New System.Drawing.Point(10, 441)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 12)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Computer Name"
        '
        'btnVNC
        '
        Me.btnVNC.BackColor = System.Drawing.SystemColors.Control
        Me.btnVNC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnVNC.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVNC.Location = New System.Drawing.Point(8, 280)
        Me.btnVNC.Name = "btnVNC"
        Me.btnVNC.Size = New System.Drawing.Size(99, 23)
        Me.btnVNC.TabIndex = 7
        Me.btnVNC.Text = "REMOTE"
        Me.btnVNC.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DarkGray
        Me.Label2.Location = New System.Drawing.Point(10, 409)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(22, 12)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "IP1:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkGray
        Me.Label3.Location = New System.Drawing.Point(10, 425)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 12)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "IP2:"
        '
        'lblIP1
        '
        Me.lblIP1.AutoSize = True
        Me.lblIP1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIP1.ForeColor = System.Drawing.Color.DarkGray
        Me.lblIP1.Location = New System.Drawing.Point(30, 409)
        Me.lblIP1.Name = "lblIP1"
        Me.lblIP1.Size = New System.Drawing.Size(27, 12)
        Me.lblIP1.TabIndex = 35
        Me.lblIP1.Text = "None"
        '
        'lblIP2
        '
        Me.lblIP2.AutoSize = True
        Me.lblIP2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIP2.ForeColor = System.Drawing.Color.DarkGray
        Me.lblIP2.Location = New System.Drawing.Point(30, 425)
        Me.lblIP2.Name = "lblIP2"
        Me.lblIP2.Size = New System.Drawing.Size(27, 12)
        Me.lblIP2.TabIndex = 36
        Me.lblIP2.Text = "None"
        '
        't_proc
        '
        Me.t_proc.Interval = 10000
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DarkGray
        Me.Label4.Location = New System.Drawing.Point(10, 459)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "HDD:"
        '
        'lblHDDSpace
        '
        Me.lblHDDSpace.AutoSize = True
        Me.lblHDDSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHDDSpace.ForeColor = System.Drawing.Color.DarkGray
        Me.lblHDDSpace.Location = New System.Drawing.Point(39, 459)
        Me.lblHDDSpace.Name = "lblHDDSpace"
        Me.lblHDDSpace.Size = New System.Drawing.Size(27, 12)
        Me.lblHDDSpace.TabIndex = 38
        Me.lblHDDSpace.Text = "None"
        '
        'tray
        '
        Me.tray.ContextMenuStrip = Me.cmTray
        Me.tray.Icon = CType(resources.GetObject("tray.Icon"), System.Drawing.Icon)
        Me.tray.Text = "PB Menu"
        Me.tray.Visible = True
        '
        'cmTray
        '
        Me.cmTray.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowToolStripMenuItem, Me.HideToolStripMenuItem})
        Me.cmTray.Name = "cmTray"
        Me.cmTray.Size = New System.Drawing.Size(104, 48)
        '
        'ShowToolStripMenuItem
        '
        Me.ShowToolStripMenuItem.Name = "ShowToolStripMenuItem"
        Me.ShowToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.ShowToolStripMenuItem.Text = "Show"
        '
        'HideToolStripMenuItem
        '
        Me.HideToolStripMenuItem.Name = "HideToolStripMenuItem"
        Me.HideToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.HideToolStripMenuItem.Text = "Hide"
        '
        'tNetworkUpdate
        '
        Me.tNetworkUpdate.Interval = 15000
        '
        'tRestartTCPServer
        '
        Me.tRestartTCPServer.Interval = 10000
        '
        'OnScreenDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(114, 480)
        Me.Controls.Add(Me.lblHDDSpace)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnTools)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblIP1)
        Me.Controls.Add(Me.BtnWidget)
        Me.Controls.Add(Me.lblIP2)
        Me.Controls.Add(Me.btnVNC)
        Me.Controls.Add(Me.btnShutDown)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnSettings)
        Me.Controls.Add(Me.btnNetwork)
        Me.Controls.Add(Me.btnOutput)
        Me.Controls.Add(Me.btnClient)
        Me.Controls.Add(Me.btnMaster)
        Me.Controls.Add(Me.btnBrowser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(5, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OnScreenDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "PB Menu OSD"
        Me.cmTray.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnBrowser As System.Windows.Forms.Button
    Friend WithEvents btnMaster As System.Windows.Forms.Button
    Friend WithEvents btnClient As System.Windows.Forms.Button
    Friend WithEvents btnOutput As System.Windows.Forms.Button
    Friend WithEvents btnTools As System.Windows.Forms.Button
    Friend WithEvents btnNetwork As System.Windows.Forms.Button
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents BtnWidget As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnShutDown As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnVNC As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblIP1 As System.Windows.Forms.Label
    Friend WithEvents lblIP2 As System.Windows.Forms.Label
    Friend WithEvents t_proc As System.Windows.Forms.Timer
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblHDDSpace As System.Windows.Forms.Label
    Friend WithEvents tray As System.Windows.Forms.NotifyIcon
    Friend WithEvents cmTray As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tNetworkUpdate As System.Windows.Forms.Timer
    Friend WithEvents tRestartTCPServer As System.Windows.Forms.Timer
End Class
