Imports System.Collections.ObjectModel
Imports System.Reflection
Imports DalneLio

''' <summary>
''' Starts the menu shell in this process as its Sub Main does (the MainProg default form with the
''' given command line), beside the program's stand-ins: the panel (coousb) and user32 record their
''' calls in PB_STUB_LOG, the panel keeps its last frame in PB_COOUSB_LCD, AutoStart.ini is the
''' given text. Networking runs on loopback inside the test run's network namespace.
''' </summary>
Public MustInherit Class MenuShellFixture
    Implements IDisposable

    Protected ReadOnly work As String = Path.Combine(Path.GetTempPath(), "dalnelio-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly log As String = Path.Combine(work, "stub.log")
    Protected ReadOnly lcd As String = Path.Combine(work, "lcd.pgm")
    Protected ReadOnly ini As String = Path.Combine(Application.StartupPath, "AutoStart.ini")
    Protected Menu As MainProg

    Protected Sub New()
        Console.WriteLine("STARTUP " & Application.StartupPath)
        Directory.CreateDirectory(work)
        Environment.SetEnvironmentVariable("PB_STUB_LOG", log)
        Environment.SetEnvironmentVariable("PB_COOUSB_LCD", lcd)
        ' The keys Windows always has (stubs/registry/seed.sh creates the same).
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("AppEvents\Schemes\Apps\.Default\.Default\.Current").Close()
    End Sub

    ''' <summary>Starts with the command line and AutoStart.ini lines; returns once the OSD shows.</summary>
    Protected Sub Start(args As String(), ParamArray settings As String())
        File.WriteAllText(ini, String.Join(vbCrLf, {"QT7EULAACCEPTED=True", "WINEULAACCEPTED=True"}.Concat(settings)) & vbCrLf)
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.Instance Or BindingFlags.NonPublic) _
            .SetValue(DalneLio.My.MyProject.Application, New ReadOnlyCollection(Of String)(args))
        Menu = DalneLio.My.MyProject.Forms.MainProg
        Menu.Show()
        Pump(Function() Menu.OSD.Visible, 20000)
    End Sub

    ''' <summary>Runs the message loop until the condition holds or the time is up.</summary>
    Protected Shared Function Pump(condition As Func(Of Boolean), ms As Integer) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(20)
        Loop While sw.ElapsedMilliseconds < ms
        Return condition()
    End Function

    Protected Function Logged() As String
        Return If(File.Exists(log), File.ReadAllText(log), "")
    End Function

    ''' <summary>
    ''' Runs a test on a thread of its own, as the program's main thread (MainProg_Load names it),
    ''' and closes the menu shell there afterwards.
    ''' </summary>
    Protected Sub OnMainThread(body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                Try
                    body()
                Catch ex As Exception
                    failure = ex
                Finally
                    If Menu IsNot Nothing Then
                        Menu.OSD.Dispose()
                        Menu.Close()
                        DalneLio.My.MyProject.Forms.MainProg = Nothing
                    End If
                End Try
            End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        Assert.True(t.Join(60000), "the test did not end")
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        For Each p In Process.GetProcessesByName("PB VNC Server")
            p.Kill()
        Next
        File.Delete(ini)
        Directory.Delete(work, True)
    End Sub
End Class

Public Class StartTests
    Inherits MenuShellFixture

    <Fact>
    Public Sub StartReachesTheOsdWithThePanelStatusDrawn()
        OnMainThread(Sub() StartReachesTheOsd())
    End Sub

    Private Sub StartReachesTheOsd()
        Start({})
        Assert.True(Menu.OSD.Visible)
        Assert.False(Menu.Visible)
        Assert.Contains("coousb_open 0 -> 1", Logged())
        ' The panel's last frame is the status page: drawing the logo changes it, the status page
        ' gives it back.
        Dim started = File.ReadAllBytes(lcd)
        DalneLio.Menu.DrawSellazaLogo()
        LCD_coousb.DrawLCD(DalneLio.Menu.LCDimage)
        Assert.NotEqual(started, File.ReadAllBytes(lcd))
        DalneLio.Menu.DrawStatus()
        LCD_coousb.DrawLCD(DalneLio.Menu.LCDimage)
        Assert.Equal(started, File.ReadAllBytes(lcd))
    End Sub

    <Fact>
    Public Sub ResetStartsNoAutostartTimer()
        OnMainThread(
            Sub()
                Start({"Reset"}, "PBAutoStartEnabled=True", "WDAutoStartEnabled=True", "B1AutoStartEnabled=True", "B2AutoStartEnabled=True", "B3AutoStartEnabled=True")
                Assert.False(Menu.appstart.Enabled Or Menu.WDAppstart.Enabled Or Menu.B1Start.Enabled Or Menu.B2Start.Enabled Or Menu.B3Start.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub TraymodeLeavesTheTaskbarShown()
        OnMainThread(
            Sub()
                Start({"traymode"})
                Dim taskbar = Logged().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Last(Function(l) l.Contains("SetWindowPos") AndAlso l.Contains("(Shell_TrayWnd)"))
                Assert.EndsWith("visible=1", taskbar)
                Assert.True(Menu.OSD.DragEnabled)
            End Sub)
    End Sub

End Class
