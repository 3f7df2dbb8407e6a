' Moves display settings between the view model and the graphics driver wrapper. GetDisplayInfos
' reads up to four displays into DisplayInfo objects, each with its current mode, the driver's
' mode list and the EDID profiles found on disk. SetDisplayConfiguration writes the chosen modes
' back, either as one Mosaic or as separate per-display configurations. Refresh rates are doubles
' in Hz in the models and integers in thousandths of a hertz in driver calls, and
' PIXEL_CLOCK_LINES_DIVIDER converts between them. EDID profile files live in one fixed folder
' reached through GetEdidPath, and every file operation does nothing when that folder is missing.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Sellaza.DisplayConfig.Models
Imports Sellaza.DisplayConfig.ViewModels

Namespace Utils
    Friend Class DisplayConfigService

#Region "Constants and Static Variables"

        'EDID Storage Path, this is located in the PB Menu Application under VBM/Quad DVI SDI Modes
        Private Const FIXED_EDID_FOLDER As String = "C:\system\LCD_Menu\Quad DVI SDI Modes\QuadroEdids"

        ' On Windows the folder itself; elsewhere the same folder under the program's own.
        Private Shared ReadOnly FIXED_EDID_PATH As String = If(Path.DirectorySeparatorChar = "\"c, FIXED_EDID_FOLDER,
            Path.Combine(AppDomain.CurrentDomain.BaseDirectory, FIXED_EDID_FOLDER.Substring(3).Replace("\"c, Path.DirectorySeparatorChar)))

        'For EDID Path
        Private Shared YouHaveBeenWarned As Boolean = False

        'Divider to convert back and forth between regular EDID, refresh rates and the needed format. 
        Private Const PIXEL_CLOCK_LINES_DIVIDER As Double = 1000.0

#End Region

#Region "Set Display Configuration"

        ''' <summary>
        ''' vm.SingleGpu picks the path. The multi-GPU path puts every connected display into one
        ''' Mosaic using TwoGpuDisplayInfo's selection. The single-GPU path applies up to four
        ''' per-display selections.
        ''' </summary>
        Public Shared Sub SetDisplayConfiguration(vm As SetConfigurationsViewModel)
            If Not vm.SingleGpu Then
                'Multi Gpu Setting.
                Dim sourceDisplays As Display() = Driver.GetAllDisplays()
                ' Only connected displays receive the EDID and join the Mosaic.
                Dim displays As Display() = sourceDisplays.Where(Function(d) d.IsConnected).ToArray()
                Dim twoGpuInfo As IDisplayInfo = vm.TwoGpuDisplayInfo

                ' The Mosaic call takes thousandths of a hertz, floored: 59.94 Hz becomes 59940.
                Dim config As Models.DisplayConfiguration = twoGpuInfo.SelectedConfiguration

                'Attempt to set the EDID.
                If twoGpuInfo.FixEdid AndAlso config IsNot Nothing Then
                    ' MakeCoo runs on the parsed EDID before upload, and the same object is then
                    ' sent to each connected display.
                    Dim fixedEdid As Edid = Edid.FromHex(config.EdidString)
                    If fixedEdid IsNot Nothing Then
                        fixedEdid.MakeCoo()
                    End If

                    'Upload the config to all displays.
                    For Each disp As Display In displays
                        disp.SetEdid(fixedEdid)
                    Next
                End If

                ' With no selected configuration, nothing is applied.
                If config IsNot Nothing Then
                    'Setup using the selected configuration.
                    Driver.SetMosaic(displays, config.Width, config.Height, CInt(Math.Floor(config.RefreshRate * PIXEL_CLOCK_LINES_DIVIDER)))

                    Return
                End If
            Else
                'Single GPU Settings.
                Dim isCustomMosaic As Boolean = vm.IsInMosaic

                'Just show up to 4: We just work with selected who display something.
                Dim displayInfos As IEnumerable(Of DisplayInfo) = vm.DisplayInfos.Where(Function(di) di.SelectedConfiguration IsNot Nothing AndAlso (di.SelectedConfiguration.Width > 0 OrElse di.SelectedConfiguration.IsDisableOption)).Take(4)

                ' Displays from all physical GPUs are flattened in GPU order. Fewer than four ends
                ' the call with no driver change.
                Dim displays As Display() = Driver.GetPhysicalGpus().SelectMany(Function(g) g.GetDisplays()).ToArray()

                If displays.Length < 4 Then
                    'We need at least 4 displays
                    Return
                End If

                Dim enabledDisplays As New List(Of Display)()
                Dim cfgs As New List(Of ScreenConfig)()

                ' A disabled entry only clears the EDID of the display with its DisplayId. An
                ' enabled entry adds that display and one ScreenConfig, so enabledDisplays and
                ' cfgs stay in the same order.
                For Each info As DisplayInfo In displayInfos
                    If info.SelectedConfiguration.IsDisableOption Then
                        displays.FirstOrDefault(Function(di) di.DisplayId = info.DisplayId)?.ClearEdid()
                    Else
                        enabledDisplays.Add(displays.FirstOrDefault(Function(di) di.DisplayId = info.DisplayId))

                        'Generate the configuration.
                        Dim cfgEdid As Edid = Edid.FromHex(info.SelectedConfiguration.EdidString)
                        If cfgEdid IsNot Nothing Then
                            cfgEdid.MakeCoo()
                        End If

                        Dim cfg As New ScreenConfig()
                        cfg.Display = info.DisplayId
                        cfg.Width = info.SelectedConfiguration.Width
                        cfg.Height = info.SelectedConfiguration.Height
                        ' CInt rounds to nearest rather than flooring: 59.94 gives 59940, but
                        ' 59.9996 gives 60000 where the multi-GPU path would give 59999.
                        cfg.RefreshRate1k = CInt(info.SelectedConfiguration.RefreshRate * PIXEL_CLOCK_LINES_DIVIDER)
                        cfg.IsInterlaced = False
                        cfg.Edid = cfgEdid

                        cfgs.Add(cfg)
                    End If
                Next

                If isCustomMosaic Then
                    ' The Mosaic takes its size and rate from the first enabled entry only; the
                    ' other entries' modes are not used. With every entry disabled there is none.
                    If cfgs.Count > 0 Then Driver.SetMosaic(enabledDisplays.ToArray(), cfgs(0).Width, cfgs(0).Height, cfgs(0).RefreshRate1k)
                Else
                    ' Mosaic is cleared first so that the configurations land on separate
                    ' displays. If every entry was disabled, an empty array is passed.
                    Driver.ClearMosaic()
                    Driver.ApplyDisplayConfigs(cfgs.ToArray())
                End If
            End If
        End Sub

#End Region

#Region "Setting Mosaic"

        ''' <summary>
        ''' Filters entries the same way as SetDisplayConfiguration. Its only driver call is
        ''' ClearEdid on entries marked disable.
        ''' </summary>
        Public Shared Sub SetMosaic(vm As SetConfigurationsViewModel)
            'Just show up to 4: We just work with selected who display something.
            Dim displayInfos As IEnumerable(Of DisplayInfo) = vm.DisplayInfos.Where(Function(di) di.SelectedConfiguration IsNot Nothing AndAlso (di.SelectedConfiguration.Width > 0 OrElse di.SelectedConfiguration.IsDisableOption)).Take(4)

            Dim displays As Display() = Driver.GetAllDisplays()
            Dim d As New List(Of Display)()

            Dim rcWidth As Integer = 0, rcHeight As Integer = 0, rcRR As Integer = 0

            For Each di As DisplayInfo In displayInfos
                If di.SelectedConfiguration.IsDisableOption Then
                    ' The display is found by DisplayId, as in SetDisplayConfiguration.
                    displays.FirstOrDefault(Function(disp) disp.DisplayId = di.DisplayId)?.ClearEdid()
                ElseIf rcWidth = 0 Then
                    rcWidth = di.SelectedConfiguration.Width
                    rcHeight = di.SelectedConfiguration.Height
                    ' Here the rate stays in whole hertz, with no thousandths scaling: 59.94
                    ' rounds to 60.
                    rcRR = CInt(di.SelectedConfiguration.RefreshRate)
                End If
            Next
        End Sub

#End Region

#Region "Fix Edid Configs"

        ''' <summary>
        ''' Returns Nothing when the folder is missing. The message box appears only on the first
        ''' miss in the process, because the shared flag is never reset. On Windows the path is the
        ''' fixed folder itself; elsewhere the drive prefix is dropped and the rest sits under the
        ''' program's base directory.
        ''' </summary>
        Public Shared Function GetEdidPath() As String
            If Not Directory.Exists(FIXED_EDID_PATH) Then
                If Not YouHaveBeenWarned Then
                    YouHaveBeenWarned = True
                    Dim msg As String = $"Missing EDID storage located at {FIXED_EDID_PATH}. You will not be able to use EDID profiles. Install the latest PB Menu to fix this problem."

                    System.Windows.Forms.MessageBox.Show(msg, "EDID Storage Missing", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                End If

                Return Nothing
            End If

            Return FIXED_EDID_PATH
        End Function

        ''' <summary>
        ''' Returns True only when the folder and the file both exist and the delete has run. Either
        ''' one missing gives False.
        ''' </summary>
        Public Shared Function DeleteFixEdidConfig(config As Models.DisplayConfiguration) As Boolean
            Dim edidPath As String = GetEdidPath()

            If edidPath IsNot Nothing Then
                Dim fileName As String = Path.Combine(edidPath, config.FixEdidFileName)
                If File.Exists(fileName) Then
                    File.Delete(fileName)

                    Return True
                End If
            End If

            Return False
        End Function

        ''' <summary>
        ''' Writes the config's hex EDID as XML, overwriting any file of the same name. A missing
        ''' folder means nothing is written.
        ''' </summary>
        Public Shared Sub SaveFixEdidConfig(config As Models.DisplayConfiguration)
            Dim edidPath As String = GetEdidPath()

            If edidPath IsNot Nothing Then
                File.WriteAllText(Path.Combine(edidPath, config.FixEdidFileName), Edid.FromHex(config.EdidString).ToXml)
            End If
        End Sub

        ''' <summary>
        ''' Runs lazily, so the folder check, any warning and each file read happen during
        ''' enumeration, not at the call. Each new enumeration rescans the folder.
        ''' </summary>
        Public Shared Iterator Function GetFixEdidConfigs() As IEnumerable(Of Models.DisplayConfiguration)
            Dim edidPath As String = GetEdidPath()
            If edidPath IsNot Nothing Then
                For Each filePath In Directory.EnumerateFiles(edidPath)
                    Dim nameMatch As Match = Regex.Match(Path.GetFileName(filePath), "(?:[0-9]+_)?([0-9]+)x([0-9]+)@([0-9]+)(?:_([a-zA-Z0-9 @_\-\.]+))?\.edid")
                    If nameMatch.Success Then
                        Dim edidContent = Nothing

                        Try
                            ' A file that cannot be read is not an error here. It is skipped,
                            ' and only files that produce an EDID are yielded.
                            edidContent = File.ReadAllText(filePath)
                        Catch ex As Exception
                        End Try

                        ' A file whose text does not load as an EDID is skipped like an unreadable
                        ' one.
                        Dim loadedEdid As Edid = If(edidContent Is Nothing, Nothing, Edid.FromXml(edidContent))
                        If loadedEdid IsNot Nothing Then
                            'Legit Edid.
                            Dim width As Integer = Integer.Parse(nameMatch.Groups(1).ToString())
                            Dim height As Integer = Integer.Parse(nameMatch.Groups(2).ToString())
                            Dim refresh As Integer = Integer.Parse(nameMatch.Groups(3).ToString())

                            Dim edidName As String = ""
                            ' When the name suffix is absent, group 4 has not matched and its
                            ' ToString gives "", so the name is empty.
                            If nameMatch.Groups.Count > 4 Then
                                edidName = nameMatch.Groups(4).ToString()
                            End If

                            'Create a config for this file
                            Dim edidConfig As New Models.DisplayConfiguration(width, height, refresh, False, edidName)
                            ' The EDID is kept as hex so SetDisplayConfiguration can rebuild it
                            ' with Edid.FromHex.
                            edidConfig.EdidString = loadedEdid.ToHex()

                            'Add it to the list.
                            Yield edidConfig
                        End If
                    End If
                Next
            End If
        End Function

#End Region

#Region "Getting Display Info for VM"

        ''' <summary>
        ''' Yields one DisplayInfo per display location, at most four, lazily as the caller
        ''' enumerates. At least one physical GPU must exist for First to succeed.
        ''' </summary>
        Public Shared Iterator Function GetDisplayInfos(Optional includeOffline As Object = True) As IEnumerable(Of DisplayInfo)
            Dim physicalGpus As Gpu() = Driver.GetPhysicalGpus()

            Dim gpuDisplays = physicalGpus.Select(Function(g) New With {.Gpu = g, .Displays = g.GetDisplays().ToArray()}).ToArray()
            Dim connectedGpus = gpuDisplays.Where(Function(x) x.Displays.Count(Function(d) d.IsConnected) > 0).ToArray()

            Dim selectedDisplays As Display()
            ' If exactly one GPU has a connected display, its displays are used. With none or
            ' several, the GPU with the lowest bus ID is used.
            If connectedGpus.Length = 1 Then
                selectedDisplays = connectedGpus(0).Displays
            Else
                selectedDisplays = gpuDisplays.OrderBy(Function(g) g.Gpu.GetBusId()).First().Displays
            End If

            Dim displayGroups As DisplayGroup() = Driver.GetArrangement()
            ' Displays with a negative location are dropped. The rest are grouped by location in
            ' ascending order, and the loop takes the first four groups.
            Dim connectedGpuDisplays As IGrouping(Of Integer, Display)() = selectedDisplays.Where(Function(d) d.GetLocation() >= 0).GroupBy(Function(d) d.GetLocation()).OrderBy(Function(k) k.Key).ToArray()

            For index As Integer = 0 To Math.Min(4, connectedGpuDisplays.Length) - 1
                Dim orderedDisplay = connectedGpuDisplays(index)

                'Pick the head of the display.
                Dim currentDisplay As Display = If(orderedDisplay.FirstOrDefault(Function(d) d.IsConnected), orderedDisplay.First())

                ' Index is 1-based, so location 0 shows as 1.
                Dim dispInfo As New DisplayInfo With {
                    .IsInUse = currentDisplay.IsInUse,
                    .Index = orderedDisplay.Key + 1,
                    .DisplayId = currentDisplay.DisplayId,
                    .PhysicallyConnected = currentDisplay.IsConnected
                }

                'Yes, we need the edid.
                Dim edidCopy As Edid = currentDisplay.GetEdid()
                Dim edidReal As Edid = currentDisplay.GetEdidDirect()

                ' An EDID counts as present when the driver's copy and the direct read both exist
                ' and differ, or when the copy is marked by IsCoo.
                dispInfo.EdidPresent = False
                If edidCopy IsNot Nothing Then
                    If edidReal IsNot Nothing AndAlso Not edidCopy.Equals(edidReal) Then
                        dispInfo.EdidPresent = True
                    ElseIf edidCopy.IsCoo Then
                        dispInfo.EdidPresent = True
                    End If
                End If

                'Res configs
                Dim resConfigs As New List(Of Models.DisplayConfiguration)
                ' Modes are listed only for a connected display or one with an EDID. Thousandths
                ' become hertz, so 60000 gives 60.0.
                If currentDisplay.IsConnected OrElse currentDisplay.GetEdid IsNot Nothing Then
                    Dim modes As ScreenConfig() = Driver.GetDisplayModes(currentDisplay)
                    For Each config As ScreenConfig In modes
                        resConfigs.Add(New Models.DisplayConfiguration(config.Width, config.Height, config.RefreshRate1k / PIXEL_CLOCK_LINES_DIVIDER, False, ""))
                    Next
                End If
                Dim edidConfigs As New List(Of Models.DisplayConfiguration)
                ' The profile folder is reread for each display, so every DisplayInfo gets its own
                ' configuration objects.
                edidConfigs.AddRange(GetFixEdidConfigs())


                ' The current mode comes from the first arrangement group that contains this
                ' display, and its refresh rate comes from that group.
                If currentDisplay.IsInUse Then
                    For Each grp As DisplayGroup In displayGroups
                        Dim dc As DisplayConfiguration = grp.Displays.FirstOrDefault(Function(d) d.Display.Equals(currentDisplay))
                        If dc IsNot Nothing Then
                            dispInfo.CurrentConfiguration = New Models.DisplayConfiguration(dc.Width, dc.Height, grp.RefreshRate1K / PIXEL_CLOCK_LINES_DIVIDER, True, "")
                            Exit For
                        End If
                    Next
                End If

                If includeOffline Then
                    resConfigs.Insert(0, New Models.DisplayConfiguration())
                End If

                ' Inserting at 0 after the offline entry gives a ResConfigs order of current,
                ' offline, then driver modes. With an EDID present, the current mode instead leads
                ' EdidConfigs and carries the display's EDID hex.
                If dispInfo.CurrentConfiguration IsNot Nothing Then
                    If dispInfo.EdidPresent Then
                        dispInfo.CurrentConfiguration.EdidString = currentDisplay.GetEdid().ToHex()

                        edidConfigs.Insert(0, dispInfo.CurrentConfiguration)
                    Else
                        resConfigs.Insert(0, dispInfo.CurrentConfiguration)
                    End If
                End If

                dispInfo.ResConfigs = resConfigs.ToArray()
                dispInfo.EdidConfigs = edidConfigs.ToArray()

                Yield dispInfo
            Next
        End Function

#End Region

#Region "Arraignements"

        ''' <summary>
        ''' Returns eight flags for the last eight displays in driver order.
        ''' </summary>
        Public Shared Function GetDisplayArrangementInGpu() As Boolean()
            Dim physicalGpus As Gpu() = Driver.GetPhysicalGpus()
            Dim gpuInfo = physicalGpus.Select(Function(g) New With {.Gpu = g, .Displays = g.GetDisplays().ToArray()}).ToArray()

            Dim allDisplays As Display() = Driver.GetAllDisplays()
            Dim displayCount As Integer = allDisplays.Length
            ' Reports the connection state of the last 8 displays in driver order, oldest first. With
            ' fewer displays, the first slots stay False.
            Dim portConnected As Boolean() = New Boolean(7) {}

            For index As Integer = Math.Max(0, displayCount - 8) To displayCount - 1
                ' With 10 displays, indices 2 to 9 fill slots 0 to 7. With 5 displays, indices 0
                ' to 4 fill slots 3 to 7.
                Dim dstIndex As Integer = index - (displayCount - 8)
                If allDisplays(index).IsConnected Then
                    portConnected(dstIndex) = True
                Else
                    portConnected(dstIndex) = False
                End If
            Next

            Return portConnected
        End Function

#End Region

#Region "Other"

        ''' <summary>
        ''' With several GPUs the name is prefixed by the count, as in "2x", using the first GPU's
        ''' name. The driver version is divided by 100 and printed with up to two decimals, so 47214
        ''' becomes 472.14 and 46100 becomes 461.
        ''' </summary>
        Public Shared Function GetDriverVersion() As String
            Dim physicalGpus As Gpu() = Driver.GetPhysicalGpus()

            Dim gpuName As String = ""
            If physicalGpus.Length = 1 Then
                gpuName = physicalGpus.First().GetName()
            Else
                gpuName = physicalGpus.Length & "x " & physicalGpus.First().GetName()
            End If

            Return String.Format(System.Globalization.CultureInfo.InvariantCulture, "Nvidia Driver {0:0.##} on {1}", Driver.GetDriverVersion() / 100.0, gpuName)
        End Function

#End Region
    End Class
End Namespace
