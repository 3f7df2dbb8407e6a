<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FtpBrowserForm
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FtpBrowserForm))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tvLocal = New System.Windows.Forms.TreeView()
        Me.RClickLocal = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RefreshLocalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteLocalToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tvFTP = New System.Windows.Forms.TreeView()
        Me.RClickFTP = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RefreshFtpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteFtpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.AxFtp1 = New AxDorbeVan.AxFtp()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtPassword = New System.Windows.Forms.MaskedTextBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.RClickLocal.SuspendLayout()
        Me.RClickFTP.SuspendLayout()
        CType(Me.AxFtp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Local File System"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(337, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "FTP Site"
        '
        'tvLocal
        '
        Me.tvLocal.AllowDrop = True
        Me.tvLocal.ContextMenuStrip = Me.RClickLocal
        Me.tvLocal.Location = New System.Drawing.Point(12, 68)
        Me.tvLocal.Name = "tvLocal"
        Me.tvLocal.Size = New System.Drawing.Size(321, 277)
        Me.tvLocal.TabIndex = 6
        '
        'RClickLocal
        '
        Me.RClickLocal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshLocalToolStripMenuItem, Me.ToolStripSeparator4, Me.DeleteLocalToolStripMenuItem1})
        Me.RClickLocal.Name = "RClickLocal"
        Me.RClickLocal.Size = New System.Drawing.Size(114, 54)
        '
        'RefreshLocalToolStripMenuItem
        '
        Me.RefreshLocalToolStripMenuItem.Name = "RefreshLocalToolStripMenuItem"
        Me.RefreshLocalToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.RefreshLocalToolStripMenuItem.Text = "Refresh"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(110, 6)
        '
        'DeleteLocalToolStripMenuItem1
        '
        Me.DeleteLocalToolStripMenuItem1.Name = "DeleteLocalToolStripMenuItem1"
        Me.DeleteLocalToolStripMenuItem1.Size = New System.Drawing.Size(113, 22)
        Me.DeleteLocalToolStripMenuItem1.Text = "Delete"
        '
        'tvFTP
        '
        Me.tvFTP.AllowDrop = True
        Me.tvFTP.ContextMenuStrip = Me.RClickFTP
        Me.tvFTP.Location = New System.Drawing.Point(339, 68)
        Me.tvFTP.Name = "tvFTP"
        Me.tvFTP.Size = New System.Drawing.Size(313, 277)
        Me.tvFTP.TabIndex = 7
        '
        'RClickFTP
        '
        Me.RClickFTP.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshFtpToolStripMenuItem1, Me.ToolStripSeparator1, Me.DeleteFtpToolStripMenuItem})
        Me.RClickFTP.Name = "RClickLocal"
        Me.RClickFTP.Size = New System.Drawing.Size(114, 54)
        '
        'RefreshFtpToolStripMenuItem1
        '
        Me.RefreshFtpToolStripMenuItem1.Name = "RefreshFtpToolStripMenuItem1"
        Me.RefreshFtpToolStripMenuItem1.Size = New System.Drawing.Size(113, 22)
        Me.RefreshFtpToolStripMenuItem1.Text = "Refresh"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(110, 6)
        '
        'DeleteFtpToolStripMenuItem
        '
        Me.DeleteFtpToolStripMenuItem.Name = "DeleteFtpToolStripMenuItem"
        Me.DeleteFtpToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.DeleteFtpToolStripMenuItem.Text = "Delete"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(391, 39)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(199, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 13
        '
        'AxFtp1
        '
        Me.AxFtp1.Enabled = True
        Me.AxFtp1.Location = New System.Drawing.Point(607, 298)
        Me.AxFtp1.Name = "AxFtp1"
        Me.AxFtp1.OcxState = CType(resources.GetObject("AxFtp1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxFtp1.Size = New System.Drawing.Size(28, 28)
        Me.AxFtp1.TabIndex = 14
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(596, 39)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(56, 23)
        Me.Button2.TabIndex = 5
        Me.Button2.Text = "Abort"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(546, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(106, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Update FTP Root"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(371, 12)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(84, 20)
        Me.txtPassword.TabIndex = 2
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(206, 12)
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(100, 20)
        Me.txtUser.TabIndex = 1
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(493, 12)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(47, 20)
        Me.txtPort.TabIndex = 3
        Me.txtPort.Text = "21"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(461, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Port"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(312, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Password"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(147, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Username"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "IP:"
        '
        'txtIP
        '
        Me.txtIP.Location = New System.Drawing.Point(35, 12)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(100, 20)
        Me.txtIP.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(279, 354)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(106, 23)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "Close Window"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'FtpBrowserForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(655, 387)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtIP)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtPort)
        Me.Controls.Add(Me.txtUser)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.AxFtp1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tvFTP)
        Me.Controls.Add(Me.tvLocal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(671, 426)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(671, 426)
        Me.Name = "FtpBrowserForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FTP Client"
        Me.TopMost = True
        Me.RClickLocal.ResumeLayout(False)
        Me.RClickFTP.ResumeLayout(False)
        CType(Me.AxFtp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tvLocal As System.Windows.Forms.TreeView
    Friend WithEvents tvFTP As System.Windows.Forms.TreeView
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents AxFtp1 As AxDorbeVan.AxFtp
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtPassword As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents RClickLocal As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RClickFTP As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RefreshLocalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteLocalToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshFtpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteFtpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
