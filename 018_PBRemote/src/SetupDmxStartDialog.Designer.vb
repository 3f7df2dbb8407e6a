<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetupDmxStartDialog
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.numChannel = New System.Windows.Forms.NumericUpDown
        Me.numSubnet = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.numUniverse = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        CType(Me.numChannel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numSubnet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numUniverse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Channel:"
        '
        'numChannel
        '
        Me.numChannel.Location = New System.Drawing.Point(81, 12)
        Me.numChannel.Maximum = New Decimal(New Integer() {512, 0, 0, 0})
        Me.numChannel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numChannel.Name = "numChannel"
        Me.numChannel.Size = New System.Drawing.Size(56, 20)
        Me.numChannel.TabIndex = 0
        Me.numChannel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numSubnet
        '
        Me.numSubnet.Location = New System.Drawing.Point(81, 38)
        Me.numSubnet.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.numSubnet.Name = "numSubnet"
        Me.numSubnet.Size = New System.Drawing.Size(56, 20)
        Me.numSubnet.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Subnet:"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(41, 97)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'numUniverse
        '
        Me.numUniverse.Location = New System.Drawing.Point(81, 64)
        Me.numUniverse.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.numUniverse.Name = "numUniverse"
        Me.numUniverse.Size = New System.Drawing.Size(56, 20)
        Me.numUniverse.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Universe:"
        '
        'SetupDmxStartDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(156, 130)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.numUniverse)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.numSubnet)
        Me.Controls.Add(Me.numChannel)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetupDmxStartDialog"
        Me.Text = "Enter DMX Start Address"
        CType(Me.numChannel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numSubnet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numUniverse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents numChannel As System.Windows.Forms.NumericUpDown
    Friend WithEvents numSubnet As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents numUniverse As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
