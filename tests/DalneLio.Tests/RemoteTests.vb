Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports DalneLio

''' <summary>
''' The menu shell as PB Remote meets it: command frames on UDP 49999 (broadcast, as PB Remote sends
''' them) and TCP 49999, the status broadcast on 49998, and the autostart of the media server, whose
''' stand-in (PandorasBox beside the program) records its start.
''' </summary>
Public Class RemoteTests
    Inherits MenuShellFixture

    <Fact>
    Public Sub CommandLinesReachTheirActions()
        Start("")
        ' Frames for another system are not for this one.
        Broadcast("(PBRemoting,10.255.0.1,PBReboot)(PBRemoting,10.255.0.1,PBStartMaster)")
        Threading.Thread.Sleep(500)
        Assert.DoesNotContain("ExitWindowsEx", Logged())
        Assert.DoesNotContain("PandorasBox started", Logged())

        Broadcast("(PBRemoting," & Host & ",PBStartMaster)")
        Assert.True(WaitFor(Function() StandIns("PandorasBox").Length = 1, 5000), Logged())
        Broadcast("(PBRemoting,PBCloseAll)")
        Assert.True(WaitFor(Function() StandIns("PandorasBox").Length = 0, 5000), Logged())

        Broadcast("(PBRemoting," & Host & ",PBResetVNCServer)")
        Assert.True(WaitFor(Function() Count("PB VNC Server started close") = 1 AndAlso Count("PB VNC Server started") = 3, 5000), Logged())

        Broadcast("(PBRemoting,PBSetTimezoneAll,Etc/UTC)")
        Assert.True(WaitFor(Function() Logged().Contains("SetTimeZoneInformation bias=0 "), 3000), Logged())

        Broadcast("(PBRemoting," & Host & ",PBShutDown)")
        Assert.True(WaitFor(Function() Logged().Contains("ExitWindowsEx flags=0x5 "), 10000), Logged())
        Broadcast("(PBRemoting,PBRebootAll)")
        Assert.True(WaitFor(Function() Logged().Contains("ExitWindowsEx flags=0x6 "), 10000), Logged())
    End Sub

    <Fact>
    Public Sub StatusRequestGetsThisSystemsStatusLine()
        Using listener As New UdpClient
            listener.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
            listener.Client.Bind(New IPEndPoint(IPAddress.Any, 49998))
            Start("")
            ' A started master reports it through its engine log.
            Broadcast("(PBRemoting," & Host & ",PBStartMaster)")
            Assert.True(WaitFor(Function() StandIns("PandorasBox").Length = 1, 5000), Logged())
            ' The status goes out at most every 3 s; the request is repeated until it does.
            Assert.True(WaitFor(Function()
                                    Broadcast("(PBRemoting,StatusRequest)")
                                    Return WaitFor(Function() listener.Available > 0, 500)
                                End Function, 8000))
            Dim from As New IPEndPoint(IPAddress.Any, 0)
            Dim fields = Encoding.ASCII.GetString(listener.Receive(from)).Trim("("c, ")"c).Split(","c)
            Assert.Equal(30, fields.Length)
            Assert.Equal({"PBRemoting", Host}, fields.Take(2))
            Assert.Equal("Master W", fields(9))
            Assert.Equal("271", fields(14))
        End Using
    End Sub

    <Fact>
    Public Sub TcpClientsCommandIsCarriedOut()
        Start("")
        Using client As New TcpClient("127.0.0.1", 49999)
            Dim bytes = Encoding.ASCII.GetBytes("(PBRemoting," & Host & ",PBSetTime,2024/7/1/12/30/15)")
            client.GetStream().Write(bytes, 0, bytes.Length)
            ' The remote sends local time; the clock is set in UTC.
            Dim utc = New DateTime(2024, 7, 1, 12, 30, 15, DateTimeKind.Local).ToUniversalTime()
            Assert.True(WaitFor(Function() Logged().Contains("SetSystemTime " & utc.ToString("yyyy-MM-dd HH:mm:ss") & " UTC"), 3000), Logged())
        End Using
    End Sub

    <Fact>
    Public Sub AutostartStartsTheMasterAfterItsDelay()
        Start("", "PBAutoStartEnabled=True", "PBAutoStartDelay=2", "PBAutoStartMode=True")
        Assert.Empty(StandIns("PandorasBox"))
        Assert.True(WaitFor(Function() StandIns("PandorasBox").Length = 1, 5000), Logged())
    End Sub

End Class

''' <summary>
''' The watchdog inside the menu shell, its check period shortened to 1 s: it leaves a master that
''' sends its health packets alone and ends (to start anew) one that has gone silent. The master is
''' the stand-in from the test output, stopped with SIGSTOP to fall silent.
''' </summary>
Public Class WatchdogTests

    <Fact>
    Public Sub WatchdogEndsTheMasterWhenItsHealthStops()
        Dim master = Process.Start(New ProcessStartInfo(Path.Combine(Path.GetDirectoryName(GetType(WatchdogTests).Assembly.Location), "PandorasBox")) With {.UseShellExecute = False})
        Dim failure As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                Dim menu As MainProg = Nothing
                Try
                    menu = DalneLio.My.MyProject.Forms.MainProg
                    Status.IPaddress1(0) = "127.0.0.1"
                    menu.MySystemAutoStartMode = True
                    menu.Init_UDP_PBHealth()
                    Assert.True(Pump(Function() menu.PB_HealthIPCol.Contains("127.0.0.1"), 5000))
                    menu.appcheck.Interval = 1000
                    menu.appcheck.Start()
                    Assert.False(Pump(Function() master.HasExited, 4000))
                    Process.Start("kill", "-STOP " & master.Id).WaitForExit()
                    Assert.True(Pump(Function() master.HasExited, 20000))
                Catch ex As Exception
                    failure = ex
                Finally
                    If menu IsNot Nothing Then
                        menu.appcheck.Stop()
                        menu.UDP_PBHealth.StopConnection()
                        menu.Dispose()
                    End If
                End Try
            End Sub)
        t.Start()
        Assert.True(t.Join(40000))
        If Not master.HasExited Then master.Kill()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Shared Function Pump(condition As Func(Of Boolean), ms As Integer) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do Until condition() OrElse sw.ElapsedMilliseconds > ms
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

End Class
