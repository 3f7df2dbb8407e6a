Imports System.Threading

''' <summary>
''' PB Remote as it starts (My.Application, main form Main) on a UI thread of its own. Modal dialogs
''' that an action opens are handed to an answer, never left open.
''' </summary>
Public Class RemoteApp
    Public ReadOnly Form As PB_Remote.Main

    Public Sub New()
        Dim ui As New Thread(Sub() PB_Remote.My.MyProject.Application.Run(New String() {}))
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        Form = Wait(Function() Application.OpenForms.OfType(Of PB_Remote.Main)().FirstOrDefault(Function(f) f.IsHandleCreated AndAlso f.Visible), 30)
        Assert.NotNull(Form)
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
    ''' Runs the action on the UI thread; each modal dialog it opens goes to answer (a message box
    ''' gets reply), and one still open after 10 s is cancelled.
    ''' </summary>
    Public Sub Dialogs(action As Action, Optional answer As Action(Of Form) = Nothing, Optional reply As DialogResult = DialogResult.OK)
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

    ''' <summary>Answers a file dialog with the path, typed into its file name box.</summary>
    Public Shared Sub AnswerFile(f As Form, path As String)
        All(f).OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox)).OrderBy(Function(c) c.Top).First().Text = path
        All(f).OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open" OrElse b.Text = "OK").PerformClick()
    End Sub

    Public Shared Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ''' <summary>Calls a private member of an object (a form's handler or field).</summary>
    Public Shared Function CallPrivate(o As Object, name As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(o, args)
    End Function

    Public Shared Sub SetField(o As Object, name As String, value As Object)
        o.GetType().GetField(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(o, value)
    End Sub
End Class

<CollectionDefinition("PB Remote")>
Public Class RemoteCollection
    Implements ICollectionFixture(Of RemoteApp)
End Class
