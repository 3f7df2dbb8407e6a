<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TaskManagerDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaskManagerDialog))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnPB = New System.Windows.Forms.Button()
        Me.btnWarper = New System.Windows.Forms.Button()
        Me.btnWTaskmanager = New System.Windows.Forms.Button()
        Me.btnWD = New System.Windows.Forms.Button()
        Me.btnTools = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(41, 173)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnPB
        '
        Me.btnPB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPB.Location = New System.Drawing.Point(12, 12)
        Me.btnPB.Name = "btnPB"
        Me.btnPB.Size = New System.Drawing.Size(135, 23)
        Me.btnPB.TabIndex = 5
        Me.btnPB.Text = "Kill Pandoras Box"
        Me.btnPB.UseVisualStyleBackColor = True
        '
        'btnWarper
        '
        Me.btnWarper.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWarper.Location = New System.Drawing.Point(12, 41)
        Me.btnWarper.Name = "btnWarper"
        Me.btnWarper.Size = New System.Drawing.Size(135, 23)
        Me.btnWarper.TabIndex = 4
        Me.btnWarper.Text = "Kill Warper"
        Me.btnWarper.UseVisualStyleBackColor = True
        '
        'btnWTaskmanager
        '
        Me.btnWTaskmanager.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWTaskmanager.Location = New System.Drawing.Point(12, 136)
        Me.btnWTaskmanager.Name = "btnWTaskmanager"
        Me.btnWTaskmanager.Size = New System.Drawing.Size(135, 23)
        Me.btnWTaskmanager.TabIndex = 7
        Me.btnWTaskmanager.Text = "Windows Task Manager"
        Me.btnWTaskmanager.UseVisualStyleBackColor = True
        '
        'btnWD
        '
        Me.btnWD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWD.Location = New System.Drawing.Point(12, 70)
        Me.btnWD.Name = "btnWD"
        Me.btnWD.Size = New System.Drawing.Size(135, 23)
        Me.btnWD.TabIndex = 8
        Me.btnWD.Text = "Kill Widget Designer"
        Me.btnWD.UseVisualStyleBackColor = True
        '
        'btnTools
        '
        Me.btnTools.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTools.Location = New System.Drawing.Point(12, 99)
        Me.btnTools.Name = "btnTools"
        Me.btnTools.Size = New System.Drawing.Size(135, 23)
        Me.btnTools.TabIndex = 9
        Me.btnTools.Text = "Kill All Tools"
        Me.btnTools.UseVisualStyleBackColor = True
        '
        'TaskManagerDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(159, 206)
        Me.Controls.Add(Me.btnTools)
        Me.Controls.Add(Me.btnWD)
        Me.Controls.Add(Me.btnWTaskmanager)
        Me.Controls.Add(Me.btnWarper)
        Me.Controls.Add(Me.btnPB)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(150, 5)
        Me.Name = "TaskManagerDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Task Manager"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPB As System.Windows.Forms.Button
    Friend WithEvents btnWarper As System.Windows.Forms.Button
    Friend WithEvents btnWTaskmanager As System.Windows.Forms.Button
    Friend WithEvents btnWD As System.Windows.Forms.Button
    Friend WithEvents btnTools As System.Windows.Forms.Button

End Class
