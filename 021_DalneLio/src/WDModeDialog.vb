''' <summary>
''' Lists installed Widget Designer version folders under a root directory and lets the user pick
''' one, along with a start mode and auto-start options, then saves the choice. On load,
''' DalneLio.Menu.WD_GetVersions fills the shared WD_VersionRoot array, and cbxMode gets the name of
''' each folder whose full path contains "Widget" or "WD". Browsing to another root reruns that scan
''' into the same shared array. SaveMode later filters the array again, so the combo index lines up
''' with the folder list. Picking a folder enables the mode buttons only when its name carries a
''' revision above 500.
''' </summary>
Public Class WDModeDialog
    ''' <summary>
    ''' Root chosen in this dialog; it reaches WD_location only when SaveMode runs.
    ''' </summary>
    Private TempCooluxlocation As String
    Private Sub WDModeDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DalneLio.Menu.WD_GetVersions(DalneLio.Menu.cooluxlocation)
        If DalneLio.Menu.WD_VersionRoot.Length > 0 Then
            For Each Folder In DalneLio.Menu.WD_VersionRoot
                ' The filter tests the full path, so a matching parent folder name makes every
                ' subfolder match.
                If Folder.Contains("Widget") Or Folder.Contains("WD") Then
                    Me.cbxMode.Items.Add(IO.Path.GetFileName(Folder))
                End If
            Next
            Dim wdPath As Object = MainProg.MyWDPath
            If wdPath <> "" Then
                If wdPath.Contains("Widget") Or wdPath.Contains("WD") Then
                    Me.cbxMode.Text = IO.Path.GetFileName(wdPath)
                End If
            End If
        Else
            MessageBox.Show("No Versions Installed!")
            ' An empty array means no versions were found, so the dialog closes straight after the
            ' message.
            Me.Close()
        End If

        Me.cbxAuto.Checked = MainProg.MyWDAutoStartEnabled
        Me.numDelay.Value = MainProg.MyWDAutoStartDelay
        ' A delay of 0 counts as unset and becomes 30; the value is written back to MainProg at
        ' once, even if the dialog is later cancelled.
        If Me.numDelay.Value = 0 Then
            Me.numDelay.Value = 30
            MainProg.MyWDAutoStartDelay = 30
        End If

        ' The radio buttons are restored after the combo text is set, so the combo's change
        ' handler, which unchecks all four, cannot wipe them. MyWDMode 1 to 4 maps to rb1 to rb4,
        ' and 0 leaves all four unchecked.
        Select Case MainProg.MyWDMode
            Case 0
                Me.rb1.Checked = False
                Me.rb2.Checked = False
                Me.rb3.Checked = False
                Me.rb4.Checked = False
            Case 1
                Me.rb1.Checked = True
            Case 2
                Me.rb2.Checked = True
            Case 3
                Me.rb3.Checked = True
            Case 4
                Me.rb4.Checked = True
        End Select
        Me.lblPath.Text = DalneLio.Menu.cooluxlocation
        TempCooluxlocation = DalneLio.Menu.cooluxlocation
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        SaveMode()
    End Sub
    Private Sub SaveMode()
        Try
            ' The root the versions were listed from is kept; with no root at all, a fixed folder
            ' under Program Files is used.
            If TempCooluxlocation = "" Then
                DalneLio.Menu.WD_location = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.ProgramFiles, "welnoza\")
            Else
                DalneLio.Menu.WD_location = TempCooluxlocation
            End If
            Dim WDFolders As New List(Of String)
            For Each Folder In DalneLio.Menu.WD_VersionRoot
                If Folder.Contains("Widget") Or Folder.Contains("WD") Then
                    WDFolders.Add(Folder)
                End If
            Next
            ' The combo index is used as an index into this filtered list, so the filter here must
            ' match the one used to fill cbxMode. With nothing selected the index is -1, the
            ' exception is reported below, and nothing from here on is stored.
            MainProg.MyWDPath = WDFolders(Me.cbxMode.SelectedIndex)
            ' Each checked button writes its mode and a shortcut; ModeSelected lets the block
            ' below fall back to mode 0 when none is checked.
            Dim ModeSelected As Boolean = False
            If Me.rb1.Checked Then
                MainProg.MyWDMode = 1
                ' Arguments per mode are ViewerMode (1), STARTWDS (2), STARTWDP (3) and STARTWDU
                ' (4), each pointing at PB_Widget_Designer.exe inside the chosen folder.
                Status.CreateShortCut("WidgetDesigner", My.Application.Info.DirectoryPath,
                                        MainProg.MyWDPath + "\PB_Widget_Designer.exe",
                                        MainProg.MyWDPath, "ViewerMode")
                '***Now Write Shortcut***
                ModeSelected = True
            End If
            If Me.rb2.Checked Then
                MainProg.MyWDMode = 2
                Status.CreateShortCut("WidgetDesigner", My.Application.Info.DirectoryPath,
                                       MainProg.MyWDPath + "\PB_Widget_Designer.exe",
                                       MainProg.MyWDPath, "STARTWDS")
                '***Now Write Shortcut***
                ModeSelected = True
            End If
            If Me.rb3.Checked Then
                MainProg.MyWDMode = 3
                Status.CreateShortCut("WidgetDesigner", My.Application.Info.DirectoryPath,
                                       MainProg.MyWDPath + "\PB_Widget_Designer.exe",
                                       MainProg.MyWDPath, "STARTWDP")
                '***Now Write Shortcut***
                ModeSelected = True
            End If
            If Me.rb4.Checked Then
                MainProg.MyWDMode = 4
                Status.CreateShortCut("WidgetDesigner", My.Application.Info.DirectoryPath,
                                       MainProg.MyWDPath + "\PB_Widget_Designer.exe",
                                       MainProg.MyWDPath, "STARTWDU")
                ModeSelected = True
            End If

            ' With no mode checked, the shortcut is still written, with an empty argument.
            If Not ModeSelected Then
                MainProg.MyWDMode = 0
                Status.CreateShortCut("WidgetDesigner", My.Application.Info.DirectoryPath,
                                        MainProg.MyWDPath + "\PB_Widget_Designer.exe",
                                        MainProg.MyWDPath, "")
                '***Now Write Shortcut***
            End If

            MainProg.MyWDAutoStartEnabled = Me.cbxAuto.Checked
            ' Same zero-to-30 rule as on load.
            If Me.numDelay.Value = 0 Then
                Me.numDelay.Value = 30
            End If
            MainProg.MyWDAutoStartDelay = Me.numDelay.Value
            ' Reached only when every step above succeeded; any exception skips the write and
            ' shows its message instead.
            ReadWriteSettings.WriteAutoStartConfig()
        Catch ex As Exception
            MessageBox.Show("Settings could not be saved: " & ex.Message)
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The dialog closes even if saving failed, because SaveMode catches and reports its own
        ' errors.
        SaveMode()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel drops TempCooluxlocation, though a root browse has already replaced the shared
        ' WD_VersionRoot.
        Me.Close()
    End Sub

    Private Sub btnRootDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRootDir.Click
        Dim dialog As New FolderBrowserDialog
        dialog.SelectedPath = TempCooluxlocation
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            TempCooluxlocation = dialog.SelectedPath
            Me.lblPath.Text = TempCooluxlocation
            ' The rescan replaces the shared array that SaveMode indexes into.
            DalneLio.Menu.WD_GetVersions(TempCooluxlocation)
            ' A single empty entry also counts as nothing found; that entry fails the filter, so
            ' the combo stays empty.
            If DalneLio.Menu.WD_VersionRoot.Length = 1 Then
                If DalneLio.Menu.WD_VersionRoot(0) = "" Then
                    MessageBox.Show("No Versions Installed!")
                End If
            End If
            ' Clearing the items drops the selection, so a folder must be picked again before
            ' saving.
            Me.cbxMode.Items.Clear()
            Me.cbxMode.Text = ""
            If DalneLio.Menu.WD_VersionRoot.Length > 0 Then
                For Each Folder In DalneLio.Menu.WD_VersionRoot
                    If Folder.Contains("Widget") Or Folder.Contains("WD") Then
                        Me.cbxMode.Items.Add(IO.Path.GetFileName(Folder))
                    End If
                Next
            Else
                MessageBox.Show("No Versions Installed!")
            End If
        End If
    End Sub

    Private Sub cbxMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxMode.SelectedIndexChanged
        ' Every selection resets the buttons to disabled and unchecked; only a revision above 500
        ' re-enables them.
        Me.rb1.Enabled = False
        Me.rb2.Enabled = False
        Me.rb3.Enabled = False
        Me.rb4.Enabled = False
        Me.rb1.Checked = False
        Me.rb2.Checked = False
        Me.rb3.Checked = False
        Me.rb4.Checked = False
        If Me.cbxMode.Text.Contains("Rev") Then
            Dim modeText As String = Me.cbxMode.Text
            Dim FromRev As Boolean = False
            Dim Rev As String = ""
            ' Finds "rev" (first letter in either case), then collects every non-space character
            ' after it. For "WD Rev 612" Rev becomes "612"; for "WD Rev 612 beta" it becomes
            ' "612beta", which is not numeric, so the buttons stay disabled.
            For i = 0 To modeText.Length - 1
                ' At least one character must follow "ev" for a match, so a name ending in "Rev"
                ' collects nothing.
                If i + 2 < modeText.Length - 1 Then
                    If modeText(i).ToString.ToLower = "r" And
                        modeText(i + 1) = "e" And modeText(i + 2) = "v" Then
                        FromRev = True
                        ' Together with the loop's own step, this moves i past "ev" to the first
                        ' character after the marker.
                        i = i + 2
                        Continue For
                    End If
                End If
                If FromRev Then
                    If modeText(i) <> " " Then
                        Rev = Rev + modeText(i)
                    End If
                End If
            Next
            If IsNumeric(Rev) Then
                ' The numeric string is converted implicitly; "480" leaves the buttons disabled,
                ' while "612" enables them.
                Dim revisionNumber As Integer = Rev
                If revisionNumber > 500 Then
                    Me.rb1.Enabled = True
                    Me.rb2.Enabled = True
                    Me.rb3.Enabled = True
                    Me.rb4.Enabled = True
                End If
            End If
        End If

    End Sub
End Class
