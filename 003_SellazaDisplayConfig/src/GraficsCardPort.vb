Namespace Views
Public Class GraficsCardPort
  Public Sub New()

    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

  End Sub
  Private _isConnected As Boolean
  Public Property IsConnected As Boolean
    Get
      Return _IsConnected
    End Get
    Set(value As Boolean)
      ' Setting the value always redraws the image, even when the value is unchanged.
      _IsConnected = value
      SetImage()
    End Set
  End Property

  Private Sub SetImage()
    If _isConnected Then
      pbGpuPort.Image = My.Resources.output_einzeln
    Else
      pbGpuPort.Image = My.Resources.output_einzeln_grau
    End If
  End Sub
End Class
End Namespace
