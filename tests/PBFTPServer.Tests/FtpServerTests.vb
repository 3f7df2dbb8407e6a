Imports PB_FTP_Server

''' <summary>The FTP server program's jobs, through MainProg's own handlers and real FTP sessions on loopback.</summary>
Public Class FtpServerTests
    Implements IClassFixture(Of ServerFixture)

    ''' <summary>
    ''' One server, its users and its files are shared by every test in the class, so each test
    ''' leaves the docs folder as it found it.
    ''' </summary>
    Private ReadOnly F As ServerFixture

    Public Sub New(fixture As ServerFixture)
        F = fixture
    End Sub

    Private Function ClientCount() As String
        ' The label belongs to the UI thread, so it is read through OnUi.
        Return F.OnUi(Function() F.Main.ConfigDialog.lblSCount.Text)
    End Function

    <Fact>
    Public Sub LoginAcceptsKnownUsersOnlyAndCountsClients()
        Using c As New FtpClient(F.Port)
            Assert.Equal("220 ELDALIA FTP Connect", c.Greeting)
            Assert.StartsWith("230", c.Login("alice", "pw1"))
            Assert.Equal("1", ClientCount())
            ' alice's home folder \docs is reported as "/docs".
            Assert.StartsWith("257 ""/docs""", c.Cmd("PWD"))
            Assert.Equal("221 ELDALIA FTP Disconnect", c.Cmd("QUIT"))
            ' By the time the QUIT reply arrives, the client count has already dropped back to 0.
            Assert.Equal("0", ClientCount())
        End Using
        Using c As New FtpClient(F.Port)
            ' A wrong password and an unknown user are both refused with 530, and neither is
            ' counted as a client.
            Assert.StartsWith("530", c.Login("alice", "wrong"))
        End Using
        Using c As New FtpClient(F.Port)
            Assert.StartsWith("530", c.Login("mallory", "pw1"))
        End Using
        Assert.Equal("0", ClientCount())
    End Sub

    <Fact>
    Public Sub GrantedRightsLetEachCommandThrough()
        Using c As New FtpClient(F.Port)
            c.Login("alice", "pw1")
            Assert.StartsWith("226", c.Transfer("STOR up.txt", "abc"))
            ' APPE adds to what STOR wrote, so RETR returns "abcdef".
            Assert.StartsWith("226", c.Transfer("APPE up.txt", "def"))
            Dim got As String = Nothing
            Assert.StartsWith("226", c.Transfer("RETR up.txt", Nothing, got))
            Assert.Equal("abcdef", got)
            Assert.StartsWith("257", c.Cmd("MKD made"))
            Assert.StartsWith("350", c.Cmd("RNFR up.txt"))
            ' The backslash path is taken relative to the home folder, which moves the file into
            ' "made".
            Assert.StartsWith("250", c.Cmd("RNTO made\moved.txt"))
            Assert.True(File.Exists(Path.Combine(F.Docs, "made", "moved.txt")))
            Assert.StartsWith("250", c.Cmd("DELE made\moved.txt"))
            Assert.StartsWith("250", c.Cmd("RMD made"))
        End Using
        ' After DELE and RMD, the folder made by this test is gone again.
        Assert.False(Directory.Exists(Path.Combine(F.Docs, "made")))
    End Sub

    <Fact>
    Public Sub MissingRightsRefuseEachCommandWith550()
        Using c As New FtpClient(F.Port)
            ' bob has an empty home and every right False, so the paths carry the "docs\" prefix
            ' and each command is checked against a missing right.
            c.Login("bob", "pw2")
            Assert.Equal("550 No permission to upload files.", c.Transfer("STOR docs\x.txt", "x"))
            Assert.Equal("550 No permission to append to files.", c.Transfer("APPE docs\a.txt", "x"))
            Assert.Equal("550 No permission to download.", c.Transfer("RETR docs\a.txt"))
            Assert.Equal("550 No permission to create directory.", c.Cmd("MKD docs\new"))
            ' RNFR is accepted, and the refusal only comes with RNTO.
            Assert.StartsWith("350", c.Cmd("RNFR docs\a.txt"))
            Assert.Equal("550 No permission to rename or move files.", c.Cmd("RNTO docs\b.txt"))
            Assert.Equal("550 No permission to delete files.", c.Cmd("DELE docs\a.txt"))
            Assert.Equal("550 No permission to delete directory.", c.Cmd("RMD docs\sub"))
        End Using
        ' None of the refused commands changed the files on disk.
        Assert.Equal("hello", File.ReadAllText(Path.Combine(F.Docs, "a.txt")))
        Assert.True(Directory.Exists(Path.Combine(F.Docs, "sub")))
        Assert.False(File.Exists(Path.Combine(F.Docs, "x.txt")) OrElse Directory.Exists(Path.Combine(F.Docs, "new")))
    End Sub

    <Fact>
    Public Sub CdupCannotLeaveTheHomeFolder()
        Using c As New FtpClient(F.Port)
            c.Login("alice", "pw1")
            ' CDUP is refused at the home folder but allowed from a subfolder back to it.
            Assert.Equal("550 No permissions to access the FTP root", c.Cmd("CDUP"))
            Assert.StartsWith("250", c.Cmd("CWD sub"))
            Assert.StartsWith("250", c.Cmd("CDUP"))
            Assert.StartsWith("257 ""/docs""", c.Cmd("PWD"))
        End Using
    End Sub

    <Fact>
    Public Sub NewUserIsSavedReadBackAndServed()
        F.OnUi(Sub()
                   Dim form As New NewUser
                   form.Show()
                   form.txtName.Text = "carol"
                   form.txtPassword.Text = "pw3"
                   form.txtPath.Text = "\docs\sub"
                   form.cbxDownload.Checked = True
                   form.btnOK.PerformClick()
                   ' Saving, clearing the collection and loading again makes the later checks
                   ' prove a round trip through the settings file.
                   SaveSettings()
                   F.Main.UserCollection.Clear()
                   LoadSettings()
               End Sub)
        Dim carol As UserInfo = F.OnUi(Function() CType(F.Main.UserCollection("carol"), UserInfo))
        Assert.Equal({"pw3", "\docs\sub"}, {carol.Password, carol.UserDirectory})
        Assert.Equal({True, False, False, False, False},
                     {carol.AllowDownload, carol.AllowUpload, carol.AllowCreateDirectories, carol.AllowRenameMoveFiles, carol.AllowDeleteFiles})
        Using c As New FtpClient(F.Port)
            Assert.StartsWith("230", c.Login("carol", "pw3"))
            Assert.StartsWith("257 ""/docs/sub""", c.Cmd("PWD"))
        End Using
    End Sub

    <Fact>
    Public Sub TrayMenuStopsAndStartsTheServer()
        F.OnUi(Sub() F.Main.StopFTPServerToolStripMenuItem.PerformClick())
        Assert.False(F.OnUi(Function() F.Main.FTPServerStarted))
        ' Stopping the server writes "False" as the first line of the Unicode settings file, and
        ' the closed listener makes a connection attempt throw.
        Assert.Equal("False", File.ReadAllLines(F.SettingsFile, Text.Encoding.Unicode)(0))
        Assert.Throws(Of SocketException)(Sub() Call New TcpClient("127.0.0.1", F.Port).Close())
        ' The server is started again so that the other tests sharing the fixture still find it
        ' running.
        F.OnUi(Sub() F.Main.StartFTPServerToolStripMenuItem.PerformClick())
        Assert.True(F.OnUi(Function() F.Main.FTPServerStarted))
        Assert.Equal("True", File.ReadAllLines(F.SettingsFile, Text.Encoding.Unicode)(0))
        Using c As New FtpClient(F.Port)
            Assert.StartsWith("230", c.Login("alice", "pw1"))
        End Using
    End Sub
End Class
