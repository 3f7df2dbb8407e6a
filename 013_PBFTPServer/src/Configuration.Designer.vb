<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Configuration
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
        Me.btnClose = New System.Windows.Forms.Button
        Me.listViewUser = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnAddUser = New System.Windows.Forms.Button
        Me.btnDeleteUser = New System.Windows.Forms.Button
        Me.btnEditUser = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.txtRoot = New System.Windows.Forms.TextBox
        Me.btnPath = New System.Windows.Forms.Button
        Me.cbxEnabled = New System.Windows.Forms.CheckBox
        Me.lblIP = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblSessionCount = New System.Windows.Forms.Label
        Me.lblSCount = New System.Windows.Forms.Label
        Me.cmbNics = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(197, 273)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'listViewUser
        '
        Me.listViewUser.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.listViewUser.FullRowSelect = True
        Me.listViewUser.GridLines = True
        Me.listViewUser.HideSelection = False
        Me.listViewUser.Location = New System.Drawing.Point(12, 128)
        Me.listViewUser.Name = "listViewUser"
        Me.listViewUser.Size = New System.Drawing.Size(260, 129)
        Me.listViewUser.TabIndex = 2
        Me.listViewUser.UseCompatibleStateImageBehavior = False
        Me.listViewUser.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "ID"
        Me.ColumnHeader2.Width = 30
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Name"
        Me.ColumnHeader3.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Path"
        Me.ColumnHeader4.Width = 135
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "User List:"
        '
        'btnAddUser
        '
        Me.btnAddUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddUser.Location = New System.Drawing.Point(118, 99)
        Me.btnAddUser.Name = "btnAddUser"
        Me.btnAddUser.Size = New System.Drawing.Size(44, 23)
        Me.btnAddUser.TabIndex = 5
        Me.btnAddUser.Text = "Add"
        Me.btnAddUser.UseVisualStyleBackColor = True
        '
        'btnDeleteUser
        '
        Me.btnDeleteUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDeleteUser.Location = New System.Drawing.Point(223, 99)
        Me.btnDeleteUser.Name = "btnDeleteUser"
        Me.btnDeleteUser.Size = New System.Drawing.Size(49, 23)
        Me.btnDeleteUser.TabIndex = 6
        Me.btnDeleteUser.Text = "Delete"
        Me.btnDeleteUser.UseVisualStyleBackColor = True
        '
        'btnEditUser
        '
        Me.btnEditUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnEditUser.Location = New System.Drawing.Point(168, 99)
        Me.btnEditUser.Name = "btnEditUser"
        Me.btnEditUser.Size = New System.Drawing.Size(49, 23)
        Me.btnEditUser.TabIndex = 7
        Me.btnEditUser.Text = "Edit"
        Me.btnEditUser.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(178, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Port:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Root:"
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(213, 39)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(41, 20)
        Me.txtPort.TabIndex = 11
        '
        'txtRoot
        '
        Me.txtRoot.Location = New System.Drawing.Point(51, 66)
        Me.txtRoot.Name = "txtRoot"
        Me.txtRoot.Size = New System.Drawing.Size(189, 20)
        Me.txtRoot.TabIndex = 12
        '
        'btnPath
        '
        Me.btnPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPath.Location = New System.Drawing.Point(246, 64)
        Me.btnPath.Name = "btnPath"
        Me.btnPath.Size = New System.Drawing.Size(26, 23)
        Me.btnPath.TabIndex = 13
        Me.btnPath.Text = "..."
        Me.btnPath.UseVisualStyleBackColor = True
        '
        'cbxEnabled
        '
        Me.cbxEnabled.AutoSize = True
        Me.cbxEnabled.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxEnabled.Location = New System.Drawing.Point(12, 12)
        Me.cbxEnabled.Name = "cbxEnabled"
        Me.cbxEnabled.Size = New System.Drawing.Size(71, 18)
        Me.cbxEnabled.TabIndex = 16
        Me.cbxEnabled.Text = "Enabled"
        Me.cbxEnabled.UseVisualStyleBackColor = True
        '
        'lblIP
        '
        Me.lblIP.AutoSize = True
        Me.lblIP.Location = New System.Drawing.Point(48, 42)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(88, 13)
        Me.lblIP.TabIndex = 17
        Me.lblIP.Text = "255.255.255.255"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "IP:"
        '
        'lblSessionCount
        '
        Me.lblSessionCount.AutoSize = True
        Me.lblSessionCount.Location = New System.Drawing.Point(12, 260)
        Me.lblSessionCount.Name = "lblSessionCount"
        Me.lblSessionCount.Size = New System.Drawing.Size(96, 13)
        Me.lblSessionCount.TabIndex = 19
        Me.lblSessionCount.Text = "Connected Clients:"
        '
        'lblSCount
        '
        Me.lblSCount.AutoSize = True
        Me.lblSCount.Location = New System.Drawing.Point(108, 260)
        Me.lblSCount.Name = "lblSCount"
        Me.lblSCount.Size = New System.Drawing.Size(13, 13)
        Me.lblSCount.TabIndex = 20
        Me.lblSCount.Text = "0"
        '
        'cmbNics
        '
        Me.cmbNics.FormattingEnabled = True
        Me.cmbNics.Location = New System.Drawing.Point(51, 39)
        Me.cmbNics.Name = "cmbNics"
        Me.cmbNics.Size = New System.Drawing.Size(121, 21)
        Me.cmbNics.TabIndex = 21
        '
        'Configuration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 308)
        Me.Controls.Add(Me.cmbNics)
        Me.Controls.Add(Me.lblSCount)
        Me.Controls.Add(Me.lblSessionCount)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblIP)
        Me.Controls.Add(Me.cbxEnabled)
        Me.Controls.Add(Me.btnPath)
        Me.Controls.Add(Me.txtRoot)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnEditUser)
        Me.Controls.Add(Me.btnDeleteUser)
        Me.Controls.Add(Me.btnAddUser)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.listViewUser)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Configuration"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FTP Server Configuration"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents listViewUser As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAddUser As System.Windows.Forms.Button
    Friend WithEvents btnDeleteUser As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnEditUser As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents txtRoot As System.Windows.Forms.TextBox
    Friend WithEvents btnPath As System.Windows.Forms.Button
    Friend WithEvents cbxEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents lblIP As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblSessionCount As System.Windows.Forms.Label
    Friend WithEvents lblSCount As System.Windows.Forms.Label
    Friend WithEvents cmbNics As System.Windows.Forms.ComboBox
End Class
