''' <summary>
''' Holds one project entry's ID, kind, folder and file IDs, path, name, length stored as text,
''' thumbnail, size and frame rate as public fields, with no logic of its own.
''' </summary>
Public Class PBProjectItem
    Public ID As Integer
    Enum Types
        Media
        Mesh
        Folder
        TextAsset
        CanvasAsset
    End Enum
    Public Type As Types
    Public FolderID As Integer
    Public FileID As Integer
    Public ProjectPath As String
    Public FileName As String
    Public Length As String
    Public Thumbnail As Bitmap
    Public Width As Integer
    Public Height As Integer
    Public FPS As Integer
End Class
