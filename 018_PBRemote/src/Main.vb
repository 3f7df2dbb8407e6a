' Partial Windows Forms main window whose shown part holds public connection and display flags,
' the chosen local network adapter and address, and a method that starts a multicast listener on
' that adapter. LocalAdapter should be set before Start_UDP_PBHealth is called, because the
' listener is opened through it. The menu items and label are declared WithEvents, so any handler
' using a Handles clause attaches to them automatically, and DeleteObject exposes the GDI call for
' releasing native graphics handles.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Public tempIP As String
    Public lastIP As String
    Public startIP As String
    Public isViewerOnly As Boolean
    Public isAutoConnected As Boolean
    Public isAutoScale As Boolean

    Public UDPReceiverInput As UDPReceiver

    Private Skin As Sellaza.Interop.Wbocx.Skinning

    Public LocalIP As System.Net.IPAddress
    Public LocalIPString As String
    Public LocalAdapter As String

    Private m_ItemClickDelta As Point

    Private m_pingbytes() As Byte
    Private m_pingreply As System.Net.NetworkInformation.PingReply

    Public Sub Start_UDP_PBHealth()
        UDP_PBHealth.StartConnectionMulticast(8992, "239.0.0.11", "", True, LocalAdapter)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

#Region "Windows Form Designer generated code"

    <System.Runtime.InteropServices.DllImportAttribute("gdi32.dll")> _
    Public Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function
    Friend WithEvents ResetVNCServerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteSystemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ServerControlToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestartMasterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestartClientToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents tClientWin7FullScreen As System.Windows.Forms.Timer
    Friend WithEvents StandbyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StandbyAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdapterToolStripComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblIP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RebootToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StandbyToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShutdownToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetMenuToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResetVNCServerToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

#End Region

End Class
