' Installs, removes and stops a menu program that lives under c:/system/LCD_Menu, together with
' its companion processes, COM components and startup entries. The buttons call three private
' routines: Exit Menu calls ExitMenu, Uninstall and Install call their own routine, and Auto
' Install runs ExitMenu, then Uninstall, then Install, going on only while each step succeeds.
' Uninstall reports by fixed strings that the button handlers compare verbatim, so the texts on
' both sides must match exactly. Starting with an argument that contains autoinstall runs Install
' on load and skips the stop and uninstall steps. Install ends in Reboot when the form's
' auto-reboot box is ticked.
Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.Devices

Public Class Form1

    ''' <summary>
    ''' Shortcut file path. Install sets it just before calling CreateAppLinkInAutoStart, which
    ''' reads it, so it is empty until then.
    ''' </summary>
    Dim LinkPath As String

    ''' <summary>
    ''' Shows a warning only when ExitMenu returns False; on success the label keeps whatever text
    ''' it had.
    ''' </summary>
    Private Sub btnExitMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExitMenu.Click

        If ExitMenu() = False Then
            lblWarning.Text = "Process DalneLio could not be stopped!"
        End If
    End Sub


    Private Sub btnUninstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUninstall.Click

        ' Only the two error strings reach the warning label. On success nothing is shown, and any
        ' other string is ignored.
        Dim uninstallResult As String = Uninstall()
        If uninstallResult = "Uninstall Completed!" Then


        ElseIf uninstallResult = "Please exit PB Menu first!" Then
            lblWarning.Text = "Please exit PB Menu first!"
        ElseIf uninstallResult = "Uninstall Error!" Then
            lblWarning.Text = "Uninstall Error!"
        End If

    End Sub

    ''' <summary>
    ''' Runs Install without ExitMenu or Uninstall first, so running processes and old files stay as
    ''' they are. Install's Boolean result is discarded.
    ''' </summary>
    Private Sub btnInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstall.Click

        Install()

    End Sub


    Private Sub btnAutoInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoInstall.Click

        Dim Dlg As DialogInstallWarning
        Dlg = New DialogInstallWarning

        ' Only a Yes answer continues; any other dialog result changes nothing.
        If Dlg.ShowDialog() = Windows.Forms.DialogResult.Yes Then

            If ExitMenu() = True Then


                ' Process.Kill returns without waiting for the process to end. The pause gives
                ' DalneLio time to exit, because Uninstall refuses to run while a process with that
                ' name still exists.
                Thread.Sleep(500)

                ' Install runs only on the exact completion string. A DalneLio still alive after
                ' the pause makes Uninstall return its exit-first message, and the auto install
                ' stops with error 2.
                If Uninstall() = "Uninstall Completed!" Then

                    Install()

                Else
                    lblWarning.Text = "2: Auto Install error. Please try manual install."

                    Me.Cursor = Cursors.Arrow
                End If

            Else
                lblWarning.Text = "1: Auto Install error. Please try manual install."

                Me.Cursor = Cursors.Arrow
            End If
            Me.Cursor = Cursors.Arrow

        End If

    End Sub

    ''' <summary>
    ''' Passes True to the three Desktoptool calls before scanning processes for DalneLio, PB VNC
    ''' Server and PB FTP Server. Any exception in the scan, including a failed Kill, ends the loop
    ''' and returns False, so later processes are not checked. The Desktoptool calls sit outside the
    ''' Try, so their exceptions reach the caller.
    ''' </summary>
    Private Function ExitMenu() As Boolean

        Desktoptool.deskicon(True)
        Desktoptool.taskbar(True)
        Desktoptool.StartButton(True)

        Try

            For Each proc02 As Process In Process.GetProcesses

                ' Mono reads a process name only when it is asked for; a process that has ended since the
                ' list was taken has none any more and is skipped.
                Try
                    proc02.ProcessName.ToString()
                Catch ex As InvalidOperationException
                    Continue For
                End Try

                ' Names are compared without the .exe extension and, under the default binary
                ' comparison, with case mattering.
                If proc02.ProcessName = "DalneLio" Then
                    proc02.Kill()
                End If

                If proc02.ProcessName = "PB VNC Server" Then
                    proc02.Kill()
                End If
                If proc02.ProcessName = "PB FTP Server" Then
                    proc02.Kill()
                End If

            Next

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Returns one of three fixed strings that the callers test verbatim. A running DalneLio aborts
    ''' the uninstall, while the other listed programs are killed and their kill errors are ignored.
    ''' PB FTP Server is not in this list.
    ''' </summary>
    Private Function Uninstall() As String



        Me.Cursor = Cursors.WaitCursor


        ' A DalneLio anywhere in the list aborts the uninstall at once, even if programs that came
        ' earlier in the list were already killed.
        For Each proc01 As Process In Process.GetProcesses

            ' Mono reads a process name only when it is asked for; a process that has ended since the
            ' list was taken has none any more and is skipped.
            Try
                proc01.ProcessName.ToString()
            Catch ex As InvalidOperationException
                Continue For
            End Try

            If proc01.ProcessName = "DalneLio" Then

                Me.Cursor = Cursors.Arrow
                Return "Please exit PB Menu first!"

            End If

            If proc01.ProcessName = "PB VNC Server" Then

                Try
                    proc01.Kill()

                Catch ex As Exception

                End Try
            End If


            If proc01.ProcessName = "PB_Warp" Then

                Try
                    proc01.Kill()

                Catch ex As Exception

                End Try
            End If

            If proc01.ProcessName = "PandorasBox" Then

                Try
                    proc01.Kill()

                Catch ex As Exception

                End Try
            End If


            If proc01.ProcessName = "PandorasBoxClient" Then

                Try
                    proc01.Kill()

                Catch ex As Exception

                End Try
            End If

            If proc01.ProcessName = "PB_Widget_Designer" Then

                Try
                    proc01.Kill()

                Catch ex As Exception

                End Try
            End If

        Next

        ' Deletion errors are swallowed here. Success is judged afterwards by whether the folder
        ' still holds anything.
        If My.Computer.FileSystem.DirectoryExists("c:/system/LCD_Menu") Then

            Try
                My.Computer.FileSystem.DeleteDirectory("c:/system/LCD_Menu", FileIO.DeleteDirectoryOption.DeleteAllContents)
            Catch ex As Exception
                Me.Cursor = Cursors.Arrow

            End Try

            ' The pause runs whether or not the delete threw. The check after it decides the
            ' result: a folder that still exists but is empty counts as completed, and only
            ' leftover files or subfolders give the error.
            Thread.Sleep(2000)

            Try

                If System.IO.Directory.Exists("c:/system/LCD_Menu") Then


                    Dim mDir As DirectoryInfo
                    Dim mFiles() As System.IO.FileInfo
                    Dim mDirs() As System.IO.DirectoryInfo

                    mDir = New DirectoryInfo("c:/system/LCD_Menu")
                    mFiles = mDir.GetFiles
                    mDirs = mDir.GetDirectories

                    If mDirs.Length > 0 Or mFiles.Length > 0 Then
                        Me.Cursor = Cursors.Arrow
                        Return "Uninstall Error!"
                    End If

                End If
            Catch ex As Exception

            End Try

        End If
        ' Also reached when the folder never existed or when listing it threw, so a machine with
        ' nothing installed reports completion.
        Me.Cursor = Cursors.Arrow
        Return "Uninstall Completed!"

    End Function

    ''' <summary>
    ''' Every step has its own Try, so a failure is skipped and the following steps still run, except
    ''' the copy of Data: when it fails, the install stops, warns and returns False. Otherwise it
    ''' returns True and closes this form.
    ''' </summary>
    Private Function Install() As Boolean

        Me.Cursor = Cursors.WaitCursor

        Try
            My.Computer.FileSystem.CreateDirectory("c:/welnoza")
        Catch ex As Exception

        End Try

        Try
            ' CreateDirectory does nothing if the folder already exists, so the following copy
            ' merges into the current contents rather than replacing the folder.
            My.Computer.FileSystem.CreateDirectory("c:/system/LCD_Menu")
        Catch ex As Exception

        End Try

        Try
            ' "Data" is resolved against the current working directory, not the installer's
            ' location. Files already in the target are overwritten.
            My.Computer.FileSystem.CopyDirectory("Data", "c:/system/LCD_Menu/", True)
        Catch ex As Exception
            lblWarning.Text = "Install Error!"
            Me.Cursor = Cursors.Arrow
            Return False
        End Try

        Try
            ' Copies one DLL from Data/Skin into system32. A failure, such as missing write
            ' access, is ignored and the install goes on.
            My.Computer.FileSystem.CopyFile("Data/Skin/wbhelp2.dll", _
"c:/WINDOWS/system32/wbhelp2.dll", True)

        Catch ex As Exception

        End Try
        ' The cursor is reset before the registration steps, so the wait cursor is not shown
        ' during the 18 seconds of pauses that follow (nine registrations at two seconds each).
        Me.Cursor = Cursors.Arrow


        'register ocx and dlls


        Try

            ' Each component is registered by starting regsvr32 with /s, which suppresses its
            ' message boxes. Start does not wait for regsvr32 to finish, so only the fixed
            ' two-second pause separates one registration from the next, and no exit code is
            ' checked.
            Dim process1 As New Process()

            process1.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
            process1.StartInfo.FileName = "regsvr32.exe"
            process1.StartInfo.Arguments = "c:\system\LCD_Menu\scvncctrl.dll /s"

            process1.Start()
            Thread.Sleep(2000)

        Catch ex As Exception

        End Try

        Try

            Dim process2 As New Process()

            process2.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
            process2.StartInfo.FileName = "regsvr32.exe"
            process2.StartInfo.Arguments = "c:\system\LCD_Menu\scvncsrvx.dll /s"

            process2.Start()
            Thread.Sleep(2000)

        Catch ex As Exception

        End Try

        Try

            Dim process3 As New Process()

            process3.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
            process3.StartInfo.FileName = "regsvr32.exe"
            process3.StartInfo.Arguments = "c:\system\LCD_Menu\wbocx.ocx /s"

            process3.Start()
            Thread.Sleep(2000)

        Catch ex As Exception

        End Try

        Try

            Dim process01 As New Process()

            process01.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
            process01.StartInfo.FileName = "regsvr32.exe"
            process01.StartInfo.Arguments = "c:\system\LCD_Menu\RalreTia.dll /s"

            process01.Start()
            Thread.Sleep(2000)

        Catch ex As Exception

        End Try


        Try

            Dim process4 As New Process()

            process4.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
            process4.StartInfo.FileName = "regsvr32.exe"
            process4.StartInfo.Arguments = "c:\system\LCD_Menu\DartSecure2.dll /s"

            process4.Start()
            Thread.Sleep(2000)

        Catch ex As Exception

        End Try

        Try

            Dim process5 As New Process()

            process5.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
            process5.StartInfo.FileName = "regsvr32.exe"
            process5.StartInfo.Arguments = "c:\system\LCD_Menu\DartSock.dll /s"

            process5.Start()
            Thread.Sleep(2000)

        Catch ex As Exception

        End Try

        Try

            Dim process6 As New Process()

            process6.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
            process6.StartInfo.FileName = "regsvr32.exe"
            process6.StartInfo.Arguments = "c:\system\LCD_Menu\DorbeVanUtil.dll /s"

            process6.Start()
            Thread.Sleep(2000)

        Catch ex As Exception

        End Try

        Try

            Dim process7 As New Process()

            process7.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
            process7.StartInfo.FileName = "regsvr32.exe"
            process7.StartInfo.Arguments = "c:\system\LCD_Menu\DorbeVan.dll /s"

            process7.Start()
            Thread.Sleep(2000)

        Catch ex As Exception

        End Try

        Try

            Dim process8 As New Process()

            process8.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
            process8.StartInfo.FileName = "regsvr32.exe"
            process8.StartInfo.Arguments = "c:\system\LCD_Menu\DartZip.dll /s"

            process8.Start()
            Thread.Sleep(2000)

        Catch ex As Exception

        End Try

        Try

            Dim process9 As New Process()

            process9.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
            process9.StartInfo.FileName = "regsvr32.exe"
            process9.StartInfo.Arguments = "c:\system\LCD_Menu\DartCertificate.dll /s"

            process9.Start()
            Thread.Sleep(2000)

        Catch ex As Exception

        End Try

        Try

            Dim process20 As New Process()

            process20.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
            ' Starts the installed program without waiting for it. A failure to start is ignored,
            ' and the install continues.
            process20.StartInfo.FileName = "c:\system\LCD_Menu\DalneLio.exe"

            process20.Start()

        Catch ex As Exception

        End Try

        Try
            ' Puts the shortcut in the current user's Startup folder, which lies under the APPDATA
            ' path.
            LinkPath = Environ("APPDATA") + "\Microsoft\Windows\Start Menu\Programs\Startup\DalneLio.lnk"
            CreateAppLinkInAutoStart()
        Catch ex As Exception

        End Try


        ' These steps run only when the OS name contains Windows 8.1. On other versions, autostart
        ' rests on the Startup shortcut alone.
        If My.Computer.Info.OSFullName.Contains("Windows 8.1") Then

            'Add DalneLio to Autostart by registry
            Try
                ' Opens the Run key under Wow6432Node for writing, which needs administrator
                ' rights. If the key is missing, OpenSubKey returns Nothing and SetValue throws.
                ' That error, like a denied open, is caught and ignored.
                Dim rkApp As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Run", True)

                'Add the value in the registry so that the application runs at startup
                rkApp.SetValue("DalneLio", "C:\system\LCD_Menu\DalneLio.exe")

            Catch ex As Exception

            End Try

            Try

                Dim process02 As New Process()

                process02.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
                process02.StartInfo.FileName = "regedit.exe"
                ' regedit /s imports the .reg file silently. The relative file name is resolved
                ' against the working directory set above, so the file must have arrived with the
                ' Data copy.
                process02.StartInfo.Arguments = "/s Win81_Desktop_Lockscreen.reg"

                process02.Start()
                Thread.Sleep(2000)

            Catch ex As Exception

            End Try

            Try

                Dim process03 As New Process()

                process03.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
                process03.StartInfo.FileName = "regedit.exe"
                process03.StartInfo.Arguments = "/s Win81_NoWindowsStore.reg"

                process03.Start()
                Thread.Sleep(2000)

            Catch ex As Exception

            End Try

            Try

                Dim process04 As New Process()

                process04.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
                process04.StartInfo.FileName = "regedit.exe"
                process04.StartInfo.Arguments = "/s Win81_OEM_Infos.reg"

                process04.Start()
                Thread.Sleep(2000)

            Catch ex As Exception

            End Try

            Try

                Dim process05 As New Process()

                process05.StartInfo.WorkingDirectory = "C:/system/LCD_Menu"
                process05.StartInfo.FileName = "regedit.exe"
                process05.StartInfo.Arguments = "/s Win81_40Bit_encryption.reg"

                process05.Start()
                Thread.Sleep(2000)

            Catch ex As Exception

            End Try

            Try
                ' Shell starts bcdedit and returns at once, and its result is not checked.
                Shell("bcdedit /set {globalsettings} custom:16000067 true", AppWinStyle.MinimizedFocus)
            Catch ex As Exception

            End Try

        End If

        ' Reboot runs before Me.Close, so the processes are killed and the restart requested while
        ' this form is still open.
        If cbxAutoReboot.Checked = True Then
            Reboot()
        End If

        Me.Close()

        Return True
    End Function


    ''' <summary>
    ''' Kills PB_Warp, PandorasBox, PandorasBoxClient, PB_Widget_Designer and PB VNC Server, each in
    ''' its own pass over a fresh process list, then asks System_Control to restart. In the first
    ''' pass a failed Kill leaves the loop, so a later PB_Warp is not reached; the other passes
    ''' catch errors per process. These loops read ProcessName without the skip used in ExitMenu and
    ''' Uninstall, so a process that has ended ends its pass.
    ''' </summary>
    Sub Reboot()

        Try
            For Each proc01 As Process In Process.GetProcesses

                If proc01.ProcessName = "PB_Warp" Then

                    proc01.Kill()

                End If
            Next
        Catch ex As Exception

        End Try

        Try


            For Each proc02 As Process In Process.GetProcesses

                If proc02.ProcessName = "PandorasBox" Then

                    Try
                        proc02.Kill()

                    Catch ex As Exception

                    End Try
                End If

            Next

        Catch ex As Exception

        End Try

        Try


            For Each proc03 As Process In Process.GetProcesses


                If proc03.ProcessName = "PandorasBoxClient" Then

                    Try
                        proc03.Kill()

                    Catch ex As Exception

                    End Try
                End If

            Next

        Catch ex As Exception

        End Try

        Try


            For Each proc04 As Process In Process.GetProcesses


                If proc04.ProcessName = "PB_Widget_Designer" Then

                    Try
                        proc04.Kill()

                    Catch ex As Exception

                    End Try
                End If

            Next

        Catch ex As Exception

        End Try


        Try

            For Each proc01 As Process In Process.GetProcesses

                If proc01.ProcessName = "PB VNC Server" Then

                    Try
                        proc01.Kill()

                    Catch ex As Exception

                    End Try
                End If
            Next
        Catch ex As Exception

        End Try



        'reboot System

        Try
            ' Errors from the restart request are ignored, so Install still goes on to Me.Close.
            System_Control.System_Restart()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes a shortcut at LinkPath that points to the installed DalneLio.exe. Errors propagate to
    ''' the caller.
    ''' </summary>
    Private Sub CreateAppLinkInAutoStart()

        Dim WshShell As IWshRuntimeLibrary.WshShell
        ' CreateShortcut opens or creates the shortcut object in memory. Nothing reaches disk
        ' until Save, which writes the link at LinkPath.
        WshShell = New IWshRuntimeLibrary.WshShellClass
        Dim iLink As IWshRuntimeLibrary.WshShortcut
        iLink = DirectCast(WshShell.CreateShortcut(LinkPath), IWshRuntimeLibrary.WshShortcut)
        iLink.TargetPath = "c:\system\LCD_Menu\DalneLio.exe"
        iLink.WorkingDirectory = "c:\system\LCD_Menu\"
        iLink.Save()
    End Sub


    ''' <summary>
    ''' Returns True after saving the shortcut and returns False instead of throwing on any failure.
    ''' WindowStyle 1 makes the target open in a normal window.
    ''' </summary>
    Public Function CreateShortCut(ByVal shortcutName As String, _
                                      ByVal creationDir As String, _
                                      ByVal targetFullpath As String, _
                                      ByVal workingDir As String, _
                                      ByVal arguments As String) As Boolean

        Try
            Dim wshShell As New IWshRuntimeLibrary.WshShellClass
            Dim shCut As IWshRuntimeLibrary.IWshShortcut
            ' For example, ("DalneLio", "C:\Links", ...) produces "C:\Links\DalneLio.lnk".
            ' creationDir must not end with a backslash.
            shCut = CType(wshShell.CreateShortcut(creationDir & "\" & shortcutName & ".lnk"), IWshRuntimeLibrary.IWshShortcut)
            shCut.TargetPath = targetFullpath
            shCut.WindowStyle = 1
            shCut.Description = shortcutName
            shCut.WorkingDirectory = workingDir
            ' In VB, Nothing compares equal to an empty string, so both leave the shortcut without
            ' arguments.
            If arguments <> "" Then
                shCut.Arguments = arguments
            End If
            shCut.Save()
            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' If the first argument contains autoinstall anywhere, for example /autoinstall, Install runs
    ''' before the form is shown. The check is case-sensitive under the default binary comparison.
    ''' Close then ends the form even when Install stopped early and returned False without closing
    ''' it.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If My.Application.CommandLineArgs.Count > 0 Then

            If My.Application.CommandLineArgs(0).Contains("autoinstall") Then

                Install()
                Me.Close()

            End If

        End If

    End Sub

End Class
