Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module UDPSender

    ''' <summary>
    ''' One client is shared by all sends and swapped out by ResetUDPClientToLocalAdapter.
    ''' </summary>
    Dim m_UDPClient As UdpClient = New UdpClient
    ''' <summary>
    ''' Every UDPSend call overwrites this field and the three below it, so they only hold the
    ''' values of the most recent send and are shared by all callers of the module.
    ''' </summary>
    Dim m_GLOIP As IPAddress
    Dim m_GLOINTPORT As Integer
    Dim m_sendbytes As [Byte]()
    Dim m_message As String


    ''' <summary>
    ''' The target text is inserted verbatim, so a target containing a comma adds extra fields to
    ''' the frame.
    ''' </summary>
    Sub UDPSendPBShutDown(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        ' The frame is "(PBRemoting,target,command)"; for example, message "PC1" gives
        ' "(PBRemoting,PC1,PBShutDown)". A blank target sends nothing.
        m_message = "(PBRemoting," & message & ",PBShutDown)"
        ' Every command in this module is broadcast to port 49999.
        UDPSend(m_message, 49999)

    End Sub
    ''' <summary>
    ''' For example, target "PC1" gives "(PBRemoting,PC1,PBReboot)"; a blank or Nothing target sends
    ''' nothing.
    ''' </summary>
    Sub UDPSendPBReboot(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        m_message = "(PBRemoting," & message & ",PBReboot)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBSleep(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        m_message = "(PBRemoting," & message & ",PBSleep)"
        UDPSend(m_message, 49999)

    End Sub

    ''' <summary>
    ''' The All commands take no argument, so they have no blank-input guard and always reach
    ''' UDPSend.
    ''' </summary>
    Sub UDPSendPBShutDownAll()

        ' The All commands carry no target field, so the frame has only two fields.
        m_message = "(PBRemoting,PBShutDownAll)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBRebootAll()

        m_message = "(PBRemoting,PBRebootAll)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBSleepAll()

        m_message = "(PBRemoting,PBSleepAll)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBResetMenuAll()

        m_message = "(PBRemoting,PBResetMenuAll)"
        UDPSend(m_message, 49999)

    End Sub

    ''' <summary>
    ''' Same three-field frame as the other targeted commands, with PBResetMenu as the command
    ''' field.
    ''' </summary>
    Sub UDPSendPBResetMenu(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        m_message = "(PBRemoting," & message & ",PBResetMenu)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBResetVNCServer(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        m_message = "(PBRemoting," & message & ",PBResetVNCServer)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBResetFTPServer(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        m_message = "(PBRemoting," & message & ",PBResetFTPServer)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBStartFTPServer(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        m_message = "(PBRemoting," & message & ",PBStartFTPServer)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBStopFTPServer(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        m_message = "(PBRemoting," & message & ",PBStopFTPServer)"
        UDPSend(m_message, 49999)

    End Sub

    ''' <summary>
    ''' This two-field broadcast has no target field, unlike UDPSendPBStartMaster.
    ''' </summary>
    Sub UDPSendPBStartMasterAll()

        m_message = "(PBRemoting,PBStartMasterAll)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBStartClientAll()

        m_message = "(PBRemoting,PBStartClientAll)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBCloseAll()

        m_message = "(PBRemoting,PBCloseAll)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBCloseAllClients()

        m_message = "(PBRemoting,PBCloseAllClients)"
        UDPSend(m_message, 49999)

    End Sub

    Sub UDPSendPBStartTaskManager(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        ' The command field is the literal text CTRL+ALT+DEL, not a ELDALIA-prefixed name.
        m_message = "(PBRemoting," & message & ",CTRL+ALT+DEL)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBStartMaster(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        m_message = "(PBRemoting," & message & ",PBStartMaster)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBStartClient(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        m_message = "(PBRemoting," & message & ",PBStartClient)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendPBClose(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        m_message = "(PBRemoting," & message & ",PBClose)"
        UDPSend(m_message, 49999)

    End Sub


    ''' <summary>
    ''' The ip argument only fills the target field of the frame; the datagram still goes to the
    ''' broadcast address like every other command, not to that IP.
    ''' </summary>
    Sub UDPSendEnterFullScreen(ByVal ip As String)

        If String.IsNullOrWhiteSpace(ip) Then Return

        m_message = "(PBRemoting," & ip & ",EnterFullscreen)"
        UDPSend(m_message, 49999)

    End Sub
    Sub UDPSendLeaveFullScreen(ByVal ip As String)

        If String.IsNullOrWhiteSpace(ip) Then Return

        m_message = "(PBRemoting," & ip & ",LeaveFullscreen)"
        UDPSend(m_message, 49999)

    End Sub


    ''' <summary>
    ''' The frame carries only the command, with no target; this module sends it and does nothing
    ''' else with it.
    ''' </summary>
    Sub UDPSendStatusRequest()

        m_message = "(PBRemoting,StatusRequest)"
        UDPSend(m_message, 49999)

    End Sub

    ''' <summary>
    ''' For example, message "PC1,PBClose" gives "(PBRemoting,PC1,PBClose)", the same frame
    ''' UDPSendPBClose builds for "PC1".
    ''' </summary>
    Sub UDPSendPB(ByVal message As String)

        If String.IsNullOrWhiteSpace(message) Then Return

        ' No command field is appended; the caller's message supplies everything after
        ' "PBRemoting,".
        m_message = "(PBRemoting," & message & ")"
        UDPSend(m_message, 49999)

    End Sub


    ''' <summary>
    ''' Replaces the client with one bound to the local adapter's address so broadcasts leave
    ''' through that adapter; port 0 lets the system pick a free source port. If any step throws,
    ''' the remaining steps are skipped.
    ''' </summary>
    Sub ResetUDPClientToLocalAdapter()
        Try

            ' If Close throws, the catch runs with m_UDPClient still holding the old client.
            m_UDPClient.Close()
            m_UDPClient = Nothing

            ' From here until the Bind below succeeds, the module holds a new, unbound client;
            ' UDPSend would use it with a source address the system chooses.
            m_UDPClient = New UdpClient

            Dim localSubNet As String = ""
            Dim localAdapterIP As IPAddress = Nothing
            ' localAdapterIP starts as Nothing and is passed to GetAdapterIp; the endpoint below
            ' uses whatever it holds afterward.
            Main.GetAdapterIp(Main.LocalAdapter, localSubNet, localAdapterIP)
            ' If localAdapterIP is still Nothing, this constructor throws and the catch leaves the
            ' fresh client unbound.
            Dim ep As New IPEndPoint(localAdapterIP, 0) ' as 0 says get random UDP port
            ' ReuseAddress only takes effect when set before Bind.
            m_UDPClient.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
            ' Once bound, later UDPSend calls send from the adapter's address on the port the
            ' system picked.
            m_UDPClient.Client.Bind(ep)

        Catch ex As Exception
            ' The error is logged and not rethrown, so the caller cannot tell whether the client
            ' was rebound.
            Trace.TraceError("UDPSender: binding to local adapter failed: " & ex.ToString())
        End Try

    End Sub

    Sub UDPSend(ByVal message As String, ByVal port As Integer)
        Try

            m_GLOIP = IPAddress.Parse("255.255.255.255")
            m_GLOINTPORT = port
            ' ASCII encoding replaces each non-ASCII character with '?', so a target name with
            ' such characters arrives changed.
            m_sendbytes = System.Text.Encoding.ASCII.GetBytes(message)
            ' Connect sets the default remote endpoint that the two-argument Send below needs; for
            ' the broadcast address, UdpClient also enables the broadcast socket option.
            m_UDPClient.Connect(m_GLOIP, m_GLOINTPORT)
            ' The whole frame goes out as a single datagram.
            m_UDPClient.Send(m_sendbytes, m_sendbytes.Length)

        Catch ex As Exception
            ' Failures are only traced, so the caller's send returns normally whether or not the
            ' datagram left.
            Trace.TraceError("UDPSender: sending """ & message & """ failed: " & ex.ToString())
        End Try

    End Sub
End Module
