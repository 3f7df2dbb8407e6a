''' <summary>
''' Shows the calibration patterns on top of every window for remote screen calibration.
''' SwitchDisplayMode takes a pattern id (0 to 7 as in Status.setbackground, 9 black) or
''' "Close", and answers the TCP client that asked with "(ScreenCal,&lt;arg&gt;,OK)".
''' </summary>
Public Class ScreenCalibrationDialog
    Inherits Form

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        ShowInTaskbar = False
        TopMost = True
        BackColor = Color.Black
        BackgroundImageLayout = ImageLayout.None
    End Sub

    Public Sub SwitchDisplayMode(ByVal arg As String, ByVal tcpId As String)
        Dim id As Integer
        If Integer.TryParse(arg, id) AndAlso (id >= 0 AndAlso id < Testpattern.Kinds.Length OrElse id = 9) Then
            Testpattern.TestPatternPath = SystemInformation.VirtualScreen.Width & "x" & SystemInformation.VirtualScreen.Height & "/"
            Dim file As String = Testpattern.RenderPattern(If(id = 9, Sellaza.Testpattern.PatternKind.Black, Testpattern.Kinds(id)))
            Dim old As Image = BackgroundImage
            BackgroundImage = If(file = "", Nothing, Image.FromFile(file))
            If old IsNot Nothing Then old.Dispose()
            Bounds = SystemInformation.VirtualScreen
            BringToFront()
        Else
            Hide()
        End If
        If tcpId <> "" Then TCPServer.SendToClient(tcpId, "(ScreenCal," & arg & ",OK)")
    End Sub

    Private Sub ScreenCalibrationDialog_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Kept for the next remote call.
        e.Cancel = True
        Hide()
    End Sub
End Class

''' <summary>
''' Setup of the quad DVI/SDI display processor. LoadModeFromLCDMenu takes a mode ("WxH@Hz" for
''' two monitors, "WxHQHz" for four) and a processor profile, keeps them as the processor's mode
''' in AutoStart.ini and stores the monitor layout the display driver reads in the registry.
''' </summary>
Public Class QuadSetupDialog
    Inherits Form
    Private ReadOnly lblMode As New Label With {.Bounds = New Rectangle(8, 8, 280, 40)}
    Friend WithEvents btnClose As New Button With {.Text = "CLOSE", .Bounds = New Rectangle(193, 56, 95, 25)}
    Public Shared ReadOnly SDIProfiles() As String = {"HD_3G", "HD_progressive", "QUAD_3G_progressive", "QUAD_HD_progressive"}

    Public Sub New()
        Text = "Display Processor Setup"
        ControlBox = False
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.Manual
        ClientSize = New Size(296, 89)
        Controls.AddRange({lblMode, btnClose})
    End Sub

    Public Sub LoadModeFromLCDMenu(ByVal mode As String, ByVal profile As String)
        Dim quad As Boolean = mode.Contains("Q")
        Dim wh() As String = mode.Split("@"c, "Q"c)(0).Split("x"c)
        Dim perOutput As Integer = 1
        If profile.StartsWith("Quad2to4") Then perOutput = 2
        If profile.StartsWith("QUAD_") Then perOutput = 4
        If Array.IndexOf(SDIProfiles, profile) >= 0 Then
            MainProg.SDIProcessorMode = profile
            MainProg.SDIEDIDMode = mode
            MainProg.SDIProcessorInUse = True
        Else
            MainProg.DVIProcessorMode = profile
            MainProg.DVIEDIDMode = mode
            MainProg.DVIProcessorInUse = True
        End If
        MainProg.StoreSettingsToRegistry(CInt(wh(0)), CInt(wh(1)), If(quad, 4, 2), perOutput)
        ReadWriteSettings.WriteAutoStartConfig()
        lblMode.Text = "Mode: " & mode & vbNewLine & "Profile: " & profile
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Hide()
    End Sub
End Class

''' <summary>
''' EDID Link setup: copies the EDID of the monitor at the EDID Link into one of its presets.
''' </summary>
Public Class EDIDLinkDialog
    Inherits Form
    Private ReadOnly numPreset As New NumericUpDown With {.Minimum = 1, .Maximum = 8, .Bounds = New Rectangle(8, 8, 60, 20)}
    Private ReadOnly lblState As New Label With {.Bounds = New Rectangle(8, 36, 280, 16)}
    Friend WithEvents btnStore As New Button With {.Text = "MONITOR TO PRESET", .Bounds = New Rectangle(76, 6, 130, 25)}
    Friend WithEvents btnClose As New Button With {.Text = "CLOSE", .Bounds = New Rectangle(212, 6, 76, 25)}

    Public Sub New()
        Text = "EDID Link Setup"
        ControlBox = False
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.Manual
        ClientSize = New Size(296, 60)
        Controls.AddRange({numPreset, lblState, btnStore, btnClose})
    End Sub

    Private Sub btnStore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStore.Click
        Dim data(127) As Byte
        Try
            LCD_coousb.ReadEDIDLinkMonitor(data)
            LCD_coousb.WriteEDIDLink(CInt(numPreset.Value), data)
            lblState.Text = "Monitor EDID stored in preset " & numPreset.Value & "."
        Catch ex As Exception
            lblState.Text = "EDID Link not available."
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Hide()
    End Sub
End Class

''' <summary>
''' Network setup of the two adapters ("Lan", "Lan2": address, mask, DHCP) and the computer name,
''' applied through Status (netsh and WMI).
''' </summary>
Public Class NetworkDialog
    Inherits Form
    Private ReadOnly txtHost As New TextBox With {.Bounds = New Rectangle(90, 8, 130, 20)}
    Private ReadOnly txtIP() As TextBox = {New TextBox With {.Bounds = New Rectangle(90, 34, 130, 20)}, New TextBox With {.Bounds = New Rectangle(90, 86, 130, 20)}}
    Private ReadOnly txtMask() As TextBox = {New TextBox With {.Bounds = New Rectangle(90, 60, 130, 20)}, New TextBox With {.Bounds = New Rectangle(90, 112, 130, 20)}}
    Private ReadOnly cbxDHCP() As CheckBox = {New CheckBox With {.Text = "DHCP", .Bounds = New Rectangle(226, 34, 60, 20)}, New CheckBox With {.Text = "DHCP", .Bounds = New Rectangle(226, 86, 60, 20)}}
    Friend WithEvents btnOk As New Button With {.Text = "OK", .Bounds = New Rectangle(130, 140, 75, 25)}
    Friend WithEvents btnCancel As New Button With {.Text = "CANCEL", .Bounds = New Rectangle(211, 140, 75, 25)}

    Public Sub New()
        Text = "Network Setup"
        ControlBox = False
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.Manual
        ClientSize = New Size(294, 172)
        Dim y As Integer = 8
        For Each caption As String In {"Name:", "LAN IP:", "LAN Mask:", "LAN2 IP:", "LAN2 Mask:"}
            Controls.Add(New Label With {.Text = caption, .Bounds = New Rectangle(8, y + 2, 80, 16)})
            y += 26
        Next
        Controls.AddRange({txtHost, btnOk, btnCancel})
        Controls.AddRange(txtIP)
        Controls.AddRange(txtMask)
        Controls.AddRange(cbxDHCP)
    End Sub

    Private Sub NetworkDialog_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Visible Then Return
        txtHost.Text = DNSHostName
        txtIP(0).Text = IPaddress1(0) : txtMask(0).Text = Mask1(0) : cbxDHCP(0).Checked = DHCPenabled1
        txtIP(1).Text = IPaddress2(0) : txtMask(1).Text = Mask2(0) : cbxDHCP(1).Checked = DHCPenabled2
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        If txtIP(0).Text <> IPaddress1(0) OrElse txtMask(0).Text <> Mask1(0) OrElse cbxDHCP(0).Checked <> DHCPenabled1 Then
            Status.setNewIp1ConfigByVal(txtIP(0).Text, txtMask(0).Text, cbxDHCP(0).Checked)
        End If
        If txtIP(1).Text <> IPaddress2(0) OrElse txtMask(1).Text <> Mask2(0) OrElse cbxDHCP(1).Checked <> DHCPenabled2 Then
            Status.setNewIp2ConfigByVal(txtIP(1).Text, txtMask(1).Text, cbxDHCP(1).Checked)
        End If
        If txtHost.Text <> "" AndAlso txtHost.Text <> DNSHostName Then
            DNSHostName = txtHost.Text
            Status.setNewDnsHostName()
        End If
        Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Hide()
    End Sub
End Class

''' <summary>
''' FTP server control: starts or stops the FTP service of "PB FTP Server.exe" and opens its
''' configuration, through the program's second-launch arguments.
''' </summary>
Public Class FTPServerDialog
    Inherits Form
    Private ReadOnly lblState As New Label With {.Bounds = New Rectangle(8, 8, 250, 16)}
    Friend WithEvents btnStart As New Button With {.Text = "START", .Bounds = New Rectangle(8, 30, 80, 25)}
    Friend WithEvents btnStop As New Button With {.Text = "STOP", .Bounds = New Rectangle(94, 30, 80, 25)}
    Friend WithEvents btnConfig As New Button With {.Text = "CONFIG", .Bounds = New Rectangle(180, 30, 80, 25)}

    Public Sub New()
        Text = "FTP Server"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.Manual
        ClientSize = New Size(268, 63)
        Controls.AddRange({lblState, btnStart, btnStop, btnConfig})
    End Sub

    Private Sub FTPServerDialog_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        lblState.Text = "FTP server " & If(UDPSender.FTPServerStarted(), "started", "stopped")
    End Sub

    Private Sub RunServer(ByVal arg As String)
        Try
            Process.Start(Application.StartupPath & "\PB FTP Server.exe", arg)
        Catch ex As Exception
            MessageBox.Show("PB FTP Server not found!")
        End Try
    End Sub

    Private Sub btnStart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStart.Click
        RunServer("startftp")
        Close()
    End Sub

    Private Sub btnStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStop.Click
        RunServer("stopftp")
        Close()
    End Sub

    Private Sub btnConfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConfig.Click
        RunServer("config")
        Close()
    End Sub
End Class
