Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets

''' <summary>A server the tests start on loopback (a Debian package), stopped with the test.</summary>
Public Class LocalServer
    Implements IDisposable

    Public ReadOnly Port As Integer = FreePort()
    Private ReadOnly procs As New List(Of Process)

    Public Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    Public Function Start(file As String, args As String, Optional waitPort As Integer = 0) As Process
        Dim p = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        procs.Add(p)
        p.BeginErrorReadLine()
        p.BeginOutputReadLine()
        If waitPort > 0 Then
            Assert.True(RemoteApp.Wait(Function()
                                           Try
                                               Using c As New TcpClient("127.0.0.1", waitPort)
                                                   Return True
                                               End Using
                                           Catch ex As SocketException
                                               Return False
                                           End Try
                                       End Function, 20), file & " did not start")
        End If
        Return p
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        For Each p In Enumerable.Reverse(procs)
            If Not p.HasExited Then p.Kill()
            p.WaitForExit(5000)
        Next
    End Sub
End Class

''' <summary>Debian's pyftpdlib serving a fresh folder to user pb.</summary>
Public Class FtpServer
    Inherits LocalServer
    Public ReadOnly Root As String = NewFolder("ftp")

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        Directory.Delete(Root, True)
    End Sub

    Public Sub New()
        Start("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & Port & " -w -u pb -P secret -d " & Root, Port)
    End Sub

    Public Shared Function NewFolder(name As String) As String
        Dim d = Path.Combine(Path.GetTempPath(), "pbr-" & name & "-" & Guid.NewGuid().ToString("N").Substring(0, 8))
        Directory.CreateDirectory(d)
        Return d
    End Function
End Class

''' <summary>A test of PB Remote with an FTP server and a local folder, both removed after it.</summary>
Public MustInherit Class FtpTest
    Implements IDisposable
    Protected ReadOnly app As RemoteApp
    Protected ReadOnly server As New FtpServer()
    Protected ReadOnly local As String = FtpServer.NewFolder("local")

    Protected Sub New(a As RemoteApp)
        app = a
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Dispose()
        Directory.Delete(local, True)
    End Sub
End Class

''' <summary>Debian's x11vnc serving an Xvfb display of 320x240, with VNC authentication when a password is given.</summary>
Public Class VncServer
    Inherits LocalServer
    Public ReadOnly Display As String

    Public Sub New(Optional password As String = Nothing)
        Dim n = 300 + New Random().Next(400)
        Do While File.Exists("/tmp/.X11-unix/X" & n) OrElse File.Exists("/tmp/.X" & n & "-lock")
            n += 1
        Loop
        Display = ":" & n
        Start("Xvfb", Display & " -screen 0 320x240x24 -nolisten tcp")
        Assert.True(RemoteApp.Wait(Function() File.Exists("/tmp/.X11-unix/X" & n), 20))
        Start("x11vnc", "-display " & Display & " -localhost -rfbport " & Port & " -forever -shared -quiet " & If(password Is Nothing, "-nopw", "-passwd " & password), Port)
    End Sub

    ''' <summary>The pointer of the served display, as xdotool reports it ("x:160 y:120").</summary>
    Public Function Pointer() As String
        Dim psi As New ProcessStartInfo("xdotool", "getmouselocation") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("DISPLAY") = Display
        Dim p = Process.Start(psi)
        Dim s = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return String.Join(" ", s.Split(" "c).Take(2))
    End Function
End Class
