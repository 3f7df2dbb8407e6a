' Handles a later launch of the program inside the running instance by reading its command-line
' arguments, then showing the config dialog at the mouse pointer, starting or stopping the FTP
' server, or saving settings and closing the main form.
Imports Microsoft.VisualBasic.ApplicationServices

Namespace My
    Partial Friend Class MyApplication

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, _
        ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) _
        Handles Me.StartupNextInstance

            ' Each check matches one whole argument exactly and runs on its own, so several
            ' arguments in one command line all act, in this order.
            If e.CommandLine.Contains("config") Then
                MainProg.ConfigDialog.Location = Cursor.Position
                MainProg.ConfigDialog.Show()
            End If

            If e.CommandLine.Contains("startftp") Then
                MainProg.StartFTPServer()

            End If
            If e.CommandLine.Contains("stopftp") Then
                MainProg.StopFTPServer()

            End If
            If e.CommandLine.Contains("closeftp") Then
                SaveSettings()
                MainProg.NotifyIcon.Visible = False
                MainProg.Close()

            End If

        End Sub


    End Class
End Namespace
