''' <summary>
''' Holds a user name, password, directory and five Boolean Allow flags as public fields, with no
''' logic of its own.
''' </summary>
Public Class UserInfo

    ''' <summary>
    ''' Unset strings stay Nothing and unset flags stay False.
    ''' </summary>
    Public UserName As String
    Public Password As String
    Public UserDirectory As String
    Public AllowUpload As Boolean
    Public AllowDownload As Boolean
    Public AllowCreateDirectories As Boolean
    Public AllowRenameMoveFiles As Boolean
    Public AllowDeleteFiles As Boolean

End Class
