<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyMessageBox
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
        Me.pYesNoCancel = New System.Windows.Forms.Panel
        Me.btnCancel3 = New System.Windows.Forms.Button
        Me.btnNo3 = New System.Windows.Forms.Button
        Me.btnYes3 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label = New System.Windows.Forms.Label
        Me.pOkCancel = New System.Windows.Forms.Panel
        Me.btnCancel2 = New System.Windows.Forms.Button
        Me.btnOk2 = New System.Windows.Forms.Button
        Me.pOK = New System.Windows.Forms.Panel
        Me.btnOK = New System.Windows.Forms.Button
        Me.pYesNoCancel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pOkCancel.SuspendLayout()
        Me.pOK.SuspendLayout()
        Me.SuspendLayout()
        '
        'pYesNoCancel
        '
        Me.pYesNoCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.pYesNoCancel.Controls.Add(Me.btnCancel3)
        Me.pYesNoCancel.Controls.Add(Me.btnNo3)
        Me.pYesNoCancel.Controls.Add(Me.btnYes3)
        Me.pYesNoCancel.Location = New System.Drawing.Point(22, 74)
        Me.pYesNoCancel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pYesNoCancel.Name = "pYesNoCancel"
        Me.pYesNoCancel.Size = New System.Drawing.Size(248, 30)
        Me.pYesNoCancel.TabIndex = 4
        Me.pYesNoCancel.Visible = False
        '
        'btnCancel3
        '
        Me.btnCancel3.Location = New System.Drawing.Point(168, 3)
        Me.btnCancel3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnCancel3.Name = "btnCancel3"
        Me.btnCancel3.Size = New System.Drawing.Size(74, 23)
        Me.btnCancel3.TabIndex = 2
        Me.btnCancel3.Text = "Cancel"
        Me.btnCancel3.UseVisualStyleBackColor = True
        '
        'btnNo3
        '
        Me.btnNo3.Location = New System.Drawing.Point(86, 3)
        Me.btnNo3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnNo3.Name = "btnNo3"
        Me.btnNo3.Size = New System.Drawing.Size(74, 23)
        Me.btnNo3.TabIndex = 1
        Me.btnNo3.Text = "No"
        Me.btnNo3.UseVisualStyleBackColor = True
        '
        'btnYes3
        '
        Me.btnYes3.Location = New System.Drawing.Point(6, 3)
        Me.btnYes3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnYes3.Name = "btnYes3"
        Me.btnYes3.Size = New System.Drawing.Size(74, 23)
        Me.btnYes3.TabIndex = 0
        Me.btnYes3.Text = "Yes"
        Me.btnYes3.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label)
        Me.Panel2.Location = New System.Drawing.Point(22, 9)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(248, 82)
        Me.Panel2.TabIndex = 5
        '
        'Label
        '
        Me.Label.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label.Location = New System.Drawing.Point(0, 0)
        Me.Label.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label.Name = "Label"
        Me.Label.Size = New System.Drawing.Size(248, 82)
        Me.Label.TabIndex = 0
        Me.Label.Text = "Label text"
        '
        'pOkCancel
        '
        Me.pOkCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.pOkCancel.Controls.Add(Me.btnCancel2)
        Me.pOkCancel.Controls.Add(Me.btnOk2)
        Me.pOkCancel.Location = New System.Drawing.Point(22, 74)
        Me.pOkCancel.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pOkCancel.Name = "pOkCancel"
        Me.pOkCancel.Size = New System.Drawing.Size(248, 30)
        Me.pOkCancel.TabIndex = 5
        Me.pOkCancel.Visible = False
        '
        'btnCancel2
        '
        Me.btnCancel2.Location = New System.Drawing.Point(127, 3)
        Me.btnCancel2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnCancel2.Name = "btnCancel2"
        Me.btnCancel2.Size = New System.Drawing.Size(74, 23)
        Me.btnCancel2.TabIndex = 1
        Me.btnCancel2.Text = "Cancel"
        Me.btnCancel2.UseVisualStyleBackColor = True
        '
        'btnOk2
        '
        Me.btnOk2.Location = New System.Drawing.Point(47, 3)
        Me.btnOk2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnOk2.Name = "btnOk2"
        Me.btnOk2.Size = New System.Drawing.Size(74, 23)
        Me.btnOk2.TabIndex = 0
        Me.btnOk2.Text = "OK"
        Me.btnOk2.UseVisualStyleBackColor = True
        '
        'pOK
        '
        Me.pOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.pOK.Controls.Add(Me.btnOK)
        Me.pOK.Location = New System.Drawing.Point(22, 74)
        Me.pOK.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.pOK.Name = "pOK"
        Me.pOK.Size = New System.Drawing.Size(248, 30)
        Me.pOK.TabIndex = 6
        Me.pOK.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(87, 3)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(74, 23)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'MyMessageBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(293, 111)
        Me.Controls.Add(Me.pOkCancel)
        Me.Controls.Add(Me.pOK)
        Me.Controls.Add(Me.pYesNoCancel)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MyMessageBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MyMessageBox"
        Me.TopMost = True
        Me.pYesNoCancel.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.pOkCancel.ResumeLayout(False)
        Me.pOK.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pYesNoCancel As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label As System.Windows.Forms.Label
    Friend WithEvents btnCancel3 As System.Windows.Forms.Button
    Friend WithEvents btnNo3 As System.Windows.Forms.Button
    Friend WithEvents btnYes3 As System.Windows.Forms.Button
    Friend WithEvents pOkCancel As System.Windows.Forms.Panel
    Friend WithEvents btnCancel2 As System.Windows.Forms.Button
    Friend WithEvents btnOk2 As System.Windows.Forms.Button
    Friend WithEvents pOK As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button

End Class
