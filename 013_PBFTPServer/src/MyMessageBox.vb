Imports System.Windows.Forms
'Compare message text on small screen
'and with textlabel long message goes off screen
'This messagebox allows wordwrap and also adjusts to text
'always set TopMost of this MyMessageBox to true. (tried setting at runtime using Me.topmostwas causing window to flicker)
'Used at startup when the form is the topmost window statement if set true at designtime was overriding the this messagebox window coming on top
''' <summary>
''' Label fills Panel2, so long text wraps within its fixed 248-pixel width.
''' </summary>
Public Class MyMessageBox

    Public Enum Mode
        Ok = 0
        OkCancel = 1
        YesNoCancel = 2
    End Enum

    'Buttons
    '=======
    '0 = OK
    '1 = Ok / Cancel
    '2 = Yes / No / Cancel


    Public Function Show(ByVal text As String, Optional ByVal buttonMode As Mode = Mode.Ok) As DialogResult

        Me.Text = ""
        Label.Text = text
        pOK.Visible = False
        pOkCancel.Visible = False
        pYesNoCancel.Visible = False

        ' A value outside Mode shows no button panel, so only the close box can end the dialog.
        Select Case buttonMode
            Case Mode.Ok
                pOK.Visible = True
            Case Mode.OkCancel
                pOkCancel.Visible = True
            Case Mode.YesNoCancel
                pYesNoCancel.Visible = True
        End Select

        ' Blocks until a button sets DialogResult; closing with the title-bar box returns Cancel.
        Return MyBase.ShowDialog()

    End Function


    Public Function Show(ByVal text As String, ByVal title As String, Optional ByVal buttonMode As Mode = Mode.Ok) As DialogResult

        Me.Text = title
        Label.Text = text

        ' The three button panels share one location, so the two not chosen are hidden and only
        ' one row shows.
        Select Case buttonMode
            Case Mode.Ok
                pOK.Visible = True
                pOkCancel.Visible = False
                pYesNoCancel.Visible = False
            Case Mode.OkCancel
                pOkCancel.Visible = True
                pOK.Visible = False
                pYesNoCancel.Visible = False
            Case Mode.YesNoCancel
                pYesNoCancel.Visible = True
                pOkCancel.Visible = False
                pOK.Visible = False
        End Select

        Return MyBase.ShowDialog()

    End Function


    ''' <summary>
    ''' Shadows hides the inherited ShowDialog overloads; read DialogResult afterwards to get the
    ''' choice.
    ''' </summary>
    Public Shadows Sub ShowDialog(ByVal text As String, ByVal title As String, Optional ByVal buttonMode As Mode = Mode.Ok)

        Me.Text = title
        Label.Text = text
        pOK.Visible = False
        pOkCancel.Visible = False
        pYesNoCancel.Visible = False

        Select Case buttonMode
            Case Mode.Ok
                pOK.Visible = True
            Case Mode.OkCancel
                pOkCancel.Visible = True
            Case Mode.YesNoCancel
                pYesNoCancel.Visible = True
        End Select

        MyBase.ShowDialog()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, btnOk2.Click
        ' Setting DialogResult on a modal form closes it; both OK buttons share this handler.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel3.Click, btnCancel2.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes3.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo3.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.No
    End Sub

End Class
