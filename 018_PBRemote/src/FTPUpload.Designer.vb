<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTPUpload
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FTPUpload))
        Me.trvProject = New System.Windows.Forms.TreeView()
        Me.cmsTree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.UploadFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.UploadDMXFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadDMXFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetFileFolderIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveMediaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteMediaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.TimerPBRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.AxFtp1 = New AxDorbeVan.AxFtp()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnSaveProject = New System.Windows.Forms.Button()
        Me.cmsTree.SuspendLayout()
        CType(Me.AxFtp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'trvProject
        '
        Me.trvProject.ContextMenuStrip = Me.cmsTree
        Me.trvProject.Location = New System.Drawing.Point(12, 38)
        Me.trvProject.Name = "trvProject"
        Me.trvProject.Size = New System.Drawing.Size(343, 261)
        Me.trvProject.TabIndex = 0
        '
        'cmsTree
        '
        Me.cmsTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UploadFileToolStripMenuItem, Me.UploadFolderToolStripMenuItem, Me.ToolStripSeparator2, Me.UploadDMXFileToolStripMenuItem, Me.UploadDMXFolderToolStripMenuItem, Me.ToolStripSeparator3, Me.SetFileFolderIDToolStripMenuItem, Me.ToolStripSeparator4, Me.RemoveMediaToolStripMenuItem, Me.DeleteMediaToolStripMenuItem, Me.ToolStripSeparator1, Me.RefreshToolStripMenuItem})
        Me.cmsTree.Name = "cmsTree"
        Me.cmsTree.Size = New System.Drawing.Size(191, 204)
        '
        'UploadFileToolStripMenuItem
        '
        Me.UploadFileToolStripMenuItem.Name = "UploadFileToolStripMenuItem"
        Me.UploadFileToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.UploadFileToolStripMenuItem.Text = "Upload File"
        '
        'UploadFolderToolStripMenuItem
        '
        Me.UploadFolderToolStripMenuItem.Name = "UploadFolderToolStripMenuItem"
        Me.UploadFolderToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.UploadFolderToolStripMenuItem.Text = "Upload Folder"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(187, 6)
        '
        'UploadDMXFileToolStripMenuItem
        '
        Me.UploadDMXFileToolStripMenuItem.Name = "UploadDMXFileToolStripMenuItem"
        Me.UploadDMXFileToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.UploadDMXFileToolStripMenuItem.Text = "Upload File With ID"
        '
        'UploadDMXFolderToolStripMenuItem
        '
        Me.UploadDMXFolderToolStripMenuItem.Name = "UploadDMXFolderToolStripMenuItem"
        Me.UploadDMXFolderToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.UploadDMXFolderToolStripMenuItem.Text = "Upload Folder With ID"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(187, 6)
        '
        'SetFileFolderIDToolStripMenuItem
        '
        Me.SetFileFolderIDToolStripMenuItem.Name = "SetFileFolderIDToolStripMenuItem"
        Me.SetFileFolderIDToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.SetFileFolderIDToolStripMenuItem.Text = "Set File Folder ID"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(187, 6)
        '
        'RemoveMediaToolStripMenuItem
        '
        Me.RemoveMediaToolStripMenuItem.Name = "RemoveMediaToolStripMenuItem"
        Me.RemoveMediaToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.RemoveMediaToolStripMenuItem.Text = "Remove Media"
        '
        'DeleteMediaToolStripMenuItem
        '
        Me.DeleteMediaToolStripMenuItem.Name = "DeleteMediaToolStripMenuItem"
        Me.DeleteMediaToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.DeleteMediaToolStripMenuItem.Text = "Delete Media"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(187, 6)
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Pandoras Box Project:"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(132, 350)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(103, 23)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close Window"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'TimerPBRefresh
        '
        '
        'AxFtp1
        '
        Me.AxFtp1.Enabled = True
        Me.AxFtp1.Location = New System.Drawing.Point(315, 51)
        Me.AxFtp1.Name = "AxFtp1"
        Me.AxFtp1.OcxState = CType(resources.GetObject("AxFtp1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxFtp1.Size = New System.Drawing.Size(28, 28)
        Me.AxFtp1.TabIndex = 7
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(106, 305)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(168, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.ProgressBar1.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 310)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Upload Progress:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(280, 305)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Abort"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnSaveProject
        '
        Me.btnSaveProject.Location = New System.Drawing.Point(269, 12)
        Me.btnSaveProject.Name = "btnSaveProject"
        Me.btnSaveProject.Size = New System.Drawing.Size(86, 23)
        Me.btnSaveProject.TabIndex = 11
        Me.btnSaveProject.Text = "Save Project"
        Me.btnSaveProject.UseVisualStyleBackColor = True
        '
        'FTPUpload
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(367, 384)
        Me.Controls.Add(Me.btnSaveProject)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AxFtp1)
        Me.Controls.Add(Me.trvProject)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.ProgressBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FTPUpload"
        Me.Text = "FTP Media Upload"
        Me.cmsTree.ResumeLayout(False)
        CType(Me.AxFtp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents trvProject As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmsTree As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents UploadFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UploadFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteMediaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents TimerPBRefresh As System.Windows.Forms.Timer
    Friend WithEvents UploadDMXFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UploadDMXFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AxFtp1 As AxDorbeVan.AxFtp
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SetFileFolderIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RemoveMediaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveProject As System.Windows.Forms.Button
End Class
