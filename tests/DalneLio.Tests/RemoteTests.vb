Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports DalneLio

''' <summary>
''' The menu shell as PB Remote meets it: command frames on UDP 49999 (broadcast, as PB Remote sends
''' them) and TCP 49999, the status broadcast on 49998, and the autostart and watchdog of the media
''' server, whose stand-in (PandorasBox beside the program) sends the health multicast.
''' </summary>
Public Class RemoteTests
    Inherits MenuShellFixture

    Private Shared ReadOnly Host As String = Dns.GetHostName()

    Private Shared Sub Broadcast(frame As String)
        Using udp As New UdpClient
            udp.EnableBroadcast = True
            Dim bytes = Encoding.ASCII.GetBytes(frame)
            udp.Send(bytes, bytes.Length, New IPEndPoint(IPAddress.Broadcast, 49999))
        End Using
    End Sub

    Private Function Count(text As String) As Integer
        Return Logged().Split({vbLf}, StringSplitOptions.None).Count(Function(l) l.Contains(text))
    End Function

    Public Overrides Sub Dispose()
        For Each name In {"PandorasBox", "PandorasBoxClient"}
            For Each p In Process.GetProcessesByName(name)
                p.Kill()
            Next
        Next
        MyBase.Dispose()
    End Sub

    <Fact>
    Public Sub CommandLinesReachTheirActions()
        OnMainThread(
            Sub()
                Start({})
                ' A frame for another system is not for this one.
                Broadcast("(PBRemoting,10.255.0.1,PBReboot)(PBRemoting,10.255.0.1,PBStartMaster)")
                Pump(Function() False, 500)
                Assert.DoesNotContain("ExitWindowsEx", Logged())
                Assert.DoesNotContain("PandorasBox started", Logged())

                Broadcast("(PBRemoting," & Host & ",PBStartMaster)")
                Assert.True(Pump(Function() Process.GetProcessesByName("PandorasBox").Length = 1, 5000), Logged())
                Broadcast("(PBRemoting,PBCloseAll)")
                Assert.True(Pump(Function() Process.GetProcessesByName("PandorasBox").Length = 0, 5000), Logged())

                Broadcast("(PBRemoting," & Host & ",PBResetVNCServer)")
                Assert.True(Pump(Function() Count("PB VNC Server started close") = 1 AndAlso Count("PB VNC Server started") = 3, 5000), Logged())

                Broadcast("(PBRemoting,PBSetTimezoneAll,UTC)")
                Assert.True(Pump(Function() Logged().Contains("SetTimeZoneInformation bias=0 "), 3000), Logged())

                Broadcast("(PBRemoting," & Host & ",PBShutDown)")
                Assert.True(Pump(Function() Logged().Contains("ExitWindowsEx flags=0x5 "), 3000), Logged())
                Broadcast("(PBRemoting,PBRebootAll)")
                Assert.True(Pump(Function() Logged().Contains("ExitWindowsEx flags=0x6 "), 3000), Logged())
            End Sub)
    End Sub

    <Fact>
    Public Sub StatusRequestGetsThisSystemsStatusLine()
        Using listener As New UdpClient
            listener.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
            listener.Client.Bind(New IPEndPoint(IPAddress.Any, 49998))
            Dim reply As String = Nothing
            OnMainThread(
                Sub()
                    Start({})
                    ' The status goes out at most every 3 s; the request is repeated until it does.
                    Pump(Function()
                             Broadcast("(PBRemoting,StatusRequest)")
                             Pump(Function() listener.Available > 0, 500)
                             Return listener.Available > 0
                         End Function, 8000)
                End Sub)
            Dim from As New IPEndPoint(IPAddress.Any, 0)
            reply = Encoding.ASCII.GetString(listener.Receive(from))
            Dim fields = reply.Trim("("c, ")"c).Split(","c)
            Assert.Equal(30, fields.Length)
            Assert.Equal({"PBRemoting", Host}, fields.Take(2))
            Assert.Equal("271", fields(14))
        End Using
    End Sub

    <Fact>
    Public Sub TcpClientsCommandIsCarriedOut()
        OnMainThread(
            Sub()
                Start({})
                Using client As New TcpClient("127.0.0.1", 49999)
                    Dim bytes = Encoding.ASCII.GetBytes("(PBRemoting," & Host & ",PBSetTime,2024/7/1/12/30/15)")
                    client.GetStream().Write(bytes, 0, bytes.Length)
                    Dim utc = New DateTime(2024, 7, 1, 12, 30, 15, DateTimeKind.Local).ToUniversalTime()
                    Assert.True(Pump(Function() Logged().Contains("SetSystemTime " & utc.ToString("yyyy-MM-dd HH:mm:ss") & " UTC"), 3000), Logged())
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub AutostartStartsTheMasterAndTheWatchdogRestartsItWhenItsHealthStops()
        OnMainThread(
            Sub()
                Start({}, "PBAutoStartEnabled=True", "PBAutoStartDelay=1", "PBAutoStartMode=True", "PBAutoStartCheckProcess=True")
                ' The health packets come from the loopback address, this system's first address here.
                Status.IPaddress1(0) = "127.0.0.1"
                Menu.appcheck.Interval = 1000
                Assert.DoesNotContain("PandorasBox started", Logged())
                Assert.True(Pump(Function() Count("PandorasBox started") = 1, 4000), Logged())
                ' Healthy: the watchdog's checks leave it running.
                Pump(Function() False, 3000)
                Assert.Equal(1, Count("PandorasBox started"))
                For Each p In Process.GetProcessesByName("PandorasBox")
                    p.Kill()
                Next
                ' Silent for the interval plus 10 s: started again.
                Assert.True(Pump(Function() Count("PandorasBox started") = 2, 15000), Logged())
            End Sub)
    End Sub

End Class
