Imports System.Runtime.InteropServices

Module Desktoptool


    'New 2003 Desktop Icons v1.0 
    'Hide/ or Show Windows XP/2000 Desktop Icons using Form 
    Private Declare Function ShowWindow Lib "user32" (ByVal hwnd As Integer, ByVal nCmdShow As Integer) As Integer
    Private Declare Function FindWindow _
    Lib "user32" Alias "FindWindowA" _
       (ByVal lpClassName As String, _
        ByVal lpWindowName As String) As Integer
    Private Declare Function FindWindowEx Lib "user32" Alias _
     "FindWindowExA" (ByVal hWnd1 As Integer, ByVal _
     hWnd2 As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal lpsz1 As String, _
     <MarshalAs(UnmanagedType.LPStr)> ByVal lpsz2 As String) As Integer

#Region "Declarations"
    Private Declare Function SetWindowPos _
           Lib "user32" (ByVal hwnd As Integer, _
                         ByVal hWndInsertAfter As Integer, _
                         ByVal X As Integer, _
                         ByVal Y As Integer, _
                         ByVal cx As Integer, _
                         ByVal cy As Integer, _
                         ByVal wFlags As Integer) As Integer
    ''' <summary>
    ''' These values must match the Win32 SWP_HIDEWINDOW and SWP_SHOWWINDOW flags that SetWindowPos
    ''' expects.
    ''' </summary>
    Private Const SWP_HIDEWINDOW As Short = &H80
    Private Const SWP_SHOWWINDOW As Short = &H40
#End Region

#Region "Certain Windows Versions"
    ''' <summary>
    ''' Hides or shows the desktop by its top-level window of class "Progman". 5 and 0 are the Win32
    ''' SW_SHOW and SW_HIDE commands.
    ''' </summary>
    Sub deskicon(ByRef show As Boolean)
        Dim progmanHwnd As Integer
        'following code is a little strange
        'SysListView32 unable to obtain from above code.
        progmanHwnd = FindWindowEx(0, 0, "Progman", vbNullString)
        If show = True Then
            ShowWindow(progmanHwnd, 5)
        Else
            ShowWindow(progmanHwnd, 0)
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Toggles the taskbar window through SetWindowPos flags rather than ShowWindow.
    ''' </summary>
    Sub taskbar(ByRef show As Boolean)
        Dim hWnd As Integer
        hWnd = FindWindow("Shell_traywnd", "")
        If show = True Then
            SetWindowPos(hWnd, 0, 0, 0, 0, 0, SWP_SHOWWINDOW)
        Else
            SetWindowPos(hWnd, 0, 0, 0, 0, 0, SWP_HIDEWINDOW)
        End If
    End Sub

    Sub StartButton(ByRef show As Boolean)
        Dim StartButtonhwnd As Integer, TaskbarHWND As Integer
        TaskbarHWND = FindWindow("Shell_TrayWnd", "")
        ' If no taskbar is found, its handle is 0, and FindWindowEx then searches top-level
        ' windows instead of the taskbar's children.
        StartButtonhwnd = FindWindowEx(TaskbarHWND, 0, "Button", vbNullString)
        If show = True Then
            ShowWindow(StartButtonhwnd, 5)
        Else
            ShowWindow(StartButtonhwnd, 0)
        End If
    End Sub

    ''' <summary>
    ''' Hides or shows the start orb, which is a top-level window of class "Button" of its own
    ''' rather than a child of the taskbar.
    ''' </summary>
    Sub StartOrb(ByRef show As Boolean)
        Dim StartOrbhwnd As Integer
        StartOrbhwnd = FindWindowEx(0, 0, "Button", vbNullString)
        If show = True Then
            ShowWindow(StartOrbhwnd, 5)
        Else
            ShowWindow(StartOrbhwnd, 0)
        End If
    End Sub

End Module
