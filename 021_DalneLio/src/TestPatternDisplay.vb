' Shows a borderless-style backdrop window that covers the whole virtual screen and stays behind
' other windows, painting a loaded image, solid black, or a fixed default color. SwitchPattern
' chooses what to show, and the Paint handler renders it. SetAsBottomMost runs on load and on
' every activation, so the window drops back under the others whenever it gains focus. The window
' ignores user close requests and is disabled once shown, so it takes no input.
Imports System.Runtime.InteropServices

Public Class TestPatternDisplay

    Const SWP_NOSIZE As Integer = &H1
    Const SWP_NOMOVE As Integer = &H2
    Const SWP_NOACTIVATE As Integer = &H10

    Private Declare Auto Function SetWindowPos Lib "user32.dll" ( _
      ByVal hWnd As IntPtr, _
      ByVal hWndInsertAfter As IntPtr, _
      ByVal X As Integer, _
      ByVal Y As Integer, _
      ByVal cx As Integer, _
      ByVal cy As Integer, _
      ByVal uFlags As Integer) As Boolean


    ''' <summary>
    ''' Keeps the current position, size and focus, so only the Z order changes.
    ''' </summary>
    Sub SetAsBottomMost()
        ' IntPtr(1) sends the window to the bottom of the Z order.
        SetWindowPos(Me.Handle, New IntPtr(1), 0, 0, 0, 0, SWP_NOSIZE Or SWP_NOMOVE Or SWP_NOACTIVATE)
    End Sub

    Private m_Pattern As Bitmap 'the bitmap used for drawing the pattern
    ''' <summary>
    ''' "BLACK" picks a solid black fill when no bitmap is loaded, and an empty string picks the
    ''' default fill.
    ''' </summary>
    Private m_DrawMode As String = ""

    ''' <summary>
    ''' Passing "BLACK" selects the black fill, and any other value is treated as an image path. The
    ''' old bitmap is always disposed first, so a failed load leaves nothing loaded.
    ''' </summary>
    Public Sub SwitchPattern(ByVal file As String)
        If Not m_Pattern Is Nothing Then
            m_Pattern.Dispose()
        End If

        m_Pattern = Nothing

        If file = "BLACK" Then
            m_DrawMode = "BLACK"
            Me.Invalidate()
        Else
            m_DrawMode = ""
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Try
                m_Pattern = New Bitmap(file)

            Catch ex As Exception
                ' Any load failure, such as a missing or unreadable file, leaves m_Pattern empty,
                ' so Paint falls back to the default color.
                m_Pattern = Nothing
            End Try

            Me.Invalidate()
        End If
    End Sub

    Private Sub TestPatternDisplay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim width As Integer = 0
        Dim height As Integer = 0

        ' The virtual screen spans all monitors, so the window is sized to the combined desktop.
        width = Windows.Forms.SystemInformation.VirtualScreen.Width
        height = Windows.Forms.SystemInformation.VirtualScreen.Height

        Me.Size = New Size(width, height)
        Me.Location = New Point(0, 0)
        SetAsBottomMost()

    End Sub

    Private Sub TestPatternDisplay_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetAsBottomMost()
    End Sub

    Private Sub TestPatternDisplay_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only user-initiated closes are cancelled, so closes from code or from Windows shutdown
        ' still go through.
        If e.CloseReason = CloseReason.UserClosing Then e.Cancel = True
    End Sub

    Private Sub TestPatternDisplay_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Enabled = False
    End Sub

    Private Sub TestPatternDisplay_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The gray fill stays visible around a loaded image that is smaller than the window.
        e.Graphics.Clear(Drawing.Color.Gray)

        If m_Pattern Is Nothing Then
            Select Case m_DrawMode
                Case "BLACK"
                    e.Graphics.Clear(Drawing.Color.Black)
                Case Else
                    e.Graphics.Clear(Drawing.Color.FromArgb(53, 65, 81))
            End Select
        Else 'draw the loaded pattern
            ' Drawn at its own pixel size from the top-left corner, with no scaling to the window.
            e.Graphics.DrawImage(m_Pattern, 0, 0, m_Pattern.Width, m_Pattern.Height)
        End If
    End Sub

End Class
