' Dialog that loads a port and password from a Unicode settings file into its text boxes on open,
' and on Apply or OK saves them back and restarts the server executable. A restart first passes a
' "close" argument to the server, waits, kills any process still matching the name, waits again,
' then launches it fresh. Every file and process step swallows its exceptions, so failures pass
' silently.
Imports System.Threading
Imports system.IO
Imports System.Resources

Public Class VNCServerDialog
    Dim loadfile As StreamReader
    Dim savefile As StreamWriter

    Private Sub Me_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
   
        LoadSettings()
        
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Apply()


    End Sub
    Private Sub Apply()

        SaveSettings()

        Try

            Process.Start(Application.StartupPath() + "\PB VNC Server.exe", "close")
        Catch ex As Exception
        End Try

        ' This pause gives the close request time to finish before any forced kill.
        Thread.Sleep(1000)
        Dim proc As Process
        Try

            Dim processList As Process() = Process.GetProcesses()
            For Each proc In processList
                If ProcessNameOf(proc) = "PB VNC Server" Then
                    proc.Kill()

                End If
            Next

        Catch ex As Exception

        End Try
        Thread.Sleep(1000)

        Try
            Process.Start(Application.StartupPath() + "\PB VNC Server.exe")
        Catch ex As Exception
        End Try


    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Apply()
        ' Apply blocks for about two seconds of sleeps before the dialog closes.
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub
    Public Sub LoadSettings()

        Try


            ' The relative path resolves against the current working directory; if the file is
            ' missing, the text boxes keep their values.
            loadfile = My.Computer.FileSystem.OpenTextFileReader("VNCServerSettings.dat", System.Text.Encoding.Unicode)

            ' The line order is port, then password, matching the order SaveSettings writes.
            txtPort.Text = loadfile.ReadLine
            txtPassword.Text = loadfile.ReadLine


            loadfile.Close()
        Catch ex As Exception

        End Try


    End Sub
    Public Sub SaveSettings()
        Try
            ' False overwrites rather than appends, so the file always holds just these two lines.
            savefile = My.Computer.FileSystem.OpenTextFileWriter("VNCServerSettings.dat", False, System.Text.Encoding.Unicode)
            savefile.Write(txtPort.Text + (ChrW(10)))
            savefile.Write(txtPassword.Text + (ChrW(10)))
            savefile.Close()
        Catch ex As Exception

        End Try


    End Sub

End Class
