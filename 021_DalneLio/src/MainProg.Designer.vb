<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainProg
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainProg))
        Me.btn1 = New System.Windows.Forms.Button()
        Me.pb = New System.Windows.Forms.PictureBox()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btnENC = New System.Windows.Forms.Button()
        Me.ENC = New System.Windows.Forms.NumericUpDown()
        Me.tCheckStates = New System.Windows.Forms.Timer(Me.components)
        Me.tstatus = New System.Windows.Forms.Timer(Me.components)
        Me.tbContrast = New System.Windows.Forms.TrackBar()
        Me.tbBrightness = New System.Windows.Forms.TrackBar()
        Me.tAutoStart = New System.Windows.Forms.Timer(Me.components)
        Me.appstart = New System.Windows.Forms.Timer(Me.components)
        Me.appcheck = New System.Windows.Forms.Timer(Me.components)
        CType(Me.pb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ENC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbBrightness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.Color.Silver
        Me.btn1.BackgroundImage = My.Resources.Resources.last
        Me.btn1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btn1.Location = New System.Drawing.Point(29, 101)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(28, 23)
        Me.btn1.TabIndex = 0
        Me.btn1.UseVisualStyleBackColor = False
        '
        'pb
        '
        Me.pb.BackColor = System.Drawing.Color.Navy
        Me.pb.Location = New System.Drawing.Point(24, 22)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(200, 64)
        Me.pb.TabIndex = 1
        Me.pb.TabStop = False
        '
        'btn2
        '
        Me.btn2.BackColor = System.Drawing.Color.Silver
        Me.btn2.BackgroundImage = CType(resources.GetObject("btn2.BackgroundImage"), System.Drawing.Image)
        Me.btn2.Location = New System.Drawing.Point(83, 101)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(28, 23)
        Me.btn2.TabIndex = 2
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.Color.Silver
        Me.btn3.BackgroundImage = My.Resources.Resources._stop
        Me.btn3.Location = New System.Drawing.Point(137, 101)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(28, 23)
        Me.btn3.TabIndex = 3
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.Color.Silver
        Me.btn4.BackgroundImage = My.Resources.Resources.play
        Me.btn4.Location = New System.Drawing.Point(191, 101)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(28, 23)
        Me.btn4.TabIndex = 4
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btnENC
        '
        Me.btnENC.BackColor = System.Drawing.Color.Silver
        Me.btnENC.Location = New System.Drawing.Point(236, 55)
        Me.btnENC.Name = "btnENC"
        Me.btnENC.Size = New System.Drawing.Size(40, 23)
        Me.btnENC.TabIndex = 6
        Me.btnENC.Text = "ENC"
        Me.btnENC.UseVisualStyleBackColor = False
        '
        'ENC
        '
        Me.ENC.Location = New System.Drawing.Point(236, 29)
        Me.ENC.Maximum = New Decimal(New Integer() {128, 0, 0, 0})
        Me.ENC.Minimum = New Decimal(New Integer() {128, 0, 0, -2147483648})
        Me.ENC.Name = "ENC"
        Me.ENC.Size = New System.Drawing.Size(40, 20)
        Me.ENC.TabIndex = 7
        '
        'tCheckStates
        '
        Me.tCheckStates.Interval = 40
        '
        'tstatus
        '
        Me.tstatus.Interval = 60000
        '
        'tbContrast
        '
        Me.tbContrast.Location = New System.Drawing.Point(292, 12)
        Me.tbContrast.Name = "tbContrast"
        Me.tbContrast.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbContrast.Size = New System.Drawing.Size(45, 114)
        Me.tbContrast.TabIndex = 8
        Me.tbContrast.Value = 5
        '
        'tbBrightness
        '
        Me.tbBrightness.Location = New System.Drawing.Point(331, 12)
        Me.tbBrightness.Name = "tbBrightness"
        Me.tbBrightness.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbBrightness.Size = New System.Drawing.Size(45, 114)
        Me.tbBrightness.TabIndex = 9
        Me.tbBrightness.Value = 5
        '
        'tAutoStart
        '
        Me.tAutoStart.Interval = 20000
        '
        'appstart
        '
        Me.appstart.Interval = 20000
        '
        'appcheck
        '
        Me.appcheck.Interval = 60000
        '
        'MainProg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(0, 0)
        Me.Controls.Add(Me.tbBrightness)
        Me.Controls.Add(Me.tbContrast)
        Me.Controls.Add(Me.ENC)
        Me.Controls.Add(Me.btnENC)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.btn1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainProg"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "PB LCD Menu"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.pb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ENC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbContrast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbBrightness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents pb As System.Windows.Forms.PictureBox
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btnENC As System.Windows.Forms.Button
    Friend WithEvents ENC As System.Windows.Forms.NumericUpDown
    Friend WithEvents tCheckStates As System.Windows.Forms.Timer
    Friend WithEvents tstatus As System.Windows.Forms.Timer
    Friend WithEvents tbContrast As System.Windows.Forms.TrackBar
    Friend WithEvents tbBrightness As System.Windows.Forms.TrackBar
    Friend WithEvents tAutoStart As System.Windows.Forms.Timer
    Friend WithEvents appstart As System.Windows.Forms.Timer
    Friend WithEvents appcheck As System.Windows.Forms.Timer
End Class
