''' <summary>
''' Collects machine status for a Windows host and applies network and shell settings, keeping all
''' results in shared module fields that other code reads. GetIPlist builds adapter collections
''' keyed by MAC, IPv4 and name, which GetAdapterIp then queries. getNetworkInfo calls GetIPlist,
''' fills eight numbered adapter slots from interface names and WMI, and raises NewIP.
''' IsNetworkConnected runs that refresh and reopens the PB_Automation TCP link on slot 1's first
''' address, while the setNewIp routines push slot 1 or slot 2 to netsh. Further routines read disk
''' space, processor load, board and computer data, infer a running engine's display state from its
''' log file, and switch the logon shell through the registry.
''' </summary>
Module Status
    ''' <summary>
    ''' Last processor load read by getProcLoad; it is an Integer, so the counter's fractional
    ''' reading is rounded when assigned.
    ''' </summary>
    Public ProcLoad As Integer
    ''' <summary>
    ''' Free space written by getDriveSpace, rounded to two decimals; it can be left at -1 when the
    ''' API call fails and both drive C queries then throw.
    ''' </summary>
    Public DriveSpace As Double
    ''' <summary>
    ''' Shared counter that getProcLoad configures on each call; because it lives between calls,
    ''' each NextValue measures load since the previous call.
    ''' </summary>
    Public ProcPerf As New PerformanceCounter
    ''' <summary>
    ''' Set from the local host name by IsNetworkConnected and used as the new computer name by
    ''' setNewDnsHostName.
    ''' </summary>
    Public DNSHostName As String

    ''' <summary>
    ''' Slot 1 of eight parallel adapter records (MAC, caption, DHCP flag, addresses, masks).
    ''' getNetworkInfo takes the MAC from interface names and the rest from WMI; IsNetworkConnected,
    ''' setNewIpConfig and setNewIp1ConfigByVal read or write this slot.
    ''' </summary>
    Public MacAddress1 As String = ""
    Public AdapterName1 As String = ""
    Public DHCPenabled1 As Boolean
    ''' <summary>
    ''' Seven empty strings let element 0 be read and written before any WMI data arrives;
    ''' getNetworkInfo replaces the array with whatever length WMI returns.
    ''' </summary>
    Public IPaddress1() As String = {"", "", "", "", "", "", ""}
    Public Mask1() As String = {"", "", "", "", "", "", ""}

    ''' <summary>
    ''' Slot 2 is also written by setNewIp2ConfigByVal and applied by setNewIpConfig2; slots 3 to 8
    ''' are filled only by getNetworkInfo in this module.
    ''' </summary>
    Public MacAddress2 As String = ""
    Public AdapterName2 As String = ""
    Public DHCPenabled2 As Boolean
    Public IPaddress2() As String = {"", "", "", "", "", "", ""}
    Public Mask2() As String = {"", "", "", "", "", "", ""}

    Public MacAddress3 As String = ""
    Public AdapterName3 As String = ""
    Public DHCPenabled3 As Boolean
    Public IPaddress3() As String = {"", "", "", "", "", "", ""}
    Public Mask3() As String = {"", "", "", "", "", "", ""}

    Public MacAddress4 As String = ""
    Public AdapterName4 As String = ""
    Public DHCPenabled4 As Boolean
    Public IPaddress4() As String = {"", "", "", "", "", "", ""}
    Public Mask4() As String = {"", "", "", "", "", "", ""}

    Public MacAddress5 As String = ""
    Public AdapterName5 As String = ""
    Public DHCPenabled5 As Boolean
    Public IPaddress5() As String = {"", "", "", "", "", "", ""}
    Public Mask5() As String = {"", "", "", "", "", "", ""}

    Public MacAddress6 As String = ""
    Public AdapterName6 As String = ""
    Public DHCPenabled6 As Boolean
    Public IPaddress6() As String = {"", "", "", "", "", "", ""}
    Public Mask6() As String = {"", "", "", "", "", "", ""}

    Public MacAddress7 As String = ""
    Public AdapterName7 As String = ""
    Public DHCPenabled7 As Boolean
    Public IPaddress7() As String = {"", "", "", "", "", "", ""}
    Public Mask7() As String = {"", "", "", "", "", "", ""}

    Public MacAddress8 As String = ""
    Public AdapterName8 As String = ""
    Public DHCPenabled8 As Boolean
    Public IPaddress8() As String = {"", "", "", "", "", "", ""}
    Public Mask8() As String = {"", "", "", "", "", "", ""}

    ''' <summary>
    ''' Raised at the end of getNetworkInfo, also after a failure inside its adapter query.
    ''' </summary>
    Public Event NewIP() ' Raised when new status.

    ''' <summary>
    ''' The default 7 selects the logo case in setbackground, which overwrites this field with every
    ''' id it receives.
    ''' </summary>
    Public LastTestPatternID As Integer = 7

    Public IPList As Collections.ArrayList = New Collections.ArrayList
    ''' <summary>
    ''' Plain list of adapter names, including the loopback entry, kept free of duplicates.
    ''' </summary>
    Public IPAdapterList As Collections.ArrayList = New Collections.ArrayList
    ''' <summary>
    ''' NetworkAdapter entries keyed by the MAC text PhysicalAddress.ToString gives (hex digits, no
    ''' separators); MACs from WMI are stripped of colons so they match these keys.
    ''' </summary>
    Public IPAdapterMacList As Collection = New Collection
    ''' <summary>
    ''' The same NetworkAdapter objects keyed by their first IPv4 address; when two adapters share
    ''' an address, the first one keeps it.
    ''' </summary>
    Public IPAdapterIPv4List As Collection = New Collection
    ''' <summary>
    ''' The same objects keyed by interface name; GetAdapterIp looks names up here.
    ''' </summary>
    Public IPAdapterNameList As Collection = New Collection

    'Machine Status---------------------------

    Private Declare Function GetDiskFreeSpaceEx Lib "kernel32" Alias "GetDiskFreeSpaceExA" (ByVal lpDirectoryName _
    As String, ByRef lpFreeBytesAvailableToMe As Long, _
    ByRef lpTotalNumberOfBytes As Long, _
    ByRef lpTotalNumberOfFreeBytes As Long) _
    As Integer

    ' Get current HDD Free Space
    Public Sub getDriveSpace()
        ' Prefers the volume of the content folder through the API, and falls back to drive C when
        ' that folder is missing or the API call fails.
        Dim freespace As Double = 0
        Try
            If System.IO.Directory.Exists("c:\welnoza\Content\") Then
                DriveSpace = GetDriveSpaceEX()
                ' -1 is the failure value from GetDriveSpaceEX, not a size.
                If DriveSpace = -1 Then
                    freespace = My.Computer.FileSystem.GetDriveInfo("C").AvailableFreeSpace
                    ' DriveSpace already holds -1 at this point, so if the drive query on the line
                    ' above throws, the outer Catch gets the chance to retry.
                    DriveSpace = Math.Round(freespace * 9.31322575 * 1.0E-10, 2)
                End If
            Else
                freespace = My.Computer.FileSystem.GetDriveInfo("C").AvailableFreeSpace
                DriveSpace = Math.Round(freespace * 9.31322575 * 1.0E-10, 2)
            End If
        Catch ex As Exception
            ' The fallback repeats the drive C query; if that fails too, DriveSpace keeps its value.
            Try
                freespace = My.Computer.FileSystem.GetDriveInfo("C").AvailableFreeSpace
                DriveSpace = Math.Round(freespace * 9.31322575 * 1.0E-10, 2)
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns the free space of the volume holding the content folder, divided by 1024 three times
    ''' and rounded to two decimals, or -1 when the API reports failure.
    ''' </summary>
    Private Function GetDriveSpaceEX() As Double
        Dim mDrive As String = "c:\welnoza\Content\"
        Dim freespace As Long
        Dim totsize As Long
        Dim freeToCaller As Long
        Dim Dtot As Double
        Dim rc As Integer

        ' The three ByRef Longs receive byte counts; only the total free bytes in the last
        ' argument are used, not the amount available to this caller.
        rc = GetDiskFreeSpaceEx(mDrive, freeToCaller, totsize, freespace)
        ' A nonzero Integer converts to True, so any nonzero return counts as success.
        If rc Then
            Dim dSpace As Double = 0
            Dtot = freespace

            ' Example: 53687091200 free bytes / 1024 / 1024 / 1024 = 50, returned as 50.0.
            dSpace = Dtot / 1024 / 1024 / 1024
            dSpace = Math.Round(dSpace, 2)
            Return dSpace
        Else
            Return -1
        End If

    End Function

    ''' <summary>
    ''' Sets the category, counter and processor instance 0 again on each call, then takes one
    ''' reading.
    ''' </summary>
    Public Sub getProcLoad()
        ProcPerf.CategoryName = "Processor"
        ProcPerf.CounterName = "% Processor Time"
        ProcPerf.InstanceName = "0"
        ' NextValue gives a rate between two samples, so the first call on the shared counter
        ' yields 0 and later calls give the load since the previous call; assigning to the Integer
        ' rounds, so 37.6 becomes 38.
        ProcLoad = ProcPerf.NextValue
    End Sub

    ''' <summary>
    ''' Refreshes the slot data when a network is available and, unless connectToPB is False,
    ''' restarts the PB_Automation TCP link on slot 1's first address. The result reflects only
    ''' My.Computer.Network.IsAvailable.
    ''' </summary>
    Function IsNetworkConnected(Optional ByVal connectToPB As Boolean = True) As Boolean
        ' These are placeholders. getNetworkInfo swaps in a fresh IPaddress1 array, so 'No
        ' Connection!' disappears once it runs, while 'NA' stays in Mask1 unless WMI supplies a
        ' subnet for slot 1.
        IPaddress1(0) = "No Connection!"
        Mask1(0) = "NA"
        DNSHostName = System.Net.Dns.GetHostName
        Dim isConnected As Boolean = False
        If My.Computer.Network.IsAvailable Then
            isConnected = True
            getNetworkInfo()
        Else
            ' Without a network, the link below is opened on the loopback address.
            IPaddress1(0) = "127.0.0.1"
        End If
        'If the mainProgram mode is active, shut down the PB view in mainProgram before connecting to an external PB instance.
        If connectToPB Then
            ' Any existing link is closed first, so AutoInitializeTCP starts from an uninitialised
            ' state.
            If PB_Automation.PBAisInitialized Then
                PB_Automation.AutoUnInitialize()
                PB_Automation.PBAisInitialized = False
            End If
            Try
                ' The domain argument is MainProg.MySystemDomain when it is set, otherwise 0.
                If MainProg.MySystemDomain IsNot Nothing Then
                    ' When the network is up but no adapter matched slot 1, IPaddress1(0) is the
                    ' empty string left by getNetworkInfo's reset, and that is what gets passed
                    ' here.
                    PB_Automation.AutoInitializeTCP(IPaddress1(0), MainProg.MySystemDomain, True)
                    PB_Automation.PBAisInitialized = True
                Else
                    If IPaddress1 IsNot Nothing Then
                        PB_Automation.AutoInitializeTCP(IPaddress1(0), 0, True)
                        PB_Automation.PBAisInitialized = True
                    End If
                End If
            Catch ex As Exception
                ' After any failure above, the call is retried once with 0 as the domain; an
                ' exception from this retry leaves the method.
                If IPaddress1 IsNot Nothing Then
                    PB_Automation.AutoInitializeTCP(IPaddress1(0), 0, True)
                    PB_Automation.PBAisInitialized = True
                End If
            End Try
        End If
        Return isConnected
    End Function

    ''' <summary>
    ''' With getlist False, the collections from an earlier GetIPlist are reused. The method resets
    ''' the address arrays, resolves one MAC per slot from interface names, copies caption, DHCP
    ''' flag, addresses and masks from WMI records whose MAC matches, and finally raises NewIP.
    ''' </summary>
    Public Sub getNetworkInfo(Optional getlist As Boolean = True)
        If getlist Then GetIPlist()
        ' Only the address arrays are reset; masks, MACs, captions and DHCP flags keep their
        ' earlier values when no WMI record matches this time.
        IPaddress1 = New String() {"", "", "", "", "", "", ""}
        IPaddress2 = New String() {"", "", "", "", "", "", ""}
        IPaddress3 = New String() {"", "", "", "", "", "", ""}
        IPaddress4 = New String() {"", "", "", "", "", "", ""}
        IPaddress5 = New String() {"", "", "", "", "", "", ""}
        IPaddress6 = New String() {"", "", "", "", "", "", ""}
        IPaddress7 = New String() {"", "", "", "", "", "", ""}
        IPaddress8 = New String() {"", "", "", "", "", "", ""}

        Try
            Dim nics As System.Net.NetworkInformation.NetworkInterface() =
                    System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()

            'Try first whether English is being used
            Dim isEnglish As Boolean = False
            ' Names are compared lower-cased: 'lan' or a name starting with 'lan1' fills slot 1,
            ' and 'lan2' to 'lan8' fill the others. A name such as 'lan10' also starts with 'lan1'
            ' and lands in slot 1; when two interfaces match one slot, the later one in the
            ' enumeration wins.
            For Each netIFace As System.Net.NetworkInformation.NetworkInterface In nics
                If netIFace.Name.ToLower = "lan" Or netIFace.Name.ToLower.StartsWith("lan1") Then
                    isEnglish = True
                    MacAddress1 = netIFace.GetPhysicalAddress.ToString
                End If
                If netIFace.Name.ToLower.StartsWith("lan2") Then
                    isEnglish = True
                    MacAddress2 = netIFace.GetPhysicalAddress.ToString
                End If
                If netIFace.Name.ToLower.StartsWith("lan3") Then
                    isEnglish = True
                    MacAddress3 = netIFace.GetPhysicalAddress.ToString
                End If
                If netIFace.Name.ToLower.StartsWith("lan4") Then
                    isEnglish = True
                    MacAddress4 = netIFace.GetPhysicalAddress.ToString
                End If
                If netIFace.Name.ToLower.StartsWith("lan5") Then
                    isEnglish = True
                    MacAddress5 = netIFace.GetPhysicalAddress.ToString
                End If
                If netIFace.Name.ToLower.StartsWith("lan6") Then
                    isEnglish = True
                    MacAddress6 = netIFace.GetPhysicalAddress.ToString
                End If
                If netIFace.Name.ToLower.StartsWith("lan7") Then
                    isEnglish = True
                    MacAddress7 = netIFace.GetPhysicalAddress.ToString
                End If
                If netIFace.Name.ToLower.StartsWith("lan8") Then
                    isEnglish = True
                    MacAddress8 = netIFace.GetPhysicalAddress.ToString
                End If
            Next

            'one of the two first ones is sufficient for the case when German is used
            Dim bHasLAN As Boolean = False
            Dim bHasLAN2 As Boolean = False
            ' This fallback runs only when no interface has a lan-style name, and its name checks
            ' are case-sensitive.
            If Not isEnglish Then
                For Each netIFace As System.Net.NetworkInformation.NetworkInterface In nics

                    If netIFace.Name <> "MS TCP Loopback interface" Then
                        If netIFace.Name.Contains("LAN") Or netIFace.Name.Contains("Lan") Or netIFace.Name.Contains("Local Area Connection") Then
                            ' The first matching interface takes slot 1 whatever its suffix; a
                            ' later one whose name contains LAN2 or Lan2 takes slot 2 and ends the
                            ' scan.
                            If Not bHasLAN Then
                                MacAddress1 = netIFace.GetPhysicalAddress.ToString
                                bHasLAN = True
                            Else
                                If netIFace.Name.Contains("LAN2") Or netIFace.Name.Contains("Lan2") Then
                                    If bHasLAN And Not bHasLAN2 Then
                                        MacAddress2 = netIFace.GetPhysicalAddress.ToString
                                        bHasLAN2 = True
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If
            '----------------------------------------------------------------------------------

            Dim oMc As New Management.ManagementClass("Win32_NetworkAdapterConfiguration")
            Dim oMoc As Management.ManagementObjectCollection = oMc.GetInstances

            Dim sMac As String, str1 As String, str2 As String
            For Each mo As Management.ManagementObject In oMoc
                str1 = CStr(mo.Item("MacAddress"))
                If Not str1 Is Nothing Then
                    ' WMI reports the MAC with colons, e.g. '00:1A:2B:3C:4D:5E'; joining the parts
                    ' gives '001A2B3C4D5E', the same form the slot MAC fields hold.
                    Dim aryMac() As String = Split(str1, ":")

                    Dim sTmp As New Text.StringBuilder
                    For i = 0 To aryMac.Length - 1
                        sTmp.Append(aryMac(i))
                    Next
                    sMac = sTmp.ToString
                    str1 = CStr(mo.Item("Caption"))
                    str2 = CStr(CBool(mo.Item("DHCPEnabled")))
                    ' This block is diagnostic output only; ips is Nothing for adapters without
                    ' addresses, and the resulting failure is swallowed.
                    Try
                        Dim ips() As String = CType(mo.Item("IPAddress"), String())
                        Console.WriteLine(str1 & " " & str2 & "   " & ips(0))
                    Catch ex As Exception
                    End Try
                    ' The checks are not chained with ElseIf, so one WMI record fills every slot
                    ' that holds its MAC. Arrays are replaced only when WMI returns them;
                    ' otherwise the seven-element reset array stays.
                    If sMac = MacAddress1 Then
                        AdapterName1 = CStr(mo.Item("Caption"))
                        DHCPenabled1 = CBool(mo.Item("DHCPEnabled"))
                        If CType(mo.Item("IPAddress"), String()) IsNot Nothing Then
                            IPaddress1 = CType(mo.Item("IPAddress"), String())
                        End If
                        If CType(mo.Item("IPSubnet"), String()) IsNot Nothing Then
                            Mask1 = CType(mo.Item("IPSubnet"), String())
                        End If
                    End If
                    If sMac = MacAddress2 Then
                        AdapterName2 = CStr(mo.Item("Caption"))
                        DHCPenabled2 = CBool(mo.Item("DHCPEnabled"))
                        If CType(mo.Item("IPAddress"), String()) IsNot Nothing Then
                            IPaddress2 = CType(mo.Item("IPAddress"), String())
                        End If
                        If CType(mo.Item("IPSubnet"), String()) IsNot Nothing Then
                            Mask2 = CType(mo.Item("IPSubnet"), String())
                        End If
                    End If
                    If sMac = MacAddress3 Then
                        AdapterName3 = CStr(mo.Item("Caption"))
                        DHCPenabled3 = CBool(mo.Item("DHCPEnabled"))
                        If CType(mo.Item("IPAddress"), String()) IsNot Nothing Then
                            IPaddress3 = CType(mo.Item("IPAddress"), String())
                        End If
                        If CType(mo.Item("IPSubnet"), String()) IsNot Nothing Then
                            Mask3 = CType(mo.Item("IPSubnet"), String())
                        End If
                    End If
                    If sMac = MacAddress4 Then
                        AdapterName4 = CStr(mo.Item("Caption"))
                        DHCPenabled4 = CBool(mo.Item("DHCPEnabled"))
                        If CType(mo.Item("IPAddress"), String()) IsNot Nothing Then
                            IPaddress4 = CType(mo.Item("IPAddress"), String())
                        End If
                        If CType(mo.Item("IPSubnet"), String()) IsNot Nothing Then
                            Mask4 = CType(mo.Item("IPSubnet"), String())
                        End If
                    End If
                    If sMac = MacAddress5 Then
                        AdapterName5 = CStr(mo.Item("Caption"))
                        DHCPenabled5 = CBool(mo.Item("DHCPEnabled"))
                        If CType(mo.Item("IPAddress"), String()) IsNot Nothing Then
                            IPaddress5 = CType(mo.Item("IPAddress"), String())
                        End If
                        If CType(mo.Item("IPSubnet"), String()) IsNot Nothing Then
                            Mask5 = CType(mo.Item("IPSubnet"), String())
                        End If
                    End If
                    If sMac = MacAddress6 Then
                        AdapterName6 = CStr(mo.Item("Caption"))
                        DHCPenabled6 = CBool(mo.Item("DHCPEnabled"))
                        If CType(mo.Item("IPAddress"), String()) IsNot Nothing Then
                            IPaddress6 = CType(mo.Item("IPAddress"), String())
                        End If
                        If CType(mo.Item("IPSubnet"), String()) IsNot Nothing Then
                            Mask6 = CType(mo.Item("IPSubnet"), String())
                        End If
                    End If
                    If sMac = MacAddress7 Then
                        AdapterName7 = CStr(mo.Item("Caption"))
                        DHCPenabled7 = CBool(mo.Item("DHCPEnabled"))
                        If CType(mo.Item("IPAddress"), String()) IsNot Nothing Then
                            IPaddress7 = CType(mo.Item("IPAddress"), String())
                        End If
                        If CType(mo.Item("IPSubnet"), String()) IsNot Nothing Then
                            Mask7 = CType(mo.Item("IPSubnet"), String())
                        End If
                    End If
                    If sMac = MacAddress8 Then
                        AdapterName8 = CStr(mo.Item("Caption"))
                        DHCPenabled8 = CBool(mo.Item("DHCPEnabled"))
                        If CType(mo.Item("IPAddress"), String()) IsNot Nothing Then
                            IPaddress8 = CType(mo.Item("IPAddress"), String())
                        End If
                        If CType(mo.Item("IPSubnet"), String()) IsNot Nothing Then
                            Mask8 = CType(mo.Item("IPSubnet"), String())
                        End If
                    End If
                End If
            Next
        Catch ex As Exception

        End Try

        RaiseEvent NewIP()
    End Sub

    Private Function IsSafeAddressText(ByVal value As String) As Boolean
        If value Is Nothing Then Return False
        For Each ch As Char In value
            If Not (Char.IsDigit(ch) OrElse ch = "."c) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns without changes while a process with either of the two checked names is running.
    ''' Otherwise it stores IP and the normalised mask in slot 1 and applies them, or switches the
    ''' interface named Lan to DHCP.
    ''' </summary>
    Public Sub setNewIp1ConfigByVal(ByVal IP As String, ByVal Mask As String, ByVal isDHCP As Boolean)
        Dim processlist() As Process = Process.GetProcesses
        For Each process As Process In processlist
            If ProcessNameOf(process) = "PandorasBox" Then
                Exit Sub
            End If
        Next
        ' A second process snapshot is taken for the second name; each loop leaves the whole
        ' method on its first match.
        Dim processlist2() As Process = Process.GetProcesses
        For Each process As Process In processlist2
            If ProcessNameOf(process) = "PandorasBoxClient" Then
                Exit Sub
            End If
        Next

        Dim Maskarray() As String
        Try
            If Not isDHCP Then
                ' Mask needs at least four dot-separated parts, and any parts beyond four are
                ' dropped. With fewer parts, the index error raised next is swallowed by the empty
                ' Catch, which leaves slot 1's address untouched and applies nothing.
                Maskarray = Mask.Split(".")
                For i = 0 To Maskarray.Length - 1
                    If Maskarray(i) = "000" Then Maskarray(i) = "0"
                Next
                Mask1(0) = Maskarray(0) & "." & Maskarray(1) & "." & Maskarray(2) & "." & Maskarray(3)
                IPaddress1(0) = IP
                ' The slot values above are stored even when this check fails; only the netsh call
                ' is skipped.
                If IsSafeAddressText(IPaddress1(0)) AndAlso IsSafeAddressText(Mask1(0)) Then
                    ' cmd /C runs netsh once and exits, and Shell returns without waiting for it,
                    ' so the address change may still be in progress when this method returns.
                    Shell("cmd.exe /C netsh interface ip set address ""Lan"" static " & IPaddress1(0) & " " & Mask1(0), AppWinStyle.MinimizedFocus)
                End If
            Else
                If isDHCP Then
                    Shell("cmd.exe /C netsh interface ip set address ""Lan"" dhcp", AppWinStyle.MinimizedFocus)
                End If
            End If
        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Same steps as setNewIp1ConfigByVal, for slot 2 and the interface named Lan2, but without the
    ''' running-process check.
    ''' </summary>
    Public Sub setNewIp2ConfigByVal(ByVal IP As String, ByVal Mask As String, ByVal isDHCP As Boolean)
        Dim Maskarray() As String

        Try
            If Not isDHCP Then
                Maskarray = Mask.Split(".")
                For i = 0 To Maskarray.Length - 1
                    If Maskarray(i) = "000" Then Maskarray(i) = "0"
                Next
                Mask2(0) = Maskarray(0) & "." & Maskarray(1) & "." & Maskarray(2) & "." & Maskarray(3)
                IPaddress2(0) = IP
                If IsSafeAddressText(IPaddress2(0)) AndAlso IsSafeAddressText(Mask2(0)) Then
                    Shell("cmd.exe /C netsh interface ip set address ""Lan2"" static " & IPaddress2(0) & " " & Mask2(0), AppWinStyle.MinimizedFocus)
                End If
            Else
                If isDHCP Then
                    Shell("cmd.exe /C netsh interface ip set address ""Lan2"" dhcp", AppWinStyle.MinimizedFocus)
                End If
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Applies the values stored for slot 1. DHCPenabled1 picks the dhcp
    ''' or the static form. Mask1(0) is normalised in place.
    ''' </summary>
    Public Sub setNewIpConfig()
        ' Reads slot 1 as it stands, e.g. after getNetworkInfo or a caller's edits; nothing here
        ' refreshes it first.
        Dim Maskarray() As String
        Try
            Select Case DHCPenabled1

                Case False
                    ' Mask1(0) must have four dot-separated parts, or the index error is swallowed
                    ' and nothing is applied. The 'NA' placeholder from IsNetworkConnected has
                    ' only one part, so in that case no command runs.
                    Maskarray = Mask1(0).Split(".")

                    For i = 0 To Maskarray.Length - 1
                        If Maskarray(i) = "000" Then Maskarray(i) = "0"
                    Next
                    Mask1(0) = Maskarray(0) & "." & Maskarray(1) & "." & Maskarray(2) & "." & Maskarray(3)
                    ' IPaddress1(0) is only the first address WMI listed; any further addresses on
                    ' the adapter are not passed.
                    If IsSafeAddressText(IPaddress1(0)) AndAlso IsSafeAddressText(Mask1(0)) Then
                        Shell("cmd.exe /C netsh interface ip set address ""Lan"" static " & IPaddress1(0) & " " & Mask1(0), AppWinStyle.MinimizedFocus)
                    End If
                Case True
                    ' DHCP is selected whatever addresses the slot holds.
                    Shell("cmd.exe /C netsh interface ip set address ""Lan"" dhcp", AppWinStyle.MinimizedFocus)
            End Select
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Slot 2 counterpart of setNewIpConfig, targeting the interface named Lan2 and driven by
    ''' DHCPenabled2.
    ''' </summary>
    Public Sub setNewIpConfig2()
        Dim Maskarray() As String
        Try
            Select Case DHCPenabled2

                Case False
                    Maskarray = Mask2(0).Split(".")

                    For i = 0 To Maskarray.Length - 1
                        If Maskarray(i) = "000" Then Maskarray(i) = "0"
                    Next
                    Mask2(0) = Maskarray(0) & "." & Maskarray(1) & "." & Maskarray(2) & "." & Maskarray(3)

                    If IsSafeAddressText(IPaddress2(0)) AndAlso IsSafeAddressText(Mask2(0)) Then
                        Shell("cmd.exe /C netsh interface ip set address ""Lan2"" static " & IPaddress2(0) & " " & Mask2(0), AppWinStyle.MinimizedFocus)
                    End If
                Case True
                    Shell("cmd.exe /C netsh interface ip set address ""Lan2"" dhcp", AppWinStyle.MinimizedFocus)
            End Select
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Asks WMI to rename this computer to DNSHostName, addressing the Win32_ComputerSystem
    ''' instance on the local host by its current name. Errors from the Rename call are ignored, and
    ''' Windows applies a rename only after a restart.
    ''' </summary>
    Public Sub setNewDnsHostName()
        Dim WMIpath As New Management.ManagementPath
        WMIpath.Server = System.Net.Dns.GetHostName()
        WMIpath.NamespacePath = "root\CIMV2"
        ' The key value is the current host name, e.g. Win32_Computersystem.Name='HOST1'.
        WMIpath.RelativePath = "Win32_Computersystem.Name='" + WMIpath.Server + "'"

        Dim WMIObj As New Management.ManagementObject(WMIpath)


        Try
            Dim args As Object() = New Object() {DNSHostName}
            WMIObj.InvokeMethod("Rename", args)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Makes the alternate value the logon shell, then kills every process named explorer, and
    ''' records the state in Menu.isWindowsUnlocked.
    ''' </summary>
    Public Sub LockWindows()
        DalneLio.Status.ExplorerIsON(False)
        Dim processlist() As Process = Process.GetProcesses
        For Each process As Process In processlist
            If ProcessNameOf(process) = "explorer" Then
                process.Kill()
            End If
        Next

        Menu.isWindowsUnlocked = False
    End Sub

    ''' <summary>
    ''' Points the logon shell at explorer.exe, starts explorer, waits one second and then restores
    ''' the alternate shell value, so the next logon starts the alternate shell again.
    ''' </summary>
    Public Sub UnlockWindows()
        ExplorerIsON(True)
        System.Diagnostics.Process.Start("explorer.exe")
        Menu.isWindowsUnlocked = True
        ' The pause keeps the Shell value at explorer.exe while the new process starts, before the
        ' value is switched back.
        System.Threading.Thread.Sleep(1000)
        ExplorerIsON(False)
    End Sub

    ''' <summary>
    ''' True sets the default sound of the current default event scheme to the system Ding file;
    ''' False stores an empty path instead.
    ''' </summary>
    Public Sub WindowsDingSound(ByVal value As Boolean)
        Dim regCurrentUser As Microsoft.Win32.RegistryKey
        regCurrentUser = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("AppEvents\Schemes\Apps\.Default\.Default\.Current", True)
        If value Then
            Dim winding As String = "C:\Windows\media\Windows Ding.wav"
            ' Passing an empty name writes the default value of the key.
            regCurrentUser.SetValue("", winding)
        Else
            regCurrentUser.SetValue("", "")
        End If
        regCurrentUser.Close()
    End Sub

    ''' <summary>
    ''' True writes OpenAtLogon 0 and False writes 1, so the stored value is the inverse of the
    ''' argument.
    ''' </summary>
    Public Sub Windows8StartToDesktop(ByVal value As Boolean)
        Dim regCurrentUser As Microsoft.Win32.RegistryKey
        regCurrentUser = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\StartPage", True)
        If value Then
            regCurrentUser.SetValue("OpenAtLogon", 0)
        Else
            regCurrentUser.SetValue("OpenAtLogon", 1)
        End If
        regCurrentUser.Close()
    End Sub

    ''' <summary>
    ''' Writes the fixed StuckRects2 Settings bytes on every call, whatever the value, then sets the
    ''' Winlogon Shell value to explorer.exe for True and to Launch_PB for False. Opening the
    ''' LocalMachine key for writing needs administrative rights.
    ''' </summary>
    Public Sub ExplorerIsON(ByVal value As Boolean)
        Dim regLocalMachine As Microsoft.Win32.RegistryKey
        regLocalMachine = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\Winlogon", True)

        Dim regCurrentUser As Microsoft.Win32.RegistryKey
        regCurrentUser = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Explorer\StuckRects2", True)
        Dim binaryData() As Byte = {&H28, 0, 0, 0, &HFF, &HFF, &HFF, &HFF, 0, 0, 0, 0, 3, 0, 0, 0, &H22, 0, 0, 0, &H20, 0, 0, 0, &HFE, &HFF, &HFF, &HFF, &HE2, 2, 0, 0, 2, 4, 0, 0, 2, 3, 0, 0}

        regCurrentUser.SetValue("Settings", binaryData)
        regCurrentUser.Close()


        If Not value Then
            regLocalMachine.SetValue("Shell", "Launch_PB")
        Else
            If value Then
                regLocalMachine.SetValue("Shell", "explorer.exe")
            End If
        End If
        regLocalMachine.Close()
    End Sub

    ''' <summary>
    ''' Updates LastTestPatternID and calls ReadWriteSettings.WriteAutoStartConfig before drawing
    ''' anything. Ids 0 to 9 pick a pattern; a higher id is still stored but draws nothing.
    ''' </summary>
    Public Sub setbackground(ByVal id As Byte)
        LastTestPatternID = id
        ReadWriteSettings.WriteAutoStartConfig()
        Select Case id
            Case 0
                Testpattern.createpattern_PixelRasterHigh()
            Case 1
                Testpattern.createpattern_Calibrate()
            Case 2
                Testpattern.createpattern_Geometry()
            Case 3
                Testpattern.createpattern_Phase()
            Case 4
                Testpattern.createpattern_ColourBars()
            Case 5
                Testpattern.createpattern_Gradients()
            Case 6
                Testpattern.createpattern_Grayscale()
            Case 7
                Testpattern.createpattern_Logo()
            Case 8
                Testpattern.createpattern0()
            Case 9
                Testpattern.createpattern9()
        End Select
    End Sub

    ''' <summary>
    ''' Copies the two files from the OEM folder beside the executable into the system directory,
    ''' overwriting any existing copies. A failure on the first copy skips the second, and every
    ''' failure is ignored.
    ''' </summary>
    Public Sub SetOemInfo()
        Try
            My.Computer.FileSystem.CopyFile(Windows.Forms.Application.StartupPath & "\OEM\oemlogo.bmp",
                                            "C:\WINDOWS\system32\oemlogo.bmp", True)
            My.Computer.FileSystem.CopyFile(Windows.Forms.Application.StartupPath & "\OEM\oeminfo.ini",
                         "C:\WINDOWS\system32\oeminfo.ini", True)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub StartApp(ByVal Name As String)
        If Name = "Master" Then
        End If
        If Name = "Client" Then
        End If
    End Sub
    ''' <summary>
    ''' Builds creationDir\shortcutName.lnk through the WSH COM object. It returns True once Save
    ''' succeeds and False on any exception, such as a missing folder.
    ''' </summary>
    Public Function CreateShortCut(shortcutName As String, creationDir As String, targetFullpath As String, workingDir As String, arguments As String) As Boolean
        Try

            'Create the WshShell object.
            Dim wshell As IWshRuntimeLibrary.WshShell = New IWshRuntimeLibrary.WshShell
            Dim wShortcut As IWshRuntimeLibrary.IWshShortcut

            wShortcut = CType(wshell.CreateShortcut(creationDir & "\" & shortcutName & ".lnk"), IWshRuntimeLibrary.IWshShortcut)

            wShortcut.TargetPath = targetFullpath
            ' Window style 1 is the normal window.
            wShortcut.WindowStyle = 1S
            wShortcut.Description = shortcutName
            wShortcut.WorkingDirectory = workingDir
            ' Arguments stays unset when the text is empty.
            If arguments <> "" Then
                wShortcut.Arguments = arguments
            End If
            wShortcut.Save()

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds the first process with the first checked name; if one exists, it maximises and focuses
    ''' that window by its title and sends a key sequence. The client-named process is tried only
    ''' when no such process runs, and it uses SendKeysToWindow.ClientToFullScreen instead.
    ''' </summary>
    Public Function PBWindowedToFullScreen() As Boolean
        Dim FormCaption As String = ""
        Dim IsProcessRunning As Boolean = False
        Dim processlist() As Process = Process.GetProcesses
        For Each process As Process In processlist
            If ProcessNameOf(process) = "PandorasBox" Then
                FormCaption = process.MainWindowTitle
                IsProcessRunning = True
                Exit For
            End If
        Next
        If IsProcessRunning Then
            ' An empty title means the process has no main window; the method then returns False
            ' without trying the client process.
            If FormCaption <> "" Then
                Try
                    ' The window is looked up by title twice: once for ShowWindowAsync and again
                    ' after the pause for SetForegroundWindow.
                    Dim hwnd As IntPtr = SendKeysToWindow.FindWindow(Nothing, FormCaption)
                    SendKeysToWindow.ShowWindowAsync(hwnd, 3)
                    ' The two one-second pauses give the window time to respond before the next
                    ' step, and they block the caller for about two seconds.
                    System.Threading.Thread.Sleep(1000)
                    Dim pb As Integer = SendKeysToWindow.FindWindow(Nothing, FormCaption)
                    SendKeysToWindow.SetForegroundWindow(pb)
                    System.Threading.Thread.Sleep(1000)
                    ' The four calls wrap F inside ControlKey: both False calls come first, then
                    ' the True calls in reverse order.
                    SendKeysToWindow.PressKey(Keys.ControlKey, False)
                    SendKeysToWindow.PressKey(Keys.F, False)
                    SendKeysToWindow.PressKey(Keys.F, True)
                    SendKeysToWindow.PressKey(Keys.ControlKey, True)
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End If
            Return False
        End If

        Dim IsClientProcessRunning As Boolean = False
        Dim processlistClient() As Process = Process.GetProcesses
        For Each process As Process In processlistClient
            If ProcessNameOf(process) = "PandorasBoxClient" Then
                FormCaption = process.MainWindowTitle
                IsClientProcessRunning = True
                Exit For
            End If
        Next
        If IsClientProcessRunning Then
            If FormCaption <> "" Then
                Try
                    Dim hwnd As IntPtr = SendKeysToWindow.FindWindow(Nothing, FormCaption)
                    SendKeysToWindow.ShowWindowAsync(hwnd, 3)
                    System.Threading.Thread.Sleep(1000)
                    Dim pb As Integer = SendKeysToWindow.FindWindow(Nothing, FormCaption)
                    SendKeysToWindow.SetForegroundWindow(pb)
                    System.Threading.Thread.Sleep(1000)
                    SendKeysToWindow.ClientToFullScreen(FormCaption)
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End If
        End If
        Return False
    End Function


    Public Function GetMachineType() As String
        If SystemInformation.PowerStatus.BatteryChargeStatus <> BatteryChargeStatus.NoSystemBattery Then
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Returns one labelled line per property for each Win32_BaseBoard instance, all concatenated,
    ''' and an empty string when the query finds none. A null property prints as an empty value
    ''' after its label.
    ''' </summary>
    Public Function GetMainBoardInfo() As String
        Dim Info As System.Management.ManagementObject

        Dim query As String = "SELECT * FROM Win32_BaseBoard"
        Dim scope As System.Management.ManagementScope
        scope = New System.Management.ManagementScope("root\cimv2")
        Dim objectQuery As System.Management.SelectQuery = New System.Management.SelectQuery(query)
        Dim objectSearcher As System.Management.ManagementObjectSearcher = New System.Management.ManagementObjectSearcher(scope, objectQuery)
        Dim objectCollection As System.Management.ManagementObjectCollection = objectSearcher.Get()
        Dim BaseBoardInfo As String = ""
        For Each Info In objectCollection
            BaseBoardInfo = BaseBoardInfo & "Caption: " & Info("Caption") & vbCrLf
            BaseBoardInfo = BaseBoardInfo & "Manufacturer: " & Info("Manufacturer") & vbCrLf
            BaseBoardInfo = BaseBoardInfo & "Model: " & Info("Model") & vbCrLf
            BaseBoardInfo = BaseBoardInfo & "Name: " & Info("Name") & vbCrLf
            BaseBoardInfo = BaseBoardInfo & "Description: " & Info("Description") & vbCrLf
            BaseBoardInfo = BaseBoardInfo & "Product: " & Info("Product") & vbCrLf
            BaseBoardInfo = BaseBoardInfo & "PartNumber: " & Info("PartNumber") & vbCrLf
            BaseBoardInfo = BaseBoardInfo & "Version: " & Info("Version") & vbCrLf
            BaseBoardInfo = BaseBoardInfo & "Status: " & Info("Status") & vbCrLf

        Next
        Console.WriteLine(BaseBoardInfo)
        Return BaseBoardInfo
    End Function
    ''' <summary>
    ''' Reads Win32_ComputerSystem; when there are several instances, the last one's values win.
    ''' isLaptop is set when PCSystemType is 2, the mobile type, and the method returns True
    ''' whenever it completes.
    ''' </summary>
    Public Function GetLocalComputerInfo(ByRef isLaptop As Boolean) As Boolean
        Dim Info As System.Management.ManagementObject

        Dim query As String = "SELECT * FROM Win32_ComputerSystem"
        Dim scope As System.Management.ManagementScope
        scope = New System.Management.ManagementScope("root\cimv2")
        Dim objectQuery As System.Management.SelectQuery = New System.Management.SelectQuery(query)
        Dim objectSearcher As System.Management.ManagementObjectSearcher = New System.Management.ManagementObjectSearcher(scope, objectQuery)
        Dim objectCollection As System.Management.ManagementObjectCollection = objectSearcher.Get()
        Dim Computername As String = ""
        Dim ComputerManufacturer As String = ""
        Dim ComputerModel As String = ""
        Dim Domain As String = ""
        Dim ComputerType As String = ""
        Dim User As String = ""

        For Each Info In objectCollection
            Domain = CStr(Info("Domain"))
            Computername = CStr(Info("Name"))

            ComputerType = CStr(Info("PCSystemType"))
            ComputerManufacturer = CStr(Info("Manufacturer"))
            ComputerModel = CStr(Info("Model"))
            User = CStr(Info("UserName"))
        Next
        Console.WriteLine(Domain)
        Console.WriteLine(Computername)
        Console.WriteLine(ComputerType)
        Console.WriteLine(ComputerManufacturer)
        Console.WriteLine(ComputerModel)
        Console.WriteLine(User)
        ' ComputerType holds PCSystemType as a string and is converted for this numeric
        ' comparison.
        If ComputerType = 2 Then
            isLaptop = True
        Else
            isLaptop = False
        End If
        Return True
    End Function


    ''' <summary>
    ''' Returns 'Master' or 'Client' followed by ' F' for full screen or ' W' for windowed, 'None'
    ''' when neither process runs, or 'Undefined' when the log gives no answer. An error keeps the
    ''' value reached so far.
    ''' </summary>
    Public Function GetCurrentPBMode() As String
        Dim PBMode As Object = "None"
        Try
            Dim processlist() As Process = Process.GetProcesses
            For Each process As Process In processlist
                ' Every process is scanned; if both run, whichever appears later in the process
                ' list sets the mode.
                If ProcessNameOf(process) = "PandorasBox" Then
                    PBMode = "Master"
                End If

                If ProcessNameOf(process) = "PandorasBoxClient" Then
                    PBMode = "Client"
                End If
            Next
            If Not PBMode = "None" Then
                Select Case GetFullScreenState()
                    Case FullScreenStates.FullScreen
                        PBMode &= " F"
                    ' GetFullScreenState takes its own process snapshot, so it can report None if
                    ' the process ended between the two scans.
                    Case FullScreenStates.None
                        PBMode = "None"
                    Case FullScreenStates.Undefined
                        PBMode = "Undefined"
                    Case FullScreenStates.Windowed
                        PBMode &= " W"
                End Select
            End If
        Catch ex As Exception
        End Try
        Return PBMode
    End Function

    Public Enum FullScreenStates
        FullScreen
        Windowed
        None
        Undefined
    End Enum
    ''' <summary>
    ''' Infers the engine's display state from its log file, not from its window.
    ''' </summary>
    Public Function GetFullScreenState() As FullScreenStates
        Dim FullScreenState As FullScreenStates = FullScreenStates.Undefined

        Dim PBPath As String = ""
        Dim PBHasRun As Boolean = False
        Try
            Dim processlist() As Process = Process.GetProcesses
            For Each process As Process In processlist
                If ProcessNameOf(process) = "PandorasBox" Then
                    ' Modules(0) gives the executable path; if reading it throws, the exception is
                    ' swallowed and PBHasRun stays False for this name.
                    PBPath = process.Modules(0).FileName
                    PBHasRun = True
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
        Try

            ' The client check runs even after a master match, so a running client's path takes
            ' precedence.
            Dim processlist() As Process = Process.GetProcesses
            For Each process As Process In processlist
                If ProcessNameOf(process) = "PandorasBoxClient" Then
                    PBPath = process.Modules(0).FileName
                    PBHasRun = True
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try

        If Not PBHasRun Then
            Return FullScreenStates.None
        End If

        Try
            ' The log is read from logs\engine_log.txt in the executable's folder.
            Dim eLog As String = System.IO.Path.GetDirectoryName(PBPath)

            eLog &= "\logs\engine_log.txt"

            Dim file As System.IO.StreamReader
            file = My.Computer.FileSystem.OpenTextFileReader(eLog)
            ' The whole log is loaded, and the lines are scanned from the end so that the most
            ' recent of the three markers decides.
            Dim lines() As String = file.ReadToEnd.Split(vbCrLf)
            file.Close()

            Dim checkstr As String = ""
            ' Example: a log ending with 'engine initialized', 'enter fullscreen', 'leave
            ' fullscreen' gives Windowed, while one ending with 'enter fullscreen' gives
            ' FullScreen. With no marker at all, the result stays Undefined.
            For i As Integer = lines.Length - 1 To 0 Step -1
                checkstr = lines(i)
                If checkstr.ToLower.Contains("enter fullscreen") Then
                    FullScreenState = FullScreenStates.FullScreen
                    Exit For
                ElseIf checkstr.ToLower.Contains("leave fullscreen") Then
                    FullScreenState = FullScreenStates.Windowed
                    Exit For
                ElseIf checkstr.ToLower.Contains("engine initialized") Then
                    FullScreenState = FullScreenStates.Windowed
                    Exit For
                End If
            Next

        Catch ex As Exception
            ' A missing or unreadable log gives Undefined.
            Return FullScreenStates.Undefined
        End Try

        Return FullScreenState

    End Function

    ''' <summary>
    ''' Needs GetIPlist to have filled IPAdapterNameList and IPList. A known adapter name yields its
    ''' first IPv4, and an unknown or empty name yields IPList(0), which throws if IPList is empty.
    ''' NicAdr is set only when the text parses, so an adapter without an address leaves it as
    ''' passed in.
    ''' </summary>
    Public Sub GetAdapterIp(ByVal NicAdapterName As String, ByRef NicIP As String, ByRef NicAdr As System.Net.IPAddress)

        If NicAdapterName <> "" Then

            If IPAdapterNameList.Contains(NicAdapterName) Then
                NicIP = DirectCast(IPAdapterNameList.Item(NicAdapterName), NetworkAdapter).IPv4
                Try
                    NicAdr = System.Net.IPAddress.Parse(NicIP)
                Catch ex As Exception
                End Try
            Else
                NicIP = IPList(0)
                Try
                    NicAdr = System.Net.IPAddress.Parse(NicIP)
                Catch ex As Exception
                End Try
            End If
        Else
            NicIP = IPList(0)
            Try
                NicAdr = System.Net.IPAddress.Parse(NicIP)
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds all five collections: adapters come from the .NET interfaces keyed by MAC and are
    ''' enriched from WMI, then indexed by IPv4 and by name. A loopback pseudo-adapter is added, and
    ''' IPList is filled from DNS.
    ''' </summary>
    Public Sub GetIPlist()
        Dim IPAdapter As NetworkAdapter

        Dim wmiMac As String
        Dim nicconfigs As System.Net.NetworkInformation.NetworkInterface()
        Try
            nicconfigs = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            ' The collections are cleared only after enumeration succeeds; if
            ' GetAllNetworkInterfaces throws, the earlier contents stay and the method returns.
            IPList.Clear()
            IPAdapterList.Clear()
            IPAdapterMacList.Clear()
            IPAdapterIPv4List.Clear()
            IPAdapterNameList.Clear()
            Dim nic As System.Net.NetworkInformation.NetworkInterface
            For Each nic In nicconfigs
                Try
                    ' Tunnel and loopback interfaces are skipped, as are those without IPv4
                    ' support.
                    If nic.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Tunnel And
                        nic.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback Then
                        If nic.Supports(System.Net.NetworkInformation.NetworkInterfaceComponent.IPv4) Then

                            IPAdapter = New NetworkAdapter
                            IPAdapter.Name = nic.Name
                            IPAdapter.Description = nic.Description
                            IPAdapter.MacAddress = nic.GetPhysicalAddress().ToString
                            ' A second adapter with the same MAC makes Add throw on the duplicate
                            ' key; the per-interface Catch drops it, so the first adapter is kept.
                            IPAdapterMacList.Add(IPAdapter, IPAdapter.MacAddress)

                        End If
                    End If
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
            Return
        End Try

        Dim oMc As New Management.ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim oMoc As Management.ManagementObjectCollection = oMc.GetInstances

        Dim sMac As String

        For Each mo As Management.ManagementObject In oMoc
            wmiMac = CStr(mo.Item("MacAddress"))
            If Not wmiMac Is Nothing Then
                Dim aryMac() As String = Split(wmiMac, ":")
                Dim sTmp As New Text.StringBuilder
                For i = 0 To aryMac.Length - 1
                    sTmp.Append(aryMac(i))
                Next
                sMac = sTmp.ToString
                ' Collection keys are compared without regard to case.
                If IPAdapterMacList.Contains(sMac) Then

                    Dim ipEnabled As Boolean
                    ipEnabled = CBool(mo.Item("IPEnabled"))


                    ' An adapter whose configuration has IP disabled keeps only its name,
                    ' description and MAC, so it stays out of the IPv4 index.
                    If Not ipEnabled Then Continue For

                    DirectCast(IPAdapterMacList.Item(sMac), NetworkAdapter).Caption = CStr(mo.Item("Caption"))
                    DirectCast(IPAdapterMacList.Item(sMac), NetworkAdapter).DHCPEnabled = CBool(mo.Item("DHCPEnabled"))
                    If CType(mo.Item("IPAddress"), String()) IsNot Nothing Then
                        Dim ips() As String = CType(mo.Item("IPAddress"), String())
                        ' Only the first address of the adapter is kept, and below only the first
                        ' subnet.
                        DirectCast(IPAdapterMacList.Item(sMac), NetworkAdapter).IPv4 = ips(0)
                    End If
                    If CType(mo.Item("IPSubnet"), String()) IsNot Nothing Then
                        Dim sn() As String = CType(mo.Item("IPSubnet"), String())
                        DirectCast(IPAdapterMacList.Item(sMac), NetworkAdapter).SubnetMask = sn(0)
                    End If

                End If

            End If

        Next
        ' Enumerating the Collection yields entries in insertion order, so a shared IPv4 goes to
        ' the first adapter enumerated.
        For Each entry As NetworkAdapter In IPAdapterMacList
            If entry.IPv4 <> "" Then
                If Not IPAdapterIPv4List.Contains(entry.IPv4) Then
                    IPAdapterIPv4List.Add(entry, entry.IPv4)
                End If
            End If
            If entry.Name <> "" Then
                If Not IPAdapterNameList.Contains(entry.Name) Then
                    IPAdapterNameList.Add(entry, entry.Name)
                End If
                If Not IPAdapterList.Contains(entry.Name) Then
                    IPAdapterList.Add(entry.Name)
                End If
            End If
        Next
        Dim IPAdapterLB As New NetworkAdapter
        IPAdapterLB.Name = "Loopback Adapter"
        IPAdapterLB.IPv4 = "127.0.0.1"
        If Not IPAdapterIPv4List.Contains("127.0.0.1") Then
            IPAdapterIPv4List.Add(IPAdapterLB, "127.0.0.1")
        End If
        If Not IPAdapterNameList.Contains("Loopback Adapter") Then
            IPAdapterNameList.Add(IPAdapterLB, "Loopback Adapter")
        End If
        If Not IPAdapterList.Contains("Loopback Adapter") Then
            IPAdapterList.Add("Loopback Adapter")
        End If

        Try
            ' GetHostEntry is called again on each access; if it throws, IPList keeps the
            ' addresses added so far and lacks the closing 127.0.0.1.
            Console.WriteLine(Net.Dns.GetHostEntry(My.Computer.Name).AddressList.Length)
            Dim i As Integer
            For i = 0 To Net.Dns.GetHostEntry(My.Computer.Name).AddressList.Length - 1
                If Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i).AddressFamily <> System.Net.Sockets.AddressFamily.InterNetworkV6 Then

                    IPList.Add(Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i).ToString)
                    Console.WriteLine(Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i).ToString)
                End If
            Next
            IPList.Add("127.0.0.1")
        Catch ex As Exception
        End Try
    End Sub

End Module
