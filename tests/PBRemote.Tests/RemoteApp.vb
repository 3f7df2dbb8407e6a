Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Runs PB Remote as the program starts (My.Application, main form Main) on a UI thread of its own,
''' and lets tests act on that thread. Modal dialogs opened meanwhile are answered, never left open.
''' </summary>
Public Class RemoteApp
    Implements IDisposable

    Public Form As PB_Remote.Main

    Public Sub New()
        ' Each run starts without the lists and settings an earlier run kept.
        Forget()
        Start()
    End Sub

    Public Sub Start()
        Dim ui As New Thread(Sub() PB_Remote.My.MyProject.Application.Run(New String() {}))
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        Dim limit = Now.AddSeconds(30)
        Form = Nothing
        Do Until Now > limit
            Thread.Sleep(200)
            Try
                Form = Application.OpenForms.OfType(Of PB_Remote.Main)().FirstOrDefault(Function(f) f.IsHandleCreated)
                If Form IsNot Nothing AndAlso Run(Function() Form.Visible AndAlso Form.AdapterToolStripComboBox.Items.Count > 0) Then Exit Do
            Catch ex As InvalidOperationException
                ' The form list changed while it was read, or the handle went away: look again.
            End Try
        Loop
    End Sub

    Public Function Run(Of T)(f As Func(Of T)) As T
        Return CType(Form.Invoke(f), T)
    End Function

    Public Sub Run(a As Action)
        Form.Invoke(a)
    End Sub

    ''' <summary>Polls f (off the UI thread) until it gives a value, for at most the given seconds.</summary>
    Public Shared Function Wait(Of T)(f As Func(Of T), seconds As Integer) As T
        Dim limit = Now.AddSeconds(seconds)
        Do
            Dim v = f()
            If v IsNot Nothing AndAlso Not v.Equals(False) Then Return v
            If Now > limit Then Return v
            Thread.Sleep(100)
        Loop
    End Function

    ''' <summary>
    ''' Runs the action on the UI thread; each modal dialog it opens is handed to answer (a
    ''' message box gets DialogResult reply), and one left open for 10 s is cancelled.
    ''' </summary>
    Public Sub Dialogs(action As Action, Optional reply As DialogResult = DialogResult.OK, Optional answer As Action(Of Form) = Nothing)
        Run(Sub()
                Dim seen As New Dictionary(Of Form, Date)
                Dim t As New System.Windows.Forms.Timer With {.Interval = 150}
                AddHandler t.Tick, Sub()
                                       For Each f In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible).ToList()
                                           If Not seen.ContainsKey(f) Then
                                               seen(f) = Now
                                               If f.GetType().Name.Contains("MessageBox") Then
                                                   f.DialogResult = reply
                                               ElseIf answer IsNot Nothing Then
                                                   answer(f)
                                               End If
                                           ElseIf Now > seen(f).AddSeconds(10) Then
                                               f.DialogResult = DialogResult.Cancel
                                           End If
                                       Next
                                   End Sub
                t.Start()
                Try
                    action()
                Finally
                    t.Dispose()
                End Try
            End Sub)
    End Sub

    ''' <summary>Answers a file dialog with the path, as typed into its file name box.</summary>
    Public Shared Function FileAnswer(path As String) As Action(Of Form)
        Return Sub(f)
                   All(f).OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text = path
                   All(f).OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
               End Sub
    End Function

    ''' <summary>All controls below c, depth first.</summary>
    Public Shared Iterator Function All(c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each d In All(child)
                Yield d
            Next
        Next
    End Function

    ''' <summary>Raises a mouse or key event of the main form, as the window does.</summary>
    Public Sub Raise(name As String, e As EventArgs)
        GetType(Control).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Form, {e})
    End Sub

    ''' <summary>Calls a private or protected method of an object (a form's handler, a control's On... method).</summary>
    Public Shared Function CallPrivate(o As Object, name As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(o, args)
    End Function

    ''' <summary>Sets a private field of an object.</summary>
    Public Shared Sub SetField(o As Object, name As String, value As Object)
        o.GetType().GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(o, value)
    End Sub

    Public Sub Close()
        Run(Sub() Form.Close())
        Thread.Sleep(500)
    End Sub

    ''' <summary>
    ''' The program keeps ipList.ini beside the running host and config.ini in the working folder.
    ''' Mono's file dialogs keep their last folder in ~/.mono/mwf_config and can't save once that folder is gone.
    ''' </summary>
    Private Shared Sub Forget()
        IO.File.Delete(IO.Path.Combine(Application.StartupPath, "ipList.ini"))
        IO.File.Delete("config.ini")
        IO.File.Delete(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".mono", "mwf_config"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
        Forget()
    End Sub
End Class

''' <summary>A listener on a UDP port of this machine (inside the test's network namespace).</summary>
Public Class Listener
    Implements IDisposable
    Private ReadOnly udp As New UdpClient()

    Public Sub New(port As Integer)
        udp.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        udp.Client.Bind(New IPEndPoint(IPAddress.Any, port))
        udp.Client.ReceiveTimeout = 300
    End Sub

    ''' <summary>Every line received until none comes for the timeout.</summary>
    Public Function Lines() As List(Of String)
        Dim got As New List(Of String)
        Dim ep As New IPEndPoint(IPAddress.Any, 0)
        Try
            Do
                got.Add(Text.Encoding.ASCII.GetString(udp.Receive(ep)))
            Loop
        Catch ex As SocketException
        End Try
        Return got
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        udp.Close()
    End Sub
End Class

<CollectionDefinition("PB Remote")>
Public Class RemoteCollection
    Implements ICollectionFixture(Of RemoteApp)
End Class
