Namespace Global.Sellaza.Tools.Ui

    ''' <summary>
    ''' The message box of the Sellaza tools, through which the program asks and reports.
    ''' </summary>
    Public NotInheritable Class MsgBox

        Public Shared Function Show(ByVal text As String, Optional ByVal caption As String = "", Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK,
                                    Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.None, Optional ByVal defaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1) As DialogResult
            Return MessageBox.Show(text, If(caption, ""), buttons, icon, defaultButton)
        End Function

    End Class

End Namespace
