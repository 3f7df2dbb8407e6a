''' <summary>
''' Finds a top-level window by its title, brings it up and sends it key strokes (user32).
''' </summary>
Module SendKeysToWindow
    Private Const KEYEVENTF_KEYUP As Integer = &H2

    Public Declare Ansi Function FindWindow Lib "user32.dll" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Public Declare Function ShowWindowAsync Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Boolean
    Public Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Boolean
    Private Declare Sub keybd_event Lib "user32.dll" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As IntPtr)

    ''' <summary>
    ''' Presses (up = False) or releases (up = True) one key in the foreground window.
    ''' </summary>
    Public Sub PressKey(ByVal key As Keys, ByVal up As Boolean)
        keybd_event(CByte(key And Keys.KeyCode), 0, If(up, KEYEVENTF_KEYUP, 0), IntPtr.Zero)
    End Sub

    ''' <summary>
    ''' Switches the client's window, found by its title, to full screen with Ctrl+F.
    ''' </summary>
    Public Sub ClientToFullScreen(ByVal title As String)
        SetForegroundWindow(FindWindow(Nothing, title))
        PressKey(Keys.ControlKey, False)
        PressKey(Keys.F, False)
        PressKey(Keys.F, True)
        PressKey(Keys.ControlKey, True)
    End Sub

End Module
