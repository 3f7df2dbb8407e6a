' Plain data holder for one network adapter's identity and IPv4 settings, each defaulting to empty
' or False.
Imports System.Net.Sockets
Imports System.Management

Public Class NetworkAdapter
Public Name As String = ""
Public Description As String = ""
Public Caption As String = ""
Public MacAddress As String = ""
Public IPv4 As String = ""
Public SubnetMask As String = ""
Public DHCPEnabled As Boolean = False

End Class
