''' <summary>
''' Plain data record for one remote machine on the main form. It holds the address, page, position
''' and size, FTP login, reported system details and icon type, with defaults that stay until an
''' import or dialog fills them in.
''' </summary>
Public Class ControlItem
    Public Page As String
    Public Location As Point
    Public Size As New Size(150, 130)
    Public IP As String = ""
    Public Name As String = ""

    Public FtpRoot As String = "c:\welnoza"
    Public FtpUser As String = "admin"
    Public FtpPassword As String = "admin"
    Public FtpPort As Integer = 21

    Public Selected As Boolean = True
    Public OS_Name As String = "Unkown"
    Public GPU_Name As String = "Unkown"
    Public PB_Mode As String = "None"
    Public SizeOnDisc As String = "0 GB"

    Public Type As ItemTypes = ItemTypes.PC
    Public TypeCustomFile As String = ""
    Public TypeImage As Bitmap

    Public Enum ItemTypes
        DualServer
        QuadServer
        DualPlayer
        QuadPlayer
        Workstation
        PC
        Laptop
        Custom
        CompactPlayer
    End Enum
End Class
