Imports System.Threading
Imports PB_FTP_Server

''' <summary>
''' Runs the FTP server program's main form on a UI thread of its own with a message loop, as the
''' program does, its settings file (two users, server saved as started) in a temporary folder.
''' </summary>
Public Class ServerFixture
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "pbftp" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Docs As String = Path.Combine(Folder, "root", "docs")
    Public ReadOnly SettingsFile As String = Path.Combine(Folder, "FTPServerSettings.dat")
    Public ReadOnly Port As Integer
    Private Pump As Control
    Private ReadOnly UiThread As Thread
    Private Shared Held As IntPtr

    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XOpenDisplay(name As IntPtr) As IntPtr
    End Function

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Docs, "sub"))
        File.WriteAllText(Path.Combine(Docs, "a.txt"), "hello")
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        Port = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        Dim lines() As String = {"True", Port.ToString(), Path.Combine(Folder, "root"), "(Any)", "2",
                                 "alice", "pw1", "\docs", "True", "True", "True", "True", "True",
                                 "bob", "pw2", "", "False", "False", "False", "False", "False"}
        File.WriteAllText(SettingsFile, String.Join(vbLf, lines) & vbLf, Text.Encoding.Unicode)
        Environment.CurrentDirectory = Folder

        ' Xvfb resets when its last client leaves and drops a connection made meanwhile. libgdiplus opens and
        ' closes a display of its own just before WinForms opens its one, so a display held open keeps it up.
        If Held = IntPtr.Zero Then Held = XOpenDisplay(IntPtr.Zero)
        Dim ready As New ManualResetEventSlim()
        Dim failed As Exception = Nothing
        UiThread = New Thread(Sub()
                                 Try
                                     Pump = New Control()
                                     Pump.CreateControl()
                                 Catch ex As Exception
                                     failed = ex
                                 End Try
                                 ready.Set()
                                 If failed Is Nothing Then Application.Run()
                             End Sub)
        UiThread.IsBackground = True
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.Start()
        ' The test host drops exceptions of other threads, so the UI thread's own failure is thrown here.
        If Not ready.Wait(30000) Then Throw New TimeoutException("The UI thread did not start.")
        If failed IsNot Nothing Then Throw failed
        ' Load reads the settings file and starts the server, saved as started.
        OnUi(Sub() Main.Show())
    End Sub

    ''' <summary>The program's default MainProg instance (default instances belong to the UI thread).</summary>
    Public ReadOnly Property Main As MainProg
        Get
            Return OnUi(Function() PB_FTP_Server.My.MyProject.Forms.MainProg)
        End Get
    End Property

    Public Function OnUi(Of T)(f As Func(Of T)) As T
        Return CType(Pump.Invoke(f), T)
    End Function

    Public Sub OnUi(a As Action)
        Pump.Invoke(a)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        OnUi(Sub()
                 Main.StopFTPServer()
                 Main.ExitToolStripMenuItem.PerformClick()
                 Application.ExitThread()
             End Sub)
        UiThread.Join(5000)
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(Folder, True)
    End Sub
End Class

''' <summary>A minimal FTP client: replies on the control connection, data over PASV.</summary>
Public Class FtpClient
    Implements IDisposable

    Private ReadOnly Tcp As TcpClient
    Private ReadOnly Reader As StreamReader
    Private ReadOnly Writer As StreamWriter
    Public ReadOnly Greeting As String

    Public Sub New(port As Integer)
        Tcp = New TcpClient("127.0.0.1", port)
        Tcp.ReceiveTimeout = 10000
        Reader = New StreamReader(Tcp.GetStream())
        Writer = New StreamWriter(Tcp.GetStream()) With {.NewLine = vbCrLf, .AutoFlush = True}
        Greeting = Reader.ReadLine()
    End Sub

    Public Function Cmd(command As String) As String
        Writer.WriteLine(command)
        Return Reader.ReadLine()
    End Function

    Public Function Login(user As String, password As String) As String
        Cmd("USER " & user)
        Return Cmd("PASS " & password)
    End Function

    ''' <summary>Runs a transfer command, sending upload or reading what comes back; returns the last reply.</summary>
    Public Function Transfer(command As String, Optional upload As String = Nothing) As String
        Dim reply As String = Nothing
        Return Transfer(command, upload, reply)
    End Function

    Public Function Transfer(command As String, upload As String, ByRef received As String) As String
        Dim pasv As String = Cmd("PASV")
        Dim n() As String = pasv.Substring(pasv.IndexOf("("c) + 1).TrimEnd(")"c, "."c).Split(","c)
        Using data As New TcpClient(String.Join(".", n, 0, 4), CInt(n(4)) * 256 + CInt(n(5)))
            Dim first As String = Cmd(command)
            If Not first.StartsWith("150") Then Return first
            If upload IsNot Nothing Then
                Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(upload)
                data.GetStream().Write(bytes, 0, bytes.Length)
            Else
                received = New StreamReader(data.GetStream()).ReadToEnd()
            End If
        End Using
        Return Reader.ReadLine()
    End Function

    ''' <summary>Quits and waits until the server has ended the session.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Writer.WriteLine("QUIT")
            While Reader.ReadLine() IsNot Nothing
            End While
        Catch ex As IOException
        End Try
        Tcp.Close()
    End Sub
End Class
