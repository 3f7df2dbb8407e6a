' Restarts or shuts down the computer by force through Win32 calls. On NT-based platforms each
' public routine opens the current process token, looks up the shutdown privilege's LUID, enables
' it with AdjustTokenPrivileges, and only then calls ExitWindowsEx. On other platforms it calls
' ExitWindowsEx directly. The two routines differ only in the action flag they pass.
Imports System.Runtime.InteropServices
''' <summary>
''' Module_System_Control
''' </summary>
Module System_Control
#Region "Declare Constants"
	''' <summary>
	''' These values are bit flags that callers add together, so EWX_FORCE can be combined with any
	''' one action.
	''' </summary>
	Private Const EWX_FORCE As Integer = 4
	Private Const EWX_SHUTDOWN As Integer = 1
	Private Const EWX_REBOOT As Integer = 2
	Private Const EWX_LOGOFF As Integer = 0
#End Region

#Region "Structure"
	''' <summary>
	''' Holds a 64-bit locally unique identifier as two 32-bit halves, filled in by
	''' LookupPrivilegeValue.
	''' </summary>
	Structure LUID
		Dim LowPart As Integer
		Dim HighPart As Integer
	End Structure

	''' <summary>
	''' Flattens the Win32 layout for a single privilege entry, so PrivilegeCount must stay 1 for
	''' the fields to line up.
	''' </summary>
	Structure TOKEN_PRIVILEGES
		Dim PrivilegeCount As Integer
		Dim Privileges As LUID
		Dim Attributes As Integer
	End Structure
#End Region

#Region "Declare Function"
	Private Declare Function GetCurrentProcess Lib "kernel32.dll" () As IntPtr
	Private Declare Function OpenProcessToken Lib "advapi32.dll" (ByVal ProcessHandle As IntPtr, ByVal DesiredAccess As Integer, ByRef TokenHandle As IntPtr) As Integer
	Private Declare Function LookupPrivilegeValue Lib "advapi32.dll" Alias "LookupPrivilegeValueA" (ByVal lpSystemName As String, ByVal lpName As String, ByRef lpLuid As LUID) As Integer
	Private Declare Function AdjustTokenPrivileges Lib "advapi32.dll" (ByVal TokenHandle As IntPtr, ByVal DisableAllPrivileges As Integer, ByRef NewState As TOKEN_PRIVILEGES, ByVal BufferLength As Integer, ByRef PreviousState As TOKEN_PRIVILEGES, ByRef ReturnLength As Integer) As Integer
	Private Declare Function ExitWindowsEx Lib "user32.dll" (ByVal uFlags As Integer, ByVal dwReserved As Integer) As Integer
	Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Integer
#End Region

#Region "Restart"
	''' <summary>
	''' Forces restart on system computer
	''' </summary>
	Public Sub System_Restart()
		Select Case Environment.OSVersion.Platform
			Case PlatformID.Win32NT
				Dim previousState As TOKEN_PRIVILEGES
				Dim returnLength As Integer
				Dim newToken As TOKEN_PRIVILEGES
				Dim hProcess As IntPtr
				Dim tLuid As LUID
				Dim hToken As IntPtr
				hProcess = GetCurrentProcess()
				OpenProcessToken(hProcess, &H28, hToken)
				' An empty system name looks the privilege up on the local machine.
				LookupPrivilegeValue("", "SeShutdownPrivilege", tLuid)
				newToken.PrivilegeCount = 1
				newToken.Privileges = tLuid
				newToken.Attributes = 2
				' ExitWindowsEx refuses to restart on NT unless the caller's token has the
				' shutdown privilege enabled, so this must run first.
				AdjustTokenPrivileges(hToken, False, newToken, Marshal.SizeOf(previousState), previousState, returnLength)
				' Restart plus force gives 2 + 4 = 6, which restarts without waiting for
				' applications to close.
				ExitWindowsEx(EWX_REBOOT + EWX_FORCE, &HFFFF)
				CloseHandle(hToken)
			' Other platforms use no token privileges, so the call is made directly.
			Case Else
				ExitWindowsEx(EWX_REBOOT + EWX_FORCE, &HFFFF)
		End Select
	End Sub
#End Region

#Region "Shutdown"
	''' <summary>
	''' Forces shutdown on system computer
	''' </summary>
	Public Sub System_ShutDown()
		Select Case Environment.OSVersion.Platform
			Case PlatformID.Win32NT
				Dim previousState As TOKEN_PRIVILEGES
				Dim returnLength As Integer
				Dim newToken As TOKEN_PRIVILEGES
				Dim hProcess As IntPtr
				Dim tLuid As LUID
				Dim hToken As IntPtr
				hProcess = GetCurrentProcess()
				OpenProcessToken(hProcess, &H28, hToken)
				LookupPrivilegeValue("", "SeShutdownPrivilege", tLuid)
				newToken.PrivilegeCount = 1
				newToken.Privileges = tLuid
				newToken.Attributes = 2
				AdjustTokenPrivileges(hToken, False, newToken, Marshal.SizeOf(previousState), previousState, returnLength)
				' Shutdown plus force gives 1 + 4 = 5.
				ExitWindowsEx(EWX_SHUTDOWN + EWX_FORCE, &HFFFF)
				CloseHandle(hToken)
			Case Else
				ExitWindowsEx(EWX_SHUTDOWN + EWX_FORCE, &HFFFF)
		End Select
	End Sub
#End Region
End Module
