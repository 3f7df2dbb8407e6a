<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShutDownDialog2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShutDownDialog2))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.lblShutDown = New System.Windows.Forms.Label()
        Me.lblReboot = New System.Windows.Forms.Label()
        Me.tAliveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lblReset = New System.Windows.Forms.Label()
        Me.lblSleep = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblShutDown
        '
        Me.lblShutDown.AutoSize = True
        Me.lblShutDown.BackColor = System.Drawing.Color.Transparent
        Me.lblShutDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShutDown.ForeColor = System.Drawing.Color.White
        Me.lblShutDown.Location = New System.Drawing.Point(12, 12)
        Me.lblShutDown.Margin = New System.Windows.Forms.Padding(3)
        Me.lblShutDown.Name = "lblShutDown"
        Me.lblShutDown.Size = New System.Drawing.Size(94, 22)
        Me.lblShutDown.TabIndex = 40
        Me.lblShutDown.Text = "SHUTDOWN"
        Me.lblShutDown.UseCompatibleTextRendering = True
        '
        'lblReboot
        '
        Me.lblReboot.AutoSize = True
        Me.lblReboot.BackColor = System.Drawing.Color.Transparent
        Me.lblReboot.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReboot.ForeColor = System.Drawing.Color.White
        Me.lblReboot.Location = New System.Drawing.Point(12, 40)
        Me.lblReboot.Margin = New System.Windows.Forms.Padding(3)
        Me.lblReboot.Name = "lblReboot"
        Me.lblReboot.Size = New System.Drawing.Size(69, 22)
        Me.lblReboot.TabIndex = 41
        Me.lblReboot.Text = "REBOOT"
        Me.lblReboot.UseCompatibleTextRendering = True
        '
        'tAliveTimer
        '
        Me.tAliveTimer.Enabled = True
        Me.tAliveTimer.Interval = 3000
        '
        'lblReset
        '
        Me.lblReset.AutoSize = True
        Me.lblReset.BackColor = System.Drawing.Color.Transparent
        Me.lblReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReset.ForeColor = System.Drawing.Color.White
        Me.lblReset.Location = New System.Drawing.Point(12, 96)
        Me.lblReset.Margin = New System.Windows.Forms.Padding(3)
        Me.lblReset.Name = "lblReset"
        Me.lblReset.Size = New System.Drawing.Size(104, 22)
        Me.lblReset.TabIndex = 53
        Me.lblReset.Text = "RESET MENU"
        Me.lblReset.UseCompatibleTextRendering = True
        '
        'lblSleep
        '
        Me.lblSleep.AutoSize = True
        Me.lblSleep.BackColor = System.Drawing.Color.Transparent
        Me.lblSleep.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSleep.ForeColor = System.Drawing.Color.White
        Me.lblSleep.Location = New System.Drawing.Point(12, 68)
        Me.lblSleep.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSleep.Name = "lblSleep"
        Me.lblSleep.Size = New System.Drawing.Size(77, 22)
        Me.lblSleep.TabIndex = 54
        Me.lblSleep.Text = "STANDBY"
        Me.lblSleep.UseCompatibleTextRendering = True
        Me.lblSleep.Visible = False
        '
        'ShutDownDialog2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(130, 126)
        Me.Controls.Add(Me.lblSleep)
        Me.Controls.Add(Me.lblReset)
        Me.Controls.Add(Me.lblReboot)
        Me.Controls.Add(Me.lblShutDown)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(150, 5)
        Me.MaximumSize = New System.Drawing.Size(130, 126)
        Me.MinimumSize = New System.Drawing.Size(130, 126)
        Me.Name = "ShutDownDialog2"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Widget Designer Version Dialog"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblShutDown As System.Windows.Forms.Label
    Friend WithEvents lblReboot As System.Windows.Forms.Label
    Friend WithEvents tAliveTimer As System.Windows.Forms.Timer
    Friend WithEvents lblReset As System.Windows.Forms.Label
    Friend WithEvents lblSleep As System.Windows.Forms.Label
End Class
