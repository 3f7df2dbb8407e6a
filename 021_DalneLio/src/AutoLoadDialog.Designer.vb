<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoLoadDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AutoLoadDialog))
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbxMode = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnSourceDir = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.txtSourceDir = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTargetDir = New System.Windows.Forms.TextBox
        Me.btnTargetDir = New System.Windows.Forms.Button
        Me.cbxEnabled = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(20, 126)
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
        Me.btnApply.Location = New System.Drawing.Point(101, 126)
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
        Me.btnCancel.Location = New System.Drawing.Point(182, 126)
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
        Me.Label1.Location = New System.Drawing.Point(13, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Auto Load Mode:"
        '
        'cbxMode
        '
        Me.cbxMode.BackColor = System.Drawing.SystemColors.Window
        Me.cbxMode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxMode.FormattingEnabled = True
        Me.cbxMode.Location = New System.Drawing.Point(108, 87)
        Me.cbxMode.Name = "cbxMode"
        Me.cbxMode.Size = New System.Drawing.Size(124, 21)
        Me.cbxMode.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(13, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Source Directory:"
        '
        'btnSourceDir
        '
        Me.btnSourceDir.BackColor = System.Drawing.SystemColors.Control
        Me.btnSourceDir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSourceDir.Location = New System.Drawing.Point(236, 33)
        Me.btnSourceDir.Name = "btnSourceDir"
        Me.btnSourceDir.Size = New System.Drawing.Size(28, 23)
        Me.btnSourceDir.TabIndex = 29
        Me.btnSourceDir.Text = "..."
        Me.btnSourceDir.UseVisualStyleBackColor = False
        '
        'txtSourceDir
        '
        Me.txtSourceDir.Location = New System.Drawing.Point(108, 35)
        Me.txtSourceDir.Name = "txtSourceDir"
        Me.txtSourceDir.Size = New System.Drawing.Size(122, 20)
        Me.txtSourceDir.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(13, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 13)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Target Directory:"
        '
        'txtTargetDir
        '
        Me.txtTargetDir.Location = New System.Drawing.Point(108, 61)
        Me.txtTargetDir.Name = "txtTargetDir"
        Me.txtTargetDir.Size = New System.Drawing.Size(122, 20)
        Me.txtTargetDir.TabIndex = 34
        '
        'btnTargetDir
        '
        Me.btnTargetDir.BackColor = System.Drawing.SystemColors.Control
        Me.btnTargetDir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTargetDir.Location = New System.Drawing.Point(236, 59)
        Me.btnTargetDir.Name = "btnTargetDir"
        Me.btnTargetDir.Size = New System.Drawing.Size(28, 23)
        Me.btnTargetDir.TabIndex = 33
        Me.btnTargetDir.Text = "..."
        Me.btnTargetDir.UseVisualStyleBackColor = False
        '
        'cbxEnabled
        '
        Me.cbxEnabled.AutoSize = True
        Me.cbxEnabled.Location = New System.Drawing.Point(12, 12)
        Me.cbxEnabled.Name = "cbxEnabled"
        Me.cbxEnabled.Size = New System.Drawing.Size(65, 17)
        Me.cbxEnabled.TabIndex = 35
        Me.cbxEnabled.Text = "Enabled"
        Me.cbxEnabled.UseVisualStyleBackColor = True
        '
        'AutoLoadDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(277, 160)
        Me.Controls.Add(Me.cbxEnabled)
        Me.Controls.Add(Me.txtTargetDir)
        Me.Controls.Add(Me.btnTargetDir)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSourceDir)
        Me.Controls.Add(Me.btnSourceDir)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbxMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(150, 5)
        Me.Name = "AutoLoadDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Auto Load"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbxMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSourceDir As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txtSourceDir As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTargetDir As System.Windows.Forms.TextBox
    Friend WithEvents btnTargetDir As System.Windows.Forms.Button
    Friend WithEvents cbxEnabled As System.Windows.Forms.CheckBox

End Class
