''' <summary>
''' The settings behind the front-panel menu pages, read from and written through the menu
''' shell's own modules: Status (adapters, host name, disk), Nvidia (output mode), MainProg and
''' ReadWriteSettings (PB version, domain, master/client), PB_Automation (sequence 1 transport),
''' Status.setbackground (test patterns), System_Control (shutdown, restart) and LCD_coousb
''' (panel brightness and contrast).
''' </summary>
Public Class SystemConfigProvider
    Implements ISystemConfigProvider, IDisplaySettings

    ''' <summary>Pattern names in the order of the ids that Status.setbackground takes.</summary>
    Private Shared ReadOnly m_PatternNames As String() = {"PIXEL RASTER", "CALIBRATE", "GEOMETRY", "PHASE", "COLOUR BARS", "GRADIENTS", "GRAYSCALE", "LOGO", "BLACK"}
    ''' <summary>
    ''' Ids matching m_PatternNames position by position, so index i of a name is the id passed to
    ''' Status.setbackground; id 8 is skipped, so "GRAYSCALE" at index 6 gives id 6 but "BLACK" at
    ''' index 8 gives id 9.
    ''' </summary>
    Private Shared ReadOnly m_PatternIds As Byte() = {0, 1, 2, 3, 4, 5, 6, 7, 9}

    ''' <summary>
    ''' Output mode chosen by SetCurrOutputInfo and held until SaveOutputConfig applies it;
    ''' InitializeOutputConfig, SaveOutputConfig and ResetOutput clear it, and Nothing means there
    ''' is nothing to save.
    ''' </summary>
    Private m_PendingMode As String

#Region "Network"
    Public Property CurrNetworkInfo As NetworkInfo Implements INetworkConfig.CurrNetworkInfo

    ''' <summary>
    ''' Adapters 1 to 4 as Status last read them. Only Lan1 and Lan2 can be set (Status has no
    ''' setter for the others), so only they carry a "Lan" name and show in the network menu.
    ''' </summary>
    Public Property NetworkInfos As NetworkInfo() Implements INetworkConfig.NetworkInfos
        Get
            ' The four entries are built anew from Status on every read, so GetCurAdapterIndex
            ' matches adapters by AdapterName rather than by reference.
            Return {Adapter("Lan1", Status.IPaddress1, Status.Mask1, Status.DHCPenabled1),
                    Adapter("Lan2", Status.IPaddress2, Status.Mask2, Status.DHCPenabled2),
                    Adapter(Status.AdapterName3, Status.IPaddress3, Status.Mask3, Status.DHCPenabled3),
                    Adapter(Status.AdapterName4, Status.IPaddress4, Status.Mask4, Status.DHCPenabled4)}
        End Get
        Set(ByVal value As NetworkInfo())
        End Set
    End Property

    Private Shared Function Adapter(ByVal name As String, ByVal ip As String(), ByVal mask As String(), ByVal dhcp As Boolean) As NetworkInfo
        Dim address As Net.IPAddress = Nothing
        Dim subnet As Net.IPAddress = Nothing
        ' An adapter counts as connected only when it has an address list whose first entry parses
        ' as an IP address.
        Dim connected = ip IsNot Nothing AndAlso Net.IPAddress.TryParse(ip(0), address)
        If mask Is Nothing OrElse Not Net.IPAddress.TryParse(mask(0), subnet) Then subnet = Net.IPAddress.Any
        ' The last two addresses are always Any, and a Nothing name becomes "" so that name
        ' comparisons elsewhere never meet Nothing.
        Return New NetworkInfo(If(connected, address, Net.IPAddress.Any), subnet, Net.IPAddress.Any, Net.IPAddress.Any) With {
            .AdapterName = If(name, ""), .IsDHCP = dhcp, .IsConnected = connected}
    End Function

    Public Sub InitializeNetworkConfig() Implements INetworkConfig.InitializeNetworkConfig
        Status.getNetworkInfo()
    End Sub

    Public Function GetAdapterInfo() As NetworkInfo() Implements INetworkConfig.GetAdapterInfo
        Return NetworkInfos
    End Function

    Public Function GetCurAdapterIndex() As Integer Implements INetworkConfig.GetCurAdapterIndex
        ' FindIndex gives -1 when CurrNetworkInfo is Nothing or its name matches no adapter;
        ' Math.Max turns that into 0, so the menu then starts on Lan1.
        Return Math.Max(0, Array.FindIndex(NetworkInfos, Function(n) CurrNetworkInfo IsNot Nothing AndAlso n.AdapterName = CurrNetworkInfo.AdapterName))
    End Function

    Public Function GetCurrentAdapterInfo(ByVal index As Integer) As NetworkInfo Implements INetworkConfig.GetCurrentAdapterInfo
        ' index must be 0 to 3, the four adapters NetworkInfos returns.
        Return NetworkInfos(index)
    End Function

    Public Function GetHostName() As String Implements INetworkConfig.GetHostName
        ' Falls back to the name from Net.Dns when Status has not read one.
        Return If(String.IsNullOrEmpty(Status.DNSHostName), Net.Dns.GetHostName(), Status.DNSHostName)
    End Function

    Public Function SaveNetworkConfig(ByVal info As NetworkInfo) As Boolean Implements INetworkConfig.SaveNetworkConfig
        Select Case info.AdapterName
            Case "Lan1"
                Status.setNewIp1ConfigByVal(info.Ipaddress.ToString(), info.SubnetMask.ToString(), info.IsDHCP)
            Case "Lan2"
                Status.setNewIp2ConfigByVal(info.Ipaddress.ToString(), info.SubnetMask.ToString(), info.IsDHCP)
            Case Else
                Return False
        End Select
        Return True
    End Function
#End Region

#Region "Mode"
    ''' <summary>
    ''' The initializer runs when the object is built, so the MainProg settings are read then;
    ''' InitializeModeConfig reads them again.
    ''' </summary>
    Public Property CurModeInfo As ModeInfo = GetCurrentModeInfo() Implements IModeConfig.CurModeInfo

    Public Sub InitializeModeConfig() Implements IModeConfig.InitializeModeConfig
        CurModeInfo = GetCurrentModeInfo()
    End Sub

    Public Function GetCurrentModeInfo() As ModeInfo Implements IModeConfig.GetCurrentModeInfo
        Return New ModeInfo With {.Version = GetCurrentVersion(), .Domain = GetCurrentDomain(), .IsMaster = GetMode()}
    End Function

    ''' <summary>The PB version folders under the root, by name, as the mode dialog lists them.</summary>
    Public Function GetAvailableVersions() As String() Implements IModeConfig.GetAvailableVersions
        ' Refreshes Menu.VersionRoot before it is read below.
        Menu.GetVersions(Menu.cooluxlocation)
        Dim versions As New List(Of String)
        For Each v As String In Menu.VersionRoot
            ' Keeps only paths containing "Pandora" and returns their last segment, the same form
            ' GetCurrentVersion gives, so the dialog can select the current one.
            If v.Contains("Pandora") Then versions.Add(IO.Path.GetFileName(v))
        Next
        Return versions.ToArray()
    End Function

    Public Function GetCurrentVersion() As String Implements IModeConfig.GetCurrentVersion
        ' An unset system path gives "", which matches no entry of GetAvailableVersions.
        Return If(String.IsNullOrEmpty(MainProg.MySystemPath), "", IO.Path.GetFileName(MainProg.MySystemPath))
    End Function

    Public Function GetCurrentDomain() As String Implements IModeConfig.GetCurrentDomain
        ' Domain "0" stands in for an unset domain, the same default SaveModeConfig writes.
        Return If(String.IsNullOrEmpty(MainProg.MySystemDomain), "0", MainProg.MySystemDomain)
    End Function

    Public Function GetMode() As Boolean Implements IModeConfig.GetMode
        Return MainProg.MySystemAutoStartMode
    End Function

    ''' <summary>Stores version, domain and master/client as the mode dialog does.</summary>
    Public Function SaveModeConfig(ByVal mode As ModeInfo) As Boolean Implements IModeConfig.SaveModeConfig
        ' Maps the chosen folder name back to its full path; when no folder matches, MySystemPath
        ' keeps its old value.
        Menu.GetVersions(Menu.cooluxlocation)
        For Each v As String In Menu.VersionRoot
            If IO.Path.GetFileName(v) = mode.Version Then
                MainProg.MySystemPath = v
                Exit For
            End If
        Next
        ' A numeric domain is normalised through CInt, e.g. "07" becomes "7" and "2.5" becomes
        ' "2"; anything non-numeric is stored as "0".
        MainProg.MySystemDomain = If(IsNumeric(mode.Domain), CInt(mode.Domain).ToString(), "0")
        MainProg.MySystemAutoStartMode = mode.IsMaster
        ' Both shortcuts are rebuilt after path and domain are set, so they point at the chosen
        ' version, and the client's shortcut carries the domain, e.g. "-domain:7".
        Status.CreateShortCut("PandorasBox", My.Application.Info.DirectoryPath, MainProg.MySystemPath & "\PandorasBox.exe", MainProg.MySystemPath, "")
        Status.CreateShortCut("PandorasBoxClient", My.Application.Info.DirectoryPath, MainProg.MySystemPath & "\PandorasBoxClient.exe", MainProg.MySystemPath, "-domain:" & MainProg.MySystemDomain)
        ' Persists the autostart settings just changed.
        ReadWriteSettings.WriteAutoStartConfig()
        Return True
    End Function

    ''' <summary>Starts the master or the client, as the autostart does.</summary>
    Public Function StartPandoraBox() As Boolean Implements IModeConfig.StartPandoraBox
        Try
            ' Starts the item named PandorasBox or PandorasBoxClient in the program folder,
            ' matching the names of the shortcuts SaveModeConfig creates; when the start fails,
            ' False is returned before appcheck or MySystemMode is touched.
            Process.Start(Application.StartupPath & If(MainProg.MySystemAutoStartMode, "\PandorasBox", "\PandorasBoxClient"))
        Catch ex As Exception
            Return False
        End Try
        ' appcheck is restarted only when process checking is enabled; Stop before Start resets
        ' its interval.
        If MainProg.MySystemAutoStartCheckProcess Then
            MainProg.appcheck.Stop()
            MainProg.appcheck.Start()
        End If
        ' Records which of the two programs was started.
        MainProg.MySystemMode = MainProg.MySystemAutoStartMode
        Return True
    End Function

    ''' <summary>Ends the master and client processes, as the process check does.</summary>
    Public Function ClosePandoraBox() As Boolean Implements IModeConfig.ClosePandoraBox
        ' appcheck is stopped before both processes end and stays stopped until StartPandoraBox
        ' restarts it.
        MainProg.appcheck.Stop()
        EndProcess("PandorasBox")
        EndProcess("PandorasBoxClient")
        Return True
    End Function
#End Region

#Region "Output"
    ''' <summary>
    ''' One GPU unless a caller sets the property.
    ''' </summary>
    Public Property GpuCount As Integer = 1 Implements IOutputConfig.GpuCount
    Public Property AvailableModes As List(Of String) Implements IOutputConfig.AvailableModes
    Public Property OutputPorts As List(Of Boolean) Implements IOutputConfig.OutputPorts
    ''' <summary>
    ''' Four slots, one per output, holding Out1Res to Out4Res as text, "" where nothing was read.
    ''' </summary>
    Public Property OutputInfos As String() = {"", "", "", ""} Implements IOutputConfig.OutputInfos

    Public Sub InitializeOutputConfig() Implements IOutputConfig.InitializeOutputConfig
        m_PendingMode = Nothing
        ' Modes come first; GetOutputPorts then refreshes OutputInfos as part of filling
        ' OutputPorts.
        AvailableModes = New List(Of String)(GetAllAvailableResolutions())
        OutputPorts = New List(Of Boolean)(GetOutputPorts())
    End Sub

    ''' <summary>
    ''' Out1Res to Out4Res; where no output was read yet, they come from the stored mode.
    ''' </summary>
    Public Sub GetAllOutputInfos() Implements IOutputConfig.GetAllOutputInfos
        ' The stored mode is used only when no output was read yet and a mode is stored; a failure
        ' is swallowed and leaves the entries "".
        If Nvidia.Out1Res Is Nothing AndAlso Nvidia.OutResMode <> "" Then
            Try
                Nvidia.GetResModes(Nvidia.OutResMode)
            Catch ex As Exception
            End Try
        End If
        ' Any Nothing from Nvidia becomes "", which GetOutputPorts reads as an unused port.
        OutputInfos = {If(Nvidia.Out1Res, ""), If(Nvidia.Out2Res, ""), If(Nvidia.Out3Res, ""), If(Nvidia.Out4Res, "")}
    End Sub

    ''' <summary>The output mode, e.g. "2x 1920x1080@60p"; mosaic where it spans outputs.</summary>
    Public Function GetCurrOutputInfo() As OutputInfo Implements IOutputConfig.GetCurrOutputInfo
        Return New OutputInfo With {.Resolution = Nvidia.OutResMode, .IsMosaic = IsMosaic()}
    End Function

    Public Function IsMosaic() As Boolean Implements IOutputConfig.IsMosaic
        ' "2x 1920x1080@60p" and "4x ..." count as mosaic, "1x ..." does not.
        Return Nvidia.OutResMode.StartsWith("2x ") Or Nvidia.OutResMode.StartsWith("4x ")
    End Function

    Public Function GetResolutionArray() As String() Implements IOutputConfig.GetResolutionArray
        Return GetAllAvailableResolutions()
    End Function

    Public Function GetAllAvailableResolutions() As String() Implements IOutputConfig.GetAllAvailableResolutions
        Return Menu.Resolution
    End Function

    Public Function GetOutputPorts() As Boolean() Implements IOutputConfig.GetOutputPorts
        GetAllOutputInfos()
        ' One flag per OutputInfos entry, e.g. {"1920x1080", "DISABLED", "", ""} gives {True,
        ' False, False, False}.
        Dim ports(OutputInfos.Length - 1) As Boolean
        For i As Integer = 0 To OutputInfos.Length - 1
            ports(i) = OutputInfos(i) <> "" And OutputInfos(i) <> "DISABLED"
        Next
        Return ports
    End Function

    Public Function GetCurrentResolution() As String Implements IOutputConfig.GetCurrentResolution
        Return Nvidia.OutResMode
    End Function

    Public Function GetGPUCount() As Integer Implements IOutputConfig.GetGPUCount
        Return GpuCount
    End Function

    ''' <summary>
    ''' Keeps the chosen mode for SaveOutputConfig. Mosaic spans a single-output mode over two
    ''' outputs ("1x " becomes "2x ") and the other way round.
    ''' </summary>
    Public Sub SetCurrOutputInfo(ByVal resolution As String, ByVal mosaic As Boolean) Implements IOutputConfig.SetCurrOutputInfo
        ' With mosaic, "1x 1920x1080@60p" becomes "2x 1920x1080@60p"; any other prefix stays as it
        ' is.
        If mosaic And resolution.StartsWith("1x ") Then resolution = "2x " & resolution.Substring(3)
        ' Without mosaic, "2x 1920x1080@60p" becomes "1x 1920x1080@60p", while "2x HD " and "2x 3G
        ' " modes are left unchanged; "4x " modes are never rewritten.
        If Not mosaic And resolution.StartsWith("2x ") And Not resolution.StartsWith("2x HD ") And Not resolution.StartsWith("2x 3G ") Then resolution = "1x " & resolution.Substring(3)
        ' Nothing is applied here; SaveOutputConfig applies it.
        m_PendingMode = resolution
    End Sub

    Public Function SaveOutputConfig() As Boolean Implements IOutputConfig.SaveOutputConfig
        ' False when no mode was chosen since the last initialise, save or reset.
        If String.IsNullOrEmpty(m_PendingMode) Then Return False
        ' Applies the mode, then clears it so a second save returns False, then persists the
        ' settings.
        Nvidia.SetOutputMode(m_PendingMode)
        m_PendingMode = Nothing
        ReadWriteSettings.WriteAutoStartConfig()
        Return True
    End Function

    ''' <summary>Drops a chosen mode and applies the stored one again.</summary>
    Public Function ResetOutput() As Boolean Implements IOutputConfig.ResetOutput
        m_PendingMode = Nothing
        ' Without a stored mode there is nothing to reapply.
        If Nvidia.OutResMode = "" Then Return False
        Nvidia.SetOutputMode(Nvidia.OutResMode)
        Return True
    End Function
#End Region

#Region "Pattern"
    Public Property CurrPattern As String Implements IPatternSettingsProvider.CurrPattern

    Public Function GetPatterns() As String() Implements IPatternSettingsProvider.GetPatterns
        Return m_PatternNames
    End Function

    Public Function GetCurrentPatternIndex() As Integer Implements IPatternSettingsProvider.GetCurrentPatternIndex
        ' Finds Status's last id in m_PatternIds, so id 9 gives index 8 ("BLACK"); an id not in
        ' the list gives -1.
        Return Array.IndexOf(m_PatternIds, CByte(Status.LastTestPatternID))
    End Function

    Public Function SavePattern(ByVal pattern As String) As Boolean Implements IPatternSettingsProvider.SavePattern
        ' Names map to ids through the shared index; an unknown name returns False without
        ' changing the background.
        Dim index = Array.IndexOf(m_PatternNames, pattern)
        If index < 0 Then Return False
        Status.setbackground(m_PatternIds(index))
        Return True
    End Function
#End Region

#Region "Playback (sequence 1)"
    ''' <summary>
    ''' Cue and time fields are kept as text for the menu and converted with CInt in GoToCue and
    ''' GoToTime, so they must hold numbers, e.g. "00" becomes 0.
    ''' </summary>
    Public Property Cue As String = "1" Implements IPlaybackProvider.Cue
    Public Property Hour As String = "00" Implements IPlaybackProvider.Hour
    Public Property Minute As String = "00" Implements IPlaybackProvider.Minute
    Public Property Second As String = "00" Implements IPlaybackProvider.Second
    Public Property Frame As String = "00" Implements IPlaybackProvider.Frame

    Public Function Play() As Boolean Implements IPlaybackProvider.Play
        ' Every transport call addresses sequence 1 and returns PB_Automation's result.
        Return PB_Automation.AutoSetSequenceTransportMode(1, "Play")
    End Function

    Public Function Pause() As Boolean Implements IPlaybackProvider.Pause
        Return PB_Automation.AutoSetSequenceTransportMode(1, "Pause")
    End Function

    Public Function [Stop]() As Boolean Implements IPlaybackProvider.Stop
        Return PB_Automation.AutoSetSequenceTransportMode(1, "Stop")
    End Function

    Public Function [Next]() As Boolean Implements IPlaybackProvider.Next
        ' True moves to the next cue, False in Last to the previous one.
        Return PB_Automation.AutoMoveSequenceToLastNextCue(1, True)
    End Function

    Public Function Last() As Boolean Implements IPlaybackProvider.Last
        Return PB_Automation.AutoMoveSequenceToLastNextCue(1, False)
    End Function

    Public Sub GoToTime() Implements IPlaybackProvider.GoToTime
        PB_Automation.AutoMoveSequenceToTime(1, CInt(Hour), CInt(Minute), CInt(Second), CInt(Frame))
    End Sub

    Public Sub GoToCue() Implements IPlaybackProvider.GoToCue
        PB_Automation.AutoMoveSequenceToCue(1, CInt(Cue))
    End Sub
#End Region

#Region "System"
    ''' <summary>
    ''' Set by GetDiskSize from the value Status reads.
    ''' </summary>
    Public Property DiskSpace As Single Implements ISystemConfigProvider.DiskSpace

    Public Sub InitializeSystemConfig() Implements ISystemConfigProvider.InitializeSystemConfig
        ' Network, then mode, then output, each reading its settings afresh.
        InitializeNetworkConfig()
        InitializeModeConfig()
        InitializeOutputConfig()
    End Sub

    Public Function RestartSystem() As Boolean Implements ISystemConfigProvider.RestartSystem
        System_Control.System_Restart()
        Return True
    End Function

    Public Function ShutdownSystem() As Boolean Implements ISystemConfigProvider.ShutdownSystem
        System_Control.System_ShutDown()
        Return True
    End Function

    ''' <summary>Free space in GB of the content drive, as Status reads it.</summary>
    Public Function GetDiskSize() As String Implements ISystemConfigProvider.GetDiskSize
        ' A failed read is swallowed, so the last value Status holds is reported and stored.
        Try
            Status.getDriveSpace()
        Catch ex As Exception
        End Try
        DiskSpace = CSng(Status.DriveSpace)
        Return Status.DriveSpace.ToString()
    End Function

    ''' <summary>Restarts the 60 s return to the status page.</summary>
    Public Sub RestartTimer() Implements ISystemConfigProvider.RestartTimer
        ' Stop then Start restarts the interval from zero.
        MainProg.tstatus.Stop()
        MainProg.tstatus.Start()
    End Sub
#End Region

#Region "Panel"
    ''' <summary>
    ''' Defaults 50 and 30 are sent as 0.5 and 0.3.
    ''' </summary>
    Public Property Brightness As Single = 50 Implements IDisplaySettings.Brightness
    Public Property Contrast As Single = 30 Implements IDisplaySettings.Contrast

    ''' <summary>Brightness and contrast from 0 to 100, sent to the panel as 0 to 1.</summary>
    Public Function SetDisplaySettings() As Boolean Implements IDisplaySettings.SetDisplaySettings
        ' Contrast is the first argument, brightness the second.
        LCD_coousb.setDisplay_CB(Contrast / 100, Brightness / 100)
        Return True
    End Function
#End Region
End Class
