Imports System.ComponentModel
Imports System.Reflection
Imports System.IO
Imports Microsoft.Win32

Public Class MainProg
    Public Revision As Integer = 271
    ''' <summary>
    ''' Selects the menu variant. Only welnoza makes Main_Shown show the EULA dialogs at its end.
    ''' </summary>
    Public MenuMode As MenuModes = MenuModes.welnoza
    ''' <summary>
    ''' Load sets this to True when the command line contains "Reset". While it is True, Main_Shown
    ''' starts none of the autostart timers.
    ''' </summary>
    Private m_isReset As Boolean = False
    ''' <summary>
    ''' Main_Shown sets these two flags to True from LCD_coousb.CheckConnectSDIProcessor and
    ''' CheckConnectDVIProcessor. This class never sets them back to False.
    ''' </summary>
    Public QuadSDIProcessorMode As Boolean = False
    Public QuadDVIProcessorMode As Boolean = False
    ''' <summary>
    ''' The host control is created with the form, but it is added to Controls and configured only
    ''' in MainProg_Load.
    ''' </summary>
    Public DSkin1 As New AxWBOCXLib.AxWbocx
    Public WithEvents t_relocate As New Timer        ' not used right now
    ''' <summary>
    ''' A one-shot timer that Main_Shown starts with a 5000 ms interval. Its tick handler stops it
    ''' before querying the graphics adapter.
    ''' </summary>
    Public WithEvents t_GetGraphicCardName As New Timer
    ''' <summary>
    ''' Records the taskbar state that Main_Shown chose: True in traymode, False otherwise.
    ''' </summary>
    Public isTaskbarShown As Boolean = False
    Public MySystemPath As String
    ''' <summary>
    ''' Must hold an integer string. Main_Shown passes CInt(MySystemDomain) to AutoInitializeTCP,
    ''' and a non-numeric value makes that initialization fail inside its empty Catch.
    ''' </summary>
    Public MySystemDomain As String
    Public MySystemMode As Boolean
    Public MySystemAutoStartMode As Boolean = False      ' True = Pandora's Box   False = Pandora's BoxClient
    Public MySystemAutoStartEnabled As Boolean = False        ' True = enable automatic start of  PB
    Public MySystemAutoStartCheckProcess As Boolean = False
    ''' <summary>
    ''' All autostart delays here and below are in seconds. Main_Shown multiplies them by 1000 for
    ''' the timer interval, so the default 30 becomes 30000 ms.
    ''' </summary>
    Public MySystemAutoStartDelay As Integer = 30
    Public MyWDPath As String
    Public MyWDAutoStartEnabled As Boolean = False
    Public MyWDAutoStartDelay As Integer = 30
    Public MyWDMode As Integer = 0
    Public MyB1Label As String
    Public MyB1Action As String
    Public MyB1AutoStartEnabled As Boolean = False
    Public MyB1AutoStartDelay As Integer = 30
    Public MyB2Label As String
    Public MyB2Action As String
    Public MyB2AutoStartEnabled As Boolean = False
    Public MyB2AutoStartDelay As Integer = 30
    Public MyB3Label As String
    Public MyB3Action As String
    Public MyB3AutoStartEnabled As Boolean = False
    Public MyB3AutoStartDelay As Integer = 30
    ''' <summary>
    ''' When one of these is False and MenuMode is welnoza, Main_Shown shows the matching EULA
    ''' dialog.
    ''' </summary>
    Public MySystemQT7EulaAccepted As Boolean
    Public MySystemWinEulaAccepted As Boolean
    Public DVIProcessorMode As String = ""
    Public DVIEDIDMode As String = ""
    Public DVIProcessorInUse As Boolean = False
    Public SDIProcessorMode As String = ""
    Public SDIEDIDMode As String = ""
    Public SDIProcessorInUse As Boolean = False
    ''' <summary>
    ''' Defaults to WinXP. Load overwrites it only when the OS full name contains the XP, 7 or 8.1
    ''' text, so any other system keeps WinXP.
    ''' </summary>
    Public WindowsVersion As WindowsVersions = WindowsVersions.WinXP
    Public Enum MenuModes
        welnoza = 0
        OEM_Jolly = 1
    End Enum
    Public Enum WindowsVersions
        Win2000
        WinXP
        WinVista
        Win7
        Win8
        Win8_1
    End Enum
    ''' <summary>
    ''' These forms are created once with MainProg. RunRemoteCommand shows the calibration dialog
    ''' only while it is not disposed, so once disposed it is never shown again from here.
    ''' </summary>
    Public OSD As New OnScreenDialog2
    Public pScreenCalibrationDialog As New ScreenCalibrationDialog
    Public pTestPatternDisplay As New TestPatternDisplay
    ''' <summary>
    ''' One-shot autostart timers. Each tick handler stops its own timer first, so each fires once
    ''' per Start.
    ''' </summary>
    Public WithEvents WDAppstart As New Timer
    Public WithEvents B1Start As New Timer
    Public WithEvents B2Start As New Timer
    Public WithEvents B3Start As New Timer

    ''' <summary>
    ''' Keyed by the dotted IP string taken from each health datagram, with a PB_HeathIPitem as each
    ''' value. NewPBHealthMessage writes it and appcheck_Tick reads it.
    ''' </summary>
    Public PB_HealthIPCol As New Collection
    Public UDP_PBHealth As New UDPConnection(Me)


    ''' <summary>
    ''' Snapshot of the logical drives, taken in Load and kept current by WndProc on device arrival
    ''' and removal.
    ''' </summary>
    Private allDrives As New List(Of System.IO.DriveInfo)        ' drive letter watching
    ''' <summary>
    ''' The Windows device-change message and its arrival and removal-complete event codes, which
    ''' WndProc compares with WParam.
    ''' </summary>
    Private Const WM_DEVICECHANGE As Integer = &H219
    Private Const DBT_DEVICEARRIVAL As Integer = &H8000
    Private Const DBT_DEVICEREMOVECOMPLETE As Integer = &H8004
    ''' <summary>
    ''' WndProc ignores device-change messages until this is True.
    ''' </summary>
    Public FinishedLoading As Boolean = False
    ''' <summary>
    ''' Carries the drive name into find_driveinfo, because a Predicate receives only the list item.
    ''' It must be set right before each Find call.
    ''' </summary>
    Private find_driveinfo_arg As String


    Private Sub MainProg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = My.Resources.LCDMenu                         ' set icon
        Dim m_field As FieldInfo
        ' Finds AxHost's non-public licenseKey field and writes the license string into it before
        ' the control joins Controls. If the field is not found, the ?. skips the write.
        m_field = GetType(System.Windows.Forms.AxHost).GetField("licenseKey", BindingFlags.Instance Or BindingFlags.NonPublic)
        m_field?.SetValue(DSkin1, "Copyright (c) 2000 Stardock.Net, Inc {YOUR_WBOCX_LICENSE_KEY} ")
        Me.Controls.Add(Me.DSkin1)
        Me.DSkin1.Enabled = True

        Me.DSkin1.Location = New System.Drawing.Point(12, 241)
        Me.DSkin1.Name = "Dskin1"
        Me.DSkin1.Size = New System.Drawing.Size(100, 50)
        Me.DSkin1.TabIndex = 2
        Me.DSkin1.SetWbHelp2Loc(Application.StartupPath & "\Skin")

        Me.DSkin1.SetRootPathStr(Application.StartupPath & "\Skin")

        ' LoadUIS is given a relative path, and it is called only after both Skin folder paths
        ' have been set.
        Me.DSkin1.LoadUIS("PB_Dark_Skin\\" & "PB_Dark_Skin.uis")
        ' The OS checks run in sequence, and each match overwrites both WindowsVersion and
        ' UDPSender.OSstr. A name matching none of them leaves WindowsVersion at WinXP and OSstr
        ' unchanged.
        If My.Computer.Info.OSFullName.ToString.Contains("Windows XP") Then
            Me.DSkin1.UxThemeEmulation(True)
            WindowsVersion = WindowsVersions.WinXP
            UDPSender.OSstr = UDPSender.eOS.WinXP
        End If

        If My.Computer.Info.OSFullName.ToString.Contains("Windows 7") Then
            WindowsVersion = WindowsVersions.Win7
            UDPSender.OSstr = UDPSender.eOS.Win7
        End If

        If My.Computer.Info.OSFullName.ToString.Contains("Windows 8.1") Then
            WindowsVersion = WindowsVersions.Win8_1
            UDPSender.OSstr = UDPSender.eOS.Win81
            Status.Windows8StartToDesktop(True)
        End If

        ' Skin options are applied before InitWB. DoWindow receives Me.Handle, and reading that
        ' property creates the form's window handle if it does not exist yet.
        Me.DSkin1.ForceSystemColours(True)
        Me.DSkin1.SetVersionExpected(107)
        Me.DSkin1.InitWB()
        Me.DSkin1.DoWindow(Me.Handle)
        Threading.Thread.CurrentThread.Name = "Main"
        If My.Application.CommandLineArgs.Contains("Reset") Then
            m_isReset = True
        End If
        t_relocate.Interval = 5000

        DalneLio.Menu.Resolution = DalneLio.Menu.ResolutionDual
        RemoteCommands.CheckCommand("", "")
        ' Initial drive list that later WndProc device events are compared against.
        allDrives = GetAllDrives()
        Testpattern.createpatternBlack()
    End Sub

    Private Sub t_relocate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_relocate.Tick
        ' One-shot: it stops itself, stretches the test-pattern form over the desktop size and
        ' shows it (on 8.1 only), then shows the OSD at the top-left.
        t_relocate.Stop()
        pTestPatternDisplay.Location = New Point(0, 0)
        pTestPatternDisplay.Size = New Size(Nvidia.DesktopSizeWidth, Nvidia.DesktopSizeHeight)

        Call pTestPatternDisplayShow(True)

        Status.setbackground(7)
        OSD.Location = New Point(0, 0)
        OSD.Show()
    End Sub

    Private Sub t_GetGraphicCardName_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_GetGraphicCardName.Tick
        ' Runs once. Any exception while reading the first Direct3D adapter, including when no
        ' adapter exists, is caught and ignored.
        t_GetGraphicCardName.Stop()
        Try
            Dim AdapterName As String = Microsoft.DirectX.Direct3D.Manager.Adapters(0).Information.Description
            AdapterName.Replace("(", " ")
            AdapterName.Replace(")", " ")
            AdapterName.Replace(",", " ")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Main_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Runs once, when the form is first shown. Later steps depend on earlier ones: for
        ' example, ReadAutoStartConfig fills the autostart flags and delays that the timer block
        ' further down reads.
        Status.WindowsDingSound(False)
        Status.SetOemInfo()
        t_GetGraphicCardName.Interval = 5000
        t_GetGraphicCardName.Start()
        LCD_coousb.ConnectDisplay()
        tCheckStates.Start()
        ' Read before the automation link below uses the configured domain.
        ReadWriteSettings.ReadAutoStartConfig()
        Status.IsNetworkConnected(True)
        UDPReceiver.StartRemoting()
        TCPServer.Start_TCP_Server()

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' Ends any running copy of the bundled VNC server, and ends the other VNC server
            ' process name after showing a message box, then starts the bundled server. All of
            ' this shares one Try, so an exception from enumeration or from any Kill skips the
            ' launch.
            For Each Proc As Diagnostics.Process In System.Diagnostics.Process.GetProcesses  ' sometimes vnc server is in the startup menu
                If ProcessNameOf(Proc) = "PB VNC Server" Then
                    Proc.Kill()
                End If
                If ProcessNameOf(Proc) = "winvnc4" Then          ' Realvnc server process
                    MessageBox.Show("Real VNC Server detected!" & vbNewLine & "Process will be stopped. Please uninstall Real VNC.")
                    Proc.Kill()
                End If
            Next
            Process.Start(Application.StartupPath & "\PB VNC Server.exe")
        Catch ex As Exception
        End Try

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' The FTP server is restarted the same way: existing copies are killed, then it is
            ' started with the runas verb when strOS is "Win8.1", started plainly when it is
            ' "WinXP", and not started for any other value.
            For Each Proc As Diagnostics.Process In System.Diagnostics.Process.GetProcesses
                If ProcessNameOf(Proc) = "PB FTP Server" Then
                    Proc.Kill()
                End If
            Next

            If UDPSender.strOS = "Win8.1" Then
                Dim psi As New Diagnostics.Process()
                psi.StartInfo.Verb = "runas"              ' This will elevate the process to run with UAC on most elevateable OS (WinVista, 7, 8, Server 2008+).
                psi.StartInfo.FileName = Application.StartupPath & "\PB FTP Server.exe"
                psi.Start()
            End If

            If UDPSender.strOS = "WinXP" Then
                System.Diagnostics.Process.Start(Application.StartupPath & "\PB FTP Server.exe")
            End If

        Catch ex As Exception
        End Try

        Status.getDriveSpace()

        Try
            ' PBAisInitialized stops a second initialization. A failed CInt or a failed connect
            ' leaves it False, and FormClosing uninitializes only when it is True.
            If PB_Automation.PBAisInitialized = False Then
                PB_Automation.AutoInitializeTCP(Status.IPaddress1(0), CInt(MySystemDomain), True)
                PB_Automation.PBAisInitialized = True
            End If
        Catch : End Try

        ' Every Menu drawing call in this class is followed by DrawLCD with Menu.LCDimage, which
        ' sends the drawn image to the display.
        DalneLio.Menu.DrawSellazaLogo()


        LCD_coousb.DrawLCD(DalneLio.Menu.LCDimage)

        ' Output resolutions are queried only on XP, and only for outputs whose value is still
        ' empty.
        If UDPSender.OSstr = UDPSender.eOS.WinXP Then
            If Nvidia.Out1Res = "" Then GetOutputInfo.Out1()
            If Nvidia.Out2Res = "" Then GetOutputInfo.Out2()
        End If


        ' Blocks the UI thread for 1.5 s before reading versions.
        Threading.Thread.Sleep(1500)
        DalneLio.Menu.GetVersions(DalneLio.Menu.cooluxlocation)

        ' The health listener starts before any autostart timer can fire, so heartbeats can
        ' already be stored when appcheck_Tick first runs.
        Init_UDP_PBHealth()

        ' check for autostart
        '################################################
        If m_isReset = False Then
            ' Each enabled target gets its own one-shot timer with a delay of seconds times 1000
            ' ms, so a delay of 45 gives 45000. A delay of 0 makes the Interval assignment throw,
            ' because WinForms timers require a positive interval.
            If MySystemAutoStartEnabled = True Then
                appstart.Interval = MySystemAutoStartDelay * 1000
                appstart.Start()
            End If

            If MyWDAutoStartEnabled = True Then
                WDAppstart.Interval = MyWDAutoStartDelay * 1000
                WDAppstart.Start()
            End If

            If MyB1AutoStartEnabled = True Then
                B1Start.Interval = MyB1AutoStartDelay * 1000
                B1Start.Start()
            End If

            If MyB2AutoStartEnabled = True Then
                B2Start.Interval = MyB2AutoStartDelay * 1000
                B2Start.Start()
            End If

            If MyB3AutoStartEnabled = True Then
                B3Start.Interval = MyB3AutoStartDelay * 1000
                B3Start.Start()
            End If
        End If

        If LCD_coousb.CheckConnectDVIProcessor Then QuadDVIProcessorMode = True
        If LCD_coousb.CheckConnectSDIProcessor Then QuadSDIProcessorMode = True

        DalneLio.Menu.DrawStatus()
        LCD_coousb.DrawLCD(DalneLio.Menu.LCDimage)
        Me.Hide()

        ' Builds a path fragment from the whole virtual desktop. For example, a width of 3840 and
        ' a height of 1080 give "3840x1080/".
        Dim testPatternWidth As String = CStr(SystemInformation.VirtualScreen.Width)
        Dim testPatternHeight As String = CStr(SystemInformation.VirtualScreen.Height)
        Testpattern.TestPatternPath = testPatternWidth & "x" & testPatternHeight & "/"
        Status.setbackground(Status.LastTestPatternID)


        Call pTestPatternDisplayShow(True)

        OSD.Location = New Point(0, 0)
        OSD.Show()

        ' With traymode the Desktoptool switches are called with True, the OSD becomes draggable
        ' and the test pattern is hidden. Otherwise the switches get False and the OSD is pinned
        ' at 0,0.
        If My.Application.CommandLineArgs.Contains("traymode") Then
            Status.WindowsDingSound(True)
            Desktoptool.StartButton(True)
            Desktoptool.StartOrb(True)
            Desktoptool.taskbar(True)
            isTaskbarShown = True
            Desktoptool.deskicon(True)
            OSD.cd.btnTaskbar.Text = "TASKBAR OFF"
            OSD.cd.lblTaskbar.Text = "TASKBAR OFF"
            OSD.DragEnabled = True
            Call pTestPatternDisplayHide()

        Else
            Status.WindowsDingSound(False)
            Desktoptool.StartButton(False)
            Desktoptool.StartOrb(False)
            Desktoptool.deskicon(False)
            Desktoptool.taskbar(False)
            isTaskbarShown = False
            OSD.DragEnabled = False
            OSD.Location = New Point(0, 0)
            OSD.cd.btnTaskbar.Text = "TASKBAR ON"
            OSD.cd.lblTaskbar.Text = "TASKBAR ON"
            Call pTestPatternDisplayShow(False)
        End If

        ' The dialog is centred in a 1024 by 768 area, or placed at 0,0 when the primary screen is
        ' smaller in either dimension. For example, a 400 by 300 dialog lands at (312, 234). Only
        ' the Windows EULA matching WindowsVersion is shown.
        If MenuMode = MenuModes.welnoza Then
            Dim screenWidth As Integer
            Dim screenHeight As Integer
            screenWidth = My.Computer.Screen.Bounds.Width
            screenHeight = My.Computer.Screen.Bounds.Height

            If MySystemQT7EulaAccepted = False Then
                If screenWidth < 1024 Or screenHeight < 768 Then
                    QT7Eula.Location = New Point(0, 0)
                Else
                    QT7Eula.Location = New Point((1024 / 2) - (QT7Eula.Width / 2), (768 / 2) - (QT7Eula.Height / 2))
                End If
                QT7Eula.Show()
            End If
            If MySystemWinEulaAccepted = False Then
                If WindowsVersion = WindowsVersions.WinXP Then
                    If screenWidth < 1024 Or screenHeight < 768 Then
                        WinXPEula.Location = New Point(0, 0)
                    Else
                        WinXPEula.Location = New Point((1024 / 2) - (WinXPEula.Width / 2), (768 / 2) - (WinXPEula.Height / 2))
                    End If
                    WinXPEula.Show()
                End If
                If WindowsVersion = WindowsVersions.Win7 Then
                    If screenWidth < 1024 Or screenHeight < 768 Then
                        Win7Eula.Location = New Point(0, 0)
                    Else
                        Win7Eula.Location = New Point((1024 / 2) - (Win7Eula.Width / 2), (768 / 2) - (Win7Eula.Height / 2))
                    End If
                    Win7Eula.Show()
                End If

                If WindowsVersion = WindowsVersions.Win8_1 Then
                    If screenWidth < 1024 Or screenHeight < 768 Then
                        Win8_1Eula.Location = New Point(0, 0)
                    Else
                        Win8_1Eula.Location = New Point((1024 / 2) - (Win8_1Eula.Width / 2), (768 / 2) - (Win8_1Eula.Height / 2))
                    End If
                    Win8_1Eula.Show()
                End If
            End If
        End If


        'Check for CreateLink Device
        CreateDMXLinkIn.CreateDMXLinkInDevice()


    End Sub
    ''' <summary>
    ''' Acts only when UDPSender.OSstr is Win81, so show and hide do nothing on any other OS.
    ''' sendtoback moves the form behind other windows after it is shown.
    ''' </summary>
    Public Sub pTestPatternDisplayShow(Optional sendtoback As Boolean = False)
        If UDPSender.OSstr = UDPSender.eOS.Win81 Then
            pTestPatternDisplay.Show()
            If sendtoback Then pTestPatternDisplay.SendToBack()

        End If
    End Sub

    Public Sub pTestPatternDisplayHide()

        If UDPSender.OSstr = UDPSender.eOS.Win81 Then
            pTestPatternDisplay.Hide()
        End If
    End Sub

    ''' <summary>
    ''' The on-screen buttons only raise a flag. tCheckStates_Tick turns that flag into an action on
    ''' later ticks.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        DalneLio.Menu.btn1State = True
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        DalneLio.Menu.btn2State = True
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        DalneLio.Menu.btn3State = True
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        DalneLio.Menu.btn4State = True
    End Sub

    Private Sub Encoder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnENC.Click
        DalneLio.Menu.btnENCState = True
    End Sub

    ''' <summary>
    ''' Convert.ToSByte throws OverflowException for any value outside -128 to 127, so the control's
    ''' range has to stay inside that.
    ''' </summary>
    Private Sub ENC_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ENC.ValueChanged
        DalneLio.Menu.ENCvalue = Convert.ToSByte(ENC.Value)
    End Sub

    ''' <summary>
    ''' One-shot: it refreshes the network state and the LCD status page, stops itself, and resets
    ''' MMid and SM1id to 0.
    ''' </summary>
    Private Sub tstatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tstatus.Tick
        Status.IsNetworkConnected(False)
        DalneLio.Menu.DrawStatus()
        LCD_coousb.DrawLCD(DalneLio.Menu.LCDimage)
        tstatus.Stop()
        DalneLio.Menu.MMid = 0
        DalneLio.Menu.SM1id = 0
    End Sub

    ''' <summary>
    ''' Each button uses a two-tick handshake. A tick that finds btnNState True sets the matching
    ''' LCD_coousb switch and clears the state. A later tick that finds the state False with the
    ''' switch set fires the action and clears the switch, so one press fires one action a tick
    ''' after it is seen. CheckButtonStates runs first on every tick.
    ''' </summary>
    Private Sub tCheckStates_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tCheckStates.Tick
        LCD_coousb.CheckButtonStates()

        Select Case (DalneLio.Menu.btn1State)
            Case False
                If LCD_coousb.btn1switch Then
                    Firebtn1()
                    LCD_coousb.btn1switch = False
                End If
            Case True
                LCD_coousb.btn1switch = True
                DalneLio.Menu.btn1State = False
        End Select

        Select Case (DalneLio.Menu.btn2State)
            Case False
                If LCD_coousb.btn2switch Then
                    Firebtn2()
                    LCD_coousb.btn2switch = False
                End If
            Case True
                LCD_coousb.btn2switch = True
                DalneLio.Menu.btn2State = False
        End Select

        Select Case (DalneLio.Menu.btn3State)
            Case False
                If LCD_coousb.btn3switch Then
                    Firebtn3()
                    LCD_coousb.btn3switch = False
                End If
            Case True
                LCD_coousb.btn3switch = True
                DalneLio.Menu.btn3State = False
        End Select

        Select Case (DalneLio.Menu.btn4State)
            Case False
                If LCD_coousb.btn4switch Then
                    Firebtn4()
                    LCD_coousb.btn4switch = False
                End If
            Case True
                LCD_coousb.btn4switch = True
                DalneLio.Menu.btn4State = False

        End Select

    End Sub


    ''' <summary>
    ''' Buttons 1 and 2 send Play and Pause to sequence 1. Buttons 3 and 4 move sequence 1 to a
    ''' neighbouring cue, passing False in Firebtn3 and True in Firebtn4.
    ''' </summary>
    Private Sub Firebtn1()
        PB_Automation.AutoSetSequenceTransportMode(1, "Play")
        DalneLio.Menu.btn1State = False
    End Sub

    Private Sub Firebtn2()
        PB_Automation.AutoSetSequenceTransportMode(1, "Pause")
        DalneLio.Menu.btn2State = False

    End Sub

    Private Sub Firebtn3()
        PB_Automation.AutoMoveSequenceToLastNextCue(1, False)   ' false = last
        DalneLio.Menu.btn3State = False

    End Sub

    Private Sub Firebtn4()
        PB_Automation.AutoMoveSequenceToLastNextCue(1, True)   ' false = last
        DalneLio.Menu.btn4State = False
    End Sub


    ''' <summary>
    ''' Shutdown runs in a fixed order with each step in its own Try, so one failure still lets the
    ''' rest run. The order is: OSD timers, remoting, TCP server, LCD logo and disconnect, FTP
    ''' server, health listener, automation link, then the process sweep.
    ''' </summary>
    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        Try : OSD.t_proc.Stop()
        Catch ex As Exception
        End Try

        Try : OSD.t_Time.Stop()
        Catch ex As Exception
        End Try

        Try : OSD.tAliveTimer.Stop()
        Catch ex As Exception
        End Try

        Try : UDPReceiver.StopRemoting()
        Catch ex As Exception
        End Try

        Try : TCPServer.Stop_TCP_Server()
        Catch : End Try

        ' The shutdown logo has to reach the LCD before DisconnectDisplay runs.
        Try : DalneLio.Menu.DrawShutdownLogo()
        Catch ex As Exception
        End Try

        Try : LCD_coousb.DrawLCD(DalneLio.Menu.LCDimage)
        Catch ex As Exception
        End Try

        Try : LCD_coousb.DisconnectDisplay()
        Catch ex As Exception
        End Try

        Try : ShutDownFTPServer()
        Catch ex As Exception
        End Try

        Try : UDP_PBHealth.StopConnection()
        Catch ex As Exception
        End Try

        Try : If PB_Automation.PBAisInitialized = True Then PB_Automation.AutoUnInitialize() : PB_Automation.PBAisInitialized = False
        Catch : End Try

        Try
            ' Last step: ends each process whose ProcessNameOf result equals "DalneLio".
            For Each Proc As Diagnostics.Process In System.Diagnostics.Process.GetProcesses
                If ProcessNameOf(Proc) = "DalneLio" Then
                    Proc.Kill()
                End If
            Next
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Kills each process named like the bundled FTP server. An exception during enumeration or
    ''' Kill ends the loop silently.
    ''' </summary>
    Private Sub ShutDownFTPServer()
        Try
            For Each Proc As Diagnostics.Process In System.Diagnostics.Process.GetProcesses
                If ProcessNameOf(Proc) = "PB FTP Server" Then
                    Proc.Kill()
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same sweep as ShutDownFTPServer, applied to the bundled VNC server name.
    ''' </summary>
    Private Sub ShutDownVNCServer()
        Try
            For Each Proc As Diagnostics.Process In System.Diagnostics.Process.GetProcesses
                If ProcessNameOf(Proc) = "PB VNC Server" Then
                    Proc.Kill()
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Both trackbar handlers send both values in one call, so moving either slider keeps the
    ''' other's setting. VB's / gives a floating result, so a value of 7 becomes 0.7 rather than 0.
    ''' </summary>
    Private Sub tbContrast_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbContrast.ValueChanged

        Dim Brightness As Single
        Dim Contrast As Single

        Contrast = tbContrast.Value / 10
        Brightness = tbBrightness.Value / 10

        LCD_coousb.setDisplay_CB(Contrast, Brightness)
    End Sub

    ''' <summary>
    ''' Same computation as tbContrast_ValueChanged, triggered by the other trackbar.
    ''' </summary>
    Private Sub tbBrightness_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBrightness.ValueChanged


        Dim Brightness As Single
        Dim Contrast As Single

        Contrast = tbContrast.Value / 10
        Brightness = tbBrightness.Value / 10

        LCD_coousb.setDisplay_CB(Contrast, Brightness)
    End Sub

    ''' <summary>
    ''' One-shot: it launches the full or the client executable according to MySystemAutoStartMode
    ''' and ignores a failed launch. When process checking is on, Stop followed by Start restarts
    ''' appcheck's interval from this moment.
    ''' </summary>
    Private Sub appstart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appstart.Tick
        appstart.Stop()
        Try
            If MySystemAutoStartMode Then
                Process.Start(Application.StartupPath & "\PandorasBox")
            Else
                Process.Start(Application.StartupPath & "\PandorasBoxClient")
            End If
        Catch ex As Exception
        End Try

        If MySystemAutoStartCheckProcess Then
            appcheck.Stop()
            appcheck.Start()
        End If
    End Sub

    ''' <summary>
    ''' The application counts as alive if a heartbeat from either local address arrived within
    ''' appcheck.Interval plus 10000 ms. With a 5000 ms interval, for example, a heartbeat older
    ''' than 15 s counts as lost. An address with no entry also counts as lost, so until a heartbeat
    ''' arrives every tick restarts the application.
    ''' </summary>
    Private Sub appcheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles appcheck.Tick

        System.GC.Collect()
        System.GC.WaitForPendingFinalizers()
        ' check vmem hard limit
        Dim bIPhearthBeatLost As Boolean = True


        If PB_HealthIPCol.Contains(Status.IPaddress1(0)) Then
            If Now < CType(PB_HealthIPCol(Status.IPaddress1(0)), PB_HeathIPitem).TimeStamp.AddMilliseconds(appcheck.Interval + 10000) Then bIPhearthBeatLost = False
        End If

        If PB_HealthIPCol.Contains(Status.IPaddress2(0)) Then
            If Now < CType(PB_HealthIPCol(Status.IPaddress2(0)), PB_HeathIPitem).TimeStamp.AddMilliseconds(appcheck.Interval + 10000) Then bIPhearthBeatLost = False
        End If

        ' Kills the first matching process and waits 2 s, then starts the executable again whether
        ' or not a process was found.
        If bIPhearthBeatLost Then
            Try
                If MySystemAutoStartMode Then
                    For Each Proc As Diagnostics.Process In System.Diagnostics.Process.GetProcesses
                        If ProcessNameOf(Proc) = "PandorasBox" Then
                            Try : Proc.Kill()
                            Catch ex As Exception
                            End Try
                            Threading.Thread.Sleep(2000)
                            Exit For
                        End If
                    Next
                Else
                    For Each Proc As Diagnostics.Process In System.Diagnostics.Process.GetProcesses
                        If ProcessNameOf(Proc) = "PandorasBoxClient" Then
                            Try : Proc.Kill()
                            Catch ex As Exception
                            End Try
                            Threading.Thread.Sleep(2000)
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try

            Try
                If MySystemAutoStartMode Then
                    Process.Start(Application.StartupPath & "\PandorasBox")
                Else
                    Process.Start(Application.StartupPath & "\PandorasBoxClient")
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' One record per sender IP, updated in place by NewPBHealthMessage. In this class only
    ''' TimeStamp is read, by appcheck_Tick.
    ''' </summary>
    Private Class PB_HeathIPitem
        Public TimeStamp As Date
        Public IP As String
        Public FPS As Integer
        Public SMem As Integer
        Public VMem As Integer
    End Class
    ''' <summary>
    ''' Starts the UDP connection in multicast mode and subscribes NewPBHealthMessage to its
    ''' NewMessage event.
    ''' </summary>
    Public Sub Init_UDP_PBHealth()
        UDP_PBHealth.StartConnectionMulticast(8992, "239.0.0.11", "", True)
        AddHandler UDP_PBHealth.NewMessage, AddressOf NewPBHealthMessage
    End Sub

    ''' <summary>
    ''' Accepts only 30-byte datagrams whose first 12 bytes match a fixed header, and drops all
    ''' others silently. Bytes 12 to 15 are never read.
    ''' </summary>
    Public Sub NewPBHealthMessage(ByVal msg() As Byte)


        If msg.Length = 30 Then
            If msg(0) = 80 And msg(1) = 66 And msg(2) = 95 And msg(3) = 69 And msg(4) = 78 And msg(5) = 95 And msg(6) = 72 And msg(7) = 69 And msg(8) = 65 And msg(9) = 76 And msg(10) = 84 And msg(11) = 72 Then

                ' The address bytes are stored in reverse, so bytes 16 to 19 holding d, c, b, a
                ' produce the string "a.b.c.d".
                Dim IP As String = msg(19) & "." & msg(18) & "." & msg(17) & "." & msg(16)

                ' Multi-byte fields arrive big-endian: SMem in bytes 26 to 29, VMem in 22 to 25
                ' and FPS in 20 and 21. Each is copied in reverse so that BitConverter, which uses
                ' the machine's byte order, reads it correctly on a little-endian machine. For
                ' example, FPS bytes 0 and 60 become {60, 0}, which decodes as 60.
                Dim smemBytes As Byte() = New Byte(3) {}
                smemBytes(0) = msg(29)
                smemBytes(1) = msg(28)
                smemBytes(2) = msg(27)
                smemBytes(3) = msg(26)

                Dim byVMEMv As Byte() = New Byte(3) {}
                byVMEMv(0) = msg(25)
                byVMEMv(1) = msg(24)
                byVMEMv(2) = msg(23)
                byVMEMv(3) = msg(22)

                Dim byFv As Byte() = New Byte(1) {}
                byFv(0) = msg(21)
                byFv(1) = msg(20)


                Dim smem As Int32 = BitConverter.ToInt32(smemBytes, 0)
                Dim iVMEMv As Int32 = BitConverter.ToInt32(byVMEMv, 0)
                Dim iFv As Int16 = BitConverter.ToInt16(byFv, 0)

                ' An existing entry is updated in place. A new IP is added with the IP string as
                ' its Collection key, which is what Contains and the indexer look up.
                If PB_HealthIPCol.Contains(IP) Then                                  ' update IP value
                    CType(PB_HealthIPCol(IP), PB_HeathIPitem).TimeStamp = Now
                    CType(PB_HealthIPCol(IP), PB_HeathIPitem).FPS = iFv
                    CType(PB_HealthIPCol(IP), PB_HeathIPitem).VMem = iVMEMv
                    CType(PB_HealthIPCol(IP), PB_HeathIPitem).SMem = smem
                Else
                    Dim tmpitem As New PB_HeathIPitem                                        ' Add new IP
                    tmpitem.TimeStamp = Now
                    tmpitem.IP = IP
                    tmpitem.VMem = iVMEMv
                    tmpitem.SMem = smem
                    tmpitem.FPS = iFv

                    PB_HealthIPCol.Add(tmpitem, IP)         ' Add IP Adress
                End If

            End If
        End If
    End Sub


    ''' <summary>
    ''' One-shot launch of the designer executable. A failed start is ignored.
    ''' </summary>
    Private Sub wdappstart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WDAppstart.Tick
        WDAppstart.Stop()
        Try
            Process.Start(Application.StartupPath & "\WidgetDesigner")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each button timer fires once and passes its configured action string, together with its
    ''' button number, to OSD.ExecuteButton.
    ''' </summary>
    Private Sub B1Start_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B1Start.Tick
        B1Start.Stop()
        OSD.ExecuteButton(MyB1Action, 1)
    End Sub

    Private Sub B2Start_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B2Start.Tick
        B2Start.Stop()
        OSD.ExecuteButton(MyB2Action, 2)
    End Sub

    Private Sub B3Start_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B3Start.Tick
        B3Start.Stop()
        OSD.ExecuteButton(MyB3Action, 3)
    End Sub

    Public Sub PBupdate(ByVal image As Bitmap)
        pb.Image = image
    End Sub

    ''' <summary>
    ''' Dispatches on the exact, case-sensitive command name and ignores any unknown command. What
    ''' arg means depends on the command.
    ''' </summary>
    Public Sub RunRemoteCommand(ByVal command As String, ByVal arg As String, Optional ByVal TCPID As String = "")

        Select Case command
            Case "ScreenCal"
                If Not pScreenCalibrationDialog.IsDisposed Then
                    pScreenCalibrationDialog.Show()
                    pScreenCalibrationDialog.SwitchDisplayMode(arg, TCPID)
                End If
            Case "DrawStatus"
                DalneLio.Menu.DrawStatus()
            Case "DrawLCD"
                LCD_coousb.DrawLCD(DalneLio.Menu.LCDimage)
            Case "SetOutputMode"
                Nvidia.SetOutputMode(arg)
            Case "SetOutput1"
                Nvidia.SetOutput1(arg)
            Case "SetOutput2"
                Nvidia.SetOutput2(arg)
            Case "DetachOutput2"
                Nvidia.DetachOutput2()
            Case "SetTimezone"
                Try
                    TimeZoneInfo.CurrentTimeZone = New TimeZoneInfo(arg)
                Catch ex As Exception
                End Try
            Case "SetTime"
                Try
                    Dim fields() As String
                    ' arg must hold year, month, day, hour, minute and second separated by "/".
                    ' Missing fields or a non-numeric part throw inside the Try, and the clock
                    ' stays unchanged.
                    fields = arg.Split(CChar("/"))
                    ' The remote sends local time; SetTime takes UTC, as in DateTimeSetupDialog.
                    Dim utcTime As DateTime = New DateTime(CInt(fields(0)), CInt(fields(1)), CInt(fields(2)), CInt(fields(3)), CInt(fields(4)), CInt(fields(5))).ToUniversalTime()
                    TimeZoneInfo.SetTime(CUShort(utcTime.Year), CUShort(utcTime.Month), CUShort(utcTime.Day), CUShort(utcTime.Hour), CUShort(utcTime.Minute), CUShort(utcTime.Second))
                Catch ex As Exception

                End Try
            Case "UpdateStatus"
                UDPSender.UDPSendStatus()
        End Select
    End Sub

    ''' <summary>
    ''' Creates or opens the DVIPROC key under HKLM and writes the four Integer values, which are
    ''' stored as DWORDs. Any failure, such as lacking write rights to HKLM, is swallowed.
    ''' </summary>
    Public Sub StoreSettingsToRegistry(ByVal singleDisplayWidth As Integer, ByVal singleDisplayHeight As Integer, ByVal monitorCountTotal As Integer, ByVal monitorCountPerOutput As Integer)
        Try
            Dim regKey As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\WELNOZA\DVIPROC\", RegistryKeyPermissionCheck.ReadWriteSubTree)

            regKey.SetValue("singleDisplayWidth", singleDisplayWidth)
            regKey.SetValue("singleDisplayHeight", singleDisplayHeight)
            regKey.SetValue("monitorCountTotal", monitorCountTotal)
            regKey.SetValue("monitorCountPerOutput", monitorCountPerOutput)
        Catch ex As Exception

        End Try
    End Sub


#Region "Usb Extender Watcher"
    ''' <summary>
    ''' Base handling runs first, so the form processes every message normally. The drive list is
    ''' touched only after FinishedLoading.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef msg As Message)
        MyBase.WndProc(msg)
        If FinishedLoading = False Then Return

        ' On arrival, every logical drive root not yet in allDrives is appended, matched by Name
        ' such as "E:\". Existing entries are left as they are.
        If msg.Msg = WM_DEVICECHANGE AndAlso msg.WParam = CType(DBT_DEVICEARRIVAL, IntPtr) Then
            Dim dirdrvs() As String = Directory.GetLogicalDrives
            For Each dirdrv As String In dirdrvs
                Dim addeddrive As System.IO.DriveInfo
                find_driveinfo_arg = dirdrv
                addeddrive = allDrives.Find(AddressOf find_driveinfo)
                If addeddrive Is Nothing Then
                    allDrives.Add(New DriveInfo(dirdrv))
                End If
            Next
        End If
        ' On removal, the first tracked drive missing from a fresh snapshot is removed. Return
        ' then leaves the method, which avoids changing allDrives while it is enumerated, so only
        ' one drive is removed per message.
        If msg.Msg = WM_DEVICECHANGE AndAlso msg.WParam = CType(DBT_DEVICEREMOVECOMPLETE, IntPtr) Then
            Dim currentDrives As List(Of System.IO.DriveInfo) = GetAllDrives()
            For Each savedriveinfo As DriveInfo In allDrives
                Dim removeddrive As System.IO.DriveInfo
                find_driveinfo_arg = savedriveinfo.Name
                removeddrive = currentDrives.Find(AddressOf find_driveinfo)
                If removeddrive Is Nothing Then
                    allDrives.Remove(savedriveinfo)
                    Return
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Builds a new list from the current drive roots. The local allDrives shadows the field, so
    ''' the field changes only where this result is assigned.
    ''' </summary>
    Private Function GetAllDrives() As List(Of System.IO.DriveInfo)
        Dim allDrives As New List(Of System.IO.DriveInfo)
        Dim dirdrvs() As String = Directory.GetLogicalDrives
        For Each dirdrv As String In dirdrvs
            allDrives.Add(New DriveInfo(dirdrv))
        Next
        Return allDrives

    End Function

    ''' <summary>
    ''' Predicate for List.Find: compares Name with find_driveinfo_arg, which the caller sets just
    ''' before calling Find.
    ''' </summary>
    Private Function find_driveinfo(ByVal d As DriveInfo) As Boolean
        If d.Name = find_driveinfo_arg Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

  
End Class
