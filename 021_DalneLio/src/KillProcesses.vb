Module ProcessControl

    ''' <summary>
    ''' Ends the media server, its tools and the helper servers before a shutdown, reboot or sleep,
    ''' so none of them blocks or delays it. Failures are ignored.
    ''' </summary>
    Public Sub KillProcesses()
        For Each name As String In {"PandorasBox", "PandorasBoxClient", "PB_Warp", "PB_Widget_Designer", "PandorasBoxImageConverter", "PandorasBoxDomeMaster", "PB Matrix Patcher", "PandorasBox Leica 3D Disto", "PB Art-Net Monitor", "PandorasBoxSplitter", "PB VNC Server", "PB FTP Server"}
            EndProcess(name)
        Next
    End Sub

    ''' <summary>
    ''' Ends every process of that name; failures are ignored.
    ''' </summary>
    Public Sub EndProcess(ByVal name As String)
        For Each proc As Process In Process.GetProcessesByName(name)
            Try : proc.Kill()
            Catch ex As Exception
            End Try
        Next
    End Sub

End Module
