<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditUser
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtPath = New System.Windows.Forms.TextBox()
        Me.btnPath = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.cbxAll = New System.Windows.Forms.CheckBox()
        Me.cbxRenameFiles = New System.Windows.Forms.CheckBox()
        Me.cbxCreateDir = New System.Windows.Forms.CheckBox()
        Me.cbxDeleteFiles = New System.Windows.Forms.CheckBox()
        Me.cbxDownload = New System.Windows.Forms.CheckBox()
        Me.cbxUpload = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Password"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Path"
        '
        'txtName
        '
        Me.txtName.Enabled = False
        Me.txtName.Location = New System.Drawing.Point(72, 12)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(152, 20)
        Me.txtName.TabIndex = 3
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(72, 38)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(152, 20)
        Me.txtPassword.TabIndex = 4
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(72, 64)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(152, 20)
        Me.txtPath.TabIndex = 5
        '
        'btnPath
        '
        Me.btnPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPath.Location = New System.Drawing.Point(230, 61)
        Me.btnPath.Name = "btnPath"
        Me.btnPath.Size = New System.Drawing.Size(26, 23)
        Me.btnPath.TabIndex = 14
        Me.btnPath.Text = "..."
        Me.btnPath.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(56, 240)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(137, 240)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 16
        Me.btnClose.Text = "Cancel"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'cbxAll
        '
        Me.cbxAll.AutoSize = True
        Me.cbxAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxAll.Location = New System.Drawing.Point(72, 90)
        Me.cbxAll.Name = "cbxAll"
        Me.cbxAll.Size = New System.Drawing.Size(35, 18)
        Me.cbxAll.TabIndex = 32
        Me.cbxAll.Text = " "
        Me.cbxAll.UseVisualStyleBackColor = True
        '
        'cbxRenameFiles
        '
        Me.cbxRenameFiles.AutoSize = True
        Me.cbxRenameFiles.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxRenameFiles.Location = New System.Drawing.Point(72, 182)
        Me.cbxRenameFiles.Name = "cbxRenameFiles"
        Me.cbxRenameFiles.Size = New System.Drawing.Size(135, 18)
        Me.cbxRenameFiles.TabIndex = 31
        Me.cbxRenameFiles.Text = "Rename && Move Files"
        Me.cbxRenameFiles.UseVisualStyleBackColor = True
        '
        'cbxCreateDir
        '
        Me.cbxCreateDir.AutoSize = True
        Me.cbxCreateDir.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxCreateDir.Location = New System.Drawing.Point(72, 158)
        Me.cbxCreateDir.Name = "cbxCreateDir"
        Me.cbxCreateDir.Size = New System.Drawing.Size(116, 18)
        Me.cbxCreateDir.TabIndex = 29
        Me.cbxCreateDir.Text = "Create Directories"
        Me.cbxCreateDir.UseVisualStyleBackColor = True
        '
        'cbxDeleteFiles
        '
        Me.cbxDeleteFiles.AutoSize = True
        Me.cbxDeleteFiles.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxDeleteFiles.Location = New System.Drawing.Point(72, 206)
        Me.cbxDeleteFiles.Name = "cbxDeleteFiles"
        Me.cbxDeleteFiles.Size = New System.Drawing.Size(87, 18)
        Me.cbxDeleteFiles.TabIndex = 28
        Me.cbxDeleteFiles.Text = "Delete Files"
        Me.cbxDeleteFiles.UseVisualStyleBackColor = True
        '
        'cbxDownload
        '
        Me.cbxDownload.AutoSize = True
        Me.cbxDownload.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxDownload.Location = New System.Drawing.Point(72, 135)
        Me.cbxDownload.Name = "cbxDownload"
        Me.cbxDownload.Size = New System.Drawing.Size(80, 18)
        Me.cbxDownload.TabIndex = 27
        Me.cbxDownload.Text = "Download"
        Me.cbxDownload.UseVisualStyleBackColor = True
        '
        'cbxUpload
        '
        Me.cbxUpload.AutoSize = True
        Me.cbxUpload.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbxUpload.Location = New System.Drawing.Point(72, 112)
        Me.cbxUpload.Name = "cbxUpload"
        Me.cbxUpload.Size = New System.Drawing.Size(66, 18)
        Me.cbxUpload.TabIndex = 26
        Me.cbxUpload.Text = "Upload"
        Me.cbxUpload.UseVisualStyleBackColor = True
        '
        'EditUser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(268, 276)
        Me.Controls.Add(Me.cbxAll)
        Me.Controls.Add(Me.cbxRenameFiles)
        Me.Controls.Add(Me.cbxCreateDir)
        Me.Controls.Add(Me.cbxDeleteFiles)
        Me.Controls.Add(Me.cbxDownload)
        Me.Controls.Add(Me.cbxUpload)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPath)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "EditUser"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FTP Server Edit User"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents btnPath As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cbxAll As System.Windows.Forms.CheckBox
    Friend WithEvents cbxRenameFiles As System.Windows.Forms.CheckBox
    Friend WithEvents cbxCreateDir As System.Windows.Forms.CheckBox
    Friend WithEvents cbxDeleteFiles As System.Windows.Forms.CheckBox
    Friend WithEvents cbxDownload As System.Windows.Forms.CheckBox
    Friend WithEvents cbxUpload As System.Windows.Forms.CheckBox
End Class
