Imports PB_Remote.Util

Module ExtensionMethods

    ''' <summary>
    ''' Strips the port from an IP, if there is one. {x.x.x.x:port}
    ''' </summary>
    ''' <param name="connectionString">IP and port</param>
    ''' <returns></returns>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetIpAddress(ByVal connectionString As String) As String
        Dim conStrParts As String() = connectionString.Split(":"c)
        Dim address As String

        If conStrParts.Length = 1 Then
            address = connectionString
        Else
            address = conStrParts(0)
        End If

        Return address
    End Function

    ''' <summary>
    ''' Port of an IP, if not returns default port. {x.x.x.x:port}
    ''' </summary>
    ''' <param name="connectionString">IP and port</param>
    ''' <param name="port">Default port</param>
    ''' <returns>If port not defined, default</returns>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function GetPortOrDefault(ByVal connectionString As String, port As Integer) As Integer
        Dim conStrParts As String() = connectionString.Split(":"c)

        ' A port is taken only with exactly one colon and a numeric value. "host:abc" and "a:b:c"
        ' return the default.
        If conStrParts.Length = 2 Then
            'Invalid port?
            Dim parsedPort As Integer
            If Int32.TryParse(conStrParts(1), parsedPort) Then
                port = parsedPort
            End If
        End If

        Return port
    End Function

    ''' <summary>
    ''' Convert DateTime to SYSTEMTIME
    ''' </summary>
    ''' <param name="d">Date to convert.</param>
    ''' <returns>Systemtime</returns>
    <Runtime.CompilerServices.Extension()> _
    Public Function ToSYSTEMTIME(ByVal d As Date) As TimeConfigService.SYSTEMTIME
        ' Every Date part fits in UShort, since the year is at most 9999. DayOfWeek is left at 0,
        ' not taken from d.
        Return New TimeConfigService.SYSTEMTIME() With {
         .Year = CType(d.Year, UShort),
         .Month = CType(d.Month, UShort),
         .Day = CType(d.Day, UShort),
         .Hour = CType(d.Hour, UShort),
         .Minute = CType(d.Minute, UShort),
         .Second = CType(d.Second, UShort),
         .Milliseconds = CType(d.Millisecond, UShort),
         .DayOfWeek = 0
     }
    End Function
End Module
