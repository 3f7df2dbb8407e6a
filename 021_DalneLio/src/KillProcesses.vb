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

    ''' <summary>
    ''' The name of a process, or "" when it can't be read: Mono reads it only when asked for, and a
    ''' process that has ended since the list was taken has none any more.
    ''' </summary>
    Public Function ProcessNameOf(ByVal proc As Process) As String
        Try : Return proc.ProcessName
        Catch ex As InvalidOperationException : Return ""
        End Try
    End Function

End Module
