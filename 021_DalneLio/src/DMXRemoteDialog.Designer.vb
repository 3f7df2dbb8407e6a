<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DMXRemoteDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DMXRemoteDialog))
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.cbxEnabled = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.numChannel1 = New System.Windows.Forms.NumericUpDown
        Me.numTimeOut1 = New System.Windows.Forms.NumericUpDown
        Me.numMin1 = New System.Windows.Forms.NumericUpDown
        Me.cbxShutDown = New System.Windows.Forms.CheckBox
        Me.cbxReboot = New System.Windows.Forms.CheckBox
        Me.numMin2 = New System.Windows.Forms.NumericUpDown
        Me.numTime2 = New System.Windows.Forms.NumericUpDown
        Me.numCh2 = New System.Windows.Forms.NumericUpDown
        Me.numMax1 = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.numMax2 = New System.Windows.Forms.NumericUpDown
        CType(Me.numChannel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTimeOut1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMin1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMin2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTime2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCh2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMax1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMax2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.Location = New System.Drawing.Point(37, 116)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 16
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'btnApply
        '
        Me.btnApply.BackColor = System.Drawing.SystemColors.Control
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnApply.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApply.Location = New System.Drawing.Point(118, 116)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 18
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(199, 116)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(9, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(57, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Command:"
        '
        'cbxEnabled
        '
        Me.cbxEnabled.AutoSize = True
        Me.cbxEnabled.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxEnabled.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxEnabled.Location = New System.Drawing.Point(12, 12)
        Me.cbxEnabled.Name = "cbxEnabled"
        Me.cbxEnabled.Size = New System.Drawing.Size(71, 18)
        Me.cbxEnabled.TabIndex = 35
        Me.cbxEnabled.Text = "Enabled"
        Me.cbxEnabled.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(97, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "Channel"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(146, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "TimeOut"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(196, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "Min Val"
        '
        'numChannel1
        '
        Me.numChannel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numChannel1.Location = New System.Drawing.Point(100, 54)
        Me.numChannel1.Maximum = New Decimal(New Integer() {512, 0, 0, 0})
        Me.numChannel1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numChannel1.Name = "numChannel1"
        Me.numChannel1.Size = New System.Drawing.Size(43, 20)
        Me.numChannel1.TabIndex = 39
        Me.numChannel1.Value = New Decimal(New Integer() {512, 0, 0, 0})
        '
        'numTimeOut1
        '
        Me.numTimeOut1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numTimeOut1.Location = New System.Drawing.Point(149, 54)
        Me.numTimeOut1.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.numTimeOut1.Name = "numTimeOut1"
        Me.numTimeOut1.Size = New System.Drawing.Size(43, 20)
        Me.numTimeOut1.TabIndex = 40
        Me.numTimeOut1.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'numMin1
        '
        Me.numMin1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numMin1.Location = New System.Drawing.Point(198, 54)
        Me.numMin1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numMin1.Name = "numMin1"
        Me.numMin1.Size = New System.Drawing.Size(43, 20)
        Me.numMin1.TabIndex = 41
        Me.numMin1.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'cbxShutDown
        '
        Me.cbxShutDown.AutoSize = True
        Me.cbxShutDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxShutDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxShutDown.Location = New System.Drawing.Point(12, 55)
        Me.cbxShutDown.Name = "cbxShutDown"
        Me.cbxShutDown.Size = New System.Drawing.Size(82, 18)
        Me.cbxShutDown.TabIndex = 43
        Me.cbxShutDown.Text = "ShutDown"
        Me.cbxShutDown.UseVisualStyleBackColor = True
        '
        'cbxReboot
        '
        Me.cbxReboot.AutoSize = True
        Me.cbxReboot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxReboot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxReboot.Location = New System.Drawing.Point(12, 81)
        Me.cbxReboot.Name = "cbxReboot"
        Me.cbxReboot.Size = New System.Drawing.Size(68, 18)
        Me.cbxReboot.TabIndex = 47
        Me.cbxReboot.Text = "ReBoot"
        Me.cbxReboot.UseVisualStyleBackColor = True
        '
        'numMin2
        '
        Me.numMin2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numMin2.Location = New System.Drawing.Point(198, 80)
        Me.numMin2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numMin2.Name = "numMin2"
        Me.numMin2.Size = New System.Drawing.Size(43, 20)
        Me.numMin2.TabIndex = 46
        Me.numMin2.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'numTime2
        '
        Me.numTime2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numTime2.Location = New System.Drawing.Point(149, 80)
        Me.numTime2.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.numTime2.Name = "numTime2"
        Me.numTime2.Size = New System.Drawing.Size(43, 20)
        Me.numTime2.TabIndex = 45
        Me.numTime2.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'numCh2
        '
        Me.numCh2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numCh2.Location = New System.Drawing.Point(100, 80)
        Me.numCh2.Maximum = New Decimal(New Integer() {512, 0, 0, 0})
        Me.numCh2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numCh2.Name = "numCh2"
        Me.numCh2.Size = New System.Drawing.Size(43, 20)
        Me.numCh2.TabIndex = 44
        Me.numCh2.Value = New Decimal(New Integer() {512, 0, 0, 0})
        '
        'numMax1
        '
        Me.numMax1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numMax1.Location = New System.Drawing.Point(247, 55)
        Me.numMax1.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numMax1.Name = "numMax1"
        Me.numMax1.Size = New System.Drawing.Size(43, 20)
        Me.numMax1.TabIndex = 48
        Me.numMax1.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(245, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "Max Val"
        '
        'numMax2
        '
        Me.numMax2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numMax2.Location = New System.Drawing.Point(248, 81)
        Me.numMax2.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numMax2.Name = "numMax2"
        Me.numMax2.Size = New System.Drawing.Size(43, 20)
        Me.numMax2.TabIndex = 50
        Me.numMax2.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'DMXRemoteDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(311, 152)
        Me.Controls.Add(Me.numMax2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.numMax1)
        Me.Controls.Add(Me.cbxReboot)
        Me.Controls.Add(Me.numMin2)
        Me.Controls.Add(Me.numTime2)
        Me.Controls.Add(Me.numCh2)
        Me.Controls.Add(Me.cbxShutDown)
        Me.Controls.Add(Me.numMin1)
        Me.Controls.Add(Me.numTimeOut1)
        Me.Controls.Add(Me.numChannel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbxEnabled)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(150, 5)
        Me.Name = "DMXRemoteDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DMX Input"
        CType(Me.numChannel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTimeOut1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMin1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMin2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTime2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCh2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMax1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMax2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cbxEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents numChannel1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numTimeOut1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMin1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbxShutDown As System.Windows.Forms.CheckBox
    Friend WithEvents cbxReboot As System.Windows.Forms.CheckBox
    Friend WithEvents numMin2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numTime2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numCh2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMax1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numMax2 As System.Windows.Forms.NumericUpDown
End Class
