''' <summary>
''' Plain data holder for an item's ID, path, file name, length stored as text, and thumbnail
''' bitmap.
''' </summary>
Public Class PBProjectItem
    Public ID As Integer
    Public ProjectPath As String
    Public FileName As String
    Public Length As String
    Public Thumbnail As Drawing.Bitmap
End Class
