Namespace Views
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisplayConfigurationControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.label3 = New System.Windows.Forms.Label()
        Me.lStatus = New System.Windows.Forms.Label()
        Me.rbEdid = New System.Windows.Forms.RadioButton()
        Me.rbDisplay = New System.Windows.Forms.RadioButton()
        Me.cbProfile = New System.Windows.Forms.ComboBox()
        Me.lName = New System.Windows.Forms.Label()
        Me.imgStatus = New System.Windows.Forms.PictureBox()
        CType(Me.imgStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label3.Location = New System.Drawing.Point(112, 44)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(144, 15)
        Me.label3.TabIndex = 17
        Me.label3.Text = "Display Configuration"
        '
        'lStatus
        '
        Me.lStatus.AutoSize = True
        Me.lStatus.Location = New System.Drawing.Point(112, 22)
        Me.lStatus.Name = "lStatus"
        Me.lStatus.Size = New System.Drawing.Size(168, 13)
        Me.lStatus.TabIndex = 16
        Me.lStatus.Text = "Display connected. EDID present."
        '
        'rbEdid
        '
        Me.rbEdid.AutoSize = True
        Me.rbEdid.Location = New System.Drawing.Point(243, 87)
        Me.rbEdid.Name = "rbEdid"
        Me.rbEdid.Size = New System.Drawing.Size(149, 17)
        Me.rbEdid.TabIndex = 15
        Me.rbEdid.Text = "force resolution (set EDID)"
        Me.rbEdid.UseVisualStyleBackColor = True
        '
        'rbDisplay
        '
        Me.rbDisplay.AutoSize = True
        Me.rbDisplay.Location = New System.Drawing.Point(115, 87)
        Me.rbDisplay.Name = "rbDisplay"
        Me.rbDisplay.Size = New System.Drawing.Size(122, 17)
        Me.rbDisplay.TabIndex = 14
        Me.rbDisplay.Text = "set display resolution"
        Me.rbDisplay.UseVisualStyleBackColor = True
        '
        'cbProfile
        '
        Me.cbProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProfile.FormattingEnabled = True
        Me.cbProfile.Location = New System.Drawing.Point(115, 63)
        Me.cbProfile.Name = "cbProfile"
        Me.cbProfile.Size = New System.Drawing.Size(277, 21)
        Me.cbProfile.TabIndex = 11
        '
        'lName
        '
        Me.lName.AutoSize = True
        Me.lName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lName.Location = New System.Drawing.Point(111, 3)
        Me.lName.Name = "lName"
        Me.lName.Size = New System.Drawing.Size(209, 18)
        Me.lName.TabIndex = 13
        Me.lName.Text = "Output 1 - 1920x1080 60hz"
        '
        'imgStatus
        '
        Me.imgStatus.Image = Global.Sellaza.DisplayConfig.My.Resources.Resources.display_c_edid
        Me.imgStatus.InitialImage = Global.Sellaza.DisplayConfig.My.Resources.Resources.display_c
        Me.imgStatus.Location = New System.Drawing.Point(3, 3)
        Me.imgStatus.Name = "imgStatus"
        Me.imgStatus.Size = New System.Drawing.Size(100, 100)
        Me.imgStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgStatus.TabIndex = 12
        Me.imgStatus.TabStop = False
        '
        'DisplayConfigurationControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.lStatus)
        Me.Controls.Add(Me.rbEdid)
        Me.Controls.Add(Me.rbDisplay)
        Me.Controls.Add(Me.cbProfile)
        Me.Controls.Add(Me.lName)
        Me.Controls.Add(Me.imgStatus)
        Me.Name = "DisplayConfigurationControl"
        Me.Size = New System.Drawing.Size(400, 107)
        CType(Me.imgStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents lStatus As System.Windows.Forms.Label
    Private WithEvents rbEdid As System.Windows.Forms.RadioButton
    Private WithEvents rbDisplay As System.Windows.Forms.RadioButton
    Private WithEvents cbProfile As System.Windows.Forms.ComboBox
    Private WithEvents lName As System.Windows.Forms.Label
    Private WithEvents imgStatus As System.Windows.Forms.PictureBox

End Class
End Namespace
