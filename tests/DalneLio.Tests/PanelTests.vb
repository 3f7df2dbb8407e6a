''' <summary>
''' The front panel as the menu shell polls it: keys and encoder come from the panel stand-in's
''' control file ("keys jog").
''' </summary>
Public Class PanelTests
    Inherits MenuShellFixture

    Private ReadOnly control As String = Path.Combine(work, "panel")

    ''' <summary>Holds the panel state long enough for the 40 ms poll, then releases it.</summary>
    Private Sub Hold(keys As Integer, jog As Integer)
        File.WriteAllText(control, keys & " " & jog)
        Threading.Thread.Sleep(300)
        File.WriteAllText(control, "0 " & jog)
        Threading.Thread.Sleep(300)
    End Sub

    <Fact>
    Public Sub KeysReachTheAutomationAndTheEncoderTheMenu()
        File.WriteAllText(control, "0 0")
        Environment.SetEnvironmentVariable("PB_COOUSB_CONTROL", control)
        Start("")
        Dim status = File.ReadAllBytes(lcd)
        Hold(1, 0)
        Hold(8, 0)
        Assert.True(WaitFor(Function() Logged().Contains("AutoSetSequenceTransportMode 1 Play") AndAlso
                                       Logged().Contains("AutoMoveSequenceToLastNextCue 1 1"), 3000), Logged())
        ' A push opens the main menu; turning away and back to STATUS and pushing shows the status
        ' page again.
        Hold(16, 0)
        Assert.True(WaitFor(Function() Not File.ReadAllBytes(lcd).SequenceEqual(status), 3000))
        Hold(0, 1)
        Hold(0, 0)
        Hold(16, 0)
        Assert.True(WaitFor(Function() File.ReadAllBytes(lcd).SequenceEqual(status), 3000))
    End Sub

    Public Overrides Sub Dispose()
        Environment.SetEnvironmentVariable("PB_COOUSB_CONTROL", Nothing)
        MyBase.Dispose()
    End Sub
End Class
