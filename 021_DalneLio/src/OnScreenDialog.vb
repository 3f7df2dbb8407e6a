' This form is a narrow launcher panel whose buttons either start external programs with
' Process.Start or open helper dialogs placed to its right. The three configurable buttons go
' through ExecuteButton, which runs built-in actions for a fixed set of task names and otherwise
' starts the command held in MainProg.MyB1Action to MyB3Action. Load calls the Desktoptool members
' with False and FormClosing calls them with True, then closes MainProg. The tools panel td and
' the settings panel sd are single shared instances that most clicks hide before acting. Two
' one-shot timers run in sequence: the first rechecks the network and redraws, then starts the
' second, which restarts the TCP server.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Management
Imports System.Net.NetworkInformation
Imports System.Drawing.Text

Public Class OnScreenDialog
    ''' <summary>
    ''' Only read here: MouseMove moves the form only when this is True, so other code has to set it
    ''' to enable dragging.
    ''' </summary>
    Public DragEnabled As Boolean
    ''' <summary>
    ''' Within this form only btnMaster_Click applies this colour; the other button handlers reset
    ''' every button and then set their own button to the default colour.
    ''' </summary>
    Public ButtonHighlightCol As Color
    Public ButtonDefaultCol As Color
    ''' <summary>
    ''' These dialogs are created once with the form and reused, so a dialog shown again after Hide
    ''' keeps its earlier state; TestpatternDialog and ShutdownDialog are instead created fresh on
    ''' each call.
    ''' </summary>
    Public es As New EDIDLinkDialog
    Public qs As New QuadSetupDialog
    Dim nd As New NetworkDialog
    Dim tmd As New TaskManagerDialog
    Dim bitOem As Bitmap
    Public sd As New ServiceDialog
    Dim td As New ToolsDialog
    ''' <summary>
    ''' Cursor position inside the form, in client coordinates, captured on MouseDown and subtracted
    ''' during MouseMove.
    ''' </summary>
    Dim m_dragoffset As Point

    ''' <summary>
    ''' A task that matches one of the fixed labels runs a built-in action; a task of "REBOOT"
    ''' matches its own empty case and so does nothing, and any other text starts the action
    ''' configured for buttonID.
    ''' </summary>
    Public Sub ExecuteButton(ByVal task As String, ByVal buttonID As Integer)

        Select Case task
            Case "FILE BROWSER"
                FileBrowser()
            Case "DISPLAY SETUP"
                DisplaySetup()
            Case "NETWORK SETUP"
                NetworkSetup()
            Case "TEST PATTERN"
                TestPattern()
            Case "SHOW LOG"
                PBShowLog()
            Case "RAID UTILITY"
                RaidUtility()
            Case "TASK MANAGER"
                TaskManager()
            Case "REBOOT"
            Case Else
                Dim action As String = ""
                ' Any other buttonID leaves action empty, so the start below fails and the catch
                ' swallows it.
                Select Case buttonID
                    Case 1
                        action = MainProg.MyB1Action
                    Case 2
                        action = MainProg.MyB2Action
                    Case 3
                        action = MainProg.MyB3Action
                End Select
                Try
                    Dim p As New Process
                    Dim path As String = ""
                    Dim file As String = ""
                    ' Example: "C:\Tools\run.exe" splits into "C:", "Tools" and "run.exe", so path
                    ' becomes "C:\Tools\" and file becomes "run.exe", and the program is started
                    ' from inside its own folder.
                    If (action.Contains("\")) Then
                        Dim split() As String = action.Split("\"c)
                        For i As Integer = 0 To split.Length - 1
                            If Not (i = split.Length - 1) Then
                                path += split(i) + "\"
                            Else
                                file = split(i)
                            End If
                        Next
                        p.StartInfo.WorkingDirectory() = path
                        p.StartInfo.FileName() = file
                        p.Start()
                    Else
                        ' An action with no backslash is passed whole to Process.Start, so it has
                        ' to be something the shell can resolve on its own, such as a program on
                        ' the search path.
                        Process.Start(action)
                    End If

                Catch ex As Exception

                End Try
        End Select
    End Sub
    Public Sub TaskManager()
        Try
            Process.Start("taskmgr.exe")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Expects RaidUtility.exe in the application's own folder; if the file is missing, the error
    ''' is swallowed without a message.
    ''' </summary>
    Public Sub RaidUtility()
        Try
            Process.Start(Application.StartupPath + "\RaidUtility.exe")
        Catch ex As Exception
        End Try
    End Sub
    Public Sub FileBrowser()

        ' Opens Explorer with its folder pane on C:\welnoza when that folder exists; otherwise
        ' Explorer opens in its default view.
        If My.Computer.FileSystem.DirectoryExists("C:\welnoza") Then
            Try
                Process.Start("Explorer.exe", "/e,c:\welnoza")
            Catch ex As Exception
            End Try
        Else
            Try
                Process.Start("Explorer.exe")
            Catch : End Try
        End If
        DrawStatus()
    End Sub
    Public Sub EDIDLinkSetup()
        ' The dialog is shown only when CheckConnectEDIDLink reports a device; otherwise the user
        ' gets a message box instead.
        If CheckConnectEDIDLink() Then
            es.Show()
            es.BringToFront()
            es.Location = New Point(150, 5)
        Else
            MessageBox.Show("No EDID Link available.", "Device Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Public Sub DisplaySetup()
        ' Without either quad processor mode, the Nvidia control panel opens; if either mode is
        ' on, the shared quad setup dialog opens at a fixed screen position.
        If (MainProg.QuadDVIProcessorMode = False And MainProg.QuadSDIProcessorMode = False) Then
            OpenNvidiaControlPanel()
        Else
            qs.Show()
            qs.BringToFront()
            qs.Location = New Point(150, 5)
        End If
        DrawStatus()
    End Sub
    Public Sub TestPattern()
        ' A new instance on every call, so repeated clicks can leave several test pattern windows
        ' open.
        Dim tpd As New TestpatternDialog
        tpd.Show()

        tpd.Location = New Point(150, 5)
    End Sub
    Public Sub NetworkSetup()
        Try
            nd.Show()
            ' Places the network dialog against this form's right edge, 5 pixels from the top of
            ' the screen.
            nd.Location = New Point(Me.Location.X + Me.Width, 5)

        Catch ex As Exception

        End Try

    End Sub
    Public Sub TaskManagerShow()
        Try
            tmd.Show()
            tmd.Location = New Point(Me.Location.X + Me.Width, 5)
        Catch ex As Exception

        End Try

    End Sub
    Public Sub PBShowLog()
        ' Logs are looked for in a logs subfolder of MySystemPath; if the folder is missing, the
        ' user gets a message instead of an empty Explorer window.
        If My.Computer.FileSystem.DirectoryExists(MainProg.MySystemPath + "\logs") Then
            Try
                Process.Start("Explorer.exe", "/e," + MainProg.MySystemPath + "\logs")
            Catch ex As Exception
            End Try
        Else
            MessageBox.Show("No Logs found!")
        End If
        DrawStatus()
    End Sub

    ''' <summary>
    ''' Returns the fore colour of all eleven panel buttons to ButtonDefaultCol before a handler
    ''' marks its own button.
    ''' </summary>
    Private Sub AllBtnResetCol()

        btnMaster.ForeColor = ButtonDefaultCol
        btnClient.ForeColor = ButtonDefaultCol
        btnTools.ForeColor = ButtonDefaultCol
        BtnWidget.ForeColor = ButtonDefaultCol

        btnBrowser.ForeColor = ButtonDefaultCol
        btnOutput.ForeColor = ButtonDefaultCol
        btnNetwork.ForeColor = ButtonDefaultCol
        btnVNC.ForeColor = ButtonDefaultCol
        btnHelp.ForeColor = ButtonDefaultCol
        btnSettings.ForeColor = ButtonDefaultCol
        btnShutDown.ForeColor = ButtonDefaultCol
    End Sub

    ''' <summary>
    ''' Starts the master program only when neither PandorasBox nor PandorasBoxClient is already
    ''' running, then switches the system into master mode.
    ''' </summary>
    Private Sub btnMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaster.Click
        AllBtnResetCol()
        btnMaster.ForeColor = ButtonHighlightCol
        td.Hide()
        sd.Hide()

        For Each aProcess As Process In Process.GetProcesses()
            If ProcessNameOf(aProcess) = "PandorasBox" Then
                MessageBox.Show("PROCESS IS ALREADY ACTIVE" + vbNewLine + "STOP PROCESS, AND RESTART")
                Exit Sub
            End If
        Next
        For Each aProcess As Process In Process.GetProcesses()
            If ProcessNameOf(aProcess) = "PandorasBoxClient" Then
                MessageBox.Show("PROCESS IS ALREADY ACTIVE" + vbNewLine + "STOP PROCESS, AND RESTART")
                Exit Sub
            End If
        Next

        Try
            Process.Start(Application.StartupPath + "\PandorasBox")
        Catch ex As Exception
            MessageBox.Show("Pandoras Box Version not found!")
        End Try
        ' Stopping and then starting appcheck restarts its interval, so the next process check is
        ' timed from this launch.
        If MainProg.MySystemAutoStartCheckProcess Then
            MainProg.appcheck.Stop()
            MainProg.appcheck.Start()
        End If
        ' MySystemMode is True after the master button and False after the client button, and
        ' DrawStatus and DrawLCD then draw the new mode.
        MainProg.MySystemMode = True
        DrawStatus()
        DrawLCD(LCDimage)
    End Sub
    Private Sub btnClient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClient.Click
        AllBtnResetCol()
        btnClient.ForeColor = ButtonDefaultCol
        td.Hide()
        sd.Hide()
        For Each aProcess As Process In Process.GetProcesses()
            If ProcessNameOf(aProcess) = "PandorasBox" Then
                MessageBox.Show("PROCESS IS ALREADY ACTIVE" + vbNewLine + "STOP PROCESS, AND RESTART")
                Exit Sub
            End If
        Next
        For Each aProcess As Process In Process.GetProcesses()
            If ProcessNameOf(aProcess) = "PandorasBoxClient" Then
                MessageBox.Show("PROCESS IS ALREADY ACTIVE" + vbNewLine + "STOP PROCESS, AND RESTART")
                Exit Sub
            End If
        Next
        Try
            Process.Start(Application.StartupPath + "\PandorasBoxClientOSD")
        Catch ex As Exception
            MessageBox.Show("Pandoras Box Version not found!")
        End Try

        If MainProg.MySystemAutoStartCheckProcess Then
            MainProg.appcheck.Stop()
            MainProg.appcheck.Start()
        End If
        MainProg.MySystemMode = False
        DrawStatus()
        DrawLCD(LCDimage)
    End Sub
    Private Sub btnEncoder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The encoder path is built under the Program Files special folder; if it cannot be
        ' started, the user sees a not-installed message.
        Dim encoder As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.ProgramFiles, "MainConcept\MPEG Encoder\mcmpgenc.exe")
        Try
            Process.Start(encoder)
        Catch ex As Exception
            MessageBox.Show("Media Encoder is not installed!")
        End Try
    End Sub
    ''' <summary>
    ''' Closing this panel reverses the Desktoptool calls made in Load and closes MainProg as well.
    ''' </summary>
    Private Sub OnScreenDialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Desktoptool.StartButton(True)
        Desktoptool.StartOrb(True)
        Desktoptool.deskicon(True)
        Desktoptool.taskbar(True)
        MainProg.Close()
    End Sub

    ''' <summary>
    ''' Fixes the panel at 114 by 480 pixels and fills the IP labels from the first entry of each
    ''' address array, but only when that array exists.
    ''' </summary>
    Private Sub OnScreenDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Size = New Size(114, 480)
        Desktoptool.StartButton(False)
        Desktoptool.StartOrb(False)
        Desktoptool.deskicon(False)
        Desktoptool.taskbar(False)
        If Not IPaddress1 Is Nothing Then
            lblIP1.Text = IPaddress1(0)
        End If
        If Not IPaddress2 Is Nothing Then
            lblIP2.Text = IPaddress2(0)
        End If

        ' Later address changes arrive through Status.NewIP; UpdateIPlabel reads entry 0 of both
        ' arrays without checking for Nothing.
        AddHandler Status.NewIP, AddressOf UpdateIPlabel
        ' The quad SDI check runs second, so its resolution wins when both quad modes are set.
        If MainProg.QuadDVIProcessorMode Then
            Resolution = ResolutionQuadDVI
        End If
        If MainProg.QuadSDIProcessorMode Then
            Resolution = ResolutionQuadSDI
        End If

        ' In OEM mode the help and widget buttons are hidden and the logo is loaded from
        ' OEM_Image.png; if loading fails, bitOem stays Nothing and Paint draws no logo.
        Select Case MainProg.MenuMode
            Case MainProg.MenuModes.OEM_Jolly
                btnHelp.Hide()
                BtnWidget.Hide()
                Try
                    bitOem = New Bitmap(Application.StartupPath + "\OEM_Image.png")
                Catch ex As Exception

                End Try

        End Select

    End Sub
    Public Sub UpdateIPlabel()
        lblIP1.Text = IPaddress1(0)
        lblIP2.Text = IPaddress2(0)

    End Sub

    ''' <summary>
    ''' Toggles the settings panel and lines it up with the button, 4 pixels higher. Example: form
    ''' at Y 5 and button at Y 300 puts the panel at Y 301.
    ''' </summary>
    Private Sub btnSettings_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettings.Click
        td.Hide()
        If sd.Visible = False Then
            sd.Show()
            sd.Location = New Point(Me.Location.X + Me.Width, Me.Location.Y + btnSettings.Location.Y - 4)
            DrawStatus()
        Else
            sd.Hide()
        End If
    End Sub
    Private Sub BtnWidget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnWidget.Click
        AllBtnResetCol()
        BtnWidget.ForeColor = ButtonDefaultCol
        td.Hide()
        sd.Hide()
        Try
            Process.Start(Application.StartupPath + "\WidgetDesigner")
        Catch ex As Exception
            MessageBox.Show("Widget Designer not found!")
        End Try
    End Sub
    ''' <summary>
    ''' Works like the settings toggle, but for the tools panel, and hides the settings panel first.
    ''' </summary>
    Private Sub btnTools_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTools.Click
        AllBtnResetCol()
        btnTools.ForeColor = ButtonDefaultCol
        sd.Hide()
        If td.Visible = False Then
            td.Show()
            td.Location = New Point(Me.Location.X + Me.Width, Me.Location.Y + btnTools.Location.Y - 4)
        Else
            td.Hide()
        End If
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        AllBtnResetCol()
        btnHelp.ForeColor = ButtonDefaultCol
        td.Hide()
        sd.Hide()
        Try
            Process.Start(Application.StartupPath + "\PandorasBoxHelp")
        Catch ex As Exception
            MessageBox.Show("This version does not include the help system.")
        End Try
        DrawStatus()
    End Sub
    Private Sub btnShutDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShutDown.Click
        AllBtnResetCol()
        btnShutDown.ForeColor = ButtonDefaultCol
        td.Hide()
        sd.Hide()
        ShutDownDialog()
    End Sub
    ''' <summary>
    ''' Location is set before Show, so the new dialog appears directly at (150, 5).
    ''' </summary>
    Public Sub ShutDownDialog()
        Dim dialog As New ShutdownDialog
        dialog.Location = New Point(150, 5)
        dialog.Show()

    End Sub
    ''' <summary>
    ''' Shutdown, Reboot and SystemSleep all call KillProcesses first and then the system call; any
    ''' failure of that call is swallowed.
    ''' </summary>
    Public Sub Shutdown()
        KillProcesses()
        Try
            System_ShutDown()
        Catch : End Try
    End Sub
    Public Sub Reboot()
        KillProcesses()
        Try
            System_Restart()
        Catch : End Try
    End Sub
    Public Sub SystemSleep()
        KillProcesses()
        Try
            System_Sleep()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Ctrl+1, Ctrl+2 or Ctrl+3 passes view number 1, 2 or 3 to the NvCpl.dll setview clone
    ''' command; Shell is called with Wait False, so the call does not block.
    ''' </summary>
    Private Sub OnScreenDialog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Control And e.KeyCode = Keys.D1 Then
            Try
                Shell("rundll32.exe /C NvCpl.dll,dtcfg setview 1 clone", AppWinStyle.MinimizedFocus, False, -1)
            Catch ex As Exception

            End Try
        End If
        If e.Control And e.KeyCode = Keys.D2 Then
            Try
                Shell("rundll32.exe /C NvCpl.dll,dtcfg setview 2 clone", AppWinStyle.MinimizedFocus, False, -1)
            Catch ex As Exception

            End Try
        End If
        If e.Control And e.KeyCode = Keys.D3 Then
            Try
                Shell("rundll32.exe /C NvCpl.dll,dtcfg setview 3 clone", AppWinStyle.MinimizedFocus, False, -1)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btnVNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVNC.Click

        AllBtnResetCol()
        btnVNC.ForeColor = ButtonDefaultCol
        td.Hide()
        sd.Hide()

        Try
            Dim p As New Process
            ' The working directory is the application folder, so "PB REMOTE.exe" is looked for
            ' there.
            p.StartInfo.WorkingDirectory() = Application.StartupPath
            p.StartInfo.FileName() = "PB REMOTE.exe"
            p.Start()
        Catch ex As Exception
            MessageBox.Show("This version does not feature PB REMOTE.")
        End Try


        DrawStatus()
    End Sub

    ''' <summary>
    ''' FinishedLoading is set only once the form has first been displayed, after Load has finished.
    ''' </summary>
    Private Sub OnScreenDialog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Label1.Text = DNSHostName

        MainProg.FinishedLoading = True
    End Sub

    ''' <summary>
    ''' The logo is drawn at 100 by 26 pixels at (7, 5) for the current menu mode; the frame uses
    ''' Width-1 and Height-1 because DrawRectangle covers one extra pixel in each direction.
    ''' </summary>
    Private Sub OnScreenDialog_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Select Case MainProg.MenuMode
            Case MainProg.MenuModes.welnoza
                e.Graphics.DrawImage(My.Resources.PB_logo, 7, 5, 100, 26)
            Case MainProg.MenuModes.OEM_Jolly
                If Not bitOem Is Nothing Then
                    e.Graphics.DrawImage(bitOem, 7, 5, 100, 26)
                End If

        End Select
        Using framePen As New Pen(Color.FromArgb(70, 83, 102))
            e.Graphics.DrawRectangle(framePen, 0, 0, Me.Width - 1, Me.Height - 1)
        End Using

    End Sub

    Private Sub t_proc_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_proc.Tick

    End Sub

    ''' <summary>
    ''' Any press on the form background also closes both popup panels.
    ''' </summary>
    Private Sub OnScreenDialog_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        m_dragoffset = e.Location
        td.Hide()
        sd.Hide()

    End Sub

    ''' <summary>
    ''' Keeps the grab point under the cursor. Example: offset (20, 10) with the cursor at (300,
    ''' 200) moves the form to (280, 190).
    ''' </summary>
    Private Sub OnScreenDialog_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If DragEnabled And e.Button = Windows.Forms.MouseButtons.Left Then
            Dim mpos As Point = Cursor.Position
            Me.Location = New Point(mpos.X - m_dragoffset.X, mpos.Y - m_dragoffset.Y)
        End If

    End Sub

    Private Sub btnBrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowser.Click
        AllBtnResetCol()
        btnBrowser.ForeColor = ButtonDefaultCol
        td.Hide()
        sd.Hide()
        ' The stored action text is passed as the task, so an action equal to a built-in label
        ' such as "FILE BROWSER" runs that built-in; any other text falls through and is started
        ' by button number.
        ExecuteButton(MainProg.MyB1Action, 1)
    End Sub

    Private Sub btnOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutput.Click
        AllBtnResetCol()
        btnOutput.ForeColor = ButtonDefaultCol
        td.Hide()
        sd.Hide()
        ExecuteButton(MainProg.MyB2Action, 2)
    End Sub

    ''' <summary>
    ''' Unlike the other two configurable buttons, this one leaves the button colours as they are.
    ''' </summary>
    Private Sub btnNetwork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNetwork.Click
        td.Hide()
        sd.Hide()
        ExecuteButton(MainProg.MyB3Action, 3)
    End Sub
#Region "Systray"

    Private Sub tray_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tray.MouseClick
        cmTray.Show()

    End Sub
    ''' <summary>
    ''' Showing from the tray always puts the panel back at (5, 5).
    ''' </summary>
    Private Sub ShowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowToolStripMenuItem.Click
        Me.Show()
        Me.Location = New Point(5, 5)
        Me.BringToFront()

    End Sub

    Private Sub HideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideToolStripMenuItem.Click
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Stops itself at once, so each start of this timer leads to one network check, one redraw and
    ''' one start of the TCP restart timer.
    ''' </summary>
    Private Sub tNetworkUpdate_Tick(sender As System.Object, e As System.EventArgs) Handles tNetworkUpdate.Tick
        tNetworkUpdate.Stop()
        IsNetworkConnected(False)
        DrawStatus()
        DrawLCD(LCDimage)
        tRestartTCPServer.Start()
    End Sub

    ''' <summary>
    ''' Also stops itself at once, so Start_TCP_Server runs once after each network update.
    ''' </summary>
    Private Sub tRestartTCPServer_Tick(sender As System.Object, e As System.EventArgs) Handles tRestartTCPServer.Tick
        tRestartTCPServer.Stop()
        Start_TCP_Server()
    End Sub

#End Region
End Class
