Namespace Views
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetConfigurationDialog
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
        Me.bApply = New System.Windows.Forms.Button()
        Me.cboxMosaic = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.bRemoveCustomEdid = New System.Windows.Forms.Button()
        Me.lbCustomEdids = New System.Windows.Forms.ListBox()
        Me.bAddCustomEdid = New System.Windows.Forms.Button()
        Me.lDriverVersion = New System.Windows.Forms.Label()
        Me.bReset = New System.Windows.Forms.Button()
        Me.bNvidiaSettings = New System.Windows.Forms.Button()
        Me.bReload = New System.Windows.Forms.Button()
        Me.pnlOneGpu = New System.Windows.Forms.Panel()
        Me.pnlTwoGpu = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblGpu2 = New System.Windows.Forms.Label()
        Me.lblGpu1 = New System.Windows.Forms.Label()
        Me.lblGpuPort1 = New System.Windows.Forms.Label()
        Me.lblGpuPort2 = New System.Windows.Forms.Label()
        Me.lblGpuPort3 = New System.Windows.Forms.Label()
        Me.lblGpuPort4 = New System.Windows.Forms.Label()
        Me.lblGpuPort5 = New System.Windows.Forms.Label()
        Me.lblGpuPort6 = New System.Windows.Forms.Label()
        Me.lblGpuPort7 = New System.Windows.Forms.Label()
        Me.lblGpuPort8 = New System.Windows.Forms.Label()
        Me.GraficsCardPort8 = New Sellaza.DisplayConfig.Views.GraficsCardPort()
        Me.GraficsCardPort7 = New Sellaza.DisplayConfig.Views.GraficsCardPort()
        Me.GraficsCardPort6 = New Sellaza.DisplayConfig.Views.GraficsCardPort()
        Me.GraficsCardPort5 = New Sellaza.DisplayConfig.Views.GraficsCardPort()
        Me.GraficsCardPort4 = New Sellaza.DisplayConfig.Views.GraficsCardPort()
        Me.GraficsCardPort3 = New Sellaza.DisplayConfig.Views.GraficsCardPort()
        Me.GraficsCardPort2 = New Sellaza.DisplayConfig.Views.GraficsCardPort()
        Me.GraficsCardPort1 = New Sellaza.DisplayConfig.Views.GraficsCardPort()
        Me.TwoGpuDisplayControl = New Sellaza.DisplayConfig.Views.DisplayConfigurationControl()
        Me.DisplayConfigurationControl1 = New Sellaza.DisplayConfig.Views.DisplayConfigurationControl()
        Me.DisplayConfigurationControl3 = New Sellaza.DisplayConfig.Views.DisplayConfigurationControl()
        Me.DisplayConfigurationControl4 = New Sellaza.DisplayConfig.Views.DisplayConfigurationControl()
        Me.DisplayConfigurationControl2 = New Sellaza.DisplayConfig.Views.DisplayConfigurationControl()
        Me.GroupBox1.SuspendLayout()
        Me.pnlOneGpu.SuspendLayout()
        Me.pnlTwoGpu.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bApply
        '
        Me.bApply.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bApply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bApply.Location = New System.Drawing.Point(350, 492)
        Me.bApply.Name = "bApply"
        Me.bApply.Size = New System.Drawing.Size(82, 27)
        Me.bApply.TabIndex = 4
        Me.bApply.Text = "Apply"
        Me.bApply.UseVisualStyleBackColor = False
        '
        'cboxMosaic
        '
        Me.cboxMosaic.AutoSize = True
        Me.cboxMosaic.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cboxMosaic.Location = New System.Drawing.Point(338, 453)
        Me.cboxMosaic.Name = "cboxMosaic"
        Me.cboxMosaic.Size = New System.Drawing.Size(82, 17)
        Me.cboxMosaic.TabIndex = 13
        Me.cboxMosaic.Text = "Use Mosaic"
        Me.cboxMosaic.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.bRemoveCustomEdid)
        Me.GroupBox1.Controls.Add(Me.lbCustomEdids)
        Me.GroupBox1.Controls.Add(Me.bAddCustomEdid)
        Me.GroupBox1.Location = New System.Drawing.Point(442, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 463)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Custom EDID Profiles"
        '
        'bRemoveCustomEdid
        '
        Me.bRemoveCustomEdid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bRemoveCustomEdid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bRemoveCustomEdid.Location = New System.Drawing.Point(102, 428)
        Me.bRemoveCustomEdid.Name = "bRemoveCustomEdid"
        Me.bRemoveCustomEdid.Size = New System.Drawing.Size(75, 27)
        Me.bRemoveCustomEdid.TabIndex = 18
        Me.bRemoveCustomEdid.Text = "Remove"
        Me.bRemoveCustomEdid.UseVisualStyleBackColor = True
        '
        'lbCustomEdids
        '
        Me.lbCustomEdids.FormattingEnabled = True
        Me.lbCustomEdids.Location = New System.Drawing.Point(21, 28)
        Me.lbCustomEdids.Name = "lbCustomEdids"
        Me.lbCustomEdids.Size = New System.Drawing.Size(156, 394)
        Me.lbCustomEdids.TabIndex = 1
        '
        'bAddCustomEdid
        '
        Me.bAddCustomEdid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bAddCustomEdid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bAddCustomEdid.Location = New System.Drawing.Point(21, 428)
        Me.bAddCustomEdid.Name = "bAddCustomEdid"
        Me.bAddCustomEdid.Size = New System.Drawing.Size(75, 27)
        Me.bAddCustomEdid.TabIndex = 0
        Me.bAddCustomEdid.Text = "Add"
        Me.bAddCustomEdid.UseVisualStyleBackColor = True
        '
        'lDriverVersion
        '
        Me.lDriverVersion.AutoSize = True
        Me.lDriverVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lDriverVersion.Location = New System.Drawing.Point(12, 526)
        Me.lDriverVersion.Name = "lDriverVersion"
        Me.lDriverVersion.Size = New System.Drawing.Size(158, 13)
        Me.lDriverVersion.TabIndex = 16
        Me.lDriverVersion.Text = "Nvidia Driver Version: Unknown"
        Me.lDriverVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bReset
        '
        Me.bReset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bReset.Image = Global.Sellaza.DisplayConfig.My.Resources.Resources.ReturnValue
        Me.bReset.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.bReset.Location = New System.Drawing.Point(156, 491)
        Me.bReset.Name = "bReset"
        Me.bReset.Size = New System.Drawing.Size(68, 27)
        Me.bReset.TabIndex = 15
        Me.bReset.Text = "Reset"
        Me.bReset.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bReset.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bReset.UseMnemonic = False
        Me.bReset.UseVisualStyleBackColor = False
        '
        'bNvidiaSettings
        '
        Me.bNvidiaSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bNvidiaSettings.Image = Global.Sellaza.DisplayConfig.My.Resources.Resources.displayconfiguration
        Me.bNvidiaSettings.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.bNvidiaSettings.Location = New System.Drawing.Point(15, 491)
        Me.bNvidiaSettings.Name = "bNvidiaSettings"
        Me.bNvidiaSettings.Size = New System.Drawing.Size(135, 27)
        Me.bNvidiaSettings.TabIndex = 10
        Me.bNvidiaSettings.Text = "Open Nvidia Settings"
        Me.bNvidiaSettings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bNvidiaSettings.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bNvidiaSettings.UseMnemonic = False
        Me.bNvidiaSettings.UseVisualStyleBackColor = False
        '
        'bReload
        '
        Me.bReload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bReload.Image = Global.Sellaza.DisplayConfig.My.Resources.Resources.refresh_16xLG
        Me.bReload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bReload.Location = New System.Drawing.Point(230, 491)
        Me.bReload.Name = "bReload"
        Me.bReload.Size = New System.Drawing.Size(70, 27)
        Me.bReload.TabIndex = 9
        Me.bReload.Text = "Rescan"
        Me.bReload.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bReload.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bReload.UseMnemonic = False
        Me.bReload.UseVisualStyleBackColor = False
        '
        'pnlOneGpu
        '
        Me.pnlOneGpu.Controls.Add(Me.DisplayConfigurationControl1)
        Me.pnlOneGpu.Controls.Add(Me.DisplayConfigurationControl3)
        Me.pnlOneGpu.Controls.Add(Me.DisplayConfigurationControl4)
        Me.pnlOneGpu.Controls.Add(Me.DisplayConfigurationControl2)
        Me.pnlOneGpu.Controls.Add(Me.cboxMosaic)
        Me.pnlOneGpu.Location = New System.Drawing.Point(12, 12)
        Me.pnlOneGpu.Name = "pnlOneGpu"
        Me.pnlOneGpu.Size = New System.Drawing.Size(424, 473)
        Me.pnlOneGpu.TabIndex = 21
        '
        'pnlTwoGpu
        '
        Me.pnlTwoGpu.Controls.Add(Me.lblGpu1)
        Me.pnlTwoGpu.Controls.Add(Me.lblGpu2)
        Me.pnlTwoGpu.Controls.Add(Me.Panel2)
        Me.pnlTwoGpu.Controls.Add(Me.Panel1)
        Me.pnlTwoGpu.Controls.Add(Me.TwoGpuDisplayControl)
        Me.pnlTwoGpu.Location = New System.Drawing.Point(9, 12)
        Me.pnlTwoGpu.Name = "pnlTwoGpu"
        Me.pnlTwoGpu.Size = New System.Drawing.Size(427, 425)
        Me.pnlTwoGpu.TabIndex = 22
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = Global.Sellaza.DisplayConfig.My.Resources.Resources.grafikkarte_0
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel2.Controls.Add(Me.lblGpuPort8)
        Me.Panel2.Controls.Add(Me.lblGpuPort7)
        Me.Panel2.Controls.Add(Me.lblGpuPort6)
        Me.Panel2.Controls.Add(Me.lblGpuPort5)
        Me.Panel2.Controls.Add(Me.GraficsCardPort8)
        Me.Panel2.Controls.Add(Me.GraficsCardPort7)
        Me.Panel2.Controls.Add(Me.GraficsCardPort6)
        Me.Panel2.Controls.Add(Me.GraficsCardPort5)
        Me.Panel2.Location = New System.Drawing.Point(126, 132)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(75, 245)
        Me.Panel2.TabIndex = 5
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = Global.Sellaza.DisplayConfig.My.Resources.Resources.grafikkarte_0
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel1.Controls.Add(Me.lblGpuPort4)
        Me.Panel1.Controls.Add(Me.lblGpuPort3)
        Me.Panel1.Controls.Add(Me.lblGpuPort2)
        Me.Panel1.Controls.Add(Me.lblGpuPort1)
        Me.Panel1.Controls.Add(Me.GraficsCardPort4)
        Me.Panel1.Controls.Add(Me.GraficsCardPort3)
        Me.Panel1.Controls.Add(Me.GraficsCardPort2)
        Me.Panel1.Controls.Add(Me.GraficsCardPort1)
        Me.Panel1.Location = New System.Drawing.Point(247, 130)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(75, 245)
        Me.Panel1.TabIndex = 4
        '
        'lblGpu2
        '
        Me.lblGpu2.AutoSize = True
        Me.lblGpu2.Location = New System.Drawing.Point(146, 380)
        Me.lblGpu2.Name = "lblGpu2"
        Me.lblGpu2.Size = New System.Drawing.Size(36, 13)
        Me.lblGpu2.TabIndex = 6
        Me.lblGpu2.Text = "GPU2"
        '
        'lblGpu1
        '
        Me.lblGpu1.AutoSize = True
        Me.lblGpu1.Location = New System.Drawing.Point(265, 378)
        Me.lblGpu1.Name = "lblGpu1"
        Me.lblGpu1.Size = New System.Drawing.Size(36, 13)
        Me.lblGpu1.TabIndex = 7
        Me.lblGpu1.Text = "GPU1"
        '
        'lblGpuPort1
        '
        Me.lblGpuPort1.AutoSize = True
        Me.lblGpuPort1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGpuPort1.Location = New System.Drawing.Point(42, 192)
        Me.lblGpuPort1.Name = "lblGpuPort1"
        Me.lblGpuPort1.Size = New System.Drawing.Size(13, 13)
        Me.lblGpuPort1.TabIndex = 4
        Me.lblGpuPort1.Text = "1"
        '
        'lblGpuPort2
        '
        Me.lblGpuPort2.AutoSize = True
        Me.lblGpuPort2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGpuPort2.Location = New System.Drawing.Point(42, 136)
        Me.lblGpuPort2.Name = "lblGpuPort2"
        Me.lblGpuPort2.Size = New System.Drawing.Size(13, 13)
        Me.lblGpuPort2.TabIndex = 5
        Me.lblGpuPort2.Text = "2"
        '
        'lblGpuPort3
        '
        Me.lblGpuPort3.AutoSize = True
        Me.lblGpuPort3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGpuPort3.Location = New System.Drawing.Point(42, 76)
        Me.lblGpuPort3.Name = "lblGpuPort3"
        Me.lblGpuPort3.Size = New System.Drawing.Size(13, 13)
        Me.lblGpuPort3.TabIndex = 6
        Me.lblGpuPort3.Text = "3"
        '
        'lblGpuPort4
        '
        Me.lblGpuPort4.AutoSize = True
        Me.lblGpuPort4.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGpuPort4.Location = New System.Drawing.Point(40, 25)
        Me.lblGpuPort4.Name = "lblGpuPort4"
        Me.lblGpuPort4.Size = New System.Drawing.Size(13, 13)
        Me.lblGpuPort4.TabIndex = 7
        Me.lblGpuPort4.Text = "4"
        '
        'lblGpuPort5
        '
        Me.lblGpuPort5.AutoSize = True
        Me.lblGpuPort5.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGpuPort5.Location = New System.Drawing.Point(41, 192)
        Me.lblGpuPort5.Name = "lblGpuPort5"
        Me.lblGpuPort5.Size = New System.Drawing.Size(13, 13)
        Me.lblGpuPort5.TabIndex = 4
        Me.lblGpuPort5.Text = "5"
        '
        'lblGpuPort6
        '
        Me.lblGpuPort6.AutoSize = True
        Me.lblGpuPort6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGpuPort6.Location = New System.Drawing.Point(41, 136)
        Me.lblGpuPort6.Name = "lblGpuPort6"
        Me.lblGpuPort6.Size = New System.Drawing.Size(13, 13)
        Me.lblGpuPort6.TabIndex = 5
        Me.lblGpuPort6.Text = "6"
        '
        'lblGpuPort7
        '
        Me.lblGpuPort7.AutoSize = True
        Me.lblGpuPort7.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGpuPort7.Location = New System.Drawing.Point(41, 76)
        Me.lblGpuPort7.Name = "lblGpuPort7"
        Me.lblGpuPort7.Size = New System.Drawing.Size(13, 13)
        Me.lblGpuPort7.TabIndex = 6
        Me.lblGpuPort7.Text = "7"
        '
        'lblGpuPort8
        '
        Me.lblGpuPort8.AutoSize = True
        Me.lblGpuPort8.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGpuPort8.Location = New System.Drawing.Point(41, 25)
        Me.lblGpuPort8.Name = "lblGpuPort8"
        Me.lblGpuPort8.Size = New System.Drawing.Size(13, 13)
        Me.lblGpuPort8.TabIndex = 7
        Me.lblGpuPort8.Text = "8"
        '
        'GraficsCardPort8
        '
        Me.GraficsCardPort8.IsConnected = False
        Me.GraficsCardPort8.Location = New System.Drawing.Point(21, 10)
        Me.GraficsCardPort8.Name = "GraficsCardPort8"
        Me.GraficsCardPort8.Size = New System.Drawing.Size(22, 47)
        Me.GraficsCardPort8.TabIndex = 3
        '
        'GraficsCardPort7
        '
        Me.GraficsCardPort7.IsConnected = False
        Me.GraficsCardPort7.Location = New System.Drawing.Point(21, 63)
        Me.GraficsCardPort7.Name = "GraficsCardPort7"
        Me.GraficsCardPort7.Size = New System.Drawing.Size(22, 47)
        Me.GraficsCardPort7.TabIndex = 2
        '
        'GraficsCardPort6
        '
        Me.GraficsCardPort6.IsConnected = False
        Me.GraficsCardPort6.Location = New System.Drawing.Point(21, 122)
        Me.GraficsCardPort6.Name = "GraficsCardPort6"
        Me.GraficsCardPort6.Size = New System.Drawing.Size(22, 47)
        Me.GraficsCardPort6.TabIndex = 1
        '
        'GraficsCardPort5
        '
        Me.GraficsCardPort5.IsConnected = False
        Me.GraficsCardPort5.Location = New System.Drawing.Point(21, 182)
        Me.GraficsCardPort5.Name = "GraficsCardPort5"
        Me.GraficsCardPort5.Size = New System.Drawing.Size(22, 47)
        Me.GraficsCardPort5.TabIndex = 0
        '
        'GraficsCardPort4
        '
        Me.GraficsCardPort4.IsConnected = False
        Me.GraficsCardPort4.Location = New System.Drawing.Point(22, 10)
        Me.GraficsCardPort4.Name = "GraficsCardPort4"
        Me.GraficsCardPort4.Size = New System.Drawing.Size(22, 47)
        Me.GraficsCardPort4.TabIndex = 3
        '
        'GraficsCardPort3
        '
        Me.GraficsCardPort3.IsConnected = False
        Me.GraficsCardPort3.Location = New System.Drawing.Point(22, 63)
        Me.GraficsCardPort3.Name = "GraficsCardPort3"
        Me.GraficsCardPort3.Size = New System.Drawing.Size(22, 47)
        Me.GraficsCardPort3.TabIndex = 2
        '
        'GraficsCardPort2
        '
        Me.GraficsCardPort2.IsConnected = False
        Me.GraficsCardPort2.Location = New System.Drawing.Point(22, 123)
        Me.GraficsCardPort2.Name = "GraficsCardPort2"
        Me.GraficsCardPort2.Size = New System.Drawing.Size(22, 47)
        Me.GraficsCardPort2.TabIndex = 1
        '
        'GraficsCardPort1
        '
        Me.GraficsCardPort1.IsConnected = False
        Me.GraficsCardPort1.Location = New System.Drawing.Point(22, 182)
        Me.GraficsCardPort1.Name = "GraficsCardPort1"
        Me.GraficsCardPort1.Size = New System.Drawing.Size(22, 47)
        Me.GraficsCardPort1.TabIndex = 0
        '
        'TwoGpuDisplayControl
        '
        Me.TwoGpuDisplayControl.BackColor = System.Drawing.Color.Transparent
        Me.TwoGpuDisplayControl.DisplayInfo = Nothing
        Me.TwoGpuDisplayControl.Location = New System.Drawing.Point(6, 3)
        Me.TwoGpuDisplayControl.Name = "TwoGpuDisplayControl"
        Me.TwoGpuDisplayControl.Size = New System.Drawing.Size(400, 107)
        Me.TwoGpuDisplayControl.TabIndex = 3
        '
        'DisplayConfigurationControl1
        '
        Me.DisplayConfigurationControl1.BackColor = System.Drawing.Color.Transparent
        Me.DisplayConfigurationControl1.DisplayInfo = Nothing
        Me.DisplayConfigurationControl1.Location = New System.Drawing.Point(3, 3)
        Me.DisplayConfigurationControl1.Name = "DisplayConfigurationControl1"
        Me.DisplayConfigurationControl1.Size = New System.Drawing.Size(400, 107)
        Me.DisplayConfigurationControl1.TabIndex = 17
        '
        'DisplayConfigurationControl3
        '
        Me.DisplayConfigurationControl3.BackColor = System.Drawing.Color.Transparent
        Me.DisplayConfigurationControl3.DisplayInfo = Nothing
        Me.DisplayConfigurationControl3.Location = New System.Drawing.Point(3, 228)
        Me.DisplayConfigurationControl3.Name = "DisplayConfigurationControl3"
        Me.DisplayConfigurationControl3.Size = New System.Drawing.Size(400, 107)
        Me.DisplayConfigurationControl3.TabIndex = 19
        '
        'DisplayConfigurationControl4
        '
        Me.DisplayConfigurationControl4.BackColor = System.Drawing.Color.Transparent
        Me.DisplayConfigurationControl4.DisplayInfo = Nothing
        Me.DisplayConfigurationControl4.Location = New System.Drawing.Point(3, 341)
        Me.DisplayConfigurationControl4.Name = "DisplayConfigurationControl4"
        Me.DisplayConfigurationControl4.Size = New System.Drawing.Size(400, 107)
        Me.DisplayConfigurationControl4.TabIndex = 20
        '
        'DisplayConfigurationControl2
        '
        Me.DisplayConfigurationControl2.BackColor = System.Drawing.Color.Transparent
        Me.DisplayConfigurationControl2.DisplayInfo = Nothing
        Me.DisplayConfigurationControl2.Location = New System.Drawing.Point(3, 115)
        Me.DisplayConfigurationControl2.Name = "DisplayConfigurationControl2"
        Me.DisplayConfigurationControl2.Size = New System.Drawing.Size(400, 107)
        Me.DisplayConfigurationControl2.TabIndex = 18
        '
        'SetConfigurationDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(633, 547)
        Me.Controls.Add(Me.pnlTwoGpu)
        Me.Controls.Add(Me.pnlOneGpu)
        Me.Controls.Add(Me.lDriverVersion)
        Me.Controls.Add(Me.bReset)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.bNvidiaSettings)
        Me.Controls.Add(Me.bReload)
        Me.Controls.Add(Me.bApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SetConfigurationDialog"
        Me.ShowIcon = False
        Me.Text = "Display Configuration"
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlOneGpu.ResumeLayout(False)
        Me.pnlOneGpu.PerformLayout()
        Me.pnlTwoGpu.ResumeLayout(False)
        Me.pnlTwoGpu.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bApply As System.Windows.Forms.Button
    Friend WithEvents bReload As System.Windows.Forms.Button
    Friend WithEvents bNvidiaSettings As System.Windows.Forms.Button
    Friend WithEvents cboxMosaic As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents bReset As System.Windows.Forms.Button
    Friend WithEvents lDriverVersion As System.Windows.Forms.Label
    Friend WithEvents bAddCustomEdid As System.Windows.Forms.Button
    Friend WithEvents bRemoveCustomEdid As System.Windows.Forms.Button
    Friend WithEvents lbCustomEdids As System.Windows.Forms.ListBox
    Friend WithEvents DisplayConfigurationControl1 As Sellaza.DisplayConfig.Views.DisplayConfigurationControl
    Friend WithEvents DisplayConfigurationControl2 As Sellaza.DisplayConfig.Views.DisplayConfigurationControl
    Friend WithEvents DisplayConfigurationControl3 As Sellaza.DisplayConfig.Views.DisplayConfigurationControl
    Friend WithEvents DisplayConfigurationControl4 As Sellaza.DisplayConfig.Views.DisplayConfigurationControl
    Friend WithEvents pnlOneGpu As System.Windows.Forms.Panel
    Friend WithEvents MosaicDisplayConfigurationControl As Sellaza.DisplayConfig.Views.DisplayConfigurationControl
    Friend WithEvents pnlTwoGpu As System.Windows.Forms.Panel
    Friend WithEvents TwoGpuDisplayControl As Sellaza.DisplayConfig.Views.DisplayConfigurationControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GraficsCardPort8 As Sellaza.DisplayConfig.Views.GraficsCardPort
    Friend WithEvents GraficsCardPort7 As Sellaza.DisplayConfig.Views.GraficsCardPort
    Friend WithEvents GraficsCardPort6 As Sellaza.DisplayConfig.Views.GraficsCardPort
    Friend WithEvents GraficsCardPort5 As Sellaza.DisplayConfig.Views.GraficsCardPort
    Friend WithEvents GraficsCardPort4 As Sellaza.DisplayConfig.Views.GraficsCardPort
    Friend WithEvents GraficsCardPort3 As Sellaza.DisplayConfig.Views.GraficsCardPort
    Friend WithEvents GraficsCardPort2 As Sellaza.DisplayConfig.Views.GraficsCardPort
    Friend WithEvents GraficsCardPort1 As Sellaza.DisplayConfig.Views.GraficsCardPort
    Friend WithEvents lblGpu1 As System.Windows.Forms.Label
    Friend WithEvents lblGpu2 As System.Windows.Forms.Label
    Friend WithEvents lblGpuPort8 As System.Windows.Forms.Label
    Friend WithEvents lblGpuPort7 As System.Windows.Forms.Label
    Friend WithEvents lblGpuPort6 As System.Windows.Forms.Label
    Friend WithEvents lblGpuPort5 As System.Windows.Forms.Label
    Friend WithEvents lblGpuPort4 As System.Windows.Forms.Label
    Friend WithEvents lblGpuPort3 As System.Windows.Forms.Label
    Friend WithEvents lblGpuPort2 As System.Windows.Forms.Label
    Friend WithEvents lblGpuPort1 As System.Windows.Forms.Label
End Class
End Namespace
