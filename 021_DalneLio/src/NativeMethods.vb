' Declares Win32 entry points for finding the monitor under a window, setting the desktop
' wallpaper, and reading or writing monitor settings through dxva2. The dxva2 calls run in
' sequence: MonitorFromWindow gives an HMONITOR, GetNumberOfPhysicalMonitorsFromHMONITOR sizes an
' array, GetPhysicalMonitorsFromHMONITOR fills it, the capability and VCP calls use each
' hPhysicalMonitor, and DestroyPhysicalMonitors releases the same array.
Imports System.Text
Imports System.Runtime.InteropServices
Public Class NativeMethods
    ''' <summary>
    ''' Values follow declaration order, 0 and 1, matching the code type that
    ''' GetVCPFeatureAndVCPFeatureReply writes to pvct.
    ''' </summary>
    Public Enum LPMC_VCP_CODE_TYPE
        MC_MOMENTARY
        MC_SET_PARAMETER
    End Enum
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Public Structure PHYSICAL_MONITOR
        Public hPhysicalMonitor As IntPtr
        ''' <summary>
        ''' ByValTStr with SizeConst 128 marshals the description as a fixed inline 128-character
        ''' buffer, so every element has the same size when marshaled as an array.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128)> Public szPhysicalMonitorDescription As String
    End Structure

    <DllImport("user32.dll")> _
    Public Shared Function MonitorFromWindow(ByVal hwnd As IntPtr, ByVal dwFlags As UInteger) As IntPtr
    End Function

    ''' <summary>
    ''' With SPI_SETDESKWALLPAPER (20) pvParam is the image file of the desktop wallpaper; "" removes
    ''' the wallpaper.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto)> _
    Public Shared Function SystemParametersInfo(ByVal uiAction As UInteger, ByVal uiParam As UInteger, ByVal pvParam As String, ByVal fWinIni As UInteger) As Boolean
    End Function

    <DllImport("dxva2.dll", SetLastError:=True)> _
    Public Shared Function GetNumberOfPhysicalMonitorsFromHMONITOR(ByVal hMonitor As IntPtr, ByRef pdwNumberOfPhysicalMonitors As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' The caller allocates the array with the count from the previous call, and Out copies the
    ''' filled handles back into it.
    ''' </summary>
    <DllImport("dxva2.dll", SetLastError:=True)> _
    Public Shared Function GetPhysicalMonitorsFromHMONITOR(ByVal hMonitor As IntPtr, ByVal dwPhysicalMonitorArraySize As UInteger, <Out()> ByVal pPhysicalMonitorArray As PHYSICAL_MONITOR()) As Boolean
    End Function

    <DllImport("dxva2.dll", SetLastError:=True)> _
    Public Shared Function DestroyPhysicalMonitors(ByVal dwPhysicalMonitorArraySize As UInteger, ByVal pPhysicalMonitorArray As PHYSICAL_MONITOR()) As Boolean
    End Function

    <DllImport("dxva2.dll", SetLastError:=True)> _
    Public Shared Function GetCapabilitiesStringLength(ByVal hMonitor As IntPtr, <Out()> ByRef pdwCapabilitiesStringLengthInCharacters As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' LPStr marshals the builder as an ANSI buffer, so its capacity should be at least the length
    ''' from GetCapabilitiesStringLength.
    ''' </summary>
    <DllImport("dxva2.dll", SetLastError:=True)> _
    Public Shared Function CapabilitiesRequestAndCapabilitiesReply(ByVal hMonitor As IntPtr, <Out(), MarshalAs(UnmanagedType.LPStr)> ByVal pszASCIICapabilitiesString As StringBuilder, ByVal dwCapabilitiesStringLengthInCharacters As UInteger) As Boolean
    End Function

    <DllImport("dxva2.dll", SetLastError:=True)> _
    Public Shared Function GetVCPFeatureAndVCPFeatureReply(ByVal hMonitor As IntPtr, ByVal bVCPCode As Byte, <Out()> ByRef pvct As LPMC_VCP_CODE_TYPE, <Out()> ByRef pdwCurrentValue As UInteger, <Out()> ByRef pdwMaximumValue As UInteger) As Boolean
    End Function

    ''' <summary>
    ''' SetLastError lets a False result be explained through Marshal.GetLastWin32Error.
    ''' </summary>
    <DllImport("dxva2.dll", SetLastError:=True)> _
    Public Shared Function SetVCPFeature(ByVal hMonitor As IntPtr, ByVal bVCPCode As Byte, ByVal dwNewValue As UInteger) As Boolean
    End Function
End Class
