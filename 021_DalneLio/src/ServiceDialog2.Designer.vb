<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServiceDialog2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ServiceDialog2))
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
        Me.lblDateTime = New System.Windows.Forms.Label
        Me.lblEdidLinkSetup = New System.Windows.Forms.Label
        Me.lblDisplay = New System.Windows.Forms.Label
        Me.lblNetwork = New System.Windows.Forms.Label
        Me.lblTestPattern = New System.Windows.Forms.Label
        Me.lblRev = New System.Windows.Forms.Label
        Me.tAliveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lblShowEula = New System.Windows.Forms.Label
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
        'lblDateTime
        '
        Me.lblDateTime.AutoSize = True
        Me.lblDateTime.BackColor = System.Drawing.Color.Transparent
        Me.lblDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateTime.ForeColor = System.Drawing.Color.White
        Me.lblDateTime.Location = New System.Drawing.Point(12, 124)
        Me.lblDateTime.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDateTime.Name = "lblDateTime"
        Me.lblDateTime.Size = New System.Drawing.Size(94, 22)
        Me.lblDateTime.TabIndex = 45
        Me.lblDateTime.Text = "DATE / TIME"
        Me.lblDateTime.UseCompatibleTextRendering = True
        '
        'lblEdidLinkSetup
        '
        Me.lblEdidLinkSetup.AutoSize = True
        Me.lblEdidLinkSetup.BackColor = System.Drawing.Color.Transparent
        Me.lblEdidLinkSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdidLinkSetup.ForeColor = System.Drawing.Color.White
        Me.lblEdidLinkSetup.Location = New System.Drawing.Point(12, 40)
        Me.lblEdidLinkSetup.Margin = New System.Windows.Forms.Padding(3)
        Me.lblEdidLinkSetup.Name = "lblEdidLinkSetup"
        Me.lblEdidLinkSetup.Size = New System.Drawing.Size(79, 22)
        Me.lblEdidLinkSetup.TabIndex = 48
        Me.lblEdidLinkSetup.Text = "EDID LINK"
        Me.lblEdidLinkSetup.UseCompatibleTextRendering = True
        '
        'lblDisplay
        '
        Me.lblDisplay.AutoSize = True
        Me.lblDisplay.BackColor = System.Drawing.Color.Transparent
        Me.lblDisplay.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplay.ForeColor = System.Drawing.Color.White
        Me.lblDisplay.Location = New System.Drawing.Point(12, 12)
        Me.lblDisplay.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Size = New System.Drawing.Size(124, 22)
        Me.lblDisplay.TabIndex = 47
        Me.lblDisplay.Text = "DISPLAY SETUP"
        Me.lblDisplay.UseCompatibleTextRendering = True
        '
        'lblNetwork
        '
        Me.lblNetwork.AutoSize = True
        Me.lblNetwork.BackColor = System.Drawing.Color.Transparent
        Me.lblNetwork.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetwork.ForeColor = System.Drawing.Color.White
        Me.lblNetwork.Location = New System.Drawing.Point(12, 68)
        Me.lblNetwork.Margin = New System.Windows.Forms.Padding(3)
        Me.lblNetwork.Name = "lblNetwork"
        Me.lblNetwork.Size = New System.Drawing.Size(137, 22)
        Me.lblNetwork.TabIndex = 50
        Me.lblNetwork.Text = "NETWORK SETUP"
        Me.lblNetwork.UseCompatibleTextRendering = True
        '
        'lblTestPattern
        '
        Me.lblTestPattern.AutoSize = True
        Me.lblTestPattern.BackColor = System.Drawing.Color.Transparent
        Me.lblTestPattern.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestPattern.ForeColor = System.Drawing.Color.White
        Me.lblTestPattern.Location = New System.Drawing.Point(12, 96)
        Me.lblTestPattern.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTestPattern.Name = "lblTestPattern"
        Me.lblTestPattern.Size = New System.Drawing.Size(119, 22)
        Me.lblTestPattern.TabIndex = 56
        Me.lblTestPattern.Text = "TEST PATTERN"
        Me.lblTestPattern.UseCompatibleTextRendering = True
        '
        'lblRev
        '
        Me.lblRev.AutoSize = True
        Me.lblRev.BackColor = System.Drawing.Color.Transparent
        Me.lblRev.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRev.ForeColor = System.Drawing.Color.Silver
        Me.lblRev.Location = New System.Drawing.Point(12, 180)
        Me.lblRev.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRev.Name = "lblRev"
        Me.lblRev.Size = New System.Drawing.Size(75, 20)
        Me.lblRev.TabIndex = 58
        Me.lblRev.Text = "REV: -Main"
        Me.lblRev.UseCompatibleTextRendering = True
        '
        'tAliveTimer
        '
        Me.tAliveTimer.Enabled = True
        Me.tAliveTimer.Interval = 10000
        '
        'lblShowEula
        '
        Me.lblShowEula.AutoSize = True
        Me.lblShowEula.BackColor = System.Drawing.Color.Transparent
        Me.lblShowEula.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowEula.ForeColor = System.Drawing.Color.White
        Me.lblShowEula.Location = New System.Drawing.Point(12, 154)
        Me.lblShowEula.Margin = New System.Windows.Forms.Padding(3)
        Me.lblShowEula.Name = "lblShowEula"
        Me.lblShowEula.Size = New System.Drawing.Size(96, 22)
        Me.lblShowEula.TabIndex = 59
        Me.lblShowEula.Text = "SHOW EULA"
        Me.lblShowEula.UseCompatibleTextRendering = True
        '
        'ServiceDialog2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(160, 210)
        Me.Controls.Add(Me.lblRev)
        Me.Controls.Add(Me.lblShowEula)
        Me.Controls.Add(Me.lblTestPattern)
        Me.Controls.Add(Me.lblNetwork)
        Me.Controls.Add(Me.lblEdidLinkSetup)
        Me.Controls.Add(Me.lblDisplay)
        Me.Controls.Add(Me.lblDateTime)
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
        Me.MaximumSize = New System.Drawing.Size(160, 210)
        Me.MinimumSize = New System.Drawing.Size(160, 210)
        Me.Name = "ServiceDialog2"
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
    Friend WithEvents lblDateTime As System.Windows.Forms.Label
    Friend WithEvents lblEdidLinkSetup As System.Windows.Forms.Label
    Friend WithEvents lblDisplay As System.Windows.Forms.Label
    Friend WithEvents lblNetwork As System.Windows.Forms.Label
    Friend WithEvents lblTestPattern As System.Windows.Forms.Label
    Friend WithEvents lblRev As System.Windows.Forms.Label
    Friend WithEvents tAliveTimer As System.Windows.Forms.Timer
    Friend WithEvents lblShowEula As System.Windows.Forms.Label
End Class
