Imports System.Runtime.InteropServices

''' <summary>
''' The system's time zone and clock as the dialogs and remote commands set them: the zones
''' Windows knows, the current zone (SetTimeZoneInformation) and the clock in UTC (SetSystemTime).
''' A zone is named by its standard name or its Id.
''' </summary>
Public Class TimeZoneInfo
    ''' <summary>
    ''' Wraps the framework zone; since this class shares its name, the framework type is always
    ''' written fully qualified.
    ''' </summary>
    Private ReadOnly m_Zone As System.TimeZoneInfo
    ''' <summary>
    ''' Cache for CurrentTimeZone: filled from the local zone on first read, replaced only when
    ''' setting the zone succeeds.
    ''' </summary>
    Private Shared m_Current As TimeZoneInfo

    <StructLayout(LayoutKind.Sequential)>
    Private Structure SYSTEMTIME
        Public wYear, wMonth, wDayOfWeek, wDay, wHour, wMinute, wSecond, wMilliseconds As UShort
    End Structure

    ''' <summary>
    ''' Sequential Unicode layout with 32-character names, so the structure marshals as
    ''' SetTimeZoneInformation expects.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Private Structure TIME_ZONE_INFORMATION
        Public Bias As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public StandardName As String
        Public StandardDate As SYSTEMTIME
        Public StandardBias As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public DaylightName As String
        Public DaylightDate As SYSTEMTIME
        Public DaylightBias As Integer
    End Structure

    Private Declare Function SetSystemTime Lib "kernel32.dll" (ByRef lpSystemTime As SYSTEMTIME) As Boolean
    Private Declare Unicode Function SetTimeZoneInformation Lib "kernel32.dll" (ByRef lpTimeZoneInformation As TIME_ZONE_INFORMATION) As Boolean

    Private Sub New(ByVal zone As System.TimeZoneInfo)
        m_Zone = zone
    End Sub

    ''' <summary>
    ''' A matching standard name wins; otherwise the name is taken as an Id, and
    ''' FindSystemTimeZoneById throws when no zone has it.
    ''' </summary>
    Public Sub New(ByVal name As String)
        For Each z In System.TimeZoneInfo.GetSystemTimeZones()
            If z.StandardName = name Then m_Zone = z : Return
        Next
        m_Zone = System.TimeZoneInfo.FindSystemTimeZoneById(name)
    End Sub

    Public ReadOnly Property StandardName() As String
        Get
            Return m_Zone.StandardName
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return m_Zone.DisplayName
    End Function

    Public Shared Function GetTimeZones() As List(Of TimeZoneInfo)
        Dim zones As New List(Of TimeZoneInfo)
        For Each z In System.TimeZoneInfo.GetSystemTimeZones()
            zones.Add(New TimeZoneInfo(z))
        Next
        Return zones
    End Function

    Public Shared Property CurrentTimeZone() As TimeZoneInfo
        Get
            If m_Current Is Nothing Then m_Current = New TimeZoneInfo(System.TimeZoneInfo.Local)
            Return m_Current
        End Get
        Set(ByVal value As TimeZoneInfo)
            Dim tzi As New TIME_ZONE_INFORMATION
            ' The native bias is minutes added to local time to get UTC, hence the sign flip:
            ' UTC+1 has a BaseUtcOffset of 60 and gives Bias -60.
            tzi.Bias = -CInt(value.m_Zone.BaseUtcOffset.TotalMinutes)
            tzi.StandardName = value.m_Zone.StandardName
            tzi.DaylightName = value.m_Zone.DaylightName
            ' Daylight saving puts clocks one hour ahead; StandardDate and DaylightDate keep their
            ' default values.
            If value.m_Zone.SupportsDaylightSavingTime Then tzi.DaylightBias = -60
            ' The cached zone changes only when Windows accepts the new one.
            If SetTimeZoneInformation(tzi) Then m_Current = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the clock; the values are UTC.
    ''' </summary>
    Public Shared Function SetTime(ByVal year As UShort, ByVal month As UShort, ByVal day As UShort, ByVal hour As UShort, ByVal minute As UShort, ByVal second As UShort) As Boolean
        ' Day of week and milliseconds stay 0; local 13:00 in UTC+1 is passed as hour 12.
        Dim st As New SYSTEMTIME With {.wYear = year, .wMonth = month, .wDay = day, .wHour = hour, .wMinute = minute, .wSecond = second}
        Return SetSystemTime(st)
    End Function

End Class
