' Loads and saves the device layout as a text file with one value per line and a revision number
' first. ReadINI hands the open reader to the importer matching that revision and refreshes the IP
' list only after an import finishes. WriteINI produces the newest layout from Main.ControlCol and
' the page combo box, so its write order must match what the newest importer reads.
Imports Sellaza.Tools.Ui
Module ListIP_INI

    Public Sub ReadINI(Optional ByVal filename As String = "ipList.ini")
        Dim lfile As System.IO.StreamReader = Nothing
        Dim revision As String

        Try

            lfile = My.Computer.FileSystem.OpenTextFileReader(filename)

            revision = lfile.ReadLine

            ' A non-numeric or empty first line skips both the import and the list refresh.
            If IsNumeric(revision) Then

                Select Case revision

                    ' The string revision is compared numerically, so 240 goes to the newest
                    ' importer, 200 to the older one, and anything below 154 is ignored.
                    Case Is >= 238 ' Most recent revision

                        Call Import_Rev238.ImportRev238(lfile)

                    Case 154 To 237

                        Call Import_Rev154.ImportRev154(lfile)

                    Case Else

                        lfile.Close()

                        Exit Sub

                End Select

                'Close file
                lfile.Close()

                Call Main.UpdateIPLIst()
            End If

        Catch
            ' Any read or conversion error ends loading silently, keeping whatever was imported
            ' before it.
            If lfile IsNot Nothing Then lfile.Close()
        End Try
    End Sub

    Public Sub WriteINI(ByVal filename As String)
        Dim lfile As System.IO.StreamWriter
        Dim number As Integer
        Dim currentControl As ControlItem
        Dim currentPage As String
        Dim err As Exception

        If My.Computer.FileSystem.FileExists(filename) Then
            Try
                My.Computer.FileSystem.DeleteFile(filename)
            Catch err
                MsgBox.Show(err.ToString)
                Exit Sub
            End Try
        End If


        ' Appending is harmless here because any existing file was deleted above, so the output
        ' starts empty.
        lfile = My.Computer.FileSystem.OpenTextFileWriter(filename, True, System.Text.Encoding.UTF8)
        Try
            lfile.Write(Main.RevNumber & vbLf)
            ' Count minus one matches the importers' inclusive loop; an empty collection writes
            ' -1, which reads back as zero records.
            lfile.Write(Main.ControlCol.Count - 1 & vbLf)
            For Each currentControl In Main.ControlCol
                lfile.Write(currentControl.IP & vbLf)
                lfile.Write(currentControl.Name & vbLf)
                lfile.Write(currentControl.Page & vbLf)
                lfile.Write(currentControl.Location.X & vbLf)
                lfile.Write(currentControl.Location.Y & vbLf)
                lfile.Write(currentControl.Type.ToString() & vbLf)
                lfile.Write(currentControl.TypeCustomFile.ToString() & vbLf)
                lfile.Write(currentControl.FtpRoot & vbLf)
                lfile.Write(currentControl.FtpPort & vbLf)
                lfile.Write(currentControl.FtpUser & vbLf)
                lfile.Write(currentControl.FtpPassword & vbLf)
            Next
            number = Main.PagesToolStripComboBox.Items.Count
            lfile.Write(number & vbLf)

            For Each currentPage In Main.PagesToolStripComboBox.Items
                lfile.Write(currentPage & vbLf)
            Next

        Finally
            'Close file
            lfile.Close()
        End Try
    End Sub


End Module
