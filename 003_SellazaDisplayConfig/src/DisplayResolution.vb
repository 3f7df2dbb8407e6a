' Holds one display mode as width, height and refresh rate; the parameterless constructor gives an
' all-zero mode.
Imports System.Globalization

Public Class DisplayResolution

    Public Sub New()
        _Width = 0
        _Height = 0
        _RefreshRate = 0
    End Sub

    Public Sub New(width As Integer, height As Integer, refreshRate As Double)
        _Width = width
        _Height = height
        _RefreshRate = refreshRate
    End Sub

    Public Overrides Function ToString() As String
        Return $"{Width}x{Height}@{RefreshRate.ToString(CultureInfo.InvariantCulture)}"
    End Function

    Public Property Width As Integer
    Public Property Height As Integer
    Public Property RefreshRate As Double
End Class
