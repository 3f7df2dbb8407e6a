Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' Starts the menu shell as its start command does (mono DalneLio.exe in its folder, here the test
''' output with the stand-ins) with the given command line and AutoStart.ini. The panel (coousb),
''' user32, kernel32 and the stand-in programs record their calls in PB_STUB_LOG; the panel keeps
''' its last frame in PB_COOUSB_LCD. Networking stays on loopback inside the test run's network
''' namespace.
''' </summary>
Public MustInherit Class MenuShellFixture
    Implements IDisposable

    Protected Shared ReadOnly App As String = Path.GetDirectoryName(GetType(MenuShellFixture).Assembly.Location)
    Protected Shared ReadOnly Host As String = Dns.GetHostName()
    Protected ReadOnly work As String = Path.Combine(Path.GetTempPath(), "dalnelio-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly log As String = Path.Combine(work, "stub.log")
    Protected ReadOnly lcd As String = Path.Combine(work, "lcd.pgm")
    Private Shared ReadOnly Ini As String = Path.Combine(App, "AutoStart.ini")
    Private menuShell As Process
    Private ReadOnly output As New StringBuilder

    Protected Sub New()
        Directory.CreateDirectory(work)
        ' The keys Windows always has (stubs/registry/seed.sh creates the same).
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("AppEvents\Schemes\Apps\.Default\.Default\.Current").Close()
    End Sub

    ''' <summary>
    ''' Starts with the command line and AutoStart.ini lines; returns once the OSD shows and the
    ''' licence agreements are accepted.
    ''' </summary>
    Protected Sub Start(args As String, ParamArray settings As String())
        File.WriteAllText(Ini, String.Join(vbCrLf, settings) & vbCrLf)
        Dim psi As New ProcessStartInfo("mono", "DalneLio.exe " & args) With {.UseShellExecute = False, .WorkingDirectory = App, .RedirectStandardOutput = True, .RedirectStandardError = True}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("PB_STUB_LOG") = log
        psi.EnvironmentVariables("PB_COOUSB_LCD") = lcd
        ' The single-instance pipe lives in the temporary folder: each test's menu shell is the first.
        psi.EnvironmentVariables("TMPDIR") = work
        ' Xvfb now and then refuses a connection while it clears up after a killed client; such a
        ' start is made again.
        For attempt = 1 To 3
            output.Clear()
            menuShell = Process.Start(psi)
            AddHandler menuShell.OutputDataReceived, Sub(o, e) output.AppendLine(e.Data)
            AddHandler menuShell.ErrorDataReceived, Sub(o, e) output.AppendLine(e.Data)
            menuShell.BeginOutputReadLine()
            menuShell.BeginErrorReadLine()
            ' The OSD's Load hides the taskbar, then the end of the start sets it as the mode wants.
            If WaitFor(Function() Count("(Shell_TrayWnd)") >= 2 OrElse menuShell.HasExited, 30000) AndAlso Not menuShell.HasExited Then
                AcceptLicences()
                Return
            End If
            If menuShell.HasExited Then menuShell.WaitForExit()
            If Not output.ToString().Contains("Could not open display") Then Exit For
        Next
        Assert.True(False, Logged() & output.ToString())
    End Sub

    ''' <summary>
    ''' The start shows the licence agreements on top of each other; I ACCEPT is clicked as a user
    ''' does until both are accepted, each kept in AutoStart.ini.
    ''' </summary>
    Private Shared Sub AcceptLicences()
        Xdotool("search --sync --name ""^I ACCEPT$"" mousemove --window %1 40 12")
        For accepted = 1 To 2
            Xdotool("click 1")
            Assert.True(WaitFor(Function() RegularExpressions.Regex.Matches(File.ReadAllText(Ini), "EULAACCEPTED=True").Count = accepted, 5000), File.ReadAllText(Ini))
        Next
    End Sub

    Private Shared Sub Xdotool(args As String)
        Using p = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False})
            Assert.True(p.WaitForExit(10000), "xdotool " & args)
        End Using
    End Sub

    Protected Shared Function WaitFor(condition As Func(Of Boolean), ms As Integer) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do Until condition()
            If sw.ElapsedMilliseconds > ms Then Return False
            Threading.Thread.Sleep(50)
        Loop
        Return True
    End Function

    Protected Function Logged() As String
        Return If(File.Exists(log), File.ReadAllText(log), "")
    End Function

    Protected Function Count(text As String) As Integer
        Return Logged().Split({vbLf}, StringSplitOptions.None).Count(Function(l) l.Contains(text))
    End Function

    Protected Shared Sub Broadcast(frame As String)
        Using udp As New UdpClient
            udp.EnableBroadcast = True
            Dim bytes = Encoding.ASCII.GetBytes(frame)
            udp.Send(bytes, bytes.Length, New IPEndPoint(IPAddress.Broadcast, 49999))
        End Using
    End Sub

    ''' <summary>The stand-in programs of that name the menu shell started and that run now.</summary>
    Protected Function StandIns(name As String) As Process()
        Return Process.GetProcessesByName(name).Where(Function(p) ParentOf(p.Id) = menuShell.Id).ToArray()
    End Function

    Private Shared Function ParentOf(pid As Integer) As Integer
        Try
            Dim stat = File.ReadAllText("/proc/" & pid & "/stat")
            Return CInt(stat.Substring(stat.LastIndexOf(")"c) + 2).Split(" "c)(1))
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        If menuShell IsNot Nothing Then
            For Each name In {"PB VNC Server", "PandorasBox", "PandorasBoxClient"}
                For Each p In StandIns(name)
                    p.Kill()
                Next
            Next
            If Not menuShell.HasExited Then menuShell.Kill()
        End If
        File.Delete(Ini)
        Directory.Delete(work, True)
    End Sub
End Class

Public Class StartTests
    Inherits MenuShellFixture

    <Fact>
    Public Sub StartReachesTheOsdWithThePanelStatusDrawn()
        Start("", "PBSystemDomain=7")
        ' The automation link is opened with the configured domain.
        Assert.Matches("AutoInitializeTCP \S* 7 1", Logged())
        Dim started = File.ReadAllBytes(lcd)
        Assert.Contains(started.Skip(15), Function(b) b <> 0)
        ' The status page drawn anew on the panel is the frame the start left there.
        Dim frames = Count("coousb_display_lcd_set")
        Broadcast("(PBRemoting," & Host & ",DrawStatus)(PBRemoting," & Host & ",DrawLCD)")
        Assert.True(WaitFor(Function() Count("coousb_display_lcd_set") > frames, 5000))
        Assert.Equal(started, File.ReadAllBytes(lcd))
    End Sub

    <Fact>
    Public Sub ResetStartsNoAutostartTimer()
        Start("Reset", "PBAutoStartEnabled=True", "PBAutoStartDelay=1", "PBAutoStartMode=True", "WDAutoStartEnabled=True", "WDAutoStartDelay=1")
        Threading.Thread.Sleep(3000)
        Assert.DoesNotContain("PandorasBox started", Logged())
    End Sub

    <Fact>
    Public Sub TraymodeLeavesTheTaskbarShown()
        Start("traymode")
        Dim taskbar = Logged().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Last(Function(l) l.Contains("(Shell_TrayWnd)"))
        Assert.EndsWith("visible=1", taskbar)
    End Sub

End Class
