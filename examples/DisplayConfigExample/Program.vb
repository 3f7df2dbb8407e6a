''' <summary>
''' Example: opens 003's display configuration dialog on the GPU that the NvAPI stand-in simulates,
''' and prints each change that ConfigurationDialog relays.
''' </summary>
Module Program

    <STAThread>
    Sub Main()
        AddHandler Sellaza.DisplayConfig.ConfigurationDialog.DisplayConfigChanged, Sub(sender, e) Console.WriteLine("Display configuration changed")
        Application.EnableVisualStyles()
        Application.Run(New Sellaza.DisplayConfig.Views.SetConfigurationDialog())
    End Sub

End Module
