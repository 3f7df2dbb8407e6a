''' <summary>
''' Carries out the PB Remote commands that arrive as "(...)" frames on UDP 49999 (UDPReceiver) or
''' over TCP (TCPServer). A frame is "PBRemoting,&lt;target&gt;,&lt;command&gt;[,arg]" for one system,
''' whose target is one of this system's IP addresses or its host name, or
''' "PBRemoting,&lt;command&gt;[,arg]" for every system (the All forms and StatusRequest).
''' tcpId names the TCP client that sent the frame; it is empty for UDP.
''' </summary>
Module RemoteCommands

    Public Sub CheckCommand(ByVal cmd As String, ByVal tcpId As String)
        Dim parts() As String = cmd.Split(","c)
        If parts.Length < 2 OrElse parts(0) <> "PBRemoting" Then Return
        Dim first As Integer = 1
        ' A target is looked for only when there are at least three parts. A frame naming another
        ' system, or a bare command that has no broadcast form, is dropped.
        If parts.Length > 2 AndAlso IsThisSystem(parts(1)) Then
            first = 2
        ElseIf Not (parts(1).EndsWith("All") OrElse parts(1) = "PBCloseAllClients" OrElse parts(1) = "StatusRequest") Then
            Return
        End If
        Dim arg As String = String.Join(",", parts, first + 1, parts.Length - first - 1)
        RunCommand(parts(first), arg, tcpId)
    End Sub

    ''' <summary>
    ''' The host name is compared case-insensitively, but the addresses must match exactly. Unset
    ''' address lists are skipped.
    ''' </summary>
    Private Function IsThisSystem(ByVal target As String) As Boolean
        If String.Equals(target, DNSHostName, StringComparison.OrdinalIgnoreCase) Then Return True
        For Each ips() As String In {IPaddress1, IPaddress2, IPaddress3, IPaddress4, IPaddress5, IPaddress6, IPaddress7, IPaddress8}
            If ips IsNot Nothing AndAlso target <> "" AndAlso Array.IndexOf(ips, target) >= 0 Then Return True
        Next
        Return False
    End Function

    Private Sub RunCommand(ByVal command As String, ByVal arg As String, ByVal tcpId As String)
        ' Each single-system command shares its case with its All form, so both run the same
        ' action.
        Select Case command
            Case "PBShutDown", "PBShutDownAll"
                MainProg.OSD.Shutdown()
            Case "PBReboot", "PBRebootAll"
                MainProg.OSD.Reboot()
            Case "PBSleep", "PBSleepAll"
                MainProg.OSD.SystemSleep()
            Case "PBResetMenu", "PBResetMenuAll"
                MainProg.OSD.sd.btnReset_Click(Nothing, EventArgs.Empty)
            ' This asks the server to close, waits a second, ends any process still left and then
            ' starts a fresh one.
            Case "PBResetVNCServer"
                StartProgram("PB VNC Server.exe", "close")
                Threading.Thread.Sleep(1000)
                EndProcess("PB VNC Server")
                StartProgram("PB VNC Server.exe", "")
            Case "PBResetFTPServer"
                StartProgram("PB FTP Server.exe", "closeftp")
                Threading.Thread.Sleep(1000)
                EndProcess("PB FTP Server")
                StartProgram("PB FTP Server.exe", "")
            Case "PBStartFTPServer"
                StartProgram("PB FTP Server.exe", "startftp")
            Case "PBStopFTPServer"
                StartProgram("PB FTP Server.exe", "stopftp")
            Case "PBStartMaster", "PBStartMasterAll"
                StartPB(True)
            Case "PBStartClient", "PBStartClientAll"
                StartPB(False)
            Case "PBClose", "PBCloseAll"
                EndProcess("PandorasBox")
                EndProcess("PandorasBoxClient")
            Case "PBCloseAllClients"
                EndProcess("PandorasBoxClient")
            Case "CTRL+ALT+DEL"
                MainProg.OSD.TaskManager()
            Case "EnterFullscreen"
                ' PBWindowedToFullScreen is called in both cases, so each case calls it only when
                ' the state differs from the requested one.
                If GetFullScreenState() <> FullScreenStates.FullScreen Then PBWindowedToFullScreen()
            Case "LeaveFullscreen"
                If GetFullScreenState() = FullScreenStates.FullScreen Then PBWindowedToFullScreen()
            Case "StatusRequest"
                UDPSender.UDPSendStatus()
            Case "PBSetTimezone", "PBSetTimezoneAll"
                MainProg.RunRemoteCommand("SetTimezone", arg)
            Case "PBSetTime", "PBSetTimeAll"
                MainProg.RunRemoteCommand("SetTime", arg)
            Case "SetOut1"
                MainProg.RunRemoteCommand("SetOutput1", arg)
            Case "SetOut2"
                MainProg.RunRemoteCommand("SetOutput2", arg)
            Case "DisableOut2"
                MainProg.RunRemoteCommand("DetachOutput2", arg)
            ' Only unknown commands pass tcpId on, so MainProg can answer the TCP client that sent
            ' them.
            Case Else
                MainProg.RunRemoteCommand(command, arg, tcpId)
        End Select
    End Sub

    ''' <summary>
    ''' Starts the master (True) or client shortcut as the autostart does, and restarts the
    ''' watchdog's period when it is enabled.
    ''' </summary>
    Private Sub StartPB(ByVal master As Boolean)
        StartProgram(If(master, "PandorasBox", "PandorasBoxClient"), "")
        MainProg.MySystemMode = master
        If MainProg.MySystemAutoStartCheckProcess Then
            ' Stopping and starting the timer restarts its interval from now.
            MainProg.appcheck.Stop()
            MainProg.appcheck.Start()
        End If
    End Sub

    ''' <summary>
    ''' Programs are started from the program folder, and any failure to start them is ignored.
    ''' </summary>
    Private Sub StartProgram(ByVal file As String, ByVal args As String)
        Try
            Process.Start(Application.StartupPath & "\" & file, args)
        Catch ex As Exception
        End Try
    End Sub

End Module
