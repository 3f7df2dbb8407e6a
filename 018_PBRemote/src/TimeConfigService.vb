Imports System.Runtime.InteropServices

''' <summary>
''' The time settings of a system, as the Windows clock API takes them.
''' </summary>
Public Class TimeConfigService

    <StructLayout(LayoutKind.Sequential)>
    Public Structure SYSTEMTIME
        Public Year As UShort
        Public Month As UShort
        Public DayOfWeek As UShort
        Public Day As UShort
        Public Hour As UShort
        Public Minute As UShort
        Public Second As UShort
        Public Milliseconds As UShort
    End Structure

End Class
