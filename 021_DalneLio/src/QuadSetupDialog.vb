''' <summary>
''' Setup of the quad DVI/SDI display processor. LoadModeFromLCDMenu takes a mode ("WxH@Hz" for
''' two monitors, "WxHQHz" for four) and a processor profile, keeps them as the processor's mode
''' in AutoStart.ini and stores the monitor layout the display driver reads in the registry.
''' </summary>
Public Class QuadSetupDialog
    Public Shared ReadOnly SDIProfiles() As String = {"HD_3G", "HD_progressive", "QUAD_3G_progressive", "QUAD_HD_progressive"}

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
        ShowMode(mode, profile)
    End Sub

    ''' <summary>
    ''' A first opening shows the mode kept in AutoStart.ini for the connected processor, when no
    ''' other was chosen before. As in the OSD, the SDI processor wins if both are connected.
    ''' </summary>
    Private Sub QuadSetupDialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If lblMode.Text <> "" Then Return
        If MainProg.QuadDVIProcessorMode And MainProg.DVIProcessorInUse Then ShowMode(MainProg.DVIEDIDMode, MainProg.DVIProcessorMode)
        If MainProg.QuadSDIProcessorMode And MainProg.SDIProcessorInUse Then ShowMode(MainProg.SDIEDIDMode, MainProg.SDIProcessorMode)
    End Sub

    Private Sub ShowMode(ByVal mode As String, ByVal profile As String)
        lblMode.Text = "Mode: " & mode & vbNewLine & "Profile: " & profile
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Hide()
    End Sub
End Class
