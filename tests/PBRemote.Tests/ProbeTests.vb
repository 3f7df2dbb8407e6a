<Collection("PB Remote")>
Public Class ProbeTests
    Private ReadOnly app As RemoteApp
    Public Sub New(a As RemoteApp)
        app = a
    End Sub

    <Fact>
    Public Sub Probe()
        Dim dump As New Text.StringBuilder
        app.Dialogs(Sub() app.Form.SaveSettingsToolStripMenuItem.PerformClick(), answer:=Sub(f)
                                                                                              dump.AppendLine(f.GetType().FullName)
                                                                                              For Each c In RemoteApp.All(f)
                                                                                                  dump.AppendLine(c.GetType().Name & " '" & c.Name & "' '" & c.Text & "'")
                                                                                              Next
                                                                                              f.DialogResult = DialogResult.Cancel
                                                                                          End Sub)
        IO.File.WriteAllText("/tmp/pbtmp/probe.txt", dump.ToString())
    End Sub
End Class
