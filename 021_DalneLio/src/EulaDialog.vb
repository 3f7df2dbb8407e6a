''' <summary>
''' A licence agreement shown at start until it is accepted: the text comes from
''' EULA\&lt;form name&gt;.txt beside the program; I ACCEPT keeps the accepted flag in
''' AutoStart.ini, DECLINE closes it until the next start.
''' </summary>
Public MustInherit Class EulaDialog

    ''' <summary>
    ''' The text file is named after the runtime type, so each subclass reads its own text; QT7Eula,
    ''' for example, reads EULA\QT7Eula.txt under the startup folder. Any read failure shows a line
    ''' naming the expected path instead of throwing.
    ''' </summary>
    Protected Sub New(ByVal title As String)
        InitializeComponent()
        Text = title
        Dim file As String = IO.Path.Combine(Application.StartupPath, "EULA", Me.GetType().Name & ".txt")
        Try
            txtEula.Text = IO.File.ReadAllText(file)
        Catch ex As Exception
            txtEula.Text = "The licence agreement (" & file & ") is missing."
        End Try
    End Sub

    ''' <summary>
    ''' Each subclass sets its own MainProg flag; WinXPEula, Win7Eula and Win8_1Eula all set the
    ''' same MySystemWinEulaAccepted.
    ''' </summary>
    Protected MustOverride Sub Accept()

    Private Sub btnAccept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAccept.Click
        Accept()
        ' Accept runs first so that the settings written to AutoStart.ini already hold the
        ' accepted flag.
        ReadWriteSettings.WriteAutoStartConfig()
        Close()
    End Sub

    ''' <summary>
    ''' Nothing is written here, so the accepted flag keeps its previous value.
    ''' </summary>
    Private Sub btnDecline_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDecline.Click
        Close()
    End Sub
End Class

Public Class QT7Eula
    Inherits EulaDialog
    Public Sub New()
        MyBase.New("QuickTime 7 License Agreement")
    End Sub
    Protected Overrides Sub Accept()
        MainProg.MySystemQT7EulaAccepted = True
    End Sub
End Class

Public Class WinXPEula
    Inherits EulaDialog
    Public Sub New()
        MyBase.New("Windows XP License Agreement")
    End Sub
    Protected Overrides Sub Accept()
        MainProg.MySystemWinEulaAccepted = True
    End Sub
End Class

Public Class Win7Eula
    Inherits EulaDialog
    Public Sub New()
        MyBase.New("Windows 7 License Agreement")
    End Sub
    Protected Overrides Sub Accept()
        MainProg.MySystemWinEulaAccepted = True
    End Sub
End Class

Public Class Win8_1Eula
    Inherits EulaDialog
    Public Sub New()
        MyBase.New("Windows 8.1 License Agreement")
    End Sub
    Protected Overrides Sub Accept()
        MainProg.MySystemWinEulaAccepted = True
    End Sub
End Class
