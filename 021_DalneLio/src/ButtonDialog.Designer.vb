<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ButtonDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ButtonDialog))
        Me.cmb1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtB1 = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.txtB2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmb2 = New System.Windows.Forms.ComboBox()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.txtB3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmb3 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbx1 = New System.Windows.Forms.CheckBox()
        Me.cbx2 = New System.Windows.Forms.CheckBox()
        Me.cbx3 = New System.Windows.Forms.CheckBox()
        Me.num1 = New System.Windows.Forms.NumericUpDown()
        Me.num2 = New System.Windows.Forms.NumericUpDown()
        Me.num3 = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.num1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmb1
        '
        Me.cmb1.BackColor = System.Drawing.SystemColors.Window
        Me.cmb1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmb1.FormattingEnabled = True
        Me.cmb1.Location = New System.Drawing.Point(168, 27)
        Me.cmb1.Name = "cmb1"
        Me.cmb1.Size = New System.Drawing.Size(222, 21)
        Me.cmb1.TabIndex = 0
        Me.cmb1.Text = "FILE BROWSER"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Item 1"
        '
        'txtB1
        '
        Me.txtB1.BackColor = System.Drawing.SystemColors.Window
        Me.txtB1.Location = New System.Drawing.Point(63, 27)
        Me.txtB1.Name = "txtB1"
        Me.txtB1.Size = New System.Drawing.Size(100, 20)
        Me.txtB1.TabIndex = 2
        Me.txtB1.Text = "FILE BROWSER"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(321, 122)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnApply.Location = New System.Drawing.Point(240, 122)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 5
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(159, 122)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btn1
        '
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn1.Location = New System.Drawing.Point(396, 25)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(34, 23)
        Me.btn1.TabIndex = 11
        Me.btn1.Text = "..."
        Me.btn1.UseVisualStyleBackColor = True
        '
        'btn2
        '
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn2.Location = New System.Drawing.Point(396, 52)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(34, 23)
        Me.btn2.TabIndex = 15
        Me.btn2.Text = "..."
        Me.btn2.UseVisualStyleBackColor = True
        '
        'txtB2
        '
        Me.txtB2.BackColor = System.Drawing.SystemColors.Window
        Me.txtB2.Location = New System.Drawing.Point(63, 54)
        Me.txtB2.Name = "txtB2"
        Me.txtB2.Size = New System.Drawing.Size(100, 20)
        Me.txtB2.TabIndex = 14
        Me.txtB2.Text = "DISPLAY SETUP"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Item 2"
        '
        'cmb2
        '
        Me.cmb2.BackColor = System.Drawing.SystemColors.Window
        Me.cmb2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmb2.FormattingEnabled = True
        Me.cmb2.Location = New System.Drawing.Point(168, 54)
        Me.cmb2.Name = "cmb2"
        Me.cmb2.Size = New System.Drawing.Size(222, 21)
        Me.cmb2.TabIndex = 12
        Me.cmb2.Text = "DISPLAY SETUP"
        '
        'btn3
        '
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btn3.Location = New System.Drawing.Point(396, 79)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(34, 23)
        Me.btn3.TabIndex = 19
        Me.btn3.Text = "..."
        Me.btn3.UseVisualStyleBackColor = True
        '
        'txtB3
        '
        Me.txtB3.BackColor = System.Drawing.SystemColors.Window
        Me.txtB3.Location = New System.Drawing.Point(63, 81)
        Me.txtB3.Name = "txtB3"
        Me.txtB3.Size = New System.Drawing.Size(100, 20)
        Me.txtB3.TabIndex = 18
        Me.txtB3.Text = "NETWORK SETUP"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Item 3"
        '
        'cmb3
        '
        Me.cmb3.BackColor = System.Drawing.SystemColors.Window
        Me.cmb3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmb3.FormattingEnabled = True
        Me.cmb3.Location = New System.Drawing.Point(168, 81)
        Me.cmb3.Name = "cmb3"
        Me.cmb3.Size = New System.Drawing.Size(222, 21)
        Me.cmb3.TabIndex = 16
        Me.cmb3.Text = "NETWORK SETUP"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(62, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Label"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(167, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 13)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "Action"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(433, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Auto Start"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(494, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Delay (sec)"
        '
        'cbx1
        '
        Me.cbx1.AutoSize = True
        Me.cbx1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbx1.Location = New System.Drawing.Point(454, 28)
        Me.cbx1.Name = "cbx1"
        Me.cbx1.Size = New System.Drawing.Size(38, 18)
        Me.cbx1.TabIndex = 24
        Me.cbx1.Text = "  "
        Me.cbx1.UseVisualStyleBackColor = True
        '
        'cbx2
        '
        Me.cbx2.AutoSize = True
        Me.cbx2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbx2.Location = New System.Drawing.Point(454, 55)
        Me.cbx2.Name = "cbx2"
        Me.cbx2.Size = New System.Drawing.Size(38, 18)
        Me.cbx2.TabIndex = 25
        Me.cbx2.Text = "  "
        Me.cbx2.UseVisualStyleBackColor = True
        '
        'cbx3
        '
        Me.cbx3.AutoSize = True
        Me.cbx3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cbx3.Location = New System.Drawing.Point(454, 82)
        Me.cbx3.Name = "cbx3"
        Me.cbx3.Size = New System.Drawing.Size(38, 18)
        Me.cbx3.TabIndex = 26
        Me.cbx3.Text = "  "
        Me.cbx3.UseVisualStyleBackColor = True
        '
        'num1
        '
        Me.num1.Location = New System.Drawing.Point(497, 28)
        Me.num1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.num1.Name = "num1"
        Me.num1.Size = New System.Drawing.Size(53, 20)
        Me.num1.TabIndex = 27
        Me.num1.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'num2
        '
        Me.num2.Location = New System.Drawing.Point(497, 55)
        Me.num2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.num2.Name = "num2"
        Me.num2.Size = New System.Drawing.Size(53, 20)
        Me.num2.TabIndex = 28
        Me.num2.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'num3
        '
        Me.num3.Location = New System.Drawing.Point(497, 82)
        Me.num3.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.num3.Name = "num3"
        Me.num3.Size = New System.Drawing.Size(53, 20)
        Me.num3.TabIndex = 29
        Me.num3.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(401, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 13)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "File"
        '
        'ButtonDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(554, 156)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.num3)
        Me.Controls.Add(Me.num2)
        Me.Controls.Add(Me.num1)
        Me.Controls.Add(Me.cbx3)
        Me.Controls.Add(Me.cbx2)
        Me.Controls.Add(Me.cbx1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.txtB3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmb3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.txtB2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmb2)
        Me.Controls.Add(Me.btn1)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.txtB1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmb1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(150, 5)
        Me.Name = "ButtonDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Custom Start Setup"
        CType(Me.num1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmb1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtB1 As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents txtB2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmb2 As System.Windows.Forms.ComboBox
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents txtB3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmb3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cbx1 As System.Windows.Forms.CheckBox
    Friend WithEvents cbx2 As System.Windows.Forms.CheckBox
    Friend WithEvents cbx3 As System.Windows.Forms.CheckBox
    Friend WithEvents num1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents num3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
