<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServiceDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ServiceDialog))
        Me.btnRaidBrowser = New System.Windows.Forms.Button
        Me.btnTaskManager = New System.Windows.Forms.Button
        Me.btnReset = New System.Windows.Forms.Button
        Me.btnVersionMode = New System.Windows.Forms.Button
        Me.btnTaskbar = New System.Windows.Forms.Button
        Me.btnTestPattern = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbxEulaOnStart = New System.Windows.Forms.CheckBox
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
        Me.SuspendLayout()
        '
        'btnRaidBrowser
        '
        Me.btnRaidBrowser.BackColor = System.Drawing.SystemColors.Control
        Me.btnRaidBrowser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRaidBrowser.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRaidBrowser.Location = New System.Drawing.Point(108, 92)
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
        Me.btnTaskManager.Location = New System.Drawing.Point(3, 121)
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
        Me.btnReset.Location = New System.Drawing.Point(108, 121)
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
        Me.btnVersionMode.Location = New System.Drawing.Point(3, 5)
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
        Me.btnTaskbar.Location = New System.Drawing.Point(213, 121)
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
        Me.btnTestPattern.Location = New System.Drawing.Point(213, 34)
        Me.btnTestPattern.Name = "btnTestPattern"
        Me.btnTestPattern.Size = New System.Drawing.Size(99, 23)
        Me.btnTestPattern.TabIndex = 11
        Me.btnTestPattern.Text = "TEST PATTERN"
        Me.btnTestPattern.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkGray
        Me.Label1.Location = New System.Drawing.Point(260, 154)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 12)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Rev: -Main"
        '
        'cbxEulaOnStart
        '
        Me.cbxEulaOnStart.AutoSize = True
        Me.cbxEulaOnStart.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxEulaOnStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxEulaOnStart.ForeColor = System.Drawing.Color.DarkGray
        Me.cbxEulaOnStart.Location = New System.Drawing.Point(3, 153)
        Me.cbxEulaOnStart.Name = "cbxEulaOnStart"
        Me.cbxEulaOnStart.Size = New System.Drawing.Size(83, 18)
        Me.cbxEulaOnStart.TabIndex = 30
        Me.cbxEulaOnStart.Text = "Show Eula"
        Me.cbxEulaOnStart.UseVisualStyleBackColor = True
        '
        'btnDateTime
        '
        Me.btnDateTime.BackColor = System.Drawing.SystemColors.Control
        Me.btnDateTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDateTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDateTime.Location = New System.Drawing.Point(3, 92)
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
        Me.btnWDSetup.Location = New System.Drawing.Point(108, 5)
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
        Me.btnDisplay.Location = New System.Drawing.Point(3, 34)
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
        Me.btnNetwork.Location = New System.Drawing.Point(3, 63)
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
        Me.btnConfig.Location = New System.Drawing.Point(213, 5)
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
        Me.btnShowLog.Location = New System.Drawing.Point(108, 149)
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
        Me.btnVNCServer.Location = New System.Drawing.Point(213, 63)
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
        Me.btnFTPServer.Location = New System.Drawing.Point(108, 63)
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
        Me.btnEdidLinkSetup.Location = New System.Drawing.Point(108, 34)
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
        Me.btnDMXRemote.Location = New System.Drawing.Point(213, 92)
        Me.btnDMXRemote.Name = "btnDMXRemote"
        Me.btnDMXRemote.Size = New System.Drawing.Size(99, 23)
        Me.btnDMXRemote.TabIndex = 41
        Me.btnDMXRemote.Text = "DMX REMOTE"
        Me.btnDMXRemote.UseVisualStyleBackColor = False
        '
        'ServiceDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(315, 178)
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
        Me.Controls.Add(Me.cbxEulaOnStart)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnTestPattern)
        Me.Controls.Add(Me.btnTaskbar)
        Me.Controls.Add(Me.btnVersionMode)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnTaskManager)
        Me.Controls.Add(Me.btnRaidBrowser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(150, 5)
        Me.Name = "ServiceDialog"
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbxEulaOnStart As System.Windows.Forms.CheckBox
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

End Class
