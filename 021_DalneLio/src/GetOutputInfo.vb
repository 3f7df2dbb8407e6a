''' <summary>
''' Reads the outputs' current modes from the screens Windows reports, as "WxH@Hz" like
''' Nvidia.Out1Res to Out4Res; Out1 and Out2 also store them there. A missing output reads
''' "DISABLED".
''' </summary>
Module GetOutputInfo

    Private Function ScreenMode(ByVal index As Integer) As String
        Dim screens() As Screen = Screen.AllScreens
        If index >= screens.Length Then Return "DISABLED"
        Return screens(index).Bounds.Width & "x" & screens(index).Bounds.Height & "@" & RefreshRate(screens(index).DeviceName)
    End Function

    Public Function Out1() As String
        Nvidia.Out1Res = ScreenMode(0)
        Return Nvidia.Out1Res
    End Function

    Public Function Out2() As String
        Nvidia.Out2Res = ScreenMode(1)
        Nvidia.Out2Enabled = Nvidia.Out2Res <> "DISABLED"
        Return Nvidia.Out2Res
    End Function

    ''' <summary>
    ''' The output mode set last (Nvidia.OutResMode), e.g. "2x HD 1080p50".
    ''' </summary>
    Public Function OutMode() As String
        Return Nvidia.OutResMode
    End Function

End Module
