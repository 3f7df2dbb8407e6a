''' <summary>
''' A dialog that force-ends helper programs by matching running process names, with one button per
''' group of names, and can open the Windows Task Manager. A close by the user only hides the form,
''' so the same instance keeps its state and can be shown again. Each close attempt first redraws
''' the status and the LCD image from the main menu.
''' </summary>
Public Class TaskManagerDialog


    ''' <summary>
    ''' Runs on every close attempt. The status and LCD are redrawn before the close reason is
    ''' checked, so they refresh even when the form really closes.
    ''' </summary>
    Private Sub Dialog_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DalneLio.Menu.DrawStatus()
        DrawLCD(DalneLio.Menu.LCDimage)

        ' Only user closes, such as the title-bar button or Alt+F4, are cancelled and turned into
        ' a hide. Closes started by the application or by Windows go ahead.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
    Private Sub Dialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub Dialog_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

    End Sub

    ''' <summary>
    ''' Hides the form directly, so FormClosing does not fire and the status and LCD are not redrawn
    ''' on this path.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Walks every running process and kills each one whose name matches either name. A Try around
    ''' each kill means one failure, such as access being denied or the process having already
    ''' exited, does not stop the loop.
    ''' </summary>
    Private Sub btnPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPB.Click
        For Each cdProcess As Process In Process.GetProcesses()
            If ProcessNameOf(cdProcess) = "PandorasBox" Then
                Try
                    cdProcess.Kill()
                Catch ex As Exception

                End Try
            End If
            If ProcessNameOf(cdProcess) = "PandorasBoxClient" Then
                Try
                    cdProcess.Kill()
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the same loop as the button above with a single name, so every matching instance is
    ''' ended, not just the first.
    ''' </summary>
    Private Sub btnWarper_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWarper.Click
        For Each cdProcess As Process In Process.GetProcesses()
            If ProcessNameOf(cdProcess) = "PB_Warp" Then
                Try
                    cdProcess.Kill()
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

    Private Sub btnWD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWD.Click
        For Each cdProcess As Process In Process.GetProcesses()
            If ProcessNameOf(cdProcess) = "PB_Widget_Designer" Then
                Try
                    cdProcess.Kill()
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the same pattern with six names, each tested by its own If against every process. Kill
    ''' failures are ignored, so the button gives no sign when a process survives.
    ''' </summary>
    Private Sub btnTools_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTools.Click
        For Each cdProcess As Process In Process.GetProcesses()
            If ProcessNameOf(cdProcess) = "PandorasBoxImageConverter" Then
                Try
                    cdProcess.Kill()
                Catch ex As Exception

                End Try
            End If
            If ProcessNameOf(cdProcess) = "PandorasBoxDomeMaster" Then
                Try
                    cdProcess.Kill()
                Catch ex As Exception

                End Try
            End If
            If ProcessNameOf(cdProcess) = "PB Matrix Patcher" Then
                Try
                    cdProcess.Kill()
                Catch ex As Exception

                End Try
            End If
            If ProcessNameOf(cdProcess) = "PandorasBox Leica 3D Disto" Then
                Try
                    cdProcess.Kill()
                Catch ex As Exception

                End Try
            End If
            If ProcessNameOf(cdProcess) = "PB Art-Net Monitor" Then
                Try
                    cdProcess.Kill()
                Catch ex As Exception

                End Try
            End If
            If ProcessNameOf(cdProcess) = "PandorasBoxSplitter" Then

                Try
                    cdProcess.Kill()
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Any exception from starting the program is swallowed, so nothing visible happens if
    ''' taskmgr.exe cannot be launched.
    ''' </summary>
    Private Sub btnWTaskmanager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWTaskmanager.Click
        Try
            Process.Start("taskmgr.exe")
        Catch ex As Exception

        End Try

    End Sub
End Class
