<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog_NoLogFound
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.lblPB = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblWD = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(52, 60)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblPB
        '
        Me.lblPB.AutoSize = True
        Me.lblPB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPB.Location = New System.Drawing.Point(17, 23)
        Me.lblPB.Name = "lblPB"
        Me.lblPB.Size = New System.Drawing.Size(149, 13)
        Me.lblPB.TabIndex = 1
        Me.lblPB.Text = "No Pandoras Box Logs Found"
        Me.lblPB.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 3000
        '
        'lblWD
        '
        Me.lblWD.AutoSize = True
        Me.lblWD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWD.Location = New System.Drawing.Point(8, 23)
        Me.lblWD.Name = "lblWD"
        Me.lblWD.Size = New System.Drawing.Size(162, 13)
        Me.lblWD.TabIndex = 2
        Me.lblWD.Text = "No Widget Designer Logs Found"
        Me.lblWD.Visible = False
        '
        'Dialog_NoLogFound
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(178, 95)
        Me.Controls.Add(Me.lblWD)
        Me.Controls.Add(Me.lblPB)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Dialog_NoLogFound"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblPB As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblWD As System.Windows.Forms.Label
End Class
