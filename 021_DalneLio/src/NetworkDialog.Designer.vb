<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NetworkDialog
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtHost = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.txtIP1 = New System.Windows.Forms.TextBox
        Me.txtIP2 = New System.Windows.Forms.TextBox
        Me.txtMask1 = New System.Windows.Forms.TextBox
        Me.txtMask2 = New System.Windows.Forms.TextBox
        Me.cbxDHCP1 = New System.Windows.Forms.CheckBox
        Me.cbxDHCP2 = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "LAN IP:"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "LAN Mask:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "LAN2 IP:"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 114)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "LAN2 Mask:"
        '
        'txtHost
        '
        Me.txtHost.Location = New System.Drawing.Point(90, 8)
        Me.txtHost.Name = "txtHost"
        Me.txtHost.Size = New System.Drawing.Size(130, 20)
        Me.txtHost.TabIndex = 5
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(130, 140)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(211, 140)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "CANCEL"
        '
        'txtIP1
        '
        Me.txtIP1.Location = New System.Drawing.Point(90, 34)
        Me.txtIP1.Name = "txtIP1"
        Me.txtIP1.Size = New System.Drawing.Size(130, 20)
        Me.txtIP1.TabIndex = 8
        '
        'txtIP2
        '
        Me.txtIP2.Location = New System.Drawing.Point(90, 86)
        Me.txtIP2.Name = "txtIP2"
        Me.txtIP2.Size = New System.Drawing.Size(130, 20)
        Me.txtIP2.TabIndex = 9
        '
        'txtMask1
        '
        Me.txtMask1.Location = New System.Drawing.Point(90, 60)
        Me.txtMask1.Name = "txtMask1"
        Me.txtMask1.Size = New System.Drawing.Size(130, 20)
        Me.txtMask1.TabIndex = 10
        '
        'txtMask2
        '
        Me.txtMask2.Location = New System.Drawing.Point(90, 112)
        Me.txtMask2.Name = "txtMask2"
        Me.txtMask2.Size = New System.Drawing.Size(130, 20)
        Me.txtMask2.TabIndex = 11
        '
        'cbxDHCP1
        '
        Me.cbxDHCP1.Location = New System.Drawing.Point(226, 34)
        Me.cbxDHCP1.Name = "cbxDHCP1"
        Me.cbxDHCP1.Size = New System.Drawing.Size(60, 20)
        Me.cbxDHCP1.TabIndex = 12
        Me.cbxDHCP1.Text = "DHCP"
        '
        'cbxDHCP2
        '
        Me.cbxDHCP2.Location = New System.Drawing.Point(226, 86)
        Me.cbxDHCP2.Name = "cbxDHCP2"
        Me.cbxDHCP2.Size = New System.Drawing.Size(60, 20)
        Me.cbxDHCP2.TabIndex = 13
        Me.cbxDHCP2.Text = "DHCP"
        '
        'NetworkDialog
        '
        Me.ClientSize = New System.Drawing.Size(294, 172)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtHost)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtIP1)
        Me.Controls.Add(Me.txtIP2)
        Me.Controls.Add(Me.txtMask1)
        Me.Controls.Add(Me.txtMask2)
        Me.Controls.Add(Me.cbxDHCP1)
        Me.Controls.Add(Me.cbxDHCP2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        ' Set after FormBorderStyle: set before it, Mono shrinks the client area.
        Me.ControlBox = False
        Me.Name = "NetworkDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Network Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtHost As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtIP1 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMask1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMask2 As System.Windows.Forms.TextBox
    Friend WithEvents cbxDHCP1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbxDHCP2 As System.Windows.Forms.CheckBox
End Class
