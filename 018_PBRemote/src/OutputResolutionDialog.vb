''' <summary>
''' Dialog for choosing a display output mode. Its OK handler turns a listed entry such as
''' "1920x1080@60" into the space-separated form "1920 1080 60" and stores it in resolution, while
''' any text matching no listed mode is kept exactly as entered. Cancel leaves resolution unchanged,
''' so callers should read it only after an OK result.
''' </summary>
Public Class OutputResolutionDialog
    Public resolution As String
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        resolution = ComboBox1.Text
        Select Case resolution
            Case "640x480@60"
                resolution = "640 480 60"
            Case "800x600@60"
                resolution = "800 600 60"
            Case "1024x768@60"
                resolution = "1024 768 60"
            Case "1280x720@60"
                resolution = "1280 720 60"
            Case "1280x1024@60"
                resolution = "1280 1024 60"
            Case "1360x768@60"
                resolution = "1360 768 60"
            Case "1366x768@60"
                resolution = "1366 768 60"
            Case "1400x1050@60"
                resolution = "1400 1050 60"
            Case "1600x1200@60"
                resolution = "1600 1200 60"
            Case "1680x1050@60"
                resolution = "1680 1050 60"
            Case "1920x1080@60"
                resolution = "1920 1080 60"
            Case "1920x1200@60"
                resolution = "1920 1200 60"
            Case "2048x1080@60"
                resolution = "2048 1080 60"
            Case "2048x1536@60"
                resolution = "2048 1536 60"
        End Select
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
