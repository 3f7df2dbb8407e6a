Imports System.Net

Imports System.Net.Sockets
Imports RalreTia
Imports System.Reflection
Imports AxWBOCXLib
Imports System.Text
Imports System.Net.NetworkInformation
Imports System.Management
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices

Public Class MainProg

    ''' <summary>
    ''' Keyed by user name and holding UserInfo objects. Every FTP event handler below looks up the
    ''' session's user name here and compares the stored Password. VB Collection keys match without
    ''' regard to case, so "ALICE" finds the entry added as "alice", while the password comparison
    ''' with = is case-sensitive.
    ''' </summary>
    Public UserCollection As New Collection

    ''' <summary>
    ''' Address handed to Start. StartFTPServer overwrites it with LocalIPString on each start, so
    ''' any value set before that is replaced.
    ''' </summary>
    Public FTPIPString As String = "(Any)"
    Public FTPPort As Integer = 21
    Public FTPRoot As String = "C:\welnoza"
    ''' <summary>
    ''' Keeps "(Any)" when GetLocalIP throws; if the host has no non-IPv6 address, it keeps whatever
    ''' value it had before.
    ''' </summary>
    Public LocalIPString As String = "(Any)"
    Private LocalIP As IPAddress
    Private isMultiUser As Boolean = True

    ''' <summary>
    ''' Skinning control that is created here but only added to the form and configured in
    ''' Form1_Load.
    ''' </summary>
    Public Dskin As New AxWBOCXLib.AxWbocx

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below bind to it. It is created in Form1_Load
    ''' rather than here, so that its license key can be set before CreateControl.
    ''' </summary>
    Dim WithEvents AxSecureFtpServer1 As AxRalreTia.AxSecureFtpServer 'ActiveX Secure FTP Server
    Const SERIAL_NUMBER As String = "YOUR-SERIAL-NUMBER" 'ActiveX Secure FTP Server Serial Number

    Public ConfigDialog As New Configuration
    ''' <summary>
    ''' Read after LoadSettings in Form1_Load to decide whether to start the server. StartFTPServer
    ''' and StopFTPServer set it before calling SaveSettings.
    ''' </summary>
    Public FTPServerStarted As Boolean = False

    ''' <summary>
    ''' IPList holds address strings from the host's DNS entry plus 127.0.0.1. The other four lists
    ''' are adapter data built by GetIPlist, which clears all five before rebuilding them.
    ''' </summary>
    Public IPList As New ArrayList
    Public IPAdapterList As New ArrayList
    ''' <summary>
    ''' NetworkAdapter objects keyed by MAC address (hex digits without separators) when the MAC is
    ''' non-empty and unique, and unkeyed otherwise.
    ''' </summary>
    Public IPAdapterMacList As New Collection
    ''' <summary>
    ''' Index collections keyed by IPv4 string and by adapter name, so the first adapter seen for
    ''' each key wins.
    ''' </summary>
    Public IPAdapterIPv4List As New Collection
    Public IPAdapterNameList As New Collection

#Region "Form Load"
    ''' <summary>
    ''' Order matters here: skin first, then the FTP control, then network data, then settings.
    ''' StartFTPServer needs AxSecureFtpServer1 to exist and copies LocalIPString, so both must be
    ''' set before the optional start at the end.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' licenseKey is a non-public instance field of AxHost. Setting it by reflection before the
        ' control is created supplies the runtime license to an ActiveX control that is built from
        ' code. The ?. skips the call if the field is not found.
        Dim k As FieldInfo = GetType(System.Windows.Forms.AxHost).GetField("licenseKey", BindingFlags.NonPublic Or BindingFlags.Instance)
        k?.SetValue(Dskin, "YOUR-WINDOWBLINDS-LICENSE-KEY")

        Dskin.Name = "Dskin"
        Me.Controls.Add(Dskin)
        Dskin.SetWbHelp2Loc(Application.StartupPath & "\Skin")
        Dskin.SetRootPathStr(Application.StartupPath & "\Skin")

        ' The skin file path is resolved against the root path set just above.
        Dskin.LoadUIS("PB_Dark\\PB_Dark.uis")
        If My.Computer.Info.OSFullName.Contains("Windows XP") = True Then Dskin.UxThemeEmulation(True)
        Dskin.ForceSystemColours(True)
        Dskin.SetVersionExpected(107)
        Dskin.SetVersionExpected(139)
        Dskin.SkinAllThreads()
        Dskin.InitWB()
        ' Applies the loaded skin to this form's window, after InitWB has run.
        Dskin.DoWindow(Me.Handle)

        AxSecureFtpServer1 = New AxRalreTia.AxSecureFtpServer
        Dim ValueZ As FieldInfo = GetType(System.Windows.Forms.AxHost).GetField("licenseKey", BindingFlags.NonPublic Or BindingFlags.Instance)
        ValueZ?.SetValue(AxSecureFtpServer1, SERIAL_NUMBER)
        ' CreateControl creates the underlying ActiveX instance even though this control is never
        ' added to the form's Controls.
        AxSecureFtpServer1.CreateControl()

        GetLocalIP()
        GetIPlist()
        ' The collection is emptied before LoadSettings fills it, because Collection.Add throws on
        ' a duplicate key.
        UserCollection.Clear()
        LoadSettings()


        If FTPServerStarted = True Then StartFTPServer()

    End Sub
#End Region


    Public Sub GetLocalIP()
        Try
            Dim i As Integer
            For i = 0 To System.Net.Dns.GetHostEntry(My.Computer.Name).AddressList.Length - 1
                If Not System.Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i).AddressFamily = Sockets.AddressFamily.InterNetworkV6 Then
                    LocalIP = System.Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i)
                    LocalIPString = LocalIP.ToString
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' Any lookup failure falls back to "(Any)", so StartFTPServer still has a string to
            ' pass.
            LocalIPString = "(Any)"
        End Try
    End Sub

#Region "Close Form"
    ''' <summary>
    ''' The tray icon is hidden so it does not stay in the notification area after exit, and
    ''' settings are saved on every close path.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        NotifyIcon.Visible = False
        SaveSettings()
    End Sub
#End Region

#Region "Notification Icon Menu"
    Private Sub StartFTPServerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartFTPServerToolStripMenuItem.Click
        StartFTPServer()
    End Sub
    Private Sub StopFTPServerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopFTPServerToolStripMenuItem.Click
        StopFTPServer()
    End Sub
    Private Sub ConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurationToolStripMenuItem.Click
        ' Places the dialog so that its bottom-right corner sits at the cursor, using the size of
        ' the Configuration default instance. For example, a cursor at (1800,1050) and a size of
        ' 300x200 give a location of (1500,850).
        ConfigDialog.Location = New Point(Cursor.Position.X - Configuration.Size.Width, Cursor.Position.Y - Configuration.Size.Height)
        ConfigDialog.Show()
    End Sub
    Private Sub ExitToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Settings are saved here and again by Form1_FormClosing once Close runs.
        SaveSettings()
        Me.Close()
    End Sub
#End Region

    Private Sub Main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Hides the main form as soon as it first appears, so the program is driven from the
        ' notification icon menu.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' If Stop throws, the flag and the checkbox keep their values because they are inside the Try.
    ''' SaveSettings runs either way.
    ''' </summary>
    Public Sub StopFTPServer()
        Try
            AxSecureFtpServer1.Stop()
            FTPServerStarted = False
            ConfigDialog.cbxEnabled.Checked = False

        Catch
        End Try
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Sets the component's options and then starts it. On failure, FTPServerStarted keeps its
    ''' previous value, the error goes to the console and a message box, and SaveSettings still
    ''' runs.
    ''' </summary>
    Public Sub StartFTPServer()
        Try
            AxSecureFtpServer1.Authentication = RalreTia.AuthenticationTypeConstants.Normal
            AxSecureFtpServer1.Protocol = RalreTia.ProtocolConstants.Both
            AxSecureFtpServer1.LogDirectory = ""
            AxSecureFtpServer1.RestartAllowed = True
            AxSecureFtpServer1.ClientAuthentication = False
            AxSecureFtpServer1.MaxIdleTime = 15
            AxSecureFtpServer1.WelcomeMessage = "ELDALIA FTP Connect"
            AxSecureFtpServer1.QuitMessage = "ELDALIA FTP Disconnect"
            AxSecureFtpServer1.EndEvent = True
            ' The bind address comes from GetLocalIP each time, so a value loaded into FTPIPString
            ' is not the one that gets used.
            FTPIPString = LocalIPString
            AxSecureFtpServer1.Start(FTPRoot, FTPPort, FTPIPString, 0)

            ' Reached only when Start did not throw.
            FTPServerStarted = True
            ConfigDialog.cbxEnabled.Checked = True

        Catch ex As Exception
            Console.Write(ex.ToString)
            MyMessageBox.Show(ex.Message, "FTP Server could not be started", MyMessageBox.Mode.Ok)
        End Try
        SaveSettings()
    End Sub

#Region "User Login"
    ''' <summary>
    ''' Rejects a login by setting Session.User to Nothing in three cases: a null password, an
    ''' unknown name, or a password that does not match. On success, a non-empty UserDirectory
    ''' becomes the session's starting path; an empty one leaves the default path.
    ''' </summary>
    Private Sub AxSecureFtpServer1_Login(ByVal sender As Object, ByVal e As AxRalreTia._ISecureFtpServerEvents_LoginEvent) Handles AxSecureFtpServer1.Login
        Dim CheckUsername As String = e.request.Session.User.Name
        Dim CheckPassword As String = e.request.Session.User.Password

        If CheckPassword Is Nothing = False Then 'Don't allow the user to login if the password is null.
            If UserCollection.Contains(CheckUsername) = True Then 'Is the username known to us?
                If CType(UserCollection(CheckUsername), UserInfo).Password = CheckPassword Then 'Is the password correct?
                    If CType(UserCollection(CheckUsername), UserInfo).UserDirectory <> "" Then 'Set User directory
                        e.request.Session.User.CurrentPath = CType(UserCollection(CheckUsername), UserInfo).UserDirectory
                    End If
                Else
                    e.request.Session.User = Nothing 'Password is incorrect, disconnect user.
                End If
            Else
                e.request.Session.User = Nothing 'Unknown user, disconnect user.
            End If
        Else
            e.request.Session.User = Nothing 'Don't allow the user to login if the password is null.
        End If
        ' Updated after every login attempt, rejected ones included, and shows the count without
        ' the minus one used in Logout and SessionEnd.
        ConfigDialog.lblSCount.Text = AxSecureFtpServer1.Sessions.Count

    End Sub
#End Region

#Region "FTP ChangeDirectory Filter"
    ''' <summary>
    ''' Returns 550 when the user is unknown or the stored password no longer matches. For a user
    ''' with a UserDirectory, it also returns 550 when the current path is outside that directory or
    ''' exactly at its root. Otherwise the response is left untouched.
    ''' </summary>
    Private Sub AxSecureFtpServer1_ChangeDirectoryUp(ByVal sender As Object, ByVal e As AxRalreTia._ISecureFtpServerEvents_ChangeDirectoryUpEvent) Handles AxSecureFtpServer1.ChangeDirectoryUp
        Dim CheckUsername As String = e.request.Session.User.Name
        Dim CheckPassword As String = e.request.Session.User.Password

        If UserCollection.Contains(CheckUsername) = True Then
            If CType(UserCollection(CheckUsername), UserInfo).Password = CheckPassword Then
                If CType(UserCollection(CheckUsername), UserInfo).UserDirectory <> "" Then
                    'Prevent them from going above the Users directory
                    Dim CurrentPath As String = e.request.Session.User.CurrentPath
                    ' With checksamedir True, being exactly at the root counts as not allowed. For
                    ' example, with UserDirectory "C:\ftp\bob", a CurrentPath of "C:\ftp\bob\"
                    ' gives False and a 550, while "C:\ftp\bob\docs" gives True.
                    If Not PathStartWith(CurrentPath, CType(UserCollection(CheckUsername), UserInfo).UserDirectory, True) Then
                        e.response.Status = 550
                        e.response.StatusText = "No permissions to access the FTP root"
                    End If
                End If
            Else
                'Password is incorrect.
                e.response.Status = 550
                e.response.StatusText = "No permissions to access the FTP root"
            End If
        Else
            'Unknown User
            e.response.Status = 550
            e.response.StatusText = "No permissions to access the FTP root"
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Compares characters one at a time, so the match is case-sensitive: "c:\FTP" does not start
    ''' with "C:\ftp". It returns False when currentpath is shorter than startstring. An empty
    ''' startstring runs no loop and yields True, unless the same-directory check applies.
    ''' </summary>
    Public Function PathStartWith(ByVal currentpath As String, ByVal startstring As String, Optional ByVal checksamedir As Boolean = False) As Boolean
        Dim RetVal As Boolean = True
        If currentpath.Length >= startstring.Length Then
            Dim i As Integer
            For i = 0 To startstring.Length - 1
                If Not currentpath.Chars(i) = startstring.Chars(i) Then
                    RetVal = False
                    Exit For
                End If
            Next
        Else
            RetVal = False
        End If

        ' Turns an exact match of startstring plus a trailing backslash into False, even though
        ' the prefix test passed.
        If checksamedir = True Then
            'Only allow the user to access the users root directory
            If currentpath = (startstring & "\") Then
                RetVal = False
            End If
        End If

        Return RetVal
    End Function

#Region "User Logout"
    Private Sub AxSecureFtpServer1_Logout(ByVal sender As Object, ByVal e As AxRalreTia._ISecureFtpServerEvents_LogoutEvent) Handles AxSecureFtpServer1.Logout
        ' Shows Sessions.Count minus one; SessionEnd uses the same adjustment.
        ConfigDialog.lblSCount.Text = AxSecureFtpServer1.Sessions.Count - 1
    End Sub
#End Region

#Region "Delete Command Filter"
    ''' <summary>
    ''' The same three-way check is used by every command filter below. An unknown user or a
    ''' mismatched password gets 550. A known user with a matching password gets 550 only when the
    ''' relevant permission flag is False.
    ''' </summary>
    Private Sub AxSecureFtpServer1_Delete(ByVal sender As Object, ByVal e As AxRalreTia._ISecureFtpServerEvents_DeleteEvent) Handles AxSecureFtpServer1.Delete
        Dim CheckUsername As String = e.request.Session.User.Name
        Dim CheckPassword As String = e.request.Session.User.Password

        If UserCollection.Contains(CheckUsername) = True Then
            If CType(UserCollection(CheckUsername), UserInfo).Password = CheckPassword Then
                If CType(UserCollection(CheckUsername), UserInfo).AllowDeleteFiles = False Then
                    e.response.Status = 550
                    e.response.StatusText = "No permission to delete files."

                End If
            Else
                'Password is incorrect.
                e.response.Status = 550
                e.response.StatusText = "No permission to delete files."
            End If
        Else
            'Unknown User
            e.response.Status = 550
            e.response.StatusText = "No permission to delete files."
        End If

    End Sub
#End Region

#Region "MakeDirectory Command Filter"
    ''' <summary>
    ''' Directory creation is governed by AllowCreateDirectories.
    ''' </summary>
    Private Sub AxSecureFtpServer1_MakeDirectory(ByVal sender As Object, ByVal e As AxRalreTia._ISecureFtpServerEvents_MakeDirectoryEvent) Handles AxSecureFtpServer1.MakeDirectory
        Dim CheckUsername As String = e.request.Session.User.Name
        Dim CheckPassword As String = e.request.Session.User.Password

        If UserCollection.Contains(CheckUsername) = True Then
            If CType(UserCollection(CheckUsername), UserInfo).Password = CheckPassword Then
                If CType(UserCollection(CheckUsername), UserInfo).AllowCreateDirectories = False Then
                    e.response.Status = 550
                    e.response.StatusText = "No permission to create directory."
                End If
            Else
                'Password is incorrect.
                e.response.Status = 550
                e.response.StatusText = "No permission to create directory."
            End If
        Else
            'Unknown User
            e.response.Status = 550
            e.response.StatusText = "No permission to create directory."
        End If

    End Sub
#End Region

#Region "RemoveDirectory Command Filter"
    ''' <summary>
    ''' Directory removal is governed by AllowDeleteFiles, the same flag as file deletion, so one
    ''' setting controls both.
    ''' </summary>
    Private Sub AxSecureFtpServer1_RemoveDirectory(ByVal sender As Object, ByVal e As AxRalreTia._ISecureFtpServerEvents_RemoveDirectoryEvent) Handles AxSecureFtpServer1.RemoveDirectory
        Dim CheckUsername As String = e.request.Session.User.Name
        Dim CheckPassword As String = e.request.Session.User.Password

        If UserCollection.Contains(CheckUsername) = True Then
            If CType(UserCollection(CheckUsername), UserInfo).Password = CheckPassword Then
                If CType(UserCollection(CheckUsername), UserInfo).AllowDeleteFiles = False Then
                    e.response.Status = 550
                    e.response.StatusText = "No permission to delete directory."
                End If
            Else
                'Password is incorrect.
                e.response.Status = 550
                e.response.StatusText = "No permission to delete directory."
            End If
        Else
            'Unknown User
            e.response.Status = 550
            e.response.StatusText = "No permission to delete directory."
        End If

    End Sub
#End Region

#Region "Rename/Move Command Filter"
    ''' <summary>
    ''' Renames and moves are governed by AllowRenameMoveFiles.
    ''' </summary>
    Private Sub AxSecureFtpServer1_Rename(ByVal sender As Object, ByVal e As AxRalreTia._ISecureFtpServerEvents_RenameEvent) Handles AxSecureFtpServer1.Rename
        Dim CheckUsername As String = e.request.Session.User.Name
        Dim CheckPassword As String = e.request.Session.User.Password

        If UserCollection.Contains(CheckUsername) = True Then
            If CType(UserCollection(CheckUsername), UserInfo).Password = CheckPassword Then
                If CType(UserCollection(CheckUsername), UserInfo).AllowRenameMoveFiles = False Then
                    e.response.Status = 550
                    e.response.StatusText = "No permission to rename or move files."
                End If
            Else
                'Password is incorrect.
                e.response.Status = 550
                e.response.StatusText = "No permission to rename or move files."
            End If
        Else
            'Unknown User
            e.response.Status = 550
            e.response.StatusText = "No permission to rename or move files."
        End If

    End Sub
#End Region

#Region "RETR Command Filter"
    ''' <summary>
    ''' Downloads are governed by AllowDownload.
    ''' </summary>
    Private Sub AxSecureFtpServer1_Retrieve(ByVal sender As Object, ByVal e As AxRalreTia._ISecureFtpServerEvents_RetrieveEvent) Handles AxSecureFtpServer1.Retrieve
        Dim CheckUsername As String = e.request.Session.User.Name
        Dim CheckPassword As String = e.request.Session.User.Password

        If UserCollection.Contains(CheckUsername) = True Then
            If CType(UserCollection(CheckUsername), UserInfo).Password = CheckPassword Then
                If CType(UserCollection(CheckUsername), UserInfo).AllowDownload = False Then
                    e.response.Status = 550
                    e.response.StatusText = "No permission to download."
                End If
            Else
                'Password is incorrect.
                e.response.Status = 550
                e.response.StatusText = "No permission to download."
            End If
        Else
            'Unknown User
            e.response.Status = 550
            e.response.StatusText = "No permission to download."
        End If

    End Sub
#End Region

#Region "STOR Command Filter"
    ''' <summary>
    ''' Uploads are governed by AllowUpload.
    ''' </summary>
    Private Sub AxSecureFtpServer1_Store(ByVal sender As Object, ByVal e As AxRalreTia._ISecureFtpServerEvents_StoreEvent) Handles AxSecureFtpServer1.Store
        Dim CheckUsername As String = e.request.Session.User.Name
        Dim CheckPassword As String = e.request.Session.User.Password

        If UserCollection.Contains(CheckUsername) = True Then
            If CType(UserCollection(CheckUsername), UserInfo).Password = CheckPassword Then
                If CType(UserCollection(CheckUsername), UserInfo).AllowUpload = False Then
                    e.response.Status = 550
                    e.response.StatusText = "No permission to upload files."
                End If
            Else
                'Password is incorrect.
                e.response.Status = 550
                e.response.StatusText = "No permission to upload files."
            End If
        Else
            'Unknown User
            e.response.Status = 550
            e.response.StatusText = "No permission to upload files."
        End If

    End Sub
#End Region

#Region "APPE Command Filter"

    ''' <summary>
    ''' Append shares AllowUpload with Store, so a user who may upload may also append.
    ''' </summary>
    Private Sub AxSecureFtpServer1_Append(ByVal sender As Object, ByVal e As AxRalreTia._ISecureFtpServerEvents_AppendEvent) Handles AxSecureFtpServer1.Append
        Dim CheckUsername As String = e.request.Session.User.Name
        Dim CheckPassword As String = e.request.Session.User.Password

        If UserCollection.Contains(CheckUsername) = True Then
            If CType(UserCollection(CheckUsername), UserInfo).Password = CheckPassword Then
                If CType(UserCollection(CheckUsername), UserInfo).AllowUpload = False Then
                    e.response.Status = 550
                    e.response.StatusText = "No permission to append to files."

                End If
            Else
                'Password is incorrect.
                e.response.Status = 550
                e.response.StatusText = "No permission to append to files."
            End If
        Else
            'Unknown User
            e.response.Status = 550
            e.response.StatusText = "No permission to append to files."
        End If

    End Sub
#End Region

#Region "Session End"
    Private Sub AxSecureFtpServer1_SessionEnd(ByVal sender As Object, ByVal e As AxRalreTia._ISecureFtpServerEvents_SessionEndEvent) Handles AxSecureFtpServer1.SessionEnd
        ' Uses the same count minus one as Logout.
        ConfigDialog.lblSCount.Text = AxSecureFtpServer1.Sessions.Count - 1
    End Sub
#End Region

#Region "IP List"
    ''' <summary>
    ''' Works in phases. It first enumerates interfaces with .NET, then fills in caption, DHCP,
    ''' address and subnet from WMI by matching MAC addresses. Next it builds the IPv4 and name
    ''' indexes, adds a loopback entry, and finally lists the host's DNS addresses in IPList.
    ''' </summary>
    Public Sub GetIPlist()

        Try
            Dim networkInterfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()

            ' Clearing first lets repeated calls rebuild the lists instead of appending
            ' duplicates, which keyed Collection.Add would reject.
            IPList.Clear()
            IPAdapterList.Clear()
            IPAdapterMacList.Clear()
            IPAdapterIPv4List.Clear()
            IPAdapterNameList.Clear()

            For Each MyCard As NetworkInterface In networkInterfaces
                Dim NetDev As NetworkAdapter
                Try
                    ' Tunnel and loopback interfaces are excluded here; a loopback entry is added
                    ' back by hand further down.
                    If Not MyCard.NetworkInterfaceType = NetworkInterfaceType.Tunnel _
                        And Not MyCard.NetworkInterfaceType = NetworkInterfaceType.Loopback Then

                        If MyCard.Supports(NetworkInterfaceComponent.IPv4) Then
                            NetDev = New NetworkAdapter
                            NetDev.Name = MyCard.Name
                            NetDev.Description = MyCard.Description
                            ' PhysicalAddress.ToString gives hex digits with no separators, such
                            ' as "001122AABBCC", which is the form the WMI pass reformats into.
                            NetDev.MacAddress = MyCard.GetPhysicalAddress.ToString
                            Dim IPv4property As IPv4InterfaceProperties = MyCard.GetIPProperties.GetIPv4Properties
                            If IPv4property Is Nothing Then
                                NetDev.Pindex = -1
                            Else
                                ' Stores the interface index in network byte order. On a
                                ' little-endian machine, index 5 becomes 83886080.
                                NetDev.Pindex = IPAddress.HostToNetworkOrder(IPv4property.Index)
                            End If
                            ' Adapters with an empty or already-seen MAC are added without a key.
                            ' They stay in the list but cannot be found by MAC in the WMI pass, so
                            ' they get no IPv4 or subnet.
                            If NetDev.MacAddress = "" OrElse IPAdapterMacList.Contains(NetDev.MacAddress) Then
                                IPAdapterMacList.Add(NetDev)
                            Else
                                IPAdapterMacList.Add(NetDev, NetDev.MacAddress)
                            End If
                        End If
                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception
            ' A failure in the enumeration itself ends the method, leaving the lists cleared and
            ' possibly partly filled.
            Exit Sub
        End Try

        Dim searcher As New _
       System.Management.ManagementClass("Win32_NetworkAdapterConfiguration")
        ' Every instance of the WMI class is returned, including adapters that were skipped above.
        ' Those are filtered out by the MAC lookup.
        Dim moc As ManagementObjectCollection = searcher.GetInstances()


        For Each mo As ManagementObject In moc
            Dim mac As String

            mac = mo("MacAddress")
            If mac Is Nothing = False Then
                'Reformat the MAC address
                Dim elements() As String = Split(mac, ":")
                Dim macfixed As New Text.StringBuilder
                For x As Integer = 0 To elements.Length - 1
                    macfixed.Append(elements(x))
                Next
                mac = macfixed.ToString

                'check if the mac address is in the collection.
                If IPAdapterMacList.Contains(mac) = True Then

                    Dim IPEnabled As Boolean = mo("IPEnabled")

                    ' Adapters that WMI reports as not IP-enabled keep only their .NET data and no
                    ' IPv4.
                    If IPEnabled = False Then

                        Continue For
                    End If
                    CType(IPAdapterMacList(mac), NetworkAdapter).Caption = mo("Caption")
                    CType(IPAdapterMacList(mac), NetworkAdapter).DHCPEnabled = mo("DHCPEnabled")
                    ' Only the first entry of the WMI address array is stored as IPv4, and
                    ' likewise only the first subnet.
                    If CType(mo("IPAddress"), String()) Is Nothing = False Then
                        Dim ips() As String = mo("IPAddress")
                        CType(IPAdapterMacList(mac), NetworkAdapter).IPv4 = ips(0)
                    End If
                    If CType(mo("IPSubnet"), String()) Is Nothing = False Then
                        Dim Subnets() As String
                        Subnets = mo("IPSubnet")
                        CType(IPAdapterMacList(mac), NetworkAdapter).SubnetMask = Subnets(0)
                    End If
                End If
            End If

        Next

        ' Builds the lookup indexes. Adapters with no IPv4 or no name are left out of the matching
        ' index, and later adapters that repeat an address or name are ignored.
        For Each adapter As NetworkAdapter In IPAdapterMacList
            If Not adapter.IPv4 = "" Then
                If IPAdapterIPv4List.Contains(adapter.IPv4) = False Then
                    IPAdapterIPv4List.Add(adapter, adapter.IPv4)
                End If
            End If
            If Not adapter.Name = "" Then
                If IPAdapterNameList.Contains(adapter.Name) = False Then
                    IPAdapterNameList.Add(adapter, adapter.Name)
                End If
                ' ArrayList.Contains compares these name strings by value, so each name appears
                ' once.
                If IPAdapterList.Contains(adapter.Name) = False Then
                    IPAdapterList.Add(adapter.Name)

                End If
            End If

        Next


        Dim loopbackAdapter As New NetworkAdapter
        loopbackAdapter.Name = "Loopback Adapter"
        loopbackAdapter.IPv4 = "127.0.0.1"

        If IPAdapterIPv4List.Contains("127.0.0.1") = False Then
            IPAdapterIPv4List.Add(loopbackAdapter, "127.0.0.1")
        End If
        If IPAdapterNameList.Contains("Loopback Adapter") = False Then
            IPAdapterNameList.Add(loopbackAdapter, "Loopback Adapter")
        End If
        If IPAdapterList.Contains("Loopback Adapter") = False Then
            IPAdapterList.Add("Loopback Adapter")
        End If



        Try
            Console.WriteLine(System.Net.Dns.GetHostEntry(My.Computer.Name).AddressList.Length)
            Dim i As Integer
            For i = 0 To System.Net.Dns.GetHostEntry(My.Computer.Name).AddressList.Length - 1
                If Not System.Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i).AddressFamily = Sockets.AddressFamily.InterNetworkV6 Then
                    IPList.Add(System.Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i).ToString)
                    Console.WriteLine(System.Net.Dns.GetHostEntry(My.Computer.Name).AddressList(i).ToString)
                End If
            Next


            ' Ensures the loopback address appears in IPList even when DNS does not report it.
            If IPList.Contains("127.0.0.1") = False Then
                IPList.Add("127.0.0.1")
            End If
        Catch ex As Exception

        End Try


    End Sub
#End Region


End Class
