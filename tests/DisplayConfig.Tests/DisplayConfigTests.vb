Imports System.IO
Imports Sellaza.DisplayConfig
Imports Sellaza.DisplayConfig.ViewModels
Imports Sellaza.DisplayConfig.Views
Imports Xunit

' The simulated GPU is one per process: tests run one after another, each from Driver.Reset().
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit makes a new instance for each test, so the constructor empties the EDID folder and resets
''' the driver before every test.
''' </summary>
Public Class DisplayConfigTests

    ''' <summary>
    ''' AddCustomEdidDialog saves profiles into this folder and the view model lists them from it,
    ''' as the tests below check.
    ''' </summary>
    Private Shared ReadOnly EdidFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "system", "LCD_Menu", "Quad DVI SDI Modes", "QuadroEdids")

    Public Sub New()
        Directory.CreateDirectory(EdidFolder)
        For Each f In Directory.GetFiles(EdidFolder)
            File.Delete(f)
        Next
        Driver.Reset()
    End Sub

    ''' <summary>
    ''' A null configuration gives "off", and any other gives for example "1920x1080@60".
    ''' </summary>
    Private Shared Function Mode(c As Models.DisplayConfiguration) As String
        Return If(c Is Nothing, "off", $"{c.Width}x{c.Height}@{c.RefreshRate}")
    End Function

    <Fact>
    Public Sub ApplyPerOutputModesFromTheDialog()
        Dim changed As Integer = 0
        ' DisplayConfigChanged is a shared event, so the handler is removed in Finally to keep it
        ' from counting in later tests.
        Dim handler As ConfigurationDialog.DisplayConfigChangedEventHandler = Sub(s, e) changed += 1
        AddHandler ConfigurationDialog.DisplayConfigChanged, handler
        Try
            Using dialog As New SetConfigurationDialog()
                dialog.Show()
                Assert.True(dialog.pnlOneGpu.Visible)
                Dim second = dialog.DisplayConfigurationControl2.DisplayInfo
                Assert.Equal("1920x1080@60", Mode(second.SelectedConfiguration))
                second.SelectedConfiguration = second.AvailableConfigurations.First(Function(c) c.Width = 1280)
                Dim fourth = dialog.DisplayConfigurationControl4.DisplayInfo
                ' Choosing "-- offline --" turns the output off, and it then reads "Output 4 -
                ' off".
                fourth.SelectedConfiguration = fourth.AvailableConfigurations.First(Function(c) c.ToString() = "-- offline --")

                dialog.bApply.PerformClick()
                Dim timeout = DateTime.Now.AddSeconds(15)
                ' The change event may only arrive through queued messages after the click
                ' returns, so messages are pumped for up to 15 seconds.
                While changed = 0 AndAlso DateTime.Now < timeout
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                End While

                Assert.Equal(1, changed)
                Assert.Equal({"Output 1 - 1920x1080 60hz", "Output 2 - 1280x720 60hz", "Output 3 - 1920x1080 60hz", "Output 4 - off"},
                             {dialog.DisplayConfigurationControl1, dialog.DisplayConfigurationControl2, dialog.DisplayConfigurationControl3, dialog.DisplayConfigurationControl4}.Select(Function(c) c.DisplayInfo.InfoString))
                ' Each output is placed right of the previous one: 0, then 0+1920=1920, then
                ' 1920+1280=3200. The output that is off has no group.
                Assert.Equal({0, 1920, 3200}, Driver.GetArrangement().Select(Function(g) g.OffsetX))
            End Using
        Finally
            RemoveHandler ConfigurationDialog.DisplayConfigChanged, handler
        End Try
    End Sub

    <Fact>
    Public Sub ApplyMosaicSpansTheSelectedOutputsAtTheFirstMode()
        Dim vm As New SetConfigurationsViewModel(True)
        Assert.False(vm.IsInMosaic)
        vm.IsInMosaic = True
        ' Mosaic uses the first output's mode for every output, so four outputs of 1280 give one
        ' group 5120 wide.
        vm.DisplayInfo1.SelectedConfiguration = vm.DisplayInfo1.ResConfigs.First(Function(c) c.Width = 1280)
        vm.Apply()
        ' Reload reads the state back from the driver, so the assertions check what was applied
        ' rather than what the view model held.
        vm.Reload()

        Assert.True(vm.IsInMosaic)
        Assert.Equal(Enumerable.Repeat("1280x720@60", 4), vm.DisplayInfos.Select(Function(d) Mode(d.CurrentConfiguration)))
        Dim mosaic As DisplayGroup = Driver.GetArrangement().Single()
        Assert.Equal(5120, mosaic.Width)
    End Sub

    <Fact>
    Public Sub TwoGpuViewShowsThePortsAndAppliesNothingWithoutAProfile()
        ' The four outputs fill the last four of the eight port slots.
        Dim vm As New SetConfigurationsViewModel(False)
        Assert.Equal({False, False, False, False, True, True, True, True}, vm.GpuPortInfo)
        ' EDID forced while no profile is stored: nothing is selected, so nothing changes.
        vm.TwoGpuDisplayInfo.FixEdid = True
        vm.Apply()
        ' No display has an EDID marked IsCoo, so nothing was forced.
        Assert.All(Driver.GetAllDisplays(), Sub(d) Assert.False(d.GetEdid().IsCoo))
    End Sub

    <Fact>
    Public Sub CustomEdidIsSavedListedForcedAndRemoved()
        Using add As New AddCustomEdidDialog()
            add.Show()
            Dim sources = add.lbxSource.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToList()
            Assert.Equal(4, sources.Count)
            ' Sources are numbered from Output 0, so "[Output 3]" is the fourth display, whose
            ' default mode is 3840x2160@30.
            add.lbxSource.SelectedIndex = sources.IndexOf("3840x2160 @30.00 [Output 3]")
            ' A name containing a slash is refused and no file is written.
            add.TextBox1.Text = "no/slash"
            add.bSave.PerformClick()
            Assert.Empty(Directory.GetFiles(EdidFolder))
            add.TextBox1.Text = "uhd wall"
            add.bSave.PerformClick()
        End Using
        ' The file name is made from the mode without spaces or decimals, then "_" and the name,
        ' then ".edid".
        Assert.True(File.Exists(Path.Combine(EdidFolder, "3840x2160@30_uhd wall.edid")))
        ' Files that hold no EDID, or cannot be read, are left out of the list.
        File.WriteAllText(Path.Combine(EdidFolder, "1280x720@60_junk.edid"), "no edid")
        ' This symbolic link points to a target that does not exist, so reading it fails.
        Process.Start("ln", $"-s missing ""{Path.Combine(EdidFolder, "1280x720@60_gone.edid")}""").WaitForExit()

        Dim vm As New SetConfigurationsViewModel(True)
        ' Single holds because the unreadable link and the non-EDID file are skipped.
        Dim profile = vm.CustomEdids.Single()
        Assert.Equal("3840x2160 @30.00 [uhd wall]", profile.ToString())
        Dim first = vm.DisplayInfo1
        first.FixEdid = True
        first.SelectedConfiguration = first.AvailableConfigurations.Single(Function(c) c.CustomName = "uhd wall")
        vm.Apply()
        vm.Reload()

        first = vm.DisplayInfo1
        Assert.True(first.EdidPresent)
        Assert.True(first.FixEdid)
        Assert.Equal("Display connected. EDID present.", first.HardwareInfoString)
        Assert.Equal("3840x2160@30", Mode(first.SelectedConfiguration))
        Assert.True(first.SelectedConfiguration.IsCurrent)
        ' Forcing the profile writes an EDID marked IsCoo to the first display.
        Assert.True(Driver.GetAllDisplays()(0).GetEdid().IsCoo)

        vm.RemoveCustomEdid(profile)
        Assert.Empty(vm.CustomEdids)
        Assert.False(File.Exists(Path.Combine(EdidFolder, "3840x2160@30_uhd wall.edid")))
    End Sub

    <Fact>
    Public Sub ProfileFromAnOutputAt720pApplies()
        Dim vm As New SetConfigurationsViewModel(True)
        ' Output 0 is set to 720p first so the add dialog offers "1280x720 @60.00 [Output 0]" as a
        ' source.
        vm.DisplayInfo1.SelectedConfiguration = vm.DisplayInfo1.ResConfigs.First(Function(c) c.Width = 1280)
        vm.Apply()
        Using add As New AddCustomEdidDialog()
            add.Show()
            add.lbxSource.SelectedIndex = add.lbxSource.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToList().IndexOf("1280x720 @60.00 [Output 0]")
            add.TextBox1.Text = "small"
            add.bSave.PerformClick()
        End Using

        ' A fresh view model is built so that it lists the profile saved after the first one was
        ' created.
        vm = New SetConfigurationsViewModel(True)
        Dim second = vm.DisplayInfo2
        second.FixEdid = True
        second.SelectedConfiguration = second.AvailableConfigurations.Single(Function(c) c.CustomName = "small")
        vm.Apply()
        vm.Reload()

        Assert.True(vm.DisplayInfo2.EdidPresent)
        Assert.Equal("1280x720@60", Mode(vm.DisplayInfo2.SelectedConfiguration))
    End Sub

    <Fact>
    Public Sub ResetClearsMosaicAndForcedEdids()
        Dim displays As Display() = Driver.GetAllDisplays()
        Driver.SetMosaic(displays, 1280, 720, 60000)
        ' Display 2 is given a copy of display 4's EDID marked with MakeCoo, which shows as
        ' EdidPresent on DisplayInfo2.
        displays(1).SetEdid(displays(3).GetEdidDirect().MakeCoo())
        Dim vm As New SetConfigurationsViewModel(True)
        Assert.True(vm.IsInMosaic)
        Assert.True(vm.DisplayInfo2.EdidPresent)

        vm.ResetEdidAndMosaic()
        vm.Reload()

        Assert.False(vm.IsInMosaic)
        Assert.All(vm.DisplayInfos, Sub(d) Assert.False(d.EdidPresent))
        ' After the reset every output is back at its default mode, the fourth at 3840x2160@30.
        Assert.Equal({"1920x1080@60", "1920x1080@60", "1920x1080@60", "3840x2160@30"}, vm.DisplayInfos.Select(Function(d) Mode(d.CurrentConfiguration)))
    End Sub

End Class
