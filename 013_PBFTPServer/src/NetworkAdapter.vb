''' <summary>
''' String fields start empty rather than Nothing, so they can be read without null checks.
''' </summary>
Public Class NetworkAdapter
    Public Name As String = ""          'Adapter's caption
    Public Description As String = ""   'Adapter's description
    Public Caption As String = ""
    Public MacAddress As String = ""    'MAC address
    Public IPv4 As String = ""          'IPv4 address (dotted decimal)
    Public SubnetMask As String = ""    'Subnet mask (dotted decimal)
    Public DHCPEnabled As Boolean = False   'True if DHCP client is enabled
    ''' <summary>
    ''' 0 is also a valid index, so an unset adapter looks like the first one.
    ''' </summary>
    Public Pindex As Integer = 0         'Index in network adapter collection
End Class
