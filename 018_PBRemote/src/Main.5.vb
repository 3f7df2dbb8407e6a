' Declares two private record types nested in the main form, one holding an address with OS and
' state text plus a last-packet time set when the item is created, one holding a timestamped
' address with integer FPS, SMem and VMem readings, and a two-value input mode enum.
Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Class Declarations"

    Private Class MenuIPitem
        Public IP As String
        Public OS As String
        Public PBState As String
        Public LastPacket As DateTime = Now
    End Class

    Private Class PB_HeathIPitem
        Public TimeStamp As DateTime
        Public IP As String
        Public FPS As Integer
        Public SMem As Integer
        Public VMem As Integer
    End Class

#End Region

    Public Enum InputModes
        Click
        Move
    End Enum
End Class
