Module VNCViewers

    Public VNCCollection As New Collection
    Public MultiViewCols As Integer = 1
    Public MultiViewRows As Integer = 1

End Module

Public Class VNCViewerItem


    Friend WithEvents VNCViewer As AxViewerX.AxCSC_ViewerXControl
    Public IP As String

    Public Sub New(iName As String, iX As Integer, iY As Integer, iWidth As Integer, iHeight As Integer)

        VNCViewer = New AxViewerX.AxCSC_ViewerXControl

        'set license key!
        Dim fi = GetType(System.Windows.Forms.AxHost).GetField("licenseKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        ' The key goes into AxHost's private licenseKey field before the control is added to Main,
        ' because adding it creates the ActiveX instance.
        fi?.SetValue(VNCViewer, "scviewxlickey")


        Main.Controls.Add(VNCViewer)
        VNCViewer.Name = iName
        VNCViewer.Location = New Point(iX, iY)
        VNCViewer.Size = New Size(iWidth, iHeight)
        VNCViewer.Enabled = True
        VNCViewer.Visible = False

        VNCViewer.Encoding = ViewerX.VNCEncoding.RFB_ULTRA
        VNCViewer.DisconnectedText = "VNC Viewer Disconnected"
        VNCViewer.ConnectingText = "VNC Viewer Connecting ..."
        VNCViewer.ViewOnly = True
        VNCViewer.StretchMode = ViewerX.ScreenStretchMode.SSM_ASPECT
        VNCViewer.JPEGCompression = True
        VNCViewer.JPEGCompressionLevel = 1

    End Sub

    Public Sub Connect()

        VNCViewer.HostIP = Me.IP.GetIpAddress()
        ' Port 5900 is used when IP carries no port of its own.
        VNCViewer.Port = ExtensionMethods.GetPortOrDefault(Me.IP, 5900)
        VNCViewer.ConnectAsync()

    End Sub

End Class
