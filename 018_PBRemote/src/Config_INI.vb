' Persists a few viewer settings between runs as key=value lines in config.ini in the working
' directory. ReadConfig loads the file and passes each line to ParseConfig, which copies
' recognised values into shared fields on Main. WriteConfig deletes the file and recreates it from
' those fields. Read errors are swallowed, so a missing or unreadable file leaves Main's current
' values in place.
Option Explicit On

Module Config_INI

    Sub ReadConfig()
        Dim lfile As IO.StreamReader

        Try
            lfile = My.Computer.FileSystem.OpenTextFileReader("config.ini")

            ' Splitting on both CR and LF characters puts an empty entry between each pair;
            ' ParseConfig ignores it because no key matches.
            Dim lines() As String = lfile.ReadToEnd.Split(vbCrLf.ToCharArray)

            For Each line As String In lines
                ParseConfig(line)
            Next

            lfile.Close()

        Catch
        End Try
    End Sub

    Private Sub ParseConfig(ByVal Line As String)

        ' A key is matched anywhere in the line, and its value is the text after the first '=' up
        ' to any next one. A value other than True or False makes CType throw, and the field keeps
        ' its previous value.
        If Line.Contains("viewOnly=") Then
            Try
                Dim parts() As String = Line.Split("="c)
                Main.isViewerOnly = CType(parts(1), Boolean)
            Catch ex As Exception

            End Try
        End If

        If Line.Contains("autoScale=") Then
            Try
                Dim parts() As String = Line.Split("="c)
                Main.isAutoScale = CType(parts(1), Boolean)
            Catch ex As Exception

            End Try
        End If

        If Line.Contains("lastIP=") Then
            Try
                Dim parts() As String = Line.Split("="c)
                Main.lastIP = parts(1)
            Catch ex As Exception

            End Try
        End If

        If Line.Contains("lastAdapter=") Then
            Try
                Dim parts() As String = Line.Split("="c)
                Main.lastAdapter = parts(1)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Public Sub WriteConfig()
        Dim FILENAME As String = "config.ini"
        Dim lFile As IO.StreamWriter

        If My.Computer.FileSystem.FileExists(FILENAME) Then
            Try
                My.Computer.FileSystem.DeleteFile(FILENAME)
            Catch ex As Exception
                Sellaza.Tools.Ui.MsgBox.Show(ex.ToString, Nothing, MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
            End Try
        End If

        ' The old file was deleted above, so append mode starts empty. Booleans are concatenated
        ' as True or False, which ParseConfig's CType reads back.
        lFile = My.Computer.FileSystem.OpenTextFileWriter(FILENAME, True, System.Text.Encoding.ASCII)

        Dim lIP As String = Main.lastIP

        lFile.Write("lastIP=" & lIP & vbCrLf)
        lFile.Write("viewOnly=" & Main.isViewerOnly & vbCrLf)
        lFile.Write("autoScale=" & Main.isAutoScale & vbCrLf)
        lFile.Write("lastAdapter=" & Main.LocalAdapter & vbCrLf)

        lFile.Close()
    End Sub
End Module
