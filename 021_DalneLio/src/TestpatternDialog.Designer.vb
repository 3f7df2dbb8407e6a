<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestpatternDialog
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TestpatternDialog))
        Me.btn1 = New System.Windows.Forms.Button
        Me.btn2 = New System.Windows.Forms.Button
        Me.btn3 = New System.Windows.Forms.Button
        Me.btn4 = New System.Windows.Forms.Button
        Me.btn5 = New System.Windows.Forms.Button
        Me.btn6 = New System.Windows.Forms.Button
        Me.btn8 = New System.Windows.Forms.Button
        Me.btn7 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.btn9 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn1.ForeColor = System.Drawing.Color.DarkGray
        Me.btn1.Image = My.Resources.Resources.PixelRasterHigh100x75
        Me.btn1.Location = New System.Drawing.Point(12, 12)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(100, 75)
        Me.btn1.TabIndex = 8
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btn2
        '
        Me.btn2.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn2.ForeColor = System.Drawing.Color.DarkGray
        Me.btn2.Image = My.Resources.Resources.Calibrate100x75
        Me.btn2.Location = New System.Drawing.Point(118, 12)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(100, 75)
        Me.btn2.TabIndex = 9
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn3.ForeColor = System.Drawing.Color.DarkGray
        Me.btn3.Image = My.Resources.Resources.Geometry100x75
        Me.btn3.Location = New System.Drawing.Point(224, 12)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(100, 75)
        Me.btn3.TabIndex = 10
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.btn4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn4.ForeColor = System.Drawing.Color.DarkGray
        Me.btn4.Image = My.Resources.Resources.Phase100x75
        Me.btn4.Location = New System.Drawing.Point(12, 93)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(100, 75)
        Me.btn4.TabIndex = 11
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn5
        '
        Me.btn5.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.btn5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn5.ForeColor = System.Drawing.Color.DarkGray
        Me.btn5.Image = My.Resources.Resources.ColourBars100x75
        Me.btn5.Location = New System.Drawing.Point(118, 93)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(100, 75)
        Me.btn5.TabIndex = 12
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btn6
        '
        Me.btn6.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.btn6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn6.ForeColor = System.Drawing.Color.DarkGray
        Me.btn6.Image = My.Resources.Resources.Gradients100x75
        Me.btn6.Location = New System.Drawing.Point(224, 93)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(100, 75)
        Me.btn6.TabIndex = 13
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn8
        '
        Me.btn8.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn8.ForeColor = System.Drawing.Color.DarkGray
        Me.btn8.Image = My.Resources.Resources.desktop_logo100x75
        Me.btn8.Location = New System.Drawing.Point(118, 174)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(100, 75)
        Me.btn8.TabIndex = 15
        Me.btn8.UseVisualStyleBackColor = False
        '
        'btn7
        '
        Me.btn7.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.btn7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn7.ForeColor = System.Drawing.Color.DarkGray
        Me.btn7.Image = My.Resources.Resources.Grayscale100x75
        Me.btn7.Location = New System.Drawing.Point(12, 174)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(100, 75)
        Me.btn7.TabIndex = 14
        Me.btn7.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(118, 260)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 24)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "CLOSE"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btn9
        '
        Me.btn9.BackColor = System.Drawing.Color.Black
        Me.btn9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn9.ForeColor = System.Drawing.Color.DarkGray
        Me.btn9.Location = New System.Drawing.Point(224, 174)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(100, 75)
        Me.btn9.TabIndex = 17
        Me.btn9.UseVisualStyleBackColor = False
        '
        'TestpatternDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(333, 292)
        Me.Controls.Add(Me.btn9)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btn8)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btn1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(150, 5)
        Me.Name = "TestpatternDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Testpattern Selection"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
End Class
