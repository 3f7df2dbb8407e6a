Imports System.Collections.ObjectModel
Imports System.Reflection
Imports System.Text
Imports DalneLio

''' <summary>
''' The menu shell's OSD buttons and settings dialogs, driven through their own handlers in the started
''' program (MainProg shown as Sub Main does, inside the test run's network namespace). The Windows DLLs
''' and programs are the stand-ins of stubs/native and stubs/bin (PATH), which record each request in
''' PB_STUB_LOG; the working folder is a temporary one (VNCServerSettings.dat goes there).
''' </summary>
Public Class DialogTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder, named with a GUID in "N" format (32 hex digits). The
    ''' constructor makes it the current directory, so files the program writes by relative name
    ''' land here and are removed in Dispose.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "dalnelio-dlg-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly log As String = Path.Combine(work, "stub.log")
    ''' <summary>
    ''' The ini file lives in the host's startup folder rather than in work, so Dispose has to
    ''' delete it on its own.
    ''' </summary>
    Private ReadOnly ini As String = Path.Combine(Application.StartupPath, "AutoStart.ini")
    Private ReadOnly patterns As String = Path.Combine(Application.StartupPath, "Testpattern")
    ''' <summary>
    ''' The current directory and PATH are captured when the instance is created, so Dispose can put
    ''' both back.
    ''' </summary>
    Private ReadOnly oldDir As String = Environment.CurrentDirectory
    Private ReadOnly oldPath As String = Environment.GetEnvironmentVariable("PATH")
    ''' <summary>The program's folder: its shortcuts and stand-in programs (Application.StartupPath is the test host's).</summary>
    Private ReadOnly here As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' Run sets this on the test's own thread. Service and the test bodies read it afterwards on
    ''' that same thread.
    ''' </summary>
    Private Menu As MainProg

    Public Sub New()
        Directory.CreateDirectory(work)
        Environment.CurrentDirectory = work
        ' Child programs inherit the environment, so these variables reach every program the shell
        ' starts later.
        Environment.SetEnvironmentVariable("PB_STUB_LOG", log)
        Environment.SetEnvironmentVariable("PB_COOUSB_LCD", Path.Combine(work, "lcd.pgm"))
        Dim root = AppDomain.CurrentDomain.BaseDirectory
        ' The loop walks up from the output folder until it finds stubs/bin. The trailing "/" is
        ' trimmed first, because otherwise GetDirectoryName would only drop the slash and stay in
        ' the same folder. If no ancestor holds stubs/bin, root ends up as Nothing and
        ' Path.Combine throws.
        Do Until Directory.Exists(Path.Combine(root, "stubs", "bin"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        Loop
        ' The entries are joined with ":", the Unix PATH separator. stubs/bin is placed ahead of
        ' the old PATH, so its programs are found first.
        Environment.SetEnvironmentVariable("PATH", Path.Combine(root, "stubs", "bin") & ":" & oldPath)
        ' CreateSubKey creates the key when it is missing and returns it. The key is closed at
        ' once, so the only effect is that the key exists before the shell starts.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("AppEvents\Schemes\Apps\.Default\.Default\.Current").Close()
        If Directory.Exists(patterns) Then Directory.Delete(patterns, True)
    End Sub

    ''' <summary>
    ''' Processes still running are ended first. Their names are given without extension, as
    ''' GetProcessesByName expects.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each name In {"PB VNC Server", "PandorasBox"}
            For Each p In Process.GetProcessesByName(name)
                p.Kill()
            Next
        Next
        For Each lnk In Directory.GetFiles(here, "*.lnk")
            File.Delete(lnk)
        Next
        ' File.Delete does not throw when the file is already gone, for example after a test that
        ' never wrote one.
        File.Delete(ini)
        If Directory.Exists(patterns) Then Directory.Delete(patterns, True)
        ' The current directory is moved back before work is deleted, so the folder being removed
        ' is no longer the process's working directory. PB_STUB_LOG and PB_COOUSB_LCD stay set;
        ' the next instance's constructor overwrites them.
        Environment.CurrentDirectory = oldDir
        Environment.SetEnvironmentVariable("PATH", oldPath)
        Environment.SetEnvironmentVariable("PB_COOUSB_DEVICES", Nothing)
        Directory.Delete(work, True)
    End Sub

    ''' <summary>
    ''' Runs the test on an STA thread of its own as the program's main thread: starts the menu shell
    ''' with AutoStart.ini holding the given lines, waits for the OSD, accepts the licence agreements,
    ''' runs the body, closes the shell.
    ''' </summary>
    Private Sub Run(body As Action, ParamArray settings As String())
        ' An exception thrown on the worker thread would not reach the test runner, so it is kept
        ' here and rethrown after Join.
        Dim failure As Exception = Nothing
        Dim t As New Threading.Thread(
            Sub()
                Try
                    ' The settings are written before the shell's form is created, so the shell
                    ' reads them when it starts. With no settings, the file holds a single line
                    ' break.
                    File.WriteAllText(ini, String.Join(vbCrLf, settings) & vbCrLf)
                    ' The private InternalCommandLine of My.Application is set to an empty
                    ' collection through reflection. The shell then sees no arguments instead of
                    ' the test host's own.
                    GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.Instance Or BindingFlags.NonPublic) _
                        .SetValue(DalneLio.My.MyProject.Application, New ReadOnlyCollection(Of String)({}))
                    ' The My.Forms default instance is created on this STA thread, which makes it
                    ' the thread that owns the form. The Finally block sets the instance back to
                    ' Nothing, so the next Run gets a new form.
                    Menu = DalneLio.My.MyProject.Forms.MainProg
                    Menu.Show()
                    Assert.True(Pump(Function() Menu.OSD.Visible, 20000), "the OSD did not show")
                    ' ToList takes a copy of the list first, because clicking Accept closes
                    ' dialogs and changes OpenForms while the loop runs.
                    For Each eula In Application.OpenForms.OfType(Of EulaDialog)().ToList()
                        eula.btnAccept.PerformClick()
                    Next
                    ' Exactly two lines ending in EULAACCEPTED=True must be in the ini before the
                    ' body runs.
                    Assert.Equal(2, Me.Settings().Count(Function(l) l.EndsWith("EULAACCEPTED=True")))
                    body()
                Catch ex As Exception
                    failure = ex
                Finally
                    ' Menu is Nothing when the failure happened before the form was created.
                    If Menu IsNot Nothing Then
                        Menu.OSD.Dispose()
                        Menu.Close()
                        DalneLio.My.MyProject.Forms.MainProg = Nothing
                    End If
                End Try
            End Sub)
        ' Windows Forms needs a single-threaded apartment, so the thread is set to STA before it
        ' is started.
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        ' If the thread is still running after 60 s, the assert fails and the thread is left
        ' running.
        Assert.True(t.Join(60000), "the test did not end")
        ' ExceptionDispatchInfo rethrows the exception with the stack trace from the worker thread
        ' intact.
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Pump has to run on the thread that owns the forms, because DoEvents only handles that
    ''' thread's messages. It polls every 20 ms and tests the condition one last time after the
    ''' deadline. With ms=20000, that is up to about a thousand passes.
    ''' </summary>
    Private Shared Function Pump(condition As Func(Of Boolean), ms As Integer) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(20)
        Loop While sw.ElapsedMilliseconds < ms
        Return condition()
    End Function

    Private Function Logged() As String
        ' The log file only exists once something has written to it, so an empty string stands for
        ' "nothing recorded yet".
        Return If(File.Exists(log), File.ReadAllText(log), "")
    End Function

    Private Function Settings() As String()
        Return File.ReadAllLines(ini)
    End Function

    Private Shared Function Opened(Of T As Form)() As T
        ' Last returns the most recently opened form of the type. It throws when no such form is
        ' open.
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>SETTINGS opens the service panel, whose button then runs.</summary>
    Private Sub Service(button As Func(Of ServiceDialog, Button))
        ' SETTINGS is clicked only while the panel is hidden, so a second Service call in the same
        ' test reuses the panel already shown.
        If Not Menu.OSD.sd.Visible Then Menu.OSD.btnSettings.PerformClick()
        button(Menu.OSD.sd).PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub EachPatternButtonSetsItsRenderedPatternAsWallpaper()
        Run(Sub()
                Service(Function(s) s.btnTestPattern)
                Dim tpd = Opened(Of TestpatternDialog)()
                ' buttons and names are paired by index: btn1 should write PixelRasterHigh.png,
                ' and so on.
                Dim folder = Path.Combine(patterns, Testpattern.TestPatternPath)
                Dim buttons = {tpd.btn1, tpd.btn2, tpd.btn3, tpd.btn4, tpd.btn5, tpd.btn6, tpd.btn7, tpd.btn8, tpd.btn9}
                Dim names = {"PixelRasterHigh", "Calibrate", "Geometry", "Phase", "ColorBars", "ColorGradients", "Grayscale", "DesktopLogo", "Black"}
                Dim images As New HashSet(Of String)
                For i = 0 To 8
                    buttons(i).PerformClick()
                    Dim file = Path.Combine(folder, names(i) & ".png")
                    Using bmp As New Drawing.Bitmap(file)
                        ' Each image is rendered at the size of the whole virtual screen, which
                        ' spans all monitors.
                        Assert.Equal(SystemInformation.VirtualScreen.Size, bmp.Size)
                    End Using
                    images.Add(Convert.ToBase64String(IO.File.ReadAllBytes(file)))
                    ' The saved ID equals the loop index, except for the ninth button. Indexes 0
                    ' to 7 save 0 to 7, while index 8 saves 9.
                    Assert.Contains("LastTestPatternID=" & If(i = 8, 9, i), Settings())
                    Assert.Contains("SystemParametersInfoA action=0x14 param=0 file=" & file & " flags=0x3", IO.File.ReadAllText(log))
                Next
                ' The file bytes are added to the set as Base64, so nine entries means all nine
                ' patterns produced different files.
                Assert.Equal(9, images.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub ModeDialogWritesTheShortcutsAndAutoStart()
        Dim root = Path.Combine(work, "welnoza")
        For Each version In {"Tools", "Pandora 1", "Docs", "Pandora Player"}
            Directory.CreateDirectory(Path.Combine(root, version))
        Next
        Dim player = Path.Combine(root, "Pandora Player")
        Run(Sub()
                Service(Function(s) s.btnVersionMode)
                Dim md = Opened(Of ModeDialog)()
                Assert.Equal({"Pandora 1", "Pandora Player"}, md.cbxMode.Items.Cast(Of String)().OrderBy(Function(s) s))
                md.cbxMode.SelectedItem = "Pandora Player"
                md.txtDomain.Text = "3"
                md.cbxAuto.Checked = True
                md.numDelay.Value = 12
                md.rbClient.Checked = True
                ' Choosing rbClient shows up below as PBAutoStartMode=False.
                md.btnOk.PerformClick()

                Dim client = File.ReadAllText(Path.Combine(here, "PandorasBoxClient.lnk"))
                ' Each entry of a .lnk file written here is a "# key=value" line ending in a bare
                ' LF.
                Assert.Contains("# TargetPath=" & player & "\PandorasBoxClient.exe" & vbLf, client)
                Assert.Contains("# Arguments=-domain:3" & vbLf, client)
                Assert.Contains("# TargetPath=" & player & "\PandorasBox.exe" & vbLf, File.ReadAllText(Path.Combine(here, "PandorasBox.lnk")))
                Assert.Contains("# TargetPath=" & player & "\PB_Warp.exe" & vbLf, File.ReadAllText(Path.Combine(here, "PandorasBoxWarp.lnk")))
                For Each line In {"RootLocation=" & root, "PBSystemPath=" & player, "PBSystemDomain=3", "PBAutoStartEnabled=True", "PBAutoStartDelay=12", "PBAutoStartMode=False"}
                    Assert.Contains(line, Settings())
                Next
            End Sub, "RootLocation=" & root)
    End Sub

    <Fact>
    Public Sub DateTimeDialogSetsTheClockAndKeepsADayTheMonthLacks()
        Run(Sub()
                Service(Function(s) s.btnDateTime)
                Dim d = Opened(Of DateTimeSetupDialog)()
                ' April has no 31st day. The first OK is expected to leave the clock alone and
                ' keep the dialog open.
                d.nYear.Value = 2024 : d.nMonth.Value = 4 : d.nDay.Value = 31 : d.nHour.Value = 12
                ' The timer sets DialogResult on every modal form every 150 ms. Any message box
                ' raised inside PerformClick would otherwise block the click from returning. Using
                ' stops and disposes the timer once the click returns.
                Using t As New Timer With {.Interval = 150}
                    AddHandler t.Tick, Sub()
                                           For Each box In Application.OpenForms.OfType(Of Form)().Where(Function(f) f.Modal).ToList()
                                               box.DialogResult = DialogResult.OK
                                           Next
                                       End Sub
                    t.Start()
                    d.btnOK.PerformClick()
                End Using
                Assert.True(d.Visible)
                Assert.DoesNotContain("SetSystemTime", Logged())
                d.nDay.Value = 30
                d.btnOK.PerformClick()
                ' Only the start of the recorded line is checked: the date, followed by a space.
                Assert.Contains("kernel32 SetSystemTime 2024-04-30 ", Logged())
            End Sub)
    End Sub

    <Fact>
    Public Sub ButtonDialogLabelsTheOsdButtonsThatRunTheirTask()
        Run(Sub()
                Service(Function(s) s.btnConfig)
                ' This dialog is found through its My.Forms default instance rather than through
                ' OpenForms.
                Dim bd = DalneLio.My.MyProject.Forms.ButtonDialog
                bd.cmb3.SelectedItem = "NETWORK SETUP"
                bd.txtB3.Text = "LAN"
                bd.btnOk.PerformClick()
                Assert.Equal("LAN", Menu.OSD.lblNetwork.Text)
                Assert.Contains("B3Label=LAN", Settings())
                Assert.Contains("B3Action=NETWORK SETUP", Settings())
                ' Opened again, the dialog shows the saved label, not the action's name.
                Service(Function(s) s.btnConfig)
                ' The dialog is opened again through Service, and txtB3 must hold the saved label
                ' rather than the action's name.
                Assert.Equal("LAN", DalneLio.My.MyProject.Forms.ButtonDialog.txtB3.Text)
                DalneLio.My.MyProject.Forms.ButtonDialog.btnCancel.PerformClick()

                ' A click on the caption runs the button's task.
                GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Menu.OSD.lblNetwork, {EventArgs.Empty})
                Assert.True(Opened(Of NetworkDialog)().Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub NetworkSetupIsRecordedNotApplied()
        Run(Sub()
                Service(Function(s) s.btnNetwork)
                Dim nd = Opened(Of NetworkDialog)()
                nd.txtIP1.Text = "127.0.0.2"
                nd.txtMask1.Text = "255.0.0.0"
                nd.cbxDHCP1.Checked = False
                nd.btnOk.PerformClick()
                ' The command runs in a separate process, so the log is polled for up to 5 s. The
                ' log text is passed as the assert's message, so a failure shows what was
                ' recorded.
                Assert.True(Pump(Function() Logged().Contains("cmd.exe /C netsh interface ip set address Lan static 127.0.0.2 255.0.0.0"), 5000), Logged())
            End Sub)
    End Sub

    <Fact>
    Public Sub VncDialogSavesItsSettings()
        Run(Sub()
                Service(Function(s) s.btnVNCServer)
                Dim vnc = DalneLio.My.MyProject.Forms.VNCServerDialog
                vnc.txtPort.Text = "5901"
                vnc.txtPassword.Text = "secret"
                vnc.btnOk.PerformClick()
                ' The file is read as UTF-16 (Encoding.Unicode), and each value must be followed
                ' by a bare LF.
                Assert.Equal("5901" & vbLf & "secret" & vbLf, File.ReadAllText(Path.Combine(work, "VNCServerSettings.dat"), Encoding.Unicode))
            End Sub)
    End Sub

    <Fact>
    Public Sub ShutDownAndRebootEndTheHelpersAndAreRecorded()
        Run(Sub()
                ' A helper process from the program's folder is started, so the test can check
                ' that shutting down ends it.
                Dim pb = Process.Start(Path.Combine(here, "PandorasBox"))
                Menu.OSD.btnShutDown.PerformClick()
                ' The ini is deleted before OK is clicked, so the File.Exists check below proves
                ' that shutting down writes it again.
                File.Delete(ini)
                Opened(Of ShutdownDialog)().btnOk.PerformClick()
                Assert.True(pb.WaitForExit(5000))
                Assert.Contains("user32 ExitWindowsEx flags=0x5 ", Logged())
                Assert.True(File.Exists(ini))

                Menu.OSD.btnShutDown.PerformClick()
                Opened(Of ShutdownDialog)().btnReboot.PerformClick()
                ' Reboot is recorded through the same call as shutdown, with a different flags
                ' value.
                Assert.Contains("user32 ExitWindowsEx flags=0x6 ", Logged())
            End Sub)
    End Sub

    <Fact>
    Public Sub QuadModesReachTheProcessorSetupOthersTheDisplayApi()
        Run(Sub()
                ' Plain modes go through the Windows display API (on Windows 7 and later), checked by
                ' their own size when no OutRes1 is kept yet (as at a first start; other tests set it).
                Nvidia.Out1Res = Nothing
                Menu.WindowsVersion = MainProg.WindowsVersions.Win8_1
                Nvidia.SetOutputMode("1x 1920x1080@60p")
                Assert.Contains("OutRes1=1920x1080@60p", Settings())
                Nvidia.SetOutputMode("2x 1280x720@50p")
                ' The second device gets the same size and rate, which is what WinAPISetResolution
                ' does for two outputs.
                Assert.Contains("user32 ChangeDisplaySettingsExA device=\\.\DISPLAY2 1280x720@50 ", Logged())
                Assert.Contains("OutResMode=2x 1280x720@50p", Settings())

                ' The older Windows version selects a path that starts a separate process instead
                ' of the display API.
                Menu.WindowsVersion = MainProg.WindowsVersions.WinXP
                Nvidia.SetOutputMode("2x HD 1080i50")
                Assert.Equal("HD_progressive", Menu.SDIProcessorMode)
                Assert.True(Pump(Function() Logged().Contains("rundll32.exe /C NvCpl.dll,dtcfg setview 1 hspan"), 3000))
                Nvidia.SetOutputMode("2x HD 720p60")
                Assert.Contains("OutResMode=2x HD 720p60", Settings())
                Nvidia.SetOutputMode("4x HD 1080i50")
                Assert.Equal("QUAD_HD_progressive", Menu.SDIProcessorMode)
                Assert.Equal("1920x1080Q50i", Menu.SDIEDIDMode)
                Assert.Contains("USESDIMode=QUAD_HD_progressive", Settings())
                Using key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\WELNOZA\DVIPROC\")
                    ' The four values are read in the order of the names. The DVI test below
                    ' expects 2 as the last value instead of 4.
                    Assert.Equal({1920, 1080, 4, 4}, {"singleDisplayWidth", "singleDisplayHeight", "monitorCountTotal", "monitorCountPerOutput"}.Select(Function(n) CInt(key.GetValue(n))))
                End Using

                ' With a quad processor, DISPLAY SETUP opens its setup dialog.
                Menu.QuadSDIProcessorMode = True
                Service(Function(s) s.btnDisplay)
                Assert.True(Menu.OSD.qs.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub DisplaySetupShowsTheModeKeptForTheConnectedProcessor()
        ' The variable is set before Run starts, so the shell finds an SDI device at startup.
        ' Dispose clears it.
        Environment.SetEnvironmentVariable("PB_COOUSB_DEVICES", "sdi")
        Run(Sub()
                Service(Function(s) s.btnDisplay)
                Assert.Contains("QUAD_HD_progressive", Menu.OSD.qs.lblMode.Text)
            End Sub, "USEDVIProcessor=True", "USEDVIMode=Quad2to4DualLink", "USEDVIEDID=1920x1080Q60p",
            "USESDIProcessor=True", "USESDIMode=QUAD_HD_progressive", "USESDIEDID=1920x1080Q30p")
    End Sub

    <Fact>
    Public Sub AConnectedDviProcessorTakesTheQuadModeChosenOnThePanel()
        Environment.SetEnvironmentVariable("PB_COOUSB_DEVICES", "dvi")
        Run(Sub()
                Dim provider As New SystemConfigProvider()
                Assert.Contains("4x 1920x1080@60p", provider.GetAllAvailableResolutions())
                provider.SetCurrOutputInfo("4x 1920x1080@60p", False)
                Assert.True(provider.SaveOutputConfig())
                Assert.Contains("USEDVIMode=Quad2to4DualLink", Settings())
                Assert.Contains("USEDVIEDID=1920x1080Q60p", Settings())
                Using key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\WELNOZA\DVIPROC\")
                    Assert.Equal({1920, 1080, 4, 2}, {"singleDisplayWidth", "singleDisplayHeight", "monitorCountTotal", "monitorCountPerOutput"}.Select(Function(n) CInt(key.GetValue(n))))
                End Using
                Service(Function(s) s.btnDisplay)
                Assert.True(Menu.OSD.qs.Visible)
                Assert.Contains("Quad2to4DualLink", Menu.OSD.qs.lblMode.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub EdidLinkStoresTheMonitorsEdidInTheChosenPreset()
        Dim monitor = Path.Combine(work, "monitor.edid")
        Environment.SetEnvironmentVariable("PB_COOUSB_DEVICES", "edidlink=" & monitor)
        Run(Sub()
                Service(Function(s) s.btnEdidLinkSetup)
                Dim dialog = Menu.OSD.es
                Assert.True(dialog.Visible)
                ' Two 128-byte tables are built, where byte i is i*n mod 256 for n=3 and n=5. For
                ' example, byte 127 is 381 mod 256 = 125 in the first table and 635 mod 256 = 123
                ' in the second, so the two presets can be told apart.
                Dim edids = {3, 5}.Select(Function(n) Enumerable.Range(0, 128).Select(Function(i) CByte(i * n Mod 256)).ToArray()).ToArray()
                For preset = 1 To 2
                    ' The monitor file is rewritten before each store, so each preset receives its
                    ' own table.
                    File.WriteAllBytes(monitor, edids(preset - 1))
                    dialog.numPreset.Value = preset
                    dialog.btnStore.PerformClick()
                Next
                ' The presets are read back directly through LCD_coousb rather than through the
                ' dialog.
                Assert.True(LCD_coousb.ConnectEDIDLink())
                For preset = 1 To 2
                    Dim data(127) As Byte
                    LCD_coousb.ReadEDIDLink(preset, data)
                    Assert.Equal(edids(preset - 1), data)
                Next
                LCD_coousb.DisconnectEDIDLink()
                ' Unplugged, the Link is not found.
                Environment.SetEnvironmentVariable("PB_COOUSB_DEVICES", Nothing)
                dialog.btnStore.PerformClick()
                Assert.Equal("EDID Link not available.", dialog.lblState.Text)
            End Sub)
    End Sub

End Class
