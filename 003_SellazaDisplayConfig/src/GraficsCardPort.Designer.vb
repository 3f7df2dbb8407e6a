Namespace Views
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraficsCardPort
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
    Me.pbGpuPort = New System.Windows.Forms.PictureBox()
    CType(Me.pbGpuPort, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'pbGpuPort
    '
    Me.pbGpuPort.Image = Global.Sellaza.DisplayConfig.My.Resources.Resources.output_einzeln_grau
    Me.pbGpuPort.Location = New System.Drawing.Point(3, 3)
    Me.pbGpuPort.Name = "pbGpuPort"
    Me.pbGpuPort.Size = New System.Drawing.Size(14, 40)
    Me.pbGpuPort.TabIndex = 0
    Me.pbGpuPort.TabStop = False
    '
    'GraficsCardPort
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.pbGpuPort)
    Me.Name = "GraficsCardPort"
    Me.Size = New System.Drawing.Size(22, 47)
    CType(Me.pbGpuPort, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents pbGpuPort As PictureBox
End Class
End Namespace
