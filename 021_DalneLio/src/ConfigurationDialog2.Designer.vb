<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigurationDialog2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConfigurationDialog2))
        Me.btnRaidBrowser = New System.Windows.Forms.Button
        Me.btnTaskManager = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnVersionMode = New System.Windows.Forms.Button
        Me.btnTaskbar = New System.Windows.Forms.Button
        Me.btnTestPattern = New System.Windows.Forms.Button
        Me.btnDateTime = New System.Windows.Forms.Button
        Me.btnWDSetup = New System.Windows.Forms.Button
        Me.btnDisplay = New System.Windows.Forms.Button
        Me.btnNetwork = New System.Windows.Forms.Button
        Me.btnConfig = New System.Windows.Forms.Button
        Me.btnShowLog = New System.Windows.Forms.Button
        Me.btnVNCServer = New System.Windows.Forms.Button
        Me.btnFTPServer = New System.Windows.Forms.Button
        Me.btnEdidLinkSetup = New System.Windows.Forms.Button
        Me.btnDMXRemote = New System.Windows.Forms.Button
        Me.lblVersionMode = New System.Windows.Forms.Label
        Me.lblWDSetup = New System.Windows.Forms.Label
        Me.lblConfig = New System.Windows.Forms.Label
        Me.lblFTPServer = New System.Windows.Forms.Label
        Me.lblDMXRemote = New System.Windows.Forms.Label
        Me.lblShowLog = New System.Windows.Forms.Label
        Me.lblVNCServer = New System.Windows.Forms.Label
        Me.lblTaskManager = New System.Windows.Forms.Label
        Me.lblTaskbar = New System.Windows.Forms.Label
        Me.tAliveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'btnRaidBrowser
        '
        Me.btnRaidBrowser.BackColor = System.Drawing.SystemColors.Control
        Me.btnRaidBrowser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRaidBrowser.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRaidBrowser.Location = New System.Drawing.Point(236, 277)
        Me.btnRaidBrowser.Name = "btnRaidBrowser"
        Me.btnRaidBrowser.Size = New System.Drawing.Size(99, 23)
        Me.btnRaidBrowser.TabIndex = 5
        Me.btnRaidBrowser.Text = "RAID UTILITY"
        Me.btnRaidBrowser.UseVisualStyleBackColor = False
        '
        'btnTaskManager
        '
        Me.btnTaskManager.BackColor = System.Drawing.SystemColors.Control
        Me.btnTaskManager.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTaskManager.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTaskManager.Location = New System.Drawing.Point(236, 393)
        Me.btnTaskManager.Name = "btnTaskManager"
        Me.btnTaskManager.Size = New System.Drawing.Size(99, 23)
        Me.btnTaskManager.TabIndex = 4
        Me.btnTaskManager.Text = "TASK MANAGER"
        Me.btnTaskManager.UseVisualStyleBackColor = False
        '
        'btnReset
        '
        Me.btnReset.BackColor = System.Drawing.SystemColors.Control
        Me.btnReset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReset.Location = New System.Drawing.Point(236, 306)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(99, 23)
        Me.btnReset.TabIndex = 8
        Me.btnReset.Text = "RESET MENU"
        Me.btnReset.UseVisualStyleBackColor = False
        '
        'btnVersionMode
        '
        Me.btnVersionMode.BackColor = System.Drawing.SystemColors.Control
        Me.btnVersionMode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnVersionMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVersionMode.Location = New System.Drawing.Point(236, 16)
        Me.btnVersionMode.Name = "btnVersionMode"
        Me.btnVersionMode.Size = New System.Drawing.Size(99, 23)
        Me.btnVersionMode.TabIndex = 9
        Me.btnVersionMode.Text = "PANDORAS BOX"
        Me.btnVersionMode.UseVisualStyleBackColor = False
        '
        'btnTaskbar
        '
        Me.btnTaskbar.BackColor = System.Drawing.SystemColors.Control
        Me.btnTaskbar.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTaskbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTaskbar.Location = New System.Drawing.Point(236, 364)
        Me.btnTaskbar.Name = "btnTaskbar"
        Me.btnTaskbar.Size = New System.Drawing.Size(99, 23)
        Me.btnTaskbar.TabIndex = 10
        Me.btnTaskbar.Text = "TASKBAR ON"
        Me.btnTaskbar.UseVisualStyleBackColor = False
        '
        'btnTestPattern
        '
        Me.btnTestPattern.BackColor = System.Drawing.SystemColors.Control
        Me.btnTestPattern.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTestPattern.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTestPattern.Location = New System.Drawing.Point(236, 422)
        Me.btnTestPattern.Name = "btnTestPattern"
        Me.btnTestPattern.Size = New System.Drawing.Size(99, 23)
        Me.btnTestPattern.TabIndex = 11
        Me.btnTestPattern.Text = "TEST PATTERN"
        Me.btnTestPattern.UseVisualStyleBackColor = False
        '
        'btnDateTime
        '
        Me.btnDateTime.BackColor = System.Drawing.SystemColors.Control
        Me.btnDateTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDateTime.Location = New System.Drawing.Point(236, 103)
        Me.btnDateTime.Name = "btnDateTime"
        Me.btnDateTime.Size = New System.Drawing.Size(99, 23)
        Me.btnDateTime.TabIndex = 32
        Me.btnDateTime.Text = "DATE / TIME"
        Me.btnDateTime.UseVisualStyleBackColor = False
        '
        'btnWDSetup
        '
        Me.btnWDSetup.BackColor = System.Drawing.SystemColors.Control
        Me.btnWDSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWDSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWDSetup.Location = New System.Drawing.Point(236, 45)
        Me.btnWDSetup.Name = "btnWDSetup"
        Me.btnWDSetup.Size = New System.Drawing.Size(99, 23)
        Me.btnWDSetup.TabIndex = 33
        Me.btnWDSetup.Text = "WIDGET DESIGNER"
        Me.btnWDSetup.UseVisualStyleBackColor = False
        '
        'btnDisplay
        '
        Me.btnDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.btnDisplay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDisplay.Location = New System.Drawing.Point(236, 161)
        Me.btnDisplay.Name = "btnDisplay"
        Me.btnDisplay.Size = New System.Drawing.Size(99, 23)
        Me.btnDisplay.TabIndex = 34
        Me.btnDisplay.Text = "DISPLAY SETUP"
        Me.btnDisplay.UseVisualStyleBackColor = False
        '
        'btnNetwork
        '
        Me.btnNetwork.BackColor = System.Drawing.SystemColors.Control
        Me.btnNetwork.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNetwork.Location = New System.Drawing.Point(236, 248)
        Me.btnNetwork.Name = "btnNetwork"
        Me.btnNetwork.Size = New System.Drawing.Size(99, 23)
        Me.btnNetwork.TabIndex = 35
        Me.btnNetwork.Text = "NETWORK SETUP"
        Me.btnNetwork.UseVisualStyleBackColor = False
        '
        'btnConfig
        '
        Me.btnConfig.BackColor = System.Drawing.SystemColors.Control
        Me.btnConfig.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfig.Location = New System.Drawing.Point(236, 74)
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.Size = New System.Drawing.Size(99, 23)
        Me.btnConfig.TabIndex = 36
        Me.btnConfig.Text = "BUTTON CONFIG"
        Me.btnConfig.UseVisualStyleBackColor = False
        '
        'btnShowLog
        '
        Me.btnShowLog.BackColor = System.Drawing.SystemColors.Control
        Me.btnShowLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShowLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnShowLog.Location = New System.Drawing.Point(236, 335)
        Me.btnShowLog.Name = "btnShowLog"
        Me.btnShowLog.Size = New System.Drawing.Size(99, 23)
        Me.btnShowLog.TabIndex = 37
        Me.btnShowLog.Text = "SHOW LOG"
        Me.btnShowLog.UseVisualStyleBackColor = False
        '
        'btnVNCServer
        '
        Me.btnVNCServer.BackColor = System.Drawing.SystemColors.Control
        Me.btnVNCServer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnVNCServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVNCServer.Location = New System.Drawing.Point(236, 451)
        Me.btnVNCServer.Name = "btnVNCServer"
        Me.btnVNCServer.Size = New System.Drawing.Size(99, 23)
        Me.btnVNCServer.TabIndex = 38
        Me.btnVNCServer.Text = "VNC SERVER"
        Me.btnVNCServer.UseVisualStyleBackColor = False
        '
        'btnFTPServer
        '
        Me.btnFTPServer.BackColor = System.Drawing.SystemColors.Control
        Me.btnFTPServer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFTPServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFTPServer.Location = New System.Drawing.Point(236, 219)
        Me.btnFTPServer.Name = "btnFTPServer"
        Me.btnFTPServer.Size = New System.Drawing.Size(99, 23)
        Me.btnFTPServer.TabIndex = 39
        Me.btnFTPServer.Text = "FTP SERVER"
        Me.btnFTPServer.UseVisualStyleBackColor = False
        '
        'btnEdidLinkSetup
        '
        Me.btnEdidLinkSetup.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdidLinkSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEdidLinkSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdidLinkSetup.Location = New System.Drawing.Point(236, 190)
        Me.btnEdidLinkSetup.Name = "btnEdidLinkSetup"
        Me.btnEdidLinkSetup.Size = New System.Drawing.Size(99, 23)
        Me.btnEdidLinkSetup.TabIndex = 40
        Me.btnEdidLinkSetup.Text = "EDID LINK"
        Me.btnEdidLinkSetup.UseVisualStyleBackColor = False
        '
        'btnDMXRemote
        '
        Me.btnDMXRemote.BackColor = System.Drawing.SystemColors.Control
        Me.btnDMXRemote.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDMXRemote.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDMXRemote.Location = New System.Drawing.Point(236, 132)
        Me.btnDMXRemote.Name = "btnDMXRemote"
        Me.btnDMXRemote.Size = New System.Drawing.Size(99, 23)
        Me.btnDMXRemote.TabIndex = 41
        Me.btnDMXRemote.Text = "DMX REMOTE"
        Me.btnDMXRemote.UseVisualStyleBackColor = False
        '
        'lblVersionMode
        '
        Me.lblVersionMode.AutoSize = True
        Me.lblVersionMode.BackColor = System.Drawing.Color.Transparent
        Me.lblVersionMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersionMode.ForeColor = System.Drawing.Color.White
        Me.lblVersionMode.Location = New System.Drawing.Point(12, 13)
        Me.lblVersionMode.Margin = New System.Windows.Forms.Padding(3)
        Me.lblVersionMode.Name = "lblVersionMode"
        Me.lblVersionMode.Size = New System.Drawing.Size(126, 22)
        Me.lblVersionMode.TabIndex = 42
        Me.lblVersionMode.Text = "PANDORAS BOX"
        Me.lblVersionMode.UseCompatibleTextRendering = True
        '
        'lblWDSetup
        '
        Me.lblWDSetup.AutoSize = True
        Me.lblWDSetup.BackColor = System.Drawing.Color.Transparent
        Me.lblWDSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWDSetup.ForeColor = System.Drawing.Color.White
        Me.lblWDSetup.Location = New System.Drawing.Point(12, 41)
        Me.lblWDSetup.Margin = New System.Windows.Forms.Padding(3)
        Me.lblWDSetup.Name = "lblWDSetup"
        Me.lblWDSetup.Size = New System.Drawing.Size(149, 22)
        Me.lblWDSetup.TabIndex = 43
        Me.lblWDSetup.Text = "WIDGET DESIGNER"
        Me.lblWDSetup.UseCompatibleTextRendering = True
        '
        'lblConfig
        '
        Me.lblConfig.AutoSize = True
        Me.lblConfig.BackColor = System.Drawing.Color.Transparent
        Me.lblConfig.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConfig.ForeColor = System.Drawing.Color.White
        Me.lblConfig.Location = New System.Drawing.Point(12, 81)
        Me.lblConfig.Margin = New System.Windows.Forms.Padding(3)
        Me.lblConfig.Name = "lblConfig"
        Me.lblConfig.Size = New System.Drawing.Size(124, 22)
        Me.lblConfig.TabIndex = 44
        Me.lblConfig.Text = "CUSTOM START"
        Me.lblConfig.UseCompatibleTextRendering = True
        '
        'lblFTPServer
        '
        Me.lblFTPServer.AutoSize = True
        Me.lblFTPServer.BackColor = System.Drawing.Color.Transparent
        Me.lblFTPServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFTPServer.ForeColor = System.Drawing.Color.White
        Me.lblFTPServer.Location = New System.Drawing.Point(12, 152)
        Me.lblFTPServer.Margin = New System.Windows.Forms.Padding(3)
        Me.lblFTPServer.Name = "lblFTPServer"
        Me.lblFTPServer.Size = New System.Drawing.Size(100, 22)
        Me.lblFTPServer.TabIndex = 49
        Me.lblFTPServer.Text = "FTP SERVER"
        Me.lblFTPServer.UseCompatibleTextRendering = True
        '
        'lblDMXRemote
        '
        Me.lblDMXRemote.AutoSize = True
        Me.lblDMXRemote.BackColor = System.Drawing.Color.Transparent
        Me.lblDMXRemote.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDMXRemote.ForeColor = System.Drawing.Color.White
        Me.lblDMXRemote.Location = New System.Drawing.Point(12, 109)
        Me.lblDMXRemote.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDMXRemote.Name = "lblDMXRemote"
        Me.lblDMXRemote.Size = New System.Drawing.Size(108, 22)
        Me.lblDMXRemote.TabIndex = 46
        Me.lblDMXRemote.Text = "DMX REMOTE"
        Me.lblDMXRemote.UseCompatibleTextRendering = True
        '
        'lblShowLog
        '
        Me.lblShowLog.AutoSize = True
        Me.lblShowLog.BackColor = System.Drawing.Color.Transparent
        Me.lblShowLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowLog.ForeColor = System.Drawing.Color.White
        Me.lblShowLog.Location = New System.Drawing.Point(12, 294)
        Me.lblShowLog.Margin = New System.Windows.Forms.Padding(3)
        Me.lblShowLog.Name = "lblShowLog"
        Me.lblShowLog.Size = New System.Drawing.Size(88, 22)
        Me.lblShowLog.TabIndex = 53
        Me.lblShowLog.Text = "SHOW LOG"
        Me.lblShowLog.UseCompatibleTextRendering = True
        '
        'lblVNCServer
        '
        Me.lblVNCServer.AutoSize = True
        Me.lblVNCServer.BackColor = System.Drawing.Color.Transparent
        Me.lblVNCServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVNCServer.ForeColor = System.Drawing.Color.White
        Me.lblVNCServer.Location = New System.Drawing.Point(12, 180)
        Me.lblVNCServer.Margin = New System.Windows.Forms.Padding(3)
        Me.lblVNCServer.Name = "lblVNCServer"
        Me.lblVNCServer.Size = New System.Drawing.Size(103, 22)
        Me.lblVNCServer.TabIndex = 57
        Me.lblVNCServer.Text = "VNC SERVER"
        Me.lblVNCServer.UseCompatibleTextRendering = True
        '
        'lblTaskManager
        '
        Me.lblTaskManager.AutoSize = True
        Me.lblTaskManager.BackColor = System.Drawing.Color.Transparent
        Me.lblTaskManager.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaskManager.ForeColor = System.Drawing.Color.White
        Me.lblTaskManager.Location = New System.Drawing.Point(12, 251)
        Me.lblTaskManager.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTaskManager.Name = "lblTaskManager"
        Me.lblTaskManager.Size = New System.Drawing.Size(125, 22)
        Me.lblTaskManager.TabIndex = 55
        Me.lblTaskManager.Text = "TASK MANAGER"
        Me.lblTaskManager.UseCompatibleTextRendering = True
        '
        'lblTaskbar
        '
        Me.lblTaskbar.AutoSize = True
        Me.lblTaskbar.BackColor = System.Drawing.Color.Transparent
        Me.lblTaskbar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaskbar.ForeColor = System.Drawing.Color.White
        Me.lblTaskbar.Location = New System.Drawing.Point(12, 223)
        Me.lblTaskbar.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTaskbar.Name = "lblTaskbar"
        Me.lblTaskbar.Size = New System.Drawing.Size(103, 22)
        Me.lblTaskbar.TabIndex = 54
        Me.lblTaskbar.Text = "TASKBAR ON"
        Me.lblTaskbar.UseCompatibleTextRendering = True
        '
        'tAliveTimer
        '
        Me.tAliveTimer.Enabled = True
        Me.tAliveTimer.Interval = 10000
        '
        'ConfigurationDialog2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(171, 328)
        Me.Controls.Add(Me.lblVNCServer)
        Me.Controls.Add(Me.lblTaskManager)
        Me.Controls.Add(Me.lblTaskbar)
        Me.Controls.Add(Me.lblShowLog)
        Me.Controls.Add(Me.lblFTPServer)
        Me.Controls.Add(Me.lblDMXRemote)
        Me.Controls.Add(Me.lblConfig)
        Me.Controls.Add(Me.lblWDSetup)
        Me.Controls.Add(Me.lblVersionMode)
        Me.Controls.Add(Me.btnDMXRemote)
        Me.Controls.Add(Me.btnEdidLinkSetup)
        Me.Controls.Add(Me.btnFTPServer)
        Me.Controls.Add(Me.btnVNCServer)
        Me.Controls.Add(Me.btnShowLog)
        Me.Controls.Add(Me.btnConfig)
        Me.Controls.Add(Me.btnNetwork)
        Me.Controls.Add(Me.btnDisplay)
        Me.Controls.Add(Me.btnWDSetup)
        Me.Controls.Add(Me.btnDateTime)
        Me.Controls.Add(Me.btnTestPattern)
        Me.Controls.Add(Me.btnTaskbar)
        Me.Controls.Add(Me.btnVersionMode)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnTaskManager)
        Me.Controls.Add(Me.btnRaidBrowser)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(150, 5)
        Me.MaximumSize = New System.Drawing.Size(171, 328)
        Me.MinimumSize = New System.Drawing.Size(171, 328)
        Me.Name = "ConfigurationDialog2"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Service Menu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnRaidBrowser As System.Windows.Forms.Button
    Friend WithEvents btnTaskManager As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnVersionMode As System.Windows.Forms.Button
    Friend WithEvents btnTaskbar As System.Windows.Forms.Button
    Friend WithEvents btnTestPattern As System.Windows.Forms.Button
    Friend WithEvents btnDateTime As System.Windows.Forms.Button
    Friend WithEvents btnWDSetup As System.Windows.Forms.Button
    Friend WithEvents btnDisplay As System.Windows.Forms.Button
    Friend WithEvents btnNetwork As System.Windows.Forms.Button
    Friend WithEvents btnConfig As System.Windows.Forms.Button
    Friend WithEvents btnShowLog As System.Windows.Forms.Button
    Friend WithEvents btnVNCServer As System.Windows.Forms.Button
    Friend WithEvents btnFTPServer As System.Windows.Forms.Button
    Friend WithEvents btnEdidLinkSetup As System.Windows.Forms.Button
    Friend WithEvents btnDMXRemote As System.Windows.Forms.Button
    Friend WithEvents lblVersionMode As System.Windows.Forms.Label
    Friend WithEvents lblWDSetup As System.Windows.Forms.Label
    Friend WithEvents lblConfig As System.Windows.Forms.Label
    Friend WithEvents lblFTPServer As System.Windows.Forms.Label
    Friend WithEvents lblDMXRemote As System.Windows.Forms.Label
    Friend WithEvents lblShowLog As System.Windows.Forms.Label
    Friend WithEvents lblVNCServer As System.Windows.Forms.Label
    Friend WithEvents lblTaskManager As System.Windows.Forms.Label
    Friend WithEvents lblTaskbar As System.Windows.Forms.Label
    Friend WithEvents tAliveTimer As System.Windows.Forms.Timer
End Class
