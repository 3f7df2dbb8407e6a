<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ModeDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ModeDialog))
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbxMode = New System.Windows.Forms.ComboBox
        Me.cbxAuto = New System.Windows.Forms.CheckBox
        Me.numDelay = New System.Windows.Forms.NumericUpDown
        Me.rbMaster = New System.Windows.Forms.RadioButton
        Me.rbClient = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDomain = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnRootDir = New System.Windows.Forms.Button
        Me.lblPath = New System.Windows.Forms.Label
        Me.cbxCheckProcess = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        CType(Me.numDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(46, 195)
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
        Me.btnApply.Location = New System.Drawing.Point(127, 195)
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
        Me.btnCancel.Location = New System.Drawing.Point(208, 195)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Choose Installed Rev:"
        '
        'cbxMode
        '
        Me.cbxMode.BackColor = System.Drawing.SystemColors.Window
        Me.cbxMode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxMode.FormattingEnabled = True
        Me.cbxMode.Location = New System.Drawing.Point(12, 50)
        Me.cbxMode.Name = "cbxMode"
        Me.cbxMode.Size = New System.Drawing.Size(305, 21)
        Me.cbxMode.TabIndex = 11
        '
        'cbxAuto
        '
        Me.cbxAuto.AutoSize = True
        Me.cbxAuto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxAuto.Location = New System.Drawing.Point(68, 114)
        Me.cbxAuto.Name = "cbxAuto"
        Me.cbxAuto.Size = New System.Drawing.Size(79, 18)
        Me.cbxAuto.TabIndex = 20
        Me.cbxAuto.Text = "Auto Start"
        Me.cbxAuto.UseVisualStyleBackColor = True
        '
        'numDelay
        '
        Me.numDelay.Location = New System.Drawing.Point(167, 137)
        Me.numDelay.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numDelay.Name = "numDelay"
        Me.numDelay.Size = New System.Drawing.Size(53, 20)
        Me.numDelay.TabIndex = 21
        Me.numDelay.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'rbMaster
        '
        Me.rbMaster.AutoSize = True
        Me.rbMaster.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbMaster.Location = New System.Drawing.Point(146, 114)
        Me.rbMaster.Name = "rbMaster"
        Me.rbMaster.Size = New System.Drawing.Size(63, 18)
        Me.rbMaster.TabIndex = 22
        Me.rbMaster.Text = "Master"
        Me.rbMaster.UseVisualStyleBackColor = True
        '
        'rbClient
        '
        Me.rbClient.AutoSize = True
        Me.rbClient.Checked = True
        Me.rbClient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rbClient.Location = New System.Drawing.Point(209, 114)
        Me.rbClient.Name = "rbClient"
        Me.rbClient.Size = New System.Drawing.Size(57, 18)
        Me.rbClient.TabIndex = 23
        Me.rbClient.TabStop = True
        Me.rbClient.Text = "Client"
        Me.rbClient.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(98, 139)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Delay (sec.)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(98, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Domain"
        '
        'txtDomain
        '
        Me.txtDomain.Location = New System.Drawing.Point(147, 79)
        Me.txtDomain.Name = "txtDomain"
        Me.txtDomain.Size = New System.Drawing.Size(83, 20)
        Me.txtDomain.TabIndex = 26
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(12, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Root Dir:"
        '
        'btnRootDir
        '
        Me.btnRootDir.BackColor = System.Drawing.SystemColors.Control
        Me.btnRootDir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRootDir.Location = New System.Drawing.Point(63, 4)
        Me.btnRootDir.Name = "btnRootDir"
        Me.btnRootDir.Size = New System.Drawing.Size(28, 23)
        Me.btnRootDir.TabIndex = 29
        Me.btnRootDir.Text = "..."
        Me.btnRootDir.UseVisualStyleBackColor = False
        '
        'lblPath
        '
        Me.lblPath.AutoSize = True
        Me.lblPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPath.Location = New System.Drawing.Point(96, 9)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(28, 13)
        Me.lblPath.TabIndex = 30
        Me.lblPath.Text = "path"
        '
        'cbxCheckProcess
        '
        Me.cbxCheckProcess.AutoSize = True
        Me.cbxCheckProcess.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxCheckProcess.Location = New System.Drawing.Point(66, 163)
        Me.cbxCheckProcess.Name = "cbxCheckProcess"
        Me.cbxCheckProcess.Size = New System.Drawing.Size(197, 18)
        Me.cbxCheckProcess.TabIndex = 31
        Me.cbxCheckProcess.Text = "Check Process (every 60 seconds)"
        Me.cbxCheckProcess.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(242, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 32
        Me.Button1.Text = "Uninstall ..."
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'ModeDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(329, 230)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cbxCheckProcess)
        Me.Controls.Add(Me.lblPath)
        Me.Controls.Add(Me.btnRootDir)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDomain)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.rbClient)
        Me.Controls.Add(Me.rbMaster)
        Me.Controls.Add(Me.numDelay)
        Me.Controls.Add(Me.cbxAuto)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbxMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(150, 5)
        Me.Name = "ModeDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Pandoras Box Revision"
        CType(Me.numDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbxMode As System.Windows.Forms.ComboBox
    Friend WithEvents cbxAuto As System.Windows.Forms.CheckBox
    Friend WithEvents numDelay As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbMaster As System.Windows.Forms.RadioButton
    Friend WithEvents rbClient As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDomain As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnRootDir As System.Windows.Forms.Button
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents cbxCheckProcess As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
