''' <summary>
''' Holds the auto-load settings as shared module fields, which AutoLoadDialog reads and rewrites,
''' and acts on them for a given drive. AutoLoadFromDrive returns at once while auto-load is
''' disabled and otherwise branches on the mode string.
''' </summary>
Module AutoLoader

    Public AutoLoadEnabled As Boolean
    Public AutoLoadMode As String = "LoadProject"
    Public AutoLoadDestinationFolder As String = "c:\welnoza"
    Public AutoLoadSourceFolder As String = "Pandoras Box"

    Public Sub AutoLoadFromDrive(ByVal Drive As String)
        If AutoLoadEnabled = False Then Exit Sub
        ' A mode string that matches none of the Case labels falls through and does nothing.
        Select Case AutoLoadMode
            Case "LoadProject"
                '### not implemented ###
            Case "LoadFilesToPlaylist", "LoadFilesToPlaylistFromCSV", "LoadFilesToProjectWithDMXIds"
                '### not implemented ###
        End Select
    End Sub
    Public Sub LeaveFullScreen()
    End Sub
    Public Sub EnterFullScreen()
    End Sub
    Public Sub MinimizePBMaster()
    End Sub
    Public Sub ClosePBMasterProject()
    End Sub
    Public Sub RemoveAllFilesFromProject()
    End Sub
End Module
