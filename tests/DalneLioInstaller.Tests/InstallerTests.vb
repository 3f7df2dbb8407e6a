Imports DalneLio_Installer

''' <summary>
''' The installer's jobs, run through Form1's buttons (and the "autoinstall" switch through the program
''' itself) in a temporary working folder that holds ./Data. The Windows DLLs are the stand-ins of
''' stubs/native, which record each call in PB_STUB_LOG; PATH points at an empty folder, so no Windows
''' program (regsvr32, bcdedit) can be found and started.
''' </summary>
Public Class InstallerTests
    Implements IDisposable

    ''' <summary>
    ''' Dispose puts the current directory and PATH back from these, because the constructor changes
    ''' both for the whole process.
    ''' </summary>
    Private ReadOnly oldDir As String = Environment.CurrentDirectory
    Private ReadOnly oldPath As String = Environment.GetEnvironmentVariable("PATH")
    ''' <summary>
    ''' Each test instance gets its own folder from a new GUID, so no test sees another's files.
    ''' Dispose deletes the folder.
    ''' </summary>
    Private ReadOnly work As String = Path.Combine(Path.GetTempPath(), "installer-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly log As String = Path.Combine(work, "stub.log")
    ''' <summary>
    ''' "c:/system/LCD_Menu" is not a rooted path on Linux, so Path.Combine appends it and this is a
    ''' folder named "c:" inside work. The assertions expect the installer's target folder to end up
    ''' here.
    ''' </summary>
    Private ReadOnly installed As String = Path.Combine(work, "c:/system/LCD_Menu")
    ''' <summary>
    ''' This matches APPDATA as the constructor sets it (work/AppData), so the startup shortcut is
    ''' looked for inside the work folder.
    ''' </summary>
    Private ReadOnly link As String = Path.Combine(work, "AppData/Microsoft/Windows/Start Menu/Programs/Startup/DalneLio.lnk")

    Public Sub New()
        ' Creating Data/Skin also creates Data. Menu.ini holds "[Menu]", the content the install
        ' tests expect to find in the installed copy.
        Directory.CreateDirectory(Path.Combine(work, "Data/Skin"))
        Directory.CreateDirectory(Path.Combine(work, "empty"))
        File.WriteAllText(Path.Combine(work, "Data/Menu.ini"), "[Menu]")
        ' The process works from work, so relative paths such as ./Data and c:/... resolve inside
        ' the temporary folder.
        Environment.CurrentDirectory = work
        Environment.SetEnvironmentVariable("PB_STUB_LOG", log)
        Environment.SetEnvironmentVariable("APPDATA", Path.Combine(work, "AppData"))
        Environment.SetEnvironmentVariable("PATH", Path.Combine(work, "empty"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The directory is restored before the folder is deleted, so the process is not left
        ' standing in a removed folder.
        Environment.CurrentDirectory = oldDir
        Environment.SetEnvironmentVariable("PATH", oldPath)
        Directory.Delete(work, True)
    End Sub

    Private Function Logged() As String
        ' This returns "" when nothing was logged, and the refused auto-install test compares
        ' against that exactly.
        Return If(File.Exists(log), File.ReadAllText(log), "")
    End Function

    Private Sub PutOldInstall()
        Directory.CreateDirectory(installed)
        ' old.txt marks an earlier install, and the tests check whether uninstall or auto-install
        ' removed it.
        File.WriteAllText(Path.Combine(installed, "old.txt"), "old")
    End Sub

    Private Shared Function Shown() As Form1
        Dim f As New Form1
        ' The form must be shown because Button.PerformClick only raises Click when the button can
        ' be selected, which needs it visible and enabled.
        f.Show()
        Return f
    End Function

    ''' <summary>Answers the warning dialog with its own YES or NO button as soon as it shows.</summary>
    Private Shared Function Answer(yes As Boolean) As Timer
        ' Tick is raised by whichever message loop is pumping on the UI thread, so it can answer
        ' the dialog while the click that opened it has not yet returned.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim dlg = Application.OpenForms.OfType(Of DialogInstallWarning)().FirstOrDefault()
                               If dlg IsNot Nothing AndAlso dlg.Visible Then
                                   ' The timer is stopped before clicking so the dialog is
                                   ' answered only once.
                                   t.Stop()
                                   If yes Then dlg.Button1.PerformClick() Else dlg.Button2.PerformClick()
                               End If
                           End Sub
        t.Start()
        ' The timer is returned so the caller's Using disposes it, which also stops it if the
        ' dialog never appeared.
        Return t
    End Function

    ''' <summary>
    ''' The auto-install test reuses these checks because it exits the menu first. nCmdShow=5 is
    ''' SW_SHOW and flags=0x40 is SWP_SHOWWINDOW.
    ''' </summary>
    Private Sub AssertExitMenuCalls()
        Dim calls = Logged()
        Assert.Contains("ShowWindow hwnd=0x10010 (Progman) nCmdShow=5", calls)
        Assert.Contains("SetWindowPos hwnd=0x10020 (Shell_TrayWnd) after=0x0 x=0 y=0 cx=0 cy=0 flags=0x40", calls)
        Assert.Contains("ShowWindow hwnd=0x10030 (Button) nCmdShow=5", calls)
    End Sub

    <Fact>
    Public Sub ExitMenuShowsDesktopTaskbarAndStartButton()
        Dim f = Shown()
        f.btnExitMenu.PerformClick()
        AssertExitMenuCalls()
        ' An empty warning label means the button reported no error.
        Assert.Equal("", f.lblWarning.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub UninstallDeletesTheInstalledFolder()
        PutOldInstall()
        Dim f = Shown()
        f.btnUninstall.PerformClick()
        Assert.False(Directory.Exists(installed))
        Assert.Equal("", f.lblWarning.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub InstallCopiesDataWritesTheAutostartShortcutAndReboots()
        ' A file left from an earlier install is replaced.
        Directory.CreateDirectory(installed)
        ' The "old" content must be overwritten by the "[Menu]" content from ./Data.
        File.WriteAllText(Path.Combine(installed, "Menu.ini"), "old")
        Dim f = Shown()
        f.btnInstall.PerformClick()
        Assert.Equal("[Menu]", File.ReadAllText(Path.Combine(installed, "Menu.ini")))
        Assert.True(Directory.Exists(Path.Combine(work, "c:/welnoza")))
        ' The shortcut file is read as text and checked for its Windows-style target path.
        Assert.Contains("# TargetPath=c:\system\LCD_Menu\DalneLio.exe", File.ReadAllText(link))
        ' 0x6 is EWX_REBOOT (0x2) combined with EWX_FORCE (0x4).
        Assert.Contains("user32 ExitWindowsEx flags=0x6", Logged())
        ' After an install that reboots, the form has been closed and disposed.
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub InstallWithoutDataStopsWithAWarning()
        Directory.Delete(Path.Combine(work, "Data"), True)
        Dim f = Shown()
        f.btnInstall.PerformClick()
        ' Without ./Data the install stops with this label, before the shortcut is written and
        ' before any reboot call.
        Assert.Equal("Install Error!", f.lblWarning.Text)
        Assert.False(File.Exists(link))
        Assert.DoesNotContain("ExitWindowsEx", Logged())
        f.Close()
    End Sub

    <Fact>
    Public Sub InstallWithoutAutoRebootDoesNotRestart()
        Dim f = Shown()
        f.cbxAutoReboot.Checked = False
        f.btnInstall.PerformClick()
        Assert.True(File.Exists(Path.Combine(installed, "Menu.ini")))
        Assert.DoesNotContain("ExitWindowsEx", Logged())
    End Sub

    <Fact>
    Public Sub AutoInstallConfirmedExitsUninstallsAndInstalls()
        PutOldInstall()
        Dim f = Shown()
        ' Even with auto-reboot off, the form is expected to be disposed after a confirmed
        ' auto-install.
        f.cbxAutoReboot.Checked = False
        ' The timer has to run before the click, because the click does not return until the
        ' warning dialog is answered.
        Using Answer(True)
            f.btnAutoInstall.PerformClick()
        End Using
        AssertExitMenuCalls()
        Assert.False(File.Exists(Path.Combine(installed, "old.txt")))
        Assert.True(File.Exists(Path.Combine(installed, "Menu.ini")))
        Assert.True(File.Exists(link))
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub AutoInstallRefusedDoesNothing()
        PutOldInstall()
        Dim f = Shown()
        Using Answer(False)
            f.btnAutoInstall.PerformClick()
        End Using
        ' An empty log means no user32 call was made at all, including the exit-menu ones.
        Assert.Equal("", Logged())
        Assert.True(File.Exists(Path.Combine(installed, "old.txt")))
        Assert.False(File.Exists(Path.Combine(installed, "Menu.ini")))
        Assert.False(f.IsDisposed)
        f.Close()
    End Sub

    <Fact>
    Public Sub AutoinstallSwitchInstallsAndCloses()
        ' This starts the running host executable on the installer assembly with the "autoinstall"
        ' argument. The path is quoted so spaces survive. With UseShellExecute False the child
        ' inherits PB_STUB_LOG, APPDATA and PATH as the constructor set them, and its working
        ' folder holds ./Data.
        Dim psi As New ProcessStartInfo(Process.GetCurrentProcess().MainModule.FileName,
                                        """" & GetType(Form1).Assembly.Location & """ autoinstall") With {
            .UseShellExecute = False, .WorkingDirectory = work}
        Using p = Process.Start(psi)
            Assert.True(p.WaitForExit(60000))
            Assert.Equal(0, p.ExitCode)
        End Using
        Assert.True(File.Exists(Path.Combine(installed, "Menu.ini")))
        Assert.True(File.Exists(link))
        Assert.Contains("user32 ExitWindowsEx flags=0x6", Logged())
    End Sub

End Class
