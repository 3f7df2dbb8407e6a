Imports System.Runtime.InteropServices

''' <summary>
''' Sets the outputs' resolution and refresh rate through the Windows display API
''' (ChangeDisplaySettingsEx on \\.\DISPLAY1, and \\.\DISPLAY2 beside it for dual mode).
''' </summary>
Module WindowsDisplayResolutionAPI

    ''' <summary>
    ''' The layout matches the ANSI DEVMODE that the "A" entry points below read: fields in
    ''' sequence, with the two names as fixed 32-character strings. Windows reads each member by its
    ''' offset and checks dmSize, which is computed from this structure, so the field order and
    ''' field types must stay as they are.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
    Public Structure DEVMODE
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public dmDeviceName As String
        Public dmSpecVersion As Short
        Public dmDriverVersion As Short
        Public dmSize As Short
        Public dmDriverExtra As Short
        Public dmFields As Integer
        ''' <summary>
        ''' Position, orientation and fixed output are the display branch of the native union. Only
        ''' dmPositionX is set below; dmPositionY keeps its default of 0, so the outputs sit side by
        ''' side on one row.
        ''' </summary>
        Public dmPositionX As Integer
        Public dmPositionY As Integer
        Public dmDisplayOrientation As Integer
        Public dmDisplayFixedOutput As Integer
        Public dmColor As Short
        Public dmDuplex As Short
        Public dmYResolution As Short
        Public dmTTOption As Short
        Public dmCollate As Short
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public dmFormName As String
        Public dmLogPixels As Short
        Public dmBitsPerPel As Integer
        Public dmPelsWidth As Integer
        Public dmPelsHeight As Integer
        Public dmDisplayFlags As Integer
        Public dmDisplayFrequency As Integer
        Public dmICMMethod As Integer
        Public dmICMIntent As Integer
        Public dmMediaType As Integer
        Public dmDitherType As Integer
        Public dmReserved1 As Integer
        Public dmReserved2 As Integer
        Public dmPanningWidth As Integer
        Public dmPanningHeight As Integer
    End Structure

    ''' <summary>
    ''' The dmFields bits tell Windows which DEVMODE members to honour. Members left out of dmFields
    ''' are ignored, even when they hold a value.
    ''' </summary>
    Private Const DM_POSITION As Integer = &H20
    Private Const DM_PELSWIDTH As Integer = &H80000
    Private Const DM_PELSHEIGHT As Integer = &H100000
    Private Const DM_DISPLAYFREQUENCY As Integer = &H400000
    Private Const CDS_UPDATEREGISTRY As Integer = &H1
    ''' <summary>
    ''' CDS_UPDATEREGISTRY together with CDS_NORESET stores a mode without switching to it. The
    ''' switch to every stored mode happens later, in one step, through ApplyDisplaySettings.
    ''' </summary>
    Private Const CDS_NORESET As Integer = &H10000000
    Private Const ENUM_CURRENT_SETTINGS As Integer = -1
    Private Const DISP_CHANGE_SUCCESSFUL As Integer = 0

    Private Declare Ansi Function ChangeDisplaySettingsEx Lib "user32.dll" Alias "ChangeDisplaySettingsExA" (ByVal lpszDeviceName As String, ByRef lpDevMode As DEVMODE, ByVal hwnd As IntPtr, ByVal dwflags As Integer, ByVal lParam As IntPtr) As Integer
    ''' <summary>
    ''' This is the same native function as the one above, declared with IntPtr parameters so that a
    ''' null device and a null mode can be passed. That combination applies the settings already
    ''' stored.
    ''' </summary>
    Private Declare Ansi Function ApplyDisplaySettings Lib "user32.dll" Alias "ChangeDisplaySettingsExA" (ByVal lpszDeviceName As IntPtr, ByVal lpDevMode As IntPtr, ByVal hwnd As IntPtr, ByVal dwflags As Integer, ByVal lParam As IntPtr) As Integer
    Private Declare Ansi Function EnumDisplaySettings Lib "user32.dll" Alias "EnumDisplaySettingsA" (ByVal lpszDeviceName As String, ByVal iModeNum As Integer, ByRef lpDevMode As DEVMODE) As Boolean

    ''' <summary>
    ''' singleOutput sets only the first output; otherwise the second one gets the same mode to its
    ''' right. Returns False when Windows refuses a mode, showing the reason when showErrors is set.
    ''' </summary>
    Public Function WinAPISetResolution(ByVal width As Integer, ByVal height As Integer, ByVal hz As Integer, ByVal singleOutput As Boolean, ByVal showErrors As Boolean) As Boolean
        Dim outputs As Integer = If(singleOutput, 1, 2)
        For i As Integer = 0 To outputs - 1
            Dim dm As New DEVMODE
            ' Windows needs dmSize before it will read the structure, so it is filled in before
            ' any other field.
            dm.dmSize = CShort(Marshal.SizeOf(GetType(DEVMODE)))
            dm.dmPelsWidth = width
            dm.dmPelsHeight = height
            dm.dmDisplayFrequency = hz
            ' Each output is placed right after the one before it. With width 1920, DISPLAY1 sits
            ' at x=0 and DISPLAY2 at x=1920.
            dm.dmPositionX = i * width
            dm.dmFields = DM_PELSWIDTH Or DM_PELSHEIGHT Or DM_DISPLAYFREQUENCY Or DM_POSITION
            ' Device names are numbered from 1, so loop index 0 addresses \\.\DISPLAY1 and index 1
            ' addresses \\.\DISPLAY2.
            Dim result As Integer = ChangeDisplaySettingsEx("\\.\DISPLAY" & (i + 1), dm, IntPtr.Zero, CDS_UPDATEREGISTRY Or CDS_NORESET, IntPtr.Zero)
            If result <> DISP_CHANGE_SUCCESSFUL Then
                If showErrors Then MessageBox.Show("Display " & (i + 1) & ": " & width & "x" & height & "@" & hz & " not set (error " & result & ").")
                ' A refusal returns before the apply call at the end. Nothing stored in this run
                ' is switched on by this function in that case.
                Return False
            End If
        Next
        ' A null device, a null mode and flags of 0 make Windows apply all the stored modes
        ' together. The function's result is whether that final step succeeded.
        Return ApplyDisplaySettings(IntPtr.Zero, IntPtr.Zero, IntPtr.Zero, 0, IntPtr.Zero) = DISP_CHANGE_SUCCESSFUL
    End Function

    ''' <summary>
    ''' The current refresh rate of a display device, 0 when unknown.
    ''' </summary>
    Public Function RefreshRate(ByVal deviceName As String) As Integer
        Dim dm As New DEVMODE
        dm.dmSize = CShort(Marshal.SizeOf(GetType(DEVMODE)))
        Try
            ' ENUM_CURRENT_SETTINGS (-1) asks for the mode now active rather than an entry of the
            ' mode list.
            If EnumDisplaySettings(deviceName, ENUM_CURRENT_SETTINGS, dm) Then Return dm.dmDisplayFrequency
        Catch ex As Exception
        End Try
        ' Reached when the call returns False or throws, since the Catch block is empty.
        Return 0
    End Function

End Module
