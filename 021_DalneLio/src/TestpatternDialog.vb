''' <summary>
''' Lets the user pick a background by index, with each numbered button passing a fixed value to
''' Status.setbackground. Button1 closes the dialog, and it first hides the pattern display when
''' MainProg.isTaskbarShown is set. On load, a failed Testpattern.checkresolution check shows a
''' message, brings MainProg.OSD to the front and hides this dialog.
''' </summary>
Public Class TestpatternDialog

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' When the flag is not set, the display is left as it is and only the dialog closes.
        If MainProg.isTaskbarShown Then
            MainProg.pTestPatternDisplayHide()
        End If
        Me.Close()
    End Sub


    ''' <summary>
    ''' btn1 through btn8 send indices 0 through 7, in order.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        Status.setbackground(0)
    End Sub

    Private Sub btn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2.Click
        Status.setbackground(1)
    End Sub

    Private Sub btn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3.Click
        Status.setbackground(2)
    End Sub

    Private Sub btn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn4.Click
        Status.setbackground(3)
    End Sub


    Private Sub btn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn5.Click
        Status.setbackground(4)
    End Sub

    Private Sub btn6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn6.Click
        Status.setbackground(5)
    End Sub

    Private Sub btn7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn7.Click
        Status.setbackground(6)
    End Sub

    Private Sub btn8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn8.Click
        Status.setbackground(7)
    End Sub

    Private Sub btn9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn9.Click
        ' This button sends 9, so the indices sent from this dialog are 0–7 and 9.
        Status.setbackground(9)
    End Sub

    Private Sub TestpatternDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The dialog is hidden rather than closed, so it is not disposed after the failed check.
        If Testpattern.checkresolution = False Then
            MessageBox.Show("Unknown Resolution")
            MainProg.OSD.Show()
            MainProg.OSD.BringToFront()
            Me.Hide()
        End If
    End Sub

End Class
