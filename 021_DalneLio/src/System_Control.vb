' Puts the machine to sleep, restarts it or shuts it down. Sleep uses the Windows Forms power
' call. On NT platforms, restart and shutdown first enable the shutdown privilege on the current
' process token, then request a forced exit and close the token handle. Other platforms request
' the exit directly. The two routines differ only in their exit flag.
Imports System.Runtime.InteropServices

Module System_Control

#Region "Declaration"
    ''' <summary>
    ''' Flags combine with Or: force plus reboot gives 4 Or 2 = 6, and force plus shutdown gives 4
    ''' Or 1 = 5.
    ''' </summary>
    Const EWX_FORCE As Integer = 4
    Const EWX_SHUTDOWN As Integer = 1
    Const EWX_REBOOT As Integer = 2
    Const EWX_LOGOFF As Integer = 0

    Public Structure LUID
        Dim LowPart As Integer
        Dim HighPart As Integer
    End Structure

    ''' <summary>
    ''' Holds exactly one privilege inline, so PrivilegeCount has to stay 1.
    ''' </summary>
    Public Structure TOKEN_PRIVILEGES
        Dim PrivilegeCount As Integer
        Dim Privileges As LUID
        Dim Attributes As Integer
    End Structure

    Private Declare Function GetCurrentProcess Lib "kernel32.dll" () As IntPtr
    Private Declare Function OpenProcessToken Lib "advapi32.dll" (ByVal ProcessHandle As IntPtr, ByVal DesiredAccess As Integer, ByRef TokenHandle As IntPtr) As Integer
    Private Declare Function LookupPrivilegeValue Lib "advapi32.dll" Alias "LookupPrivilegeValueA" (ByVal lpSystemName As String, ByVal lpName As String, ByRef lpLuid As LUID) As Integer
    Private Declare Function AdjustTokenPrivileges Lib "advapi32.dll" (ByVal TokenHandle As IntPtr, ByVal DisableAllPrivileges As Integer, ByRef NewState As TOKEN_PRIVILEGES, ByVal BufferLength As Integer, ByRef PreviousState As TOKEN_PRIVILEGES, ByRef ReturnLength As Integer) As Integer
    Private Declare Function ExitWindowsEx Lib "user32.dll" (ByVal uFlags As Integer, ByVal dwReserved As Integer) As Integer
    Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Integer
#End Region

#Region "Sleep"
    Public Sub System_Sleep()
        ' Suspends rather than hibernates; True forces the suspend, and False leaves wake events
        ' enabled.
        Application.SetSuspendState(PowerState.Suspend, True, False)
    End Sub
#End Region
#Region "ReStart"
    Public Sub System_Restart()
        Dim processHandle As IntPtr
        Dim previousState As TOKEN_PRIVILEGES
        Dim returnLength As Integer
        Dim tp As TOKEN_PRIVILEGES
        Dim hToken As IntPtr
        Dim shutdownLuid As LUID

        Select Case Environment.OSVersion.Platform
            Case PlatformID.Win32NT
                processHandle = GetCurrentProcess()
                ' &H28 requests the query and adjust-privileges access rights that the later
                ' AdjustTokenPrivileges call needs on this token.
                OpenProcessToken(processHandle, &H28, hToken)
                LookupPrivilegeValue("", "SeShutdownPrivilege", shutdownLuid)
                tp.PrivilegeCount = 1
                tp.Privileges = shutdownLuid
                ' The value 2 marks the privilege as enabled.
                tp.Attributes = 2
                ' The privilege has to be enabled before ExitWindowsEx runs. The earlier state
                ' goes into previousState, whose size is passed as the buffer length.
                AdjustTokenPrivileges(hToken, 0, tp, Marshal.SizeOf(previousState), previousState, returnLength)
                ExitWindowsEx(EWX_FORCE Or EWX_REBOOT, &HFFFF)
                CloseHandle(hToken)

            Case Else
                ' Non-NT platforms skip the privilege steps and request the forced reboot
                ' directly.
                ExitWindowsEx(EWX_FORCE Or EWX_REBOOT, &HFFFF)
        End Select
    End Sub
#End Region
#Region "Shut Down"
    Public Sub System_ShutDown()
        Dim processHandle As IntPtr
        Dim previousState As TOKEN_PRIVILEGES
        Dim returnLength As Integer
        Dim tp As TOKEN_PRIVILEGES
        Dim hToken As IntPtr
        Dim shutdownLuid As LUID

        Select Case Environment.OSVersion.Platform
            Case PlatformID.Win32NT
                processHandle = GetCurrentProcess()
                ' Same privilege sequence as the restart routine, but the exit flag is 5 instead
                ' of 6.
                OpenProcessToken(processHandle, &H28, hToken)
                LookupPrivilegeValue("", "SeShutdownPrivilege", shutdownLuid)
                tp.PrivilegeCount = 1
                tp.Privileges = shutdownLuid
                tp.Attributes = 2
                AdjustTokenPrivileges(hToken, 0, tp, Marshal.SizeOf(previousState), previousState, returnLength)
                ExitWindowsEx(EWX_FORCE Or EWX_SHUTDOWN, &HFFFF)
                CloseHandle(hToken)
            Case Else

                ExitWindowsEx(EWX_FORCE Or EWX_SHUTDOWN, &HFFFF)
        End Select
    End Sub
#End Region

End Module
