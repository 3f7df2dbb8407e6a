<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ToolsJollyLayoutDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ToolsJollyLayoutDialog))
        Me.btnMatrix = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.btnImageConverter = New System.Windows.Forms.Button
        Me.btnDomeMaster = New System.Windows.Forms.Button
        Me.btnSplitter = New System.Windows.Forms.Button
        Me.btnArtNetViewer = New System.Windows.Forms.Button
        Me.btnWarper = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnMatrix
        '
        Me.btnMatrix.BackColor = System.Drawing.SystemColors.Control
        Me.btnMatrix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMatrix.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMatrix.Location = New System.Drawing.Point(3, 34)
        Me.btnMatrix.Name = "btnMatrix"
        Me.btnMatrix.Size = New System.Drawing.Size(99, 23)
        Me.btnMatrix.TabIndex = 16
        Me.btnMatrix.Text = "MATRIX PATCHER"
        Me.btnMatrix.UseVisualStyleBackColor = False
        '
        'btnImageConverter
        '
        Me.btnImageConverter.BackColor = System.Drawing.SystemColors.Control
        Me.btnImageConverter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnImageConverter.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnImageConverter.Location = New System.Drawing.Point(108, 5)
        Me.btnImageConverter.Name = "btnImageConverter"
        Me.btnImageConverter.Size = New System.Drawing.Size(99, 23)
        Me.btnImageConverter.TabIndex = 17
        Me.btnImageConverter.Text = "IMAGE CONVERTER"
        Me.btnImageConverter.UseVisualStyleBackColor = False
        '
        'btnDomeMaster
        '
        Me.btnDomeMaster.BackColor = System.Drawing.SystemColors.Control
        Me.btnDomeMaster.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDomeMaster.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDomeMaster.Location = New System.Drawing.Point(108, 34)
        Me.btnDomeMaster.Name = "btnDomeMaster"
        Me.btnDomeMaster.Size = New System.Drawing.Size(99, 23)
        Me.btnDomeMaster.TabIndex = 18
        Me.btnDomeMaster.Text = "DOME MASTER"
        Me.btnDomeMaster.UseVisualStyleBackColor = False
        '
        'btnSplitter
        '
        Me.btnSplitter.BackColor = System.Drawing.SystemColors.Control
        Me.btnSplitter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSplitter.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSplitter.Location = New System.Drawing.Point(213, 34)
        Me.btnSplitter.Name = "btnSplitter"
        Me.btnSplitter.Size = New System.Drawing.Size(99, 23)
        Me.btnSplitter.TabIndex = 19
        Me.btnSplitter.Text = "SPLITTER"
        Me.btnSplitter.UseVisualStyleBackColor = False
        '
        'btnArtNetViewer
        '
        Me.btnArtNetViewer.BackColor = System.Drawing.SystemColors.Control
        Me.btnArtNetViewer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnArtNetViewer.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnArtNetViewer.Location = New System.Drawing.Point(3, 5)
        Me.btnArtNetViewer.Name = "btnArtNetViewer"
        Me.btnArtNetViewer.Size = New System.Drawing.Size(99, 23)
        Me.btnArtNetViewer.TabIndex = 20
        Me.btnArtNetViewer.Text = "ART-NET MONITOR"
        Me.btnArtNetViewer.UseVisualStyleBackColor = False
        '
        'btnWarper
        '
        Me.btnWarper.BackColor = System.Drawing.SystemColors.Control
        Me.btnWarper.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnWarper.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWarper.Location = New System.Drawing.Point(213, 5)
        Me.btnWarper.Name = "btnWarper"
        Me.btnWarper.Size = New System.Drawing.Size(99, 23)
        Me.btnWarper.TabIndex = 21
        Me.btnWarper.Text = "WARPER"
        Me.btnWarper.UseVisualStyleBackColor = False
        '
        'ToolsJollyLayoutDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(53, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(81, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(314, 33)
        Me.Controls.Add(Me.btnWarper)
        Me.Controls.Add(Me.btnArtNetViewer)
        Me.Controls.Add(Me.btnSplitter)
        Me.Controls.Add(Me.btnDomeMaster)
        Me.Controls.Add(Me.btnImageConverter)
        Me.Controls.Add(Me.btnMatrix)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(150, 5)
        Me.Name = "ToolsJollyLayoutDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Widget Designer Version Dialog"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnMatrix As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnImageConverter As System.Windows.Forms.Button
    Friend WithEvents btnDomeMaster As System.Windows.Forms.Button
    Friend WithEvents btnSplitter As System.Windows.Forms.Button
    Friend WithEvents btnArtNetViewer As System.Windows.Forms.Button
    Friend WithEvents btnWarper As System.Windows.Forms.Button
End Class
