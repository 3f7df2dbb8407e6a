' A dialog that saves the EDID of one active display as a named custom configuration. On load it
' walks every physical GPU's connected, in-use displays and matches each to the driver's current
' arrangement. For each match it lists a DisplayConfiguration carrying the width, height, refresh
' rate and EDID hex. Save checks the typed name, stamps it on the selected entry, stores it
' through DisplayConfigService and closes the dialog.
Imports Sellaza.DisplayConfig.Utils

Namespace Views
Public Class AddCustomEdidDialog

    Private _displayConfigs As Models.DisplayConfiguration() = {}
    Private _selectedIndex As Int32 = -1

    Private Sub AddCustomEdidDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        lbxSource.Items.Clear()

        Dim arrangement As DisplayGroup() = Driver.GetArrangement()
        Dim physicalGpuIndex As Int32 = 0

        For Each physicalGpu As Gpu In Driver.GetPhysicalGpus()

            ' Incremented before use, so GPUs are numbered from 1.
            physicalGpuIndex += 1

            For Each currentDisplay As Display In physicalGpu.GetDisplays()

                If currentDisplay.IsConnected AndAlso currentDisplay.IsInUse Then

                    Dim displayEdid As Edid = currentDisplay.GetEdid()

                    If displayEdid IsNot Nothing Then

                        ' Displays with no EDID, or in no arrangement group, are skipped and never
                        ' listed.
                        Dim arrangedGroup As DisplayGroup = arrangement.FirstOrDefault(Function(g) g.Displays.Any(Function(d) d.Display.DisplayId = currentDisplay.DisplayId))

                        Dim sourceConfig As DisplayConfiguration = If(arrangedGroup Is Nothing, Nothing, arrangedGroup.Displays.FirstOrDefault(Function(d) d.Display.DisplayId = currentDisplay.DisplayId))

                        If sourceConfig IsNot Nothing Then

                            ' With more than one GPU, Id 0 on the first GPU becomes "Output 1 on
                            ' <name> (1)". With one GPU the raw Id is used, giving "Output 0".
                            Dim customName As String = If(Driver.GetPhysicalGpus().Count() > 1, String.Format("Output {0} on {1} ({2})", (currentDisplay.Id + 1), physicalGpu.GetName(), physicalGpuIndex), String.Format("Output {0}", currentDisplay.Id))

                            ' Integer division then true division. For example, 59940 \ 10 gives
                            ' 5994, and 5994 / 100 gives 59.94.
                            Dim config As New Models.DisplayConfiguration(sourceConfig.Width, sourceConfig.Height, (arrangedGroup.RefreshRate1K \ 10) / 100, customName:=customName)
                            config.EdidString = displayEdid.MakeCoo().ToHex()
                            lbxSource.Items.Add(config)

                        End If

                    End If

                End If

            Next

        Next

    End Sub

    Private Sub bSave_Click(sender As Object, e As EventArgs) Handles bSave.Click

        ' The name must be non-empty and contain only letters, digits, spaces, @, _, - or dots.
        ' Any other name makes the click do nothing.
        If System.Text.RegularExpressions.Regex.Match(TextBox1.Text, "^[a-zA-Z0-9 @_\-\.]+$").Success Then

            Dim currentDisplayConfig As Models.DisplayConfiguration = DirectCast(lbxSource.SelectedItem, Models.DisplayConfiguration)

            ' With nothing selected the cast yields Nothing, so the dialog stays open.
            If currentDisplayConfig IsNot Nothing Then
                currentDisplayConfig.CustomName = TextBox1.Text
                DisplayConfigService.SaveFixEdidConfig(currentDisplayConfig)
                Close()
            End If

        End If

    End Sub

End Class
End Namespace
