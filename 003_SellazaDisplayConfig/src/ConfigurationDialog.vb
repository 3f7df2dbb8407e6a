''' <summary>
''' Every SetConfigurationDialog relays its DisplayConfigChanged to the Shared event here, so that a
''' part that holds no dialog (010's Linker) hears of each change of the display configuration.
''' </summary>
Public Class ConfigurationDialog

    Public Shared Event DisplayConfigChanged(ByVal sender As Object, ByVal e As EventArgs)

    Friend Shared Sub RelayDisplayConfigChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent DisplayConfigChanged(sender, e)
    End Sub

End Class
