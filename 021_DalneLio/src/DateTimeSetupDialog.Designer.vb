<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateTimeSetupDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DateTimeSetupDialog))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.list1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.nYear = New System.Windows.Forms.NumericUpDown()
        Me.nMonth = New System.Windows.Forms.NumericUpDown()
        Me.nDay = New System.Windows.Forms.NumericUpDown()
        Me.nHour = New System.Windows.Forms.NumericUpDown()
        Me.nMinute = New System.Windows.Forms.NumericUpDown()
        Me.nSec = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.nYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nDay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nSec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(64, 116)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(73, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'list1
        '
        Me.list1.FormattingEnabled = True
        Me.list1.Items.AddRange(New Object() {"Quad 1x4 Dual Link", "Quad 2x4 Single Link", "Quad 2x4 Dual Link", "", "SDI SD Pal/NTSC", "SDI HD 1080i/p / 720p", "SDI 3G"})
        Me.list1.Location = New System.Drawing.Point(12, 22)
        Me.list1.Name = "list1"
        Me.list1.Size = New System.Drawing.Size(262, 21)
        Me.list1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Current Timezone:"
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(149, 116)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(73, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'nYear
        '
        Me.nYear.Location = New System.Drawing.Point(15, 73)
        Me.nYear.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nYear.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.nYear.Name = "nYear"
        Me.nYear.Size = New System.Drawing.Size(48, 20)
        Me.nYear.TabIndex = 1
        Me.nYear.Value = New Decimal(New Integer() {2011, 0, 0, 0})
        '
        'nMonth
        '
        Me.nMonth.Location = New System.Drawing.Point(69, 73)
        Me.nMonth.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nMonth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nMonth.Name = "nMonth"
        Me.nMonth.Size = New System.Drawing.Size(36, 20)
        Me.nMonth.TabIndex = 2
        Me.nMonth.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'nDay
        '
        Me.nDay.Location = New System.Drawing.Point(111, 73)
        Me.nDay.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.nDay.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nDay.Name = "nDay"
        Me.nDay.Size = New System.Drawing.Size(36, 20)
        Me.nDay.TabIndex = 3
        Me.nDay.Value = New Decimal(New Integer() {31, 0, 0, 0})
        '
        'nHour
        '
        Me.nHour.Location = New System.Drawing.Point(153, 73)
        Me.nHour.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.nHour.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nHour.Name = "nHour"
        Me.nHour.Size = New System.Drawing.Size(36, 20)
        Me.nHour.TabIndex = 4
        Me.nHour.Value = New Decimal(New Integer() {23, 0, 0, 0})
        '
        'nMinute
        '
        Me.nMinute.Location = New System.Drawing.Point(195, 73)
        Me.nMinute.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nMinute.Name = "nMinute"
        Me.nMinute.Size = New System.Drawing.Size(36, 20)
        Me.nMinute.TabIndex = 5
        Me.nMinute.Value = New Decimal(New Integer() {31, 0, 0, 0})
        '
        'nSec
        '
        Me.nSec.Location = New System.Drawing.Point(237, 73)
        Me.nSec.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.nSec.Name = "nSec"
        Me.nSec.Size = New System.Drawing.Size(36, 20)
        Me.nSec.TabIndex = 6
        Me.nSec.Value = New Decimal(New Integer() {31, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(260, 13)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "Year         Month     Day        Hour     Minute   Second"
        '
        'DateTimeSetupDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(286, 154)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nSec)
        Me.Controls.Add(Me.nMinute)
        Me.Controls.Add(Me.nHour)
        Me.Controls.Add(Me.nDay)
        Me.Controls.Add(Me.nMonth)
        Me.Controls.Add(Me.nYear)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.list1)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(150, 5)
        Me.Name = "DateTimeSetupDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Date / Time Settings"
        CType(Me.nYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nDay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nSec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents list1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents nYear As System.Windows.Forms.NumericUpDown
    Friend WithEvents nMonth As System.Windows.Forms.NumericUpDown
    Friend WithEvents nDay As System.Windows.Forms.NumericUpDown
    Friend WithEvents nHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents nMinute As System.Windows.Forms.NumericUpDown
    Friend WithEvents nSec As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
