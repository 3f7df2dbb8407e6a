<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EDIDLinkDialog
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
        Me.numPreset = New System.Windows.Forms.NumericUpDown
        Me.lblState = New System.Windows.Forms.Label
        Me.btnStore = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.numPreset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'numPreset
        '
        Me.numPreset.Location = New System.Drawing.Point(8, 8)
        Me.numPreset.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.numPreset.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPreset.Name = "numPreset"
        Me.numPreset.Size = New System.Drawing.Size(60, 20)
        Me.numPreset.TabIndex = 0
        Me.numPreset.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblState
        '
        Me.lblState.Location = New System.Drawing.Point(8, 36)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(280, 16)
        Me.lblState.TabIndex = 1
        '
        'btnStore
        '
        Me.btnStore.Location = New System.Drawing.Point(76, 6)
        Me.btnStore.Name = "btnStore"
        Me.btnStore.Size = New System.Drawing.Size(130, 25)
        Me.btnStore.TabIndex = 2
        Me.btnStore.Text = "MONITOR TO PRESET"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(212, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(76, 25)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "CLOSE"
        '
        'EDIDLinkDialog
        '
        Me.ClientSize = New System.Drawing.Size(296, 60)
        Me.Controls.Add(Me.numPreset)
        Me.Controls.Add(Me.lblState)
        Me.Controls.Add(Me.btnStore)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        ' Set after FormBorderStyle: set before it, Mono shrinks the client area.
        Me.ControlBox = False
        Me.Name = "EDIDLinkDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "EDID Link Setup"
        CType(Me.numPreset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents numPreset As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents btnStore As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
