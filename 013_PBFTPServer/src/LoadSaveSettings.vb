Module LoadSaveSettings
    'Defines IO reader and writer
    Dim loadfile As System.IO.StreamReader
    Dim savefile As System.IO.StreamWriter

    'Loads settings from FTPServerSettings.dat
    Sub LoadSettings()
        Try
            loadfile = My.Computer.FileSystem.OpenTextFileReader("FTPServerSettings.dat", System.Text.Encoding.Unicode)
            MainProg.FTPServerStarted = loadfile.ReadLine()
            MainProg.FTPPort = loadfile.ReadLine()
            MainProg.FTPRoot = loadfile.ReadLine()
            MainProg.FTPIPString = loadfile.ReadLine()
            Dim userCount As Integer = loadfile.ReadLine()
            'Clears collection before loading into it
            MainProg.UserCollection.Clear()

            Dim i As Integer
            For i = 1 To userCount
                'Creates UserInfo Structure
                Dim tmpuser As New UserInfo
                tmpuser.UserName = loadfile.ReadLine()
                tmpuser.Password = loadfile.ReadLine()
                tmpuser.UserDirectory = loadfile.ReadLine()
                tmpuser.AllowCreateDirectories = loadfile.ReadLine()
                tmpuser.AllowDeleteFiles = loadfile.ReadLine()
                tmpuser.AllowDownload = loadfile.ReadLine()
                tmpuser.AllowRenameMoveFiles = loadfile.ReadLine()
                tmpuser.AllowUpload = loadfile.ReadLine()
                'Add UserInfo structure to user collection with username as key
                If MainProg.UserCollection.Contains(tmpuser.UserName) = False Then MainProg.UserCollection.Add(tmpuser, tmpuser.UserName)
            Next

            loadfile.Close()
        Catch ex As Exception
            'Catches error such as file not existing
            Try
                loadfile.Close()
            Catch ex2 As Exception
                'Does nothing
            End Try
        End Try
    End Sub

    'Saves settings to FTPServerSettings.dat
    Sub SaveSettings()
        Try
            savefile = My.Computer.FileSystem.OpenTextFileWriter("FTPServerSettings.dat", False, System.Text.Encoding.Unicode)
            savefile.Write(MainProg.FTPServerStarted & ControlChars.Lf)
            savefile.Write(MainProg.FTPPort & ControlChars.Lf)
            savefile.Write(MainProg.FTPRoot & ControlChars.Lf)
            savefile.Write(MainProg.FTPIPString & ControlChars.Lf)
            'Writes number of users
            savefile.Write(MainProg.UserCollection.Count & ControlChars.Lf)
            'Goes through all users in collection and writes each variable on its own line
            For Each user As UserInfo In MainProg.UserCollection
                savefile.Write(user.UserName & ControlChars.Lf)
                savefile.Write(user.Password & ControlChars.Lf)
                savefile.Write(user.UserDirectory & ControlChars.Lf)
                savefile.Write(user.AllowCreateDirectories & ControlChars.Lf)
                savefile.Write(user.AllowDeleteFiles & ControlChars.Lf)
                savefile.Write(user.AllowDownload & ControlChars.Lf)
                savefile.Write(user.AllowRenameMoveFiles & ControlChars.Lf)
                savefile.Write(user.AllowUpload & ControlChars.Lf)
            Next
        Catch ex As Exception
            'Reports that the settings could not be saved
            MyMessageBox.Show(ex.Message, "Settings could not be saved", MyMessageBox.Mode.Ok)
        Finally
            If savefile IsNot Nothing Then savefile.Close()
        End Try
    End Sub
End Module
