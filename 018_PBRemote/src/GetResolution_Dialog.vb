''' <summary>
''' Modal dialog that turns a chosen mode such as "1920x1080@60" into "1920 1080 60" in the public
''' resolution field, which the caller reads after OK.
''' </summary>
Public Class GetResolution_Dialog
    Public resolution As String

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Text is whatever the combo box shows, and any value not matching a case below is stored
        ' unchanged.
        Me.resolution = Me.ComboBox1.Text

        ' Each of the fourteen cases swaps the "x" and "@" separators for spaces, giving width,
        ' height and refresh rate.
        Select Case Me.resolution
            Case "640x480@60"
                Me.resolution = "640 480 60"
            Case "800x600@60"
                Me.resolution = "800 600 60"
            Case "1024x768@60"
                Me.resolution = "1024 768 60"
            Case "1280x720@60"
                Me.resolution = "1280 720 60"
            Case "1280x1024@60"
                Me.resolution = "1280 1024 60"
            Case "1360x768@60"
                Me.resolution = "1360 768 60"
            Case "1366x768@60"
                Me.resolution = "1366 768 60"
            Case "1400x1050@60"
                Me.resolution = "1400 1050 60"
            Case "1600x1200@60"
                Me.resolution = "1600 1200 60"
            Case "1680x1050@60"
                Me.resolution = "1680 1050 60"
            Case "1920x1080@60"
                Me.resolution = "1920 1080 60"
            Case "1920x1200@60"
                Me.resolution = "1920 1200 60"
            Case "2048x1080@60"
                Me.resolution = "2048 1080 60"
            Case "2048x1536@60"
                Me.resolution = "2048 1536 60"
        End Select
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Cancel leaves resolution at its previous value, or Nothing if OK was never pressed.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
