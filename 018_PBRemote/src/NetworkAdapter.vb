''' <summary>
''' Plain record of one network adapter's identity and IPv4 settings; fields default to empty, False
''' or zero.
''' </summary>
Public Class NetworkAdapter
    Public Name As String = ""
    Public Description As String = ""
    Public Caption As String = ""
    Public MacAddress As String = ""
    Public IPv4 As String = ""
    Public SubnetMask As String = ""
    Public DHCPEnabled As Boolean = False
    Public Pindex As Integer = 0
End Class
