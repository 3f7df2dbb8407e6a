''' <summary>
''' Loads and saves the program's startup settings as key=value lines in AutoStart.ini in the
''' program's startup folder. ReadAutoStartConfig pulls the whole file into memory, splits it into
''' lines and feeds each one to ParseConfig. ParseConfig checks each line against every known key
''' and copies the value into shared fields held by other modules such as MainProg, Menu,
''' CreateDMXLinkIn and Status; for the three button labels it also sets on-screen texts.
''' WriteAutoStartConfig does the reverse, recreating the file from those same fields, and every key
''' it writes is one ParseConfig reads, so a save followed by a read restores the same values. A key
''' missing from the file leaves its field as it was, so values set before the read survive anything
''' the file does not mention.
''' </summary>
Module ReadWriteSettings

#Region "AutoStart Setings Read/Write"
    ''' <summary>
    ''' Reads AutoStart.ini from the program folder and passes each line to ParseConfig. If the file
    ''' is missing or cannot be opened, only the root location is set, to "welnoza\" under Program
    ''' Files. Every other setting keeps its current value.
    ''' </summary>
    Sub ReadAutoStartConfig()
        Try
            ' The path is built by plain concatenation onto the startup folder; if the file is
            ' absent, OpenTextFileReader throws and control goes straight to the Catch, so none of
            ' ParseConfig's assignments run.
            Dim ReadConfig As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(Application.StartupPath & "\AutoStart.ini")
            Dim Lines As String
            Dim Line As String
            Lines = ReadConfig.ReadToEnd
            ' Each piece goes to ParseConfig in file order, so when a key appears twice the later
            ' line's value is the one left in the field. Because ParseConfig tests with Contains,
            ' a line may carry other text before its key and still match.
            For Each Line In Lines.Split(vbCrLf)
                ParseConfig(Line)
            Next
            ReadConfig.Close()
            
        Catch
            ' Reached both when the file cannot be opened and when an exception escapes
            ' ParseConfig partway through. In the second case settings from earlier lines stay
            ' applied, the remaining lines are skipped, and any RootLocation already read is
            ' replaced by this default.
            Menu.cooluxlocation = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.ProgramFiles, "welnoza\")
       
        End Try
    End Sub
    ''' <summary>
    ''' Every key is tested in turn with no Else between the blocks, so all of them run for every
    ''' line; no key text is contained in another, so a line whose value holds no key text matches
    ''' one block at most. Matching uses Contains rather than StartsWith, so "#OutRes1=x" still sets
    ''' the field, while "OutRes1 = x", with a space before the equals sign, matches nothing and is
    ''' ignored.
    ''' </summary>
    Private Sub ParseConfig(ByVal Line As String)


        ' Each block follows the same steps: split the line on "=", take the piece between the
        ' first and second equals sign, and assign it. A value that itself holds "=" is cut short,
        ' so "PBSystemPath=C:\a=b" stores only "C:\a". A matching line always has a piece after
        ' its key, so ParseLine(1) exists; the Try catches failures of the assignment itself, such
        ' as text that does not convert to the field's type, and the field then keeps its earlier
        ' value.
        If Line.Contains("OutResMode=") Then
            Try
                Dim ParseLine = Line.Split("=")

                Nvidia.OutResMode = ParseLine(1)
            Catch ex As Exception
            End Try
        End If

        If Line.Contains("OutRes1=") Then
            Try
                Dim ParseLine = Line.Split("=")
                Nvidia.Out1Res = ParseLine(1)
            Catch ex As Exception

            End Try
        End If
        If Line.Contains("OutRes2=") Then
            Try
                Dim ParseLine = Line.Split("=")
                Nvidia.Out2Res = ParseLine(1)
            Catch ex As Exception

            End Try
        End If
        ' The key Out2Active is read into the field Out2Enabled; WriteAutoStartConfig writes the
        ' same pairing back, so the names must be changed together.
        If Line.Contains("Out2Active=") Then
            Try
                Dim ParseLine = Line.Split("=")
                Nvidia.Out2Enabled = ParseLine(1)
            Catch ex As Exception

            End Try
        End If
        If Line.Contains("OutRes3=") Then
            Try
                Dim ParseLine = Line.Split("=")
                Nvidia.Out3Res = ParseLine(1)
            Catch ex As Exception

            End Try
        End If
        If Line.Contains("OutRes4=") Then
            Try
                Dim ParseLine = Line.Split("=")
                Nvidia.Out4Res = ParseLine(1)
            Catch ex As Exception

            End Try
        End If
        If Line.Contains("DesktopSizeWidth=") Then
            Try
                Dim ParseLine = Line.Split("=")
                Nvidia.DesktopSizeWidth = ParseLine(1)
            Catch ex As Exception

            End Try
        End If
        If Line.Contains("DesktopSizeHeight=") Then
            Try
                Dim ParseLine = Line.Split("=")
                Nvidia.DesktopSizeHeight = ParseLine(1)
            Catch ex As Exception

            End Try
        End If

        ' Values are stored as the raw text after the equals sign with no trimming, so trailing
        ' spaces in the file become part of the path or domain.
        If Line.Contains("PBSystemPath=") Then
            Try
                Dim ParseLine = Line.Split("=")
                MainProg.MySystemPath = ParseLine(1)
            Catch ex As Exception

            End Try
        End If
        If Line.Contains("PBSystemDomain=") Then
            Try
                Dim ParseLine = Line.Split("=")
                MainProg.MySystemDomain = ParseLine(1)
            Catch ex As Exception

            End Try
        End If

        If Line.Contains("PBSystemMode=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MySystemMode = ParseLine(1)


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("PBAutoStartEnabled=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MySystemAutoStartEnabled = ParseLine(1)


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("PBAutoStartCheckProcess=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MySystemAutoStartCheckProcess = ParseLine(1)

            Catch ex As Exception

            End Try
        End If
        If Line.Contains("PBAutoStartDelay=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MySystemAutoStartDelay = ParseLine(1)
                ' Echoes the delay just stored to the console; it is the only setting the parser
                ' reports.
                Console.WriteLine(MainProg.MySystemAutoStartDelay)

            Catch ex As Exception

            End Try
        End If
        If Line.Contains("PBAutoStartMode=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MySystemAutoStartMode = ParseLine(1)


            Catch ex As Exception

            End Try
        End If


        If Line.Contains("WDPath=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyWDPath = ParseLine(1)


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("WDAutoStartEnabled=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyWDAutoStartEnabled = ParseLine(1)


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("WDAutoStartDelay=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyWDAutoStartDelay = ParseLine(1)


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("WDMode=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyWDMode = ParseLine(1)


            Catch ex As Exception

            End Try
        End If


        ' Label keys do more than store text: the value is also pushed into a button and a label
        ' on MainProg.OSD, so the captions change as soon as the file is read. B1 feeds btnBrowser
        ' and lblBrowser, B2 btnOutput and lblOutput, and B3 btnNetwork and lblNetwork.
        If Line.Contains("B1Label=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyB1Label = ParseLine(1)
                ' MyB1Label is assigned before the controls, so if setting a control's text
                ' throws, the stored label still holds the new value even though a control may
                ' not.
                MainProg.OSD.btnBrowser.Text = MainProg.MyB1Label
                MainProg.OSD.lblBrowser.Text = MainProg.MyB1Label

            Catch ex As Exception

            End Try
        End If
        ' Action and auto-start keys for the buttons are plain copies; nothing here checks the
        ' text.
        If Line.Contains("B1Action=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyB1Action = ParseLine(1)


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("B1AutoStartEnabled=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyB1AutoStartEnabled = ParseLine(1)


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("B1AutoStartDelay=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyB1AutoStartDelay = ParseLine(1)


            Catch ex As Exception

            End Try
        End If

        If Line.Contains("B2Label=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyB2Label = ParseLine(1)
                MainProg.OSD.btnOutput.Text = MainProg.MyB2Label
                MainProg.OSD.lblOutput.Text = MainProg.MyB2Label

            Catch ex As Exception

            End Try
        End If
        If Line.Contains("B2Action=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyB2Action = ParseLine(1)


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("B2AutoStartEnabled=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyB2AutoStartEnabled = ParseLine(1)


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("B2AutoStartDelay=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyB2AutoStartDelay = ParseLine(1)


            Catch ex As Exception

            End Try
        End If

        If Line.Contains("B3Label=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyB3Label = ParseLine(1)
                MainProg.OSD.btnNetwork.Text = MainProg.MyB3Label
                MainProg.OSD.lblNetwork.Text = MainProg.MyB3Label


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("B3Action=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyB3Action = ParseLine(1)


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("B3AutoStartEnabled=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyB3AutoStartEnabled = ParseLine(1)


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("B3AutoStartDelay=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MyB3AutoStartDelay = ParseLine(1)


            Catch ex As Exception

            End Try
        End If

        ' The two acceptance keys get no special handling for an empty value, unlike the DMX and
        ' processor flags below, which turn an empty value into False.
        If Line.Contains("QT7EULAACCEPTED=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MySystemQT7EulaAccepted = ParseLine(1)


            Catch ex As Exception

            End Try
        End If
        If Line.Contains("WINEULAACCEPTED=") Then
            Try

                Dim ParseLine = Line.Split("=")
                MainProg.MySystemWinEulaAccepted = ParseLine(1)


            Catch ex As Exception

            End Try
        End If


        ' RootLocation is written back verbatim by WriteAutoStartConfig, so the default path
        ' stored here for an empty value is what the next save puts in the file.
        If Line.Contains("RootLocation=") Then
            Try

                Dim ParseLine = Line.Split("=")
                ' An empty RootLocation falls back to "welnoza\" under Program Files, the default
                ' also used when the file cannot be read. Exit Try only skips the Else branch.
                If ParseLine(1) <> "" Then
                    Menu.cooluxlocation = ParseLine(1)
                    Exit Try
                Else
                    Menu.cooluxlocation = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.ProgramFiles, "welnoza\")
                End If


            Catch ex As Exception

            End Try
        End If

        ' The DMX link-in, shutdown and reboot enable flags share one rule: an empty value sets
        ' the flag to False, while any other text is assigned as is, so a value that does not
        ' convert throws into the empty Catch and leaves the flag unchanged.
        If Line.Contains("DMXLinkInEnabled=") Then
            Try
                Dim ParseLine = Line.Split("=")
                If ParseLine(1) <> "" Then
                    CreateDMXLinkIn.DMXLinkInEnabled = ParseLine(1)
                    Exit Try
                Else
                    CreateDMXLinkIn.DMXLinkInEnabled = False
                End If

            Catch ex As Exception
            End Try
        End If
        If Line.Contains("DMXShutDownEnabled=") Then
            Try
                Dim ParseLine = Line.Split("=")
                If ParseLine(1) <> "" Then
                    CreateDMXLinkIn.DMXShutDownEnabled = ParseLine(1)
                    Exit Try
                Else
                    CreateDMXLinkIn.DMXShutDownEnabled = False
                End If

            Catch ex As Exception
            End Try
        End If
        ' Addresses, seconds and threshold limits are copied with no range check, and nothing here
        ' compares ThresholdMin with ThresholdMax, so a file may hold a minimum above its maximum.
        If Line.Contains("DMXShutDownAdress=") Then
            Try
                Dim ParseLine = Line.Split("=")
                CreateDMXLinkIn.DMXShutDownAdress = ParseLine(1)

            Catch ex As Exception
            End Try
        End If
        If Line.Contains("DMXShutDownSeconds=") Then
            Try
                Dim ParseLine = Line.Split("=")
                CreateDMXLinkIn.DMXShutDownSeconds = ParseLine(1)

            Catch ex As Exception
            End Try
        End If
        If Line.Contains("DMXShutDownThresholdMin=") Then
            Try
                Dim ParseLine = Line.Split("=")
                CreateDMXLinkIn.DMXShutDownThresholdMin = ParseLine(1)

            Catch ex As Exception
            End Try
        End If
        If Line.Contains("DMXShutDownThresholdMax=") Then
            Try
                Dim ParseLine = Line.Split("=")
                CreateDMXLinkIn.DMXShutDownThresholdMax = ParseLine(1)

            Catch ex As Exception
            End Try
        End If

        ' The reboot keys are spelled "Reboot" in the file while the fields use "ReBoot"; the file
        ' text must match the key exactly, since Contains is case-sensitive.
        If Line.Contains("DMXRebootEnabled=") Then
            Try
                Dim ParseLine = Line.Split("=")
                If ParseLine(1) <> "" Then
                    CreateDMXLinkIn.DMXReBootEnabled = ParseLine(1)
                    Exit Try
                Else
                    CreateDMXLinkIn.DMXReBootEnabled = False
                End If

            Catch ex As Exception
            End Try
        End If
        If Line.Contains("DMXRebootAdress=") Then
            Try
                Dim ParseLine = Line.Split("=")
                CreateDMXLinkIn.DMXReBootAdress = ParseLine(1)

            Catch ex As Exception
            End Try
        End If
        If Line.Contains("DMXRebootSeconds=") Then
            Try
                Dim ParseLine = Line.Split("=")
                CreateDMXLinkIn.DMXReBootSeconds = ParseLine(1)

            Catch ex As Exception
            End Try
        End If
        If Line.Contains("DMXRebootThresholdMin=") Then
            Try
                Dim ParseLine = Line.Split("=")
                CreateDMXLinkIn.DMXReBootThresholdMin = ParseLine(1)

            Catch ex As Exception
            End Try
        End If
        If Line.Contains("DMXRebootThresholdMax=") Then
            Try
                Dim ParseLine = Line.Split("=")
                CreateDMXLinkIn.DMXReBootThresholdMax = ParseLine(1)

            Catch ex As Exception
            End Try
        End If

        ' The three DVI keys interact: an empty USEDVIMode or USEDVIEDID also switches
        ' DVIProcessorInUse off. Lines apply in file order, so with "USEDVIProcessor=True"
        ' followed by "USEDVIMode=", the flag ends False, but a hand-edited file with the
        ' processor line after the empty mode line leaves it True.
        If Line.Contains("USEDVIProcessor=") Then
            Try
                Dim ParseLine = Line.Split("=")
                If ParseLine(1) <> "" Then
                    MainProg.DVIProcessorInUse = ParseLine(1)
                    Exit Try
                Else
                    MainProg.DVIProcessorInUse = False
                End If

            Catch ex As Exception
            End Try
        End If

        If Line.Contains("USEDVIMode=") Then
            Try
                Dim ParseLine = Line.Split("=")
                If ParseLine(1) <> "" Then
                    MainProg.DVIProcessorMode = ParseLine(1)
                    Exit Try
                Else
                    MainProg.DVIProcessorInUse = False
                    MainProg.DVIProcessorMode = ""
                End If

            Catch ex As Exception
            End Try
        End If


        If Line.Contains("USEDVIEDID=") Then
            Try
                Dim ParseLine = Line.Split("=")
                If ParseLine(1) <> "" Then
                    MainProg.DVIEDIDMode = ParseLine(1)
                    Exit Try
                Else
                    MainProg.DVIProcessorInUse = False
                    MainProg.DVIEDIDMode = ""
                End If

            Catch ex As Exception
            End Try
        End If

        ' The SDI processor's keys are read as the DVI processor's above.
        If Line.Contains("USESDIProcessor=") Then
            Try
                Dim ParseLine = Line.Split("=")
                ' AndAlso stops before CBool when the value is empty, so "USESDIProcessor=" gives
                ' False without an exception; "True" gives True, and text CBool cannot convert
                ' throws into the empty Catch, leaving the flag unchanged.
                MainProg.SDIProcessorInUse = ParseLine(1) <> "" AndAlso CBool(ParseLine(1))
            Catch ex As Exception
            End Try
        End If
        If Line.Contains("USESDIMode=") Then
            ' These two SDI keys have no Try: the text is stored first, and an empty value then
            ' clears SDIProcessorInUse, so "USESDIProcessor=True" followed by "USESDIEDID=" leaves
            ' the flag False. Any exception raised here leaves ParseConfig and reaches the Catch
            ' in ReadAutoStartConfig.
            MainProg.SDIProcessorMode = Line.Split("=")(1)
            If MainProg.SDIProcessorMode = "" Then MainProg.SDIProcessorInUse = False
        End If
        If Line.Contains("USESDIEDID=") Then
            MainProg.SDIEDIDMode = Line.Split("=")(1)
            If MainProg.SDIEDIDMode = "" Then MainProg.SDIProcessorInUse = False
        End If

        ' An empty value resets the pattern ID to 7 rather than leaving it unchanged; a non-empty
        ' value must convert to the field's type, or the old ID stays.
        If Line.Contains("LastTestPatternID=") Then
            Try
                Dim ParseLine = Line.Split("=")
                If ParseLine(1) <> "" Then
                    Status.LastTestPatternID = ParseLine(1)
                    Exit Try
                Else
                    Status.LastTestPatternID = 7
                End If

            Catch ex As Exception
            End Try
        End If

        ' ResetGPU follows the same rule as the DMX flags: an empty value means False.
        If Line.Contains("ResetGPU=") Then
            Try
                Dim ParseLine = Line.Split("=")
                If ParseLine(1) <> "" Then
                    Nvidia.ResetGPU = ParseLine(1)
                    Exit Try
                Else
                    Nvidia.ResetGPU = False

                End If

            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Saves every setting ParseConfig reads, one key=value line each ending in CR LF. Values are
    ''' joined with &amp;, so Booleans come out as "True" or "False", which the reader's conversions
    ''' accept. An empty field gives a line such as "USEDVIMode=", which on reload triggers the
    ''' empty-value rules. Exceptions from opening or writing are not caught here and pass to the
    ''' caller.
    ''' </summary>
    Sub WriteAutoStartConfig()

        Dim File As String = Application.StartupPath & "\AutoStart.ini"

        ' The old file is deleted first because the writer below opens in append mode. If the
        ' delete fails, the message box is shown and writing still goes ahead, adding the new
        ' lines after the old ones; since ParseConfig applies lines in order, the appended value
        ' of each key is the one left in place after the next read.
        If My.Computer.FileSystem.FileExists(File) Then
            Try
                My.Computer.FileSystem.DeleteFile(File)
            Catch ex As Exception
                ' ex.ToString includes the exception type and stack trace, not only the message.
                MessageBox.Show(ex.ToString)
            End Try
        End If
        Dim writer As System.IO.StreamWriter
        ' Encoding.ASCII writes any character outside ASCII, such as an accented letter in a path
        ' or button label, as "?", so such text does not survive a save and reload.
        writer = My.Computer.FileSystem.OpenTextFileWriter(File, True, System.Text.Encoding.ASCII)

        ' Write order matters only for keys that interact on reload; for the rest, ParseConfig
        ' does not care where a line sits.
        writer.Write("OutResMode=" & Nvidia.OutResMode & vbCrLf)
        writer.Write("OutRes1=" & Nvidia.Out1Res & vbCrLf)
        writer.Write("OutRes2=" & Nvidia.Out2Res & vbCrLf)
        writer.Write("Out2Active=" & Nvidia.Out2Enabled & vbCrLf)
        writer.Write("OutRes3=" & Nvidia.Out3Res & vbCrLf)
        writer.Write("OutRes4=" & Nvidia.Out4Res & vbCrLf)
        writer.Write("DesktopSizeWidth=" & Nvidia.DesktopSizeWidth & vbCrLf)
        writer.Write("DesktopSizeHeight=" & Nvidia.DesktopSizeHeight & vbCrLf)
        writer.Write("PBSystemPath=" & MainProg.MySystemPath & vbCrLf)
        writer.Write("PBSystemDomain=" & MainProg.MySystemDomain & vbCrLf)
        writer.Write("PBSystemMode=" & MainProg.MySystemMode & vbCrLf)
        writer.Write("PBAutoStartEnabled=" & MainProg.MySystemAutoStartEnabled & vbCrLf)
        writer.Write("PBAutoStartDelay=" & MainProg.MySystemAutoStartDelay & vbCrLf)
        writer.Write("PBAutoStartMode=" & MainProg.MySystemAutoStartMode & vbCrLf)
        writer.Write("PBAutoStartCheckProcess=" & MainProg.MySystemAutoStartCheckProcess & vbCrLf)

        writer.Write("QT7EULAACCEPTED=" & MainProg.MySystemQT7EulaAccepted & vbCrLf)
        writer.Write("WINEULAACCEPTED=" & MainProg.MySystemWinEulaAccepted & vbCrLf)

        writer.Write("RootLocation=" & Menu.cooluxlocation & vbCrLf)

        ' The processor flag is written before its mode and EDID lines, so on reload an empty mode
        ' or EDID is applied after the flag and turns it off.
        writer.Write("USEDVIProcessor=" & MainProg.DVIProcessorInUse & vbCrLf)
        writer.Write("USEDVIMode=" & MainProg.DVIProcessorMode & vbCrLf)
        writer.Write("USEDVIEDID=" & MainProg.DVIEDIDMode & vbCrLf)
        writer.Write("USESDIProcessor=" & MainProg.SDIProcessorInUse & vbCrLf)
        writer.Write("USESDIMode=" & MainProg.SDIProcessorMode & vbCrLf)
        writer.Write("USESDIEDID=" & MainProg.SDIEDIDMode & vbCrLf)

        writer.Write("WDPath=" & MainProg.MyWDPath & vbCrLf)
        writer.Write("WDAutoStartEnabled=" & MainProg.MyWDAutoStartEnabled & vbCrLf)
        writer.Write("WDAutoStartDelay=" & MainProg.MyWDAutoStartDelay & vbCrLf)
        writer.Write("WDMode=" & MainProg.MyWDMode & vbCrLf)

        writer.Write("B1Label=" & MainProg.MyB1Label & vbCrLf)
        writer.Write("B1Action=" & MainProg.MyB1Action & vbCrLf)
        writer.Write("B1AutoStartEnabled=" & MainProg.MyB1AutoStartEnabled & vbCrLf)
        writer.Write("B1AutoStartDelay=" & MainProg.MyB1AutoStartDelay & vbCrLf)

        writer.Write("B2Label=" & MainProg.MyB2Label & vbCrLf)
        writer.Write("B2Action=" & MainProg.MyB2Action & vbCrLf)
        writer.Write("B2AutoStartEnabled=" & MainProg.MyB2AutoStartEnabled & vbCrLf)
        writer.Write("B2AutoStartDelay=" & MainProg.MyB2AutoStartDelay & vbCrLf)

        writer.Write("B3Label=" & MainProg.MyB3Label & vbCrLf)
        writer.Write("B3Action=" & MainProg.MyB3Action & vbCrLf)
        writer.Write("B3AutoStartEnabled=" & MainProg.MyB3AutoStartEnabled & vbCrLf)
        writer.Write("B3AutoStartDelay=" & MainProg.MyB3AutoStartDelay & vbCrLf)

        writer.Write("DMXLinkInEnabled=" & CreateDMXLinkIn.DMXLinkInEnabled & vbCrLf)
        writer.Write("DMXShutDownEnabled=" & CreateDMXLinkIn.DMXShutDownEnabled & vbCrLf)
        writer.Write("DMXShutDownAdress=" & CreateDMXLinkIn.DMXShutDownAdress & vbCrLf)
        writer.Write("DMXShutDownSeconds=" & CreateDMXLinkIn.DMXShutDownSeconds & vbCrLf)
        writer.Write("DMXShutDownThresholdMin=" & CreateDMXLinkIn.DMXShutDownThresholdMin & vbCrLf)
        writer.Write("DMXShutDownThresholdMax=" & CreateDMXLinkIn.DMXShutDownThresholdMax & vbCrLf)
        writer.Write("DMXRebootEnabled=" & CreateDMXLinkIn.DMXReBootEnabled & vbCrLf)
        writer.Write("DMXRebootAdress=" & CreateDMXLinkIn.DMXReBootAdress & vbCrLf)
        writer.Write("DMXRebootSeconds=" & CreateDMXLinkIn.DMXReBootSeconds & vbCrLf)
        writer.Write("DMXRebootThresholdMin=" & CreateDMXLinkIn.DMXReBootThresholdMin & vbCrLf)
        writer.Write("DMXRebootThresholdMax=" & CreateDMXLinkIn.DMXReBootThresholdMax & vbCrLf)

        ' The fallback to 7 in ParseConfig applies only when this field converts to an empty
        ' string.
        writer.Write("LastTestPatternID=" & Status.LastTestPatternID & vbCrLf)

        writer.Write("ResetGPU=" & Nvidia.ResetGPU & vbCrLf)



        ' Close flushes the buffered text to disk; until it runs, the file may hold only part of
        ' the settings.
        writer.Close()

    End Sub

#End Region


End Module
