''' <summary>
''' Lets the user choose which installed version folder the program's shortcuts and autostart
''' settings point to. On load it asks DalneLio.Menu to scan the current root, fills the combo box
''' with the names of folders containing "Pandora", and copies the domain, autostart and mode values
''' from MainProg into the controls. Browsing for another root rescans into the same VersionRoot
''' array and refills the list. That root is held in TempCooluxlocation until a save. SaveMode
''' writes the chosen path and the control values back into MainProg, rebuilds the shortcut files in
''' the application folder and then calls WriteAutoStartConfig.
''' </summary>
Public Class ModeDialog
    ''' <summary>
    ''' Root folder picked in this dialog. It becomes DalneLio.Menu.cooluxlocation only when
    ''' SaveMode runs, so Cancel leaves the global root as it was.
    ''' </summary>
    Dim TempCooluxlocation As String

    Private Sub ModeDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' GetVersions fills DalneLio.Menu.VersionRoot, which the loop below and SaveMode both
        ' read, so it has to run before the length check.
        DalneLio.Menu.GetVersions(DalneLio.Menu.cooluxlocation)

        ' An empty array means no versions are installed. Close does not leave this handler, so
        ' the lines after the If still run.
        If DalneLio.Menu.VersionRoot.Length > 0 Then
            Dim systemPath As Object
            For Each thisversion As String In DalneLio.Menu.VersionRoot
                If thisversion.Contains("Pandora") = True Or thisversion.Contains("Pandora") = True Then
                    ' Only the last path segment is shown, so "C:\root\Pandora 5" appears as
                    ' "Pandora 5". SaveMode maps the selected index back to the full path.
                    cbxMode.Items.Add(System.IO.Path.GetFileName(thisversion))
                End If
            Next thisversion
            systemPath = MainProg.MySystemPath
            If systemPath = "" = False Then
                If systemPath.Contains("Pandora") Or systemPath.Contains("Pandora") Then
                    cbxMode.Text = System.IO.Path.GetFileName(systemPath)
                End If
            End If
        Else
            MessageBox.Show("No Versions Installed!")
            Me.Close()

        End If
        txtDomain.Text = MainProg.MySystemDomain

        cbxAuto.Checked = MainProg.MySystemAutoStartEnabled
        cbxCheckProcess.Checked = MainProg.MySystemAutoStartCheckProcess
        Console.WriteLine(MainProg.MySystemAutoStartEnabled)
        numDelay.Value = MainProg.MySystemAutoStartDelay
        ' A stored delay of 0 counts as unset, and 30 is written to both the control and MainProg.
        If numDelay.Value = 0 Then
            numDelay.Value = 30
            MainProg.MySystemAutoStartDelay = 30
        End If
        ' MySystemAutoStartMode True maps to the master button and False to client. SaveMode
        ' applies the reverse mapping.
        If MainProg.MySystemAutoStartMode = True Then
            rbMaster.Checked = True
        Else
            rbClient.Checked = True
        End If

        lblPath.Text = DalneLio.Menu.cooluxlocation
        ' The working copy starts as the current global root, so saving without browsing keeps
        ' that root.
        TempCooluxlocation = DalneLio.Menu.cooluxlocation
    End Sub
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        SaveMode()
    End Sub
    Private Sub SaveMode()
        Try
            ' The root the versions were listed from is kept. An unset field (Nothing) also equals ""
            ' in VB, so with no root at all the location falls back to the Program Files subfolder.
            If TempCooluxlocation = "" Then
                DalneLio.Menu.cooluxlocation = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.ProgramFiles, "welnoza\")
            Else
                DalneLio.Menu.cooluxlocation = TempCooluxlocation

            End If
            ' The combo box lists only the VersionRoot entries that contain "Pandora", in order, so
            ' its index counts in that filtered list. With nothing selected, SelectedIndex is -1,
            ' this line throws, and the outer Catch skips every step below.
            MainProg.MySystemPath = Array.FindAll(DalneLio.Menu.VersionRoot, Function(v) v.Contains("Pandora"))(cbxMode.SelectedIndex)


            ' IsNumeric accepts text such as "3.7", which CInt rounds to 4. Text beyond the
            ' Integer range makes CInt throw into the outer Catch, and any non-numeric text stores
            ' 0.
            If IsNumeric(txtDomain.Text) Then

                MainProg.MySystemDomain = CInt(txtDomain.Text)
            Else
                MainProg.MySystemDomain = 0
            End If


            ' The three launcher shortcuts are removed first, so a version without client
            ' shortcuts leaves none behind. Any failure to delete is ignored.
            Try
                System.IO.File.Delete(My.Application.Info.DirectoryPath & "\PandorasBox.lnk")
            Catch ex As Exception

            End Try
            Try
                System.IO.File.Delete(My.Application.Info.DirectoryPath & "\PandorasBoxClient.lnk")
            Catch ex As Exception

            End Try
            Try
                System.IO.File.Delete(My.Application.Info.DirectoryPath & "\PandorasBoxClientOSD.lnk")
            Catch ex As Exception

            End Try


            ' Every shortcut is created in the application folder and targets a file under the
            ' selected version path. Its working folder is that path, or data\tools for the tool
            ' shortcuts.
            Status.CreateShortCut("PandorasBox", My.Application.Info.DirectoryPath, MainProg.MySystemPath & "\PandorasBox.exe", MainProg.MySystemPath, "")


            ' The test is case-insensitive, so a path containing "Player" or "Server" also gets
            ' the two client shortcuts. The first passes the domain as an argument, for example
            ' "-domain:4".
            If MainProg.MySystemPath.ToLower.Contains("player") Or MainProg.MySystemPath.ToLower.Contains("server") Then
                Status.CreateShortCut("PandorasBoxClient", My.Application.Info.DirectoryPath, MainProg.MySystemPath & "\PandorasBoxClient.exe", MainProg.MySystemPath, "-domain:" & MainProg.MySystemDomain)
                Status.CreateShortCut("PandorasBoxClientOSD", My.Application.Info.DirectoryPath, MainProg.MySystemPath & "\PandorasBoxClient.exe", MainProg.MySystemPath, "")
            End If
            Status.CreateShortCut("PandorasBoxHelp", My.Application.Info.DirectoryPath, MainProg.MySystemPath & "\data\help\Pandoras Box Help.chm", MainProg.MySystemPath, "")
            Status.CreateShortCut("PandorasBoxWarp", My.Application.Info.DirectoryPath, MainProg.MySystemPath & "\PB_Warp.exe", MainProg.MySystemPath, "")
            Status.CreateShortCut("PandorasBoxMatrix", My.Application.Info.DirectoryPath, MainProg.MySystemPath & "\PB Matrix Patcher.exe", MainProg.MySystemPath, "")
            Status.CreateShortCut("PandorasBoxDomeMaster", My.Application.Info.DirectoryPath, MainProg.MySystemPath & "\data\tools\PandorasBoxDomeMaster.exe", MainProg.MySystemPath & "\data\tools\", "")
            Status.CreateShortCut("PandorasBoxImageConverter", My.Application.Info.DirectoryPath, MainProg.MySystemPath & "\data\tools\PandorasBoxImageConverter.exe", MainProg.MySystemPath & "\data\tools\", "")
            Status.CreateShortCut("PandorasBoxSplitter", My.Application.Info.DirectoryPath, MainProg.MySystemPath & "\data\tools\PandorasBoxSplitter.exe", MainProg.MySystemPath & "\data\tools\", "")
            Status.CreateShortCut("PandorasBoxArtNetMonitor", My.Application.Info.DirectoryPath, MainProg.MySystemPath & "\PB Art-Net Monitor.exe", MainProg.MySystemPath, "")

            MainProg.MySystemAutoStartEnabled = cbxAuto.Checked
            ' Same zero fallback as at load, applied here to the value the user entered.
            If numDelay.Value = 0 Then
                numDelay.Value = 30

            End If
            MainProg.MySystemAutoStartDelay = numDelay.Value
            If rbMaster.Checked = True Then
                MainProg.MySystemAutoStartMode = True
            Else
                MainProg.MySystemAutoStartMode = False
            End If
            MainProg.MySystemAutoStartCheckProcess = cbxCheckProcess.Checked
            ' Unchecking the option stops MainProg.appcheck here. Checking it does not start it in
            ' this method.
            If cbxCheckProcess.Checked = False Then
                MainProg.appcheck.Stop()
            End If
            ' Runs last, after every MainProg value is set. An exception in any earlier step skips
            ' it.
            WriteAutoStartConfig()

        Catch ex As Exception
            MessageBox.Show("Settings could not be saved: " & ex.Message)
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        SaveMode()
        ' The dialog closes even if SaveMode failed, after SaveMode has shown the error.
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnRootDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRootDir.Click
        Dim fbd As New FolderBrowserDialog
        fbd.SelectedPath = TempCooluxlocation
        If fbd.ShowDialog = DialogResult.OK Then
            TempCooluxlocation = fbd.SelectedPath
            lblPath.Text = TempCooluxlocation
            DalneLio.Menu.GetVersions(TempCooluxlocation)
            ' A single empty entry also counts as no versions. The combo box is still cleared
            ' below.
            If DalneLio.Menu.VersionRoot.Length = 1 Then
                If DalneLio.Menu.VersionRoot(0) = "" Then
                    MessageBox.Show("No Versions Installed!")
                End If
            End If
            ' The list is rebuilt from the new VersionRoot, so combo box indexes keep matching the
            ' filtered array that SaveMode indexes into.
            cbxMode.Items.Clear()
            cbxMode.Text = ""
            If DalneLio.Menu.VersionRoot.Length > 0 Then
                For Each thisversion As String In DalneLio.Menu.VersionRoot
                    If thisversion.Contains("Pandora") = True Or thisversion.Contains("Pandora") = True Then
                        cbxMode.Items.Add(System.IO.Path.GetFileName(thisversion))
                    End If
                Next thisversion

            Else
                MessageBox.Show("No Versions Installed!")
            End If

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub
End Class
