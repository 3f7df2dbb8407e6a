' Turns a display mode string such as "2x 1920x1080@60" or "4x HD 720p60" into a multi-output
' layout and applies it. It applies the layout through the WindowsDisplayResolutionAPI wrapper,
' through rundll32 NvCpl.dll dtcfg commands below Windows 7, or as a named mode loaded through
' MainProg.OSD.qs. SetOutputMode checks the string, stores it in OutResMode and calls
' LCDMenuSetNewDisplayConfig. That method runs GetResModes to fill the module's private output
' fields before a per-version setter reads them, so the parse must come before either setter.
' Other routines drive single outputs with dtcfg, open a control panel, and write or delete a
' binary custom-mode value in the first video device's registry key.
Imports System
Imports System.IO
Imports Microsoft.Win32

Module Nvidia

    ''' <summary>
    ''' Read only by SetWinXP_Resolution when the second output is off. True puts output 1 back into
    ''' the normal view with output 2 still attached, and False detaches output 2. Both actions
    ''' happen only below Windows 7.
    ''' </summary>
    Public DualOutputMode As Boolean = True
    Public NVApiMode As Boolean = False
    ''' <summary>
    ''' GetResModes fills the Out*Res fields with the part of the mode string after its prefix, such
    ''' as "1920x1080@60" or "720p60". Outputs the layout does not use are set to "DISABLED".
    ''' SetOutput1 and SetOutput2 write the form "WxH@Hz" here instead.
    ''' </summary>
    Public Out1Res As String
    Public Out1Enabled As Boolean
    Public Out2Res As String
    ''' <summary>
    ''' GetResModes sets this True for every 2x and 4x layout and False for 1x, and SetOutput2 sets
    ''' it True. SetWinXP_Resolution uses it to choose between the spanned branch and the
    ''' single-output branch.
    ''' </summary>
    Public Out2Enabled As Boolean
    Public Out3Res As String
    Public Out4Res As String
    Public Resolution2 As String
    ''' <summary>
    ''' Holds the full mode string last accepted by SetOutputMode, such as "2x HD 1080i50".
    ''' LCDMenuSetNewDisplayConfig parses it again on every call, and SetWin8_1Resolution checks its
    ''' prefix. Because it is Public, it can also be assigned directly before
    ''' LCDMenuSetNewDisplayConfig is called.
    ''' </summary>
    Public OutResMode As String = ""
    Public nvcpluiPath As String = (System.Environment.GetFolderPath(Environment.SpecialFolder.System) & "\nvcplui.exe")
    Public ResetGPU As Boolean = False

    ''' <summary>
    ''' GetResModes assigns only 1, 2 or 4 to this private field, so the Select Case statements on
    ''' it in this module always find a matching case.
    ''' </summary>
    Dim OutputCount As Integer = 1
    ''' <summary>
    ''' Width, height and rate of one output, not of the whole desktop. The rate is an integer, so
    ''' fractional rates such as 59.94 are stored as 59.
    ''' </summary>
    Dim OutputWidth As Integer = 0
    Dim OutputHeight As Integer = 0
    Dim OutputHz As Integer = 60

    ''' <summary>
    ''' Lookup key for SetWinXP_Resolution, built by GetResModes. It takes the form "WxH@Hz" for 1x
    ''' and 2x, "WxHQHz" for plain 4x, or "HD " or "3G " followed by the broadcast token, as in
    ''' "1920x1080Q60" or "3G 1080p59".
    ''' </summary>
    Dim OutputResolution As String = ""


    ''' <summary>
    ''' Size of the whole desktop with all outputs laid side by side, recomputed at the end of
    ''' GetResModes. It stays 1024x768 until GetResModes first runs.
    ''' </summary>
    Public DesktopSizeWidth As Integer = 1024
    Public DesktopSizeHeight As Integer = 768


    ''' <summary>
    ''' Checks a mode string and, only if it passes, stores it in OutResMode and applies it. A
    ''' rejected string leaves OutResMode and the outputs unchanged. Because this is a Sub with no
    ''' result, callers cannot tell an accepted string from a rejected one.
    ''' </summary>
    Public Sub SetOutputMode(ByVal Value As String)
        ' Starts True, so a string that begins with none of "1x ", "2x " or "4x " skips both
        ' checks and is still applied. GetResModes then keeps the previous output fields for it.
        ' Only a thrown exception or an unlisted HD or 3G token clears this flag.
        Dim SetNewResolution As Boolean = True
        Try
            ' 1x and 2x modes carry a size. 2x HD and 2x 3G carry a broadcast token instead, checked
            ' with 4x HD and 4x 3G below.
            If Value.StartsWith("1x ") Or (Value.StartsWith("2x ") And Not Value.StartsWith("2x HD ") And Not Value.StartsWith("2x 3G ")) Then
                ' Example "1x 1920x1080@60p": Substring(3) gives "1920x1080@60p", splitting on x
                ' gives 1920 and "1080@60p", splitting that on @ gives 1080 and "60p", and
                ' removing p leaves 60. The parsed numbers serve only as a format check here. A
                ' missing piece or a non-integer throws, and the Catch turns that into a
                ' rejection.
                Dim HD_3G As String = Value.Substring(3)

                Dim mySplit3() As String = HD_3G.Split(CChar("x"))
                Dim myHRes As Integer = CInt(mySplit3(0))
                Dim mySplit4() As String = mySplit3(1).Split(CChar("@"))


                Dim myVRes As Integer = CInt(mySplit4(0))

                If (mySplit4(1).Contains("p")) Then
                    mySplit4(1) = mySplit4(1).Replace("p", "")
                End If
                If (mySplit4(1).Contains("i")) Then
                    mySplit4(1) = mySplit4(1).Replace("i", "")
                End If

                Dim myHz As Integer = CInt(mySplit4(1))
            End If

            ' 2x and 4x HD and 3G accept only the short broadcast tokens listed below. Any other 4x
            ' string takes the Quad branch.
            If Value.StartsWith("4x ") Or Value.StartsWith("2x HD ") Or Value.StartsWith("2x 3G ") Then
                ' Substring(3) skips "2x " or "4x ", so "4x HD 1080i50" also reaches the HD case.
                ' In the HD and 3G cases, Substring(6) skips the six characters of "4x HD " or "2x
                ' 3G " and leaves the bare token.
                Dim FORMAt As String = "Quad"
                If (Value.Substring(3).StartsWith("HD ")) Then FORMAt = "HD"
                If (Value.Substring(3).StartsWith("3G ")) Then FORMAt = "3G"

                Select Case FORMAt
                    Case "Quad"

                        ' Same format check as the 1x and 2x branch. For example, "4x
                        ' 1920x1080@60" yields 1920, 1080 and 60, and a malformed size throws into
                        ' the Catch.
                        Dim HD_3G As String = Value.Substring(3)
                        Dim mySplit3() As String = HD_3G.Split(CChar("x"))
                        Dim myHRes As Integer = CInt(mySplit3(0))
                        Dim mySplit4() As String = mySplit3(1).Split(CChar("@"))

                        Dim myVRes As Integer = CInt(mySplit4(0))

                        If (mySplit4(1).Contains("p")) Then
                            mySplit4(1) = mySplit4(1).Replace("p", "")
                        End If
                        If (mySplit4(1).Contains("i")) Then
                            mySplit4(1) = mySplit4(1).Replace("i", "")
                        End If

                        Dim myHz As Integer = CInt(mySplit4(1))


                    Case "HD"

                        ' Only the short tokens pass: a height, p or i, and an integer rate, such
                        ' as "1080i59". Full names such as "4x HD 1280x720@50p" are rejected here,
                        ' although GetResModes has cases for them.
                        Dim mRes As String = Value.Substring(6)
                        Select Case mRes
                            Case "720p50", "720p59", "720p60", "1080p23", "1080p24", "1080p25", "1080p29", "1080p30", "1080i50", "1080i59", "1080i60"
                                'No Change

                            Case Else
                                'Fail
                                SetNewResolution = False
                        End Select

                    Case "3G"

                        ' 3G accepts only the 1080p tokens at 50, 59 and 60; any other token
                        ' clears the flag and nothing is applied.
                        Dim mRes As String = Value.Substring(6)
                        Select Case mRes
                            Case "1080p60", "1080p59", "1080p50"
                                'No Change

                            Case Else
                                'Fail
                                SetNewResolution = False
                        End Select

                End Select
 
            End If


        Catch ex As Exception
            ' A Nothing argument, a missing x or @ piece, or a non-integer number all end here, so
            ' this method rejects the string instead of throwing to its caller.
            SetNewResolution = False
        End Try

        ' OutResMode has to be set before the call because LCDMenuSetNewDisplayConfig takes no
        ' mode argument and reads this field. The call sits outside the Try, so an exception from
        ' GetResModes reaches the caller.
        If SetNewResolution Then
            OutResMode = Value
            LCDMenuSetNewDisplayConfig()
        End If

    End Sub

    'XP REMOVE-MORE FILES
    '****************************************************************

    Sub SetOutput1(ByVal Resolution As String)
        ' Expects three space-separated numbers, "width height Hz". For example, "1280 1024 60"
        ' sends dtcfg setmode 1 1280 1024 32 60 and sets Out1Res to "1280x1024@60". This runs only
        ' when WindowsVersion compares below WinXP in MainProg.WindowsVersions. Any other part
        ' count or a non-numeric part does nothing.
        If MainProg.WindowsVersion < MainProg.WindowsVersions.WinXP Then
            Dim mySplit As String() = Resolution.Split(CChar(" "))
            If mySplit.Length = 3 Then

                ' And evaluates all three IsNumeric calls. IsNumeric also accepts values such as
                ' "59.94", which are then pasted unchanged into the command and into Out1Res.
                If IsNumeric(mySplit(0)) And IsNumeric(mySplit(1)) And IsNumeric(mySplit(2)) Then
                    Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 " & mySplit(0) & " " & mySplit(1) & " 32 " & mySplit(2), AppWinStyle.MinimizedFocus)
                    Out1Res = mySplit(0) & "x" & mySplit(1) & "@" & mySplit(2)
                    ReadWriteSettings.WriteAutoStartConfig()
                End If

            End If
        End If

        If MainProg.WindowsVersion = MainProg.WindowsVersions.Win8_1 Then

        End If

    End Sub

    ''' <summary>
    ''' Takes the same input format as SetOutput1, but attaches output 2 before setting its mode and
    ''' sets Out2Enabled. It does not touch OutputCount or OutResMode.
    ''' </summary>
    Sub SetOutput2(ByVal Resolution As String)

        If MainProg.WindowsVersion < MainProg.WindowsVersions.WinXP Then
            Dim mySplit As String() = Resolution.Split(CChar(" "))
            If mySplit.Length = 3 Then

                If IsNumeric(mySplit(0)) And IsNumeric(mySplit(1)) And IsNumeric(mySplit(2)) Then
                    ' Shell returns without waiting, because its Wait argument defaults to False.
                    ' The attach and setmode commands therefore run as two processes started back
                    ' to back, and their completion order is not enforced.
                    Shell("rundll32.exe /C NvCpl.dll,dtcfg attach 2", AppWinStyle.MinimizedFocus)
                    Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 2 " & mySplit(0) & " " & mySplit(1) & " 32 " & mySplit(2), AppWinStyle.MinimizedFocus)
                    Out2Enabled = True
                    Out2Res = mySplit(0) & "x" & mySplit(1) & "@" & mySplit(2)
                    ReadWriteSettings.WriteAutoStartConfig()
                End If

            End If
        End If

        If MainProg.WindowsVersion = MainProg.WindowsVersions.Win8_1 Then

        End If

    End Sub

    ''' <summary>
    ''' Uses the Win7 threshold, unlike SetOutput1 and SetOutput2, which use WinXP. It leaves
    ''' Out2Enabled and Out2Res unchanged, so a later GetResModes call is what resets them.
    ''' </summary>
    Sub DetachOutput2()
        If MainProg.WindowsVersion < MainProg.WindowsVersions.Win7 Then
            Shell("rundll32.exe /C NvCpl.dll,dtcfg detach 2", AppWinStyle.MinimizedFocus)
        End If

        If MainProg.WindowsVersion = MainProg.WindowsVersions.Win8_1 Then

        End If

    End Sub

    '****************************************************************

    Function LCDMenuSetNewDisplayConfig(Optional ByVal showerrors As Boolean = False) As Boolean
        ' OutResMode is parsed again first, so the setters read fields that match the current
        ' mode. The showerrors flag reaches WinAPISetResolution only, and the WinXP path ignores
        ' it.
        Dim OK As Boolean = False
        GetResModes(OutResMode)
        ' WinXP goes straight to the dtcfg and named-mode setter. Win7, Win8_1 and every other
        ' enum value go through SetWin8_1Resolution, which itself hands HD, 3G and four-output
        ' layouts to SetWinXP_Resolution.
        Select Case MainProg.WindowsVersion
            Case MainProg.WindowsVersions.WinXP
                OK = SetWinXP_Resolution()
            Case MainProg.WindowsVersions.Win7
                OK = SetWin8_1Resolution(showerrors)
            Case MainProg.WindowsVersions.Win8_1
                OK = SetWin8_1Resolution(showerrors)
            Case Else
                OK = SetWin8_1Resolution(showerrors)
        End Select

        Return OK

    End Function

    ''' <summary>
    ''' Parses a mode string into OutputCount, the Out*Res texts, OutputWidth, OutputHeight and
    ''' OutputHz, OutputResolution and the desktop size, then writes the autostart configuration. A
    ''' string with no known prefix only updates OutResMode. Nothing here catches, so a malformed
    ''' size in a 1x, 2x or plain 4x string throws to the caller.
    ''' </summary>
    Sub GetResModes(ByVal iResMode As String)
        OutResMode = iResMode
        If (iResMode.StartsWith("1x ")) Then
            OutputCount = 1
            ' For "1x 1920x1080@60", Out1Res becomes "1920x1080@60" and the other three outputs
            ' are marked DISABLED.
            Out1Res = iResMode.Substring(3)
            Out2Res = "DISABLED"
            Out3Res = "DISABLED"
            Out4Res = "DISABLED"
            Out2Enabled = False

            Dim mySplit As String() = Out1Res.Split(CChar("x"))
            ' CInt throws when the x or @ piece is missing or a part is not a whole number; the
            ' outputs fields set above are already changed at that point.
            OutputWidth = CInt(mySplit(0))
            Dim mySplit2() As String = mySplit(1).Split(CChar("@"))
            OutputHeight = CInt(mySplit2(0))
            If (mySplit2(1).Contains("p")) Then
                mySplit2(1) = mySplit2(1).Replace("p", "")
            End If

            If (mySplit2(1).Contains("i")) Then
                mySplit2(1) = mySplit2(1).Replace("i", "")
            End If

            If (mySplit2(1).Contains(" custom AutoGenerated")) Then
                Dim mySplit3() As String = mySplit2(1).Split(CChar(" "))
                mySplit2(1) = mySplit3(0)
            End If

            OutputHz = CInt(mySplit2(1))
            ' Plain @ form with the p or i removed, such as "1920x1080@60". The 2x branch builds
            ' the same format, and the dual cases in SetWinXP_Resolution match it.
            OutputResolution = OutputWidth & "x" & OutputHeight & "@" & OutputHz

        End If

        If (iResMode.StartsWith("2x ")) Then
            Dim FORMAT As String = "Dual"
            ' The StartsWith checks run in order, so "2x HD " and "2x 3G " override the Dual
            ' default. Any other 2x string is parsed as a size.
            If (iResMode.StartsWith("2x HD ")) Then FORMAT = "HD"
            If (iResMode.StartsWith("2x 3G ")) Then FORMAT = "3G"

            Select Case FORMAT
                Case "Dual"
                    OutputCount = 2
                    ' Both outputs get the same size. For example, "2x 1280x720@50" gives two
                    ' 1280x720 outputs and then a 2560x720 desktop.
                    Out1Res = iResMode.Substring(3)
                    Out2Res = iResMode.Substring(3)
                    Out3Res = "DISABLED"
                    Out4Res = "DISABLED"
                    Out2Enabled = True

                    Dim mySplit As String() = Out1Res.Split(CChar("x"))
                    OutputWidth = CInt(mySplit(0))
                    Dim mySplit2() As String = mySplit(1).Split(CChar("@"))
                    OutputHeight = CInt(mySplit2(0))
                    If (mySplit2(1).Contains("p")) Then
                        mySplit2(1) = mySplit2(1).Replace("p", "")
                    End If

                    If (mySplit2(1).Contains("i")) Then
                        mySplit2(1) = mySplit2(1).Replace("i", "")
                    End If

                    If (mySplit2(1).Contains(" custom AutoGenerated")) Then
                        Dim mySplit3() As String = mySplit2(1).Split(CChar(" "))
                        mySplit2(1) = mySplit3(0)
                    End If

                    OutputHz = CInt(mySplit2(1))
                    OutputResolution = OutputWidth & "x" & OutputHeight & "@" & OutputHz

                Case "HD" '2x HD 720p60

                    OutputCount = 2
                    ' Substring(6) drops "2x HD " and leaves the token, such as "1080i60".
                    ' Interlaced and progressive tokens with the same height and rate map to the
                    ' same numbers here; only OutputResolution keeps the p or i.
                    Out1Res = iResMode.Substring(6)
                    Out2Res = iResMode.Substring(6)
                    Out3Res = "DISABLED"
                    Out4Res = "DISABLED"
                    Out2Enabled = True

                    ' An unlisted token leaves OutputWidth, OutputHeight and OutputHz at their
                    ' previous values, while OutputCount and the Out*Res texts have already
                    ' changed.
                    Select Case Out1Res
                        Case "720p50"
                            OutputWidth = 1280
                            OutputHeight = 720
                            OutputHz = 50
                        Case "720p59"
                            OutputWidth = 1280
                            OutputHeight = 720
                            OutputHz = 59
                        Case "720p60"
                            OutputWidth = 1280
                            OutputHeight = 720
                            OutputHz = 60
                        Case "1080p23"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 23
                        Case "1080p24"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 24
                        Case "1080p25"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 25
                        Case "1080p29"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 29
                        Case "1080p30"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 30
                        Case "1080i50"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 50
                        Case "1080i59"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 59
                        Case "1080i60"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 60
                    End Select

                    ' Gives keys such as "HD 1080i60", which the HD cases in SetWinXP_Resolution
                    ' match.
                    OutputResolution = "HD " & Out1Res

                Case "3G" '2x 3G 1080p60

                    OutputCount = 2
                    Out1Res = iResMode.Substring(6)
                    Out2Res = iResMode.Substring(6)
                    Out3Res = "DISABLED"
                    Out4Res = "DISABLED"
                    Out2Enabled = True


                    ' The rate is stored as 59 for "1080p59". SetWinXP_Resolution turns the key
                    ' "3G 1080p59" into the named mode "1920x1080Q59.94p".
                    Select Case Out1Res
                        Case "1080p60"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 60
                        Case "1080p59"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 59
                        Case "1080p50"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 50
                    End Select

                    OutputResolution = "3G " & Out1Res

            End Select
        End If


        If (iResMode.StartsWith("4x ")) Then

            ' A 4x string that starts with neither "4x HD " nor "4x 3G " is parsed as a Quad size.
            ' For example, "4x 1920x1080@60" gives four 1920x1080 outputs.
            Dim FORMAT As String = "Quad"
            If (iResMode.StartsWith("4x HD ")) Then FORMAT = "HD"
            If (iResMode.StartsWith("4x 3G ")) Then FORMAT = "3G"

            Select Case FORMAT
                Case "Quad"
                    OutputCount = 4
                    Out1Res = iResMode.Substring(3)
                    Out2Res = iResMode.Substring(3)
                    Out3Res = iResMode.Substring(3)
                    Out4Res = iResMode.Substring(3)
                    Out2Enabled = True

                    ' Same size parse as the 1x branch, followed by two suffix trims; a malformed
                    ' size throws as it does there.
                    Dim mySplit3() As String = Out1Res.Split(CChar("x"))
                    OutputWidth = CInt(mySplit3(0))
                    Dim mySplit4() As String = mySplit3(1).Split(CChar("@"))
                    OutputHeight = CInt(mySplit4(0))
                    If (mySplit4(1).Contains("p")) Then
                        mySplit4(1) = mySplit4(1).Replace("p", "")
                    End If

                    If (mySplit4(1).Contains("i")) Then
                        mySplit4(1) = mySplit4(1).Replace("i", "")
                    End If

                    If (mySplit4(1).Contains(" custom AutoGenerated")) Then
                        Dim mySplit5() As String = mySplit4(1).Split(CChar(" "))
                        mySplit4(1) = mySplit5(0)
                    End If

                    ' Drops any remaining text after a space, so "30 extra" becomes "30". Among
                    ' the size branches, only Quad does this extra trim.
                    If (mySplit4(1).Contains(" ")) Then
                        Dim mySplit6() As String = mySplit4(1).Split(CChar(" "))
                        mySplit4(1) = mySplit6(0)
                    End If

                    OutputHz = CInt(mySplit4(1))
                    ' Uses Q in place of @, as in "1920x1080Q60", so Quad keys in
                    ' SetWinXP_Resolution differ from dual keys for the same size.
                    OutputResolution = OutputWidth & "x" & OutputHeight & "Q" & OutputHz

                Case "HD" '4x HD 720p60

                    OutputCount = 4
                    Out1Res = iResMode.Substring(6)
                    Out2Res = iResMode.Substring(6)
                    Out3Res = iResMode.Substring(6)
                    Out4Res = iResMode.Substring(6)
                    Out2Enabled = True

                    ' Accepts both the short tokens and the full "WxH@rate" names. Fractional
                    ' rates such as 59.94p are cut to 59. SetOutputMode rejects the full names, so
                    ' those cases are reached only when OutResMode is assigned directly.
                    Select Case Out1Res

                        Case "720p50"
                            OutputWidth = 1280
                            OutputHeight = 720
                            OutputHz = 50
                        Case "720p59"
                            OutputWidth = 1280
                            OutputHeight = 720
                            OutputHz = 59
                        Case "720p60"
                            OutputWidth = 1280
                            OutputHeight = 720
                            OutputHz = 60
                        Case "1080p23"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 23
                        Case "1080p24"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 24
                        Case "1080p25"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 25
                        Case "1080p29"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 29
                        Case "1080p30"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 30
                        Case "1080i50"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 50
                        Case "1080i59"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 59
                        Case "1080i60"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 60


                        Case "1280x720@50p"
                            OutputWidth = 1280
                            OutputHeight = 720
                            OutputHz = 50
                        Case "1280x720@59p"
                            OutputWidth = 1280
                            OutputHeight = 720
                            OutputHz = 59
                        Case "1280x720@60p"
                            OutputWidth = 1280
                            OutputHeight = 720
                            OutputHz = 60

                        Case "1920x1080@23p" ' "1080p23"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 23
                        Case "1920x1080@24p" ' "1080p24"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 24
                        Case "1920x1080@25p" ' "1080p25"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 25
                        Case "1920x1080@29p" ' "1080p29"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 29
                        Case "1920x1080@30p" ' "1080p30"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 30
                        Case "1920x1080@50i" ' "1080i50"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 50
                        Case "1920x1080@59i" ' "1080i59"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 59
                        Case "1920x1080@60i" ' "1080i60"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 60
                        Case "1920x1080@60p"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 60
                        Case "1920x1080@50p"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 50
                        Case "1920x1080@59.94p"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 59
                        Case "2048x1080@24p" ' "2048x1080@24p"
                            OutputWidth = 2048
                            OutputHeight = 1080
                            OutputHz = 24
                        Case "2048x1080@30p" ' "2048x1080@30p"
                            OutputWidth = 2048
                            OutputHeight = 1080
                            OutputHz = 30


                    End Select

                    OutputResolution = "HD " & Out1Res

                Case "3G" '4x 3G 1080p60

                    OutputCount = 4
                    Out1Res = iResMode.Substring(6)
                    Out2Res = iResMode.Substring(6)
                    Out3Res = iResMode.Substring(6)
                    Out4Res = iResMode.Substring(6)
                    Out2Enabled = True

                    ' Mixes short tokens and full names in the same way as the 4x HD case,
                    ' covering 1080-line rates and two 2048x1080 rates.
                    Select Case Out1Res
                        Case "1080p60"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 60
                        Case "1080p59"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 59
                        Case "1080p50"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 50
                        Case "1920x1080@60p"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 60
                        Case "1920x1080@59p"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 59
                        Case "1920x1080@59.94p"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 59
                        Case "1920x1080@50p"
                            OutputWidth = 1920
                            OutputHeight = 1080
                            OutputHz = 50
                        Case "2048x1080@24p"
                            OutputWidth = 2048
                            OutputHeight = 1080
                            OutputHz = 24
                        Case "2048x1080@30p"
                            OutputWidth = 2048
                            OutputHeight = 1080
                            OutputHz = 30

                    End Select

                    OutputResolution = "3G " & Out1Res


            End Select
        End If

        ' Outputs are laid side by side, so only the width is multiplied. "2x 1920x1080@60" gives
        ' 3840x1080, and a Quad 1920x1080 gives 7680x1080.
        Select Case OutputCount
            Case 1
                DesktopSizeWidth = OutputWidth
                DesktopSizeHeight = OutputHeight
            Case 2
                DesktopSizeWidth = 2 * OutputWidth
                DesktopSizeHeight = OutputHeight
            Case 4
                DesktopSizeWidth = 4 * OutputWidth
                DesktopSizeHeight = OutputHeight
        End Select


        ' Runs on every call, including when the prefix was unknown and no output field changed.
        ReadWriteSettings.WriteAutoStartConfig()

    End Sub

    ''' <summary>
    ''' Applies the parsed state on Windows 7 and later. Plain single and dual sizes go through
    ''' WinAPISetResolution, while broadcast dual modes and all four-output modes go to
    ''' SetWinXP_Resolution. The test pattern is hidden before each change, and the relocate timer
    ''' is started afterwards.
    ''' </summary>
    Private Function SetWin8_1Resolution(Optional ByVal showerrors As Boolean = False) As Boolean
        Dim SetOK As Boolean = True

        Select Case OutputCount
            Case 1
                MainProg.pTestPatternDisplayHide()
                ' OutputWidth here is the width of one output, not of the desktop. The fourth
                ' argument is True for one output and False for the plain dual case below.
                SetOK = WindowsDisplayResolutionAPI.WinAPISetResolution(OutputWidth, OutputHeight, OutputHz, True, showerrors)
            Case 2
                MainProg.pTestPatternDisplayHide()
                ' Broadcast dual modes go to the named HD_progressive or HD_3G modes instead of
                ' the API.
                If OutResMode.StartsWith("2x HD ") Or OutResMode.StartsWith("2x 3G ") Then
                    SetOK = SetWinXP_Resolution()
                Else
                    ' Plain dual sizes use the API on this path even when a DVI processor is
                    ' connected. The processor check exists only in SetWinXP_Resolution.
                    SetOK = WindowsDisplayResolutionAPI.WinAPISetResolution(OutputWidth, OutputHeight, OutputHz, False, showerrors)
                End If
            Case 4
                MainProg.pTestPatternDisplayHide()
                ' Every four-output key is handled by a LoadModeFromLCDMenu case in
                ' SetWinXP_Resolution, and those cases run on any Windows version.
                SetOK = SetWinXP_Resolution()
        End Select

        ' Started on every path here, including after a SetWinXP_Resolution call that has already
        ' started it.
        MainProg.t_relocate.Start()

        Return SetOK

    End Function

    ''' <summary>
    ''' Applies the parsed state either with rundll32 dtcfg commands, which run only below Windows
    ''' 7, or by loading a named mode through MainProg.OSD.qs. SetOK is never cleared, so this
    ''' returns True on every path, including keys that match no case and send nothing.
    ''' </summary>
    Private Function SetWinXP_Resolution() As Boolean
        Dim SetOK As Boolean = True

        ' Output 1 is returned to the normal single view first, so the hspan, normal or detach
        ' command that follows starts from a known view.
        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
            'reset to single view mode first
            Shell("rundll32.exe /C NvCpl.dll,dtcfg setview 1 normal", AppWinStyle.MinimizedFocus)
        End If

        ' Out2Enabled comes from GetResModes, so every 2x and 4x layout takes this branch and 1x
        ' takes the Else.
        If (Out2Enabled) Then

            If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                ' Sets the horizontal-span view before the doubled-width setmode calls in the dual
                ' cases below.
                Shell("rundll32.exe /C NvCpl.dll,dtcfg setview 1 hspan", AppWinStyle.MinimizedFocus)
            End If

            ' For dual keys "WxH@Hz", when CheckConnectDVIProcessor returns False and the version
            ' is below Windows 7, mode 1 is set to twice the width. For example, "1920x1080@60"
            ' sends setmode 1 3840 1080 32 60. With a processor, the same size plus "p" is loaded
            ' as a Dual2to2 mode. On Windows 7 and later with no processor, these cases send
            ' nothing.
            Select Case OutputResolution

                ' Each dual case repeats the same pattern. Adding a size needs the doubled width
                ' in the setmode string (1366 becomes 2732) and the "WxH@Hzp" name in the
                ' LoadModeFromLCDMenu call.
                Case "640x480@60"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 1280 480 32 60", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("640x480@60p", "Dual2to2")
                    End If
                Case "640x480@50"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 1280 480 32 50", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("640x480@50p", "Dual2to2")
                    End If

                Case "800x600@60"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 1600 600 32 60", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("800x600@60p", "Dual2to2")
                    End If

                Case "800x600@50"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 1600 600 32 50", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("800x600@50p", "Dual2to2")
                    End If

                Case "1024x768@60"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 2048 768 32 60", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1024x768@60p", "Dual2to2")
                    End If

                Case "1024x768@50"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 2048 768 32 50", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1024x768@50p", "Dual2to2")
                    End If

                Case "1280x720@60"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 2560 720 32 60", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1280x720@60p", "Dual2to2")
                    End If

                Case "1280x720@50"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 2560 720 32 50", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1280x720@50p", "Dual2to2")
                    End If

                Case "1280x1024@60"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 2560 1024 32 60", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1280x1024@60p", "Dual2to2")
                    End If

                Case "1280x1024@50"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 2560 1024 32 50", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1280x1024@50p", "Dual2to2")
                    End If

                Case "1360x768@60"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 2720 768 32 60", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1360x768@60p", "Dual2to2")
                    End If

                Case "1360x768@50"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 2720 768 32 50", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1360x768@50p", "Dual2to2")
                    End If

                Case "1366x768@60"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 2732 768 32 60", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1366x768@60p", "Dual2to2")
                    End If

                Case "1366x768@50"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 2732 768 32 50", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1366x768@50p", "Dual2to2")
                    End If

                Case "1400x1050@60"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 2800 1050 32 60", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1400x1050@60p", "Dual2to2")
                    End If

                Case "1400x1050@50"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 2800 1050 32 50", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1400x1050@50p", "Dual2to2")
                    End If


                Case "1600x1200@60"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 3200 1200 32 60", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1600x1200@60p", "Dual2to2")
                    End If

                Case "1600x1200@50"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 3200 1200 32 50", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1600x1200@50p", "Dual2to2")
                    End If

                Case "1680x1050@60"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 3360 1050 32 60", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1680x1050@60p", "Dual2to2")
                    End If

                Case "1680x1050@50"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 3360 1050 32 50", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1680x1050@50p", "Dual2to2")
                    End If


                Case "1920x1080@60"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 3840 1080 32 60", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080@60p", "Dual2to2")
                    End If

                Case "1920x1080@50"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 3840 1080 32 50", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080@50p", "Dual2to2")
                    End If

                Case "1920x1200@60"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 3840 1200 32 60", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1200@60p", "Dual2to2")
                    End If

                Case "1920x1200@50"
                    If Not LCD_coousb.CheckConnectDVIProcessor() Then
                        If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                            Shell("rundll32.exe /C NvCpl.dll,dtcfg setmode 1 3840 1200 32 50", AppWinStyle.MinimizedFocus)
                        End If
                    Else
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1200@50p", "Dual2to2")
                    End If

                ' Broadcast keys come from the HD and 3G branches of GetResModes. OutputCount
                ' picks the two-output profile or the QUAD profile, and the token rates 59, 29 and
                ' 23 are sent as 59.94, 29.97 and 23.98.
                Case "3G 1080p60"
                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q60p", "HD_3G")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q60p", "QUAD_3G_progressive")
                    End If

                Case "3G 1080p59"
                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q59.94p", "HD_3G")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q59.94p", "QUAD_3G_progressive")
                    End If


                Case "3G 1080p50"
                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q50p", "HD_3G")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q50p", "QUAD_3G_progressive")
                    End If


                ' Interlaced HD tokens pass the same profile names as progressive ones. The
                ' interlace appears only in the mode string suffix, as in "1920x1080Q60i".
                Case "HD 1080i60"

                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q60i", "HD_progressive")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q60i", "QUAD_HD_progressive")
                    End If

                Case "HD 1080i59"

                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q59.94i", "HD_progressive")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q59.94i", "QUAD_HD_progressive")
                    End If

                Case "HD 1080i50"

                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q50i", "HD_progressive")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q50i", "QUAD_HD_progressive")
                    End If


                Case "HD 1080p30"

                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q30p", "HD_progressive")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q30p", "QUAD_HD_progressive")
                    End If

                Case "HD 1080p29"

                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q29.97p", "HD_progressive")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q29.97p", "QUAD_HD_progressive")
                    End If

                Case "HD 1080p25"

                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q25p", "HD_progressive")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q25p", "QUAD_HD_progressive")
                    End If

                Case "HD 1080p24"

                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q24p", "HD_progressive")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q24p", "QUAD_HD_progressive")
                    End If

                Case "HD 1080p23"

                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q23.98p", "HD_progressive")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q23.98p", "QUAD_HD_progressive")
                    End If

                Case "HD 720p60"

                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1280x720Q60p", "HD_progressive")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1280x720Q60p", "QUAD_HD_progressive")
                    End If

                Case "HD 720p59"

                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1280x720Q59.94p", "HD_progressive")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1280x720Q59.94p", "QUAD_HD_progressive")
                    End If

                Case "HD 720p50"

                    If OutputCount = 2 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1280x720Q50p", "HD_progressive")
                    End If
                    If OutputCount = 4 Then
                        MainProg.OSD.qs.LoadModeFromLCDMenu("1280x720Q50p", "QUAD_HD_progressive")
                    End If

                Case "SD NTSC"

                Case "SD PAL"

                ' Quad keys "WxHQHz" come from GetResModes. Sizes up to 1280x720 load a
                ' Quad2to4SingleLink mode, and 1280x1024 and larger load Quad2to4DualLink. None of
                ' these cases checks the DVI processor or the Windows version.
                Case "640x480Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("640x480Q60p", "Quad2to4SingleLink")
                Case "640x480Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("640x480Q50p", "Quad2to4SingleLink")

                Case "800x600Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("800x600Q60p", "Quad2to4SingleLink")
                Case "800x600Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("800x600Q50p", "Quad2to4SingleLink")

                Case "1024x768Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1024x768Q60p", "Quad2to4SingleLink")
                Case "1024x768Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1024x768Q50p", "Quad2to4SingleLink")

                Case "1280x720Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1280x720Q60p", "Quad2to4SingleLink")
                ' 1280x720 is the only Quad size with a 59 key, sent as 59.94p. Other Quad rates
                ' besides 60 and 50 match no case and send nothing.
                Case "1280x720Q59"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1280x720Q59.94p", "Quad2to4SingleLink")
                Case "1280x720Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1280x720Q50p", "Quad2to4SingleLink")

                Case "1280x1024Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1280x1024Q60p", "Quad2to4DualLink")
                Case "1280x1024Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1280x1024Q50p", "Quad2to4DualLink")

                Case "1360x768Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1360x768Q60p", "Quad2to4DualLink")
                Case "1360x768Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1360x768Q50p", "Quad2to4DualLink")

                Case "1366x768Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1366x768Q60p", "Quad2to4DualLink")
                Case "1366x768Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1366x768Q50p", "Quad2to4DualLink")

                Case "1400x1050Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1400x1050Q60p", "Quad2to4DualLink")
                Case "1400x1050Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1400x1050Q50p", "Quad2to4DualLink")

                Case "1600x1200Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1600x1200Q60p", "Quad2to4DualLink")
                Case "1600x1200Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1600x1200Q50p", "Quad2to4DualLink")

                Case "1680x1050Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1680x1050Q60p", "Quad2to4DualLink")
                Case "1680x1050Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1680x1050Q50p", "Quad2to4DualLink")

                Case "1920x1080Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q60p", "Quad2to4DualLink")
                Case "1920x1080Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1080Q50p", "Quad2to4DualLink")

                Case "1920x1200Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1200Q60p", "Quad2to4DualLink")
                Case "1920x1200Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("1920x1200Q50p", "Quad2to4DualLink")

                    '2048x1080Q60p
                Case "2048x1080Q60"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("2048x1080Q60p", "Quad2to4DualLink")
                Case "2048x1080Q50"
                    MainProg.OSD.qs.LoadModeFromLCDMenu("2048x1080Q50p", "Quad2to4DualLink")

            End Select

        Else
            ' When the second output is off and the version is below Windows 7, DualOutputMode
            ' keeps output 2 attached in the normal view; otherwise output 2 is detached. On later
            ' versions this branch does nothing, and output 1's size is not set here.
            If (DualOutputMode) Then
                If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                    Shell("rundll32.exe /C NvCpl.dll,dtcfg setview 1 normal", AppWinStyle.MinimizedFocus)
                End If
            Else
                If (MainProg.WindowsVersion < MainProg.WindowsVersions.Win7) Then
                    Shell("rundll32.exe /C NvCpl.dll,dtcfg detach 2", AppWinStyle.MinimizedFocus)
                End If
            End If
        End If

        ' Also started when no case matched and nothing was sent.
        MainProg.t_relocate.Start()
        Return SetOK

    End Function

    Sub getDisplayInfo()


    End Sub

    ''' <summary>
    ''' Tries the control panel executable under Program Files, then under the non-x86 Program
    ''' Files, then a Windows display settings page on WinXP or Win7. On other versions where
    ''' neither file exists, nothing opens.
    ''' </summary>
    Sub OpenNvidiaControlPanel()

        ' A 32-bit process on 64-bit Windows gets the "Program Files (x86)" folder from
        ' SpecialFolder.ProgramFiles, so this first path can miss a 64-bit install.
        Dim ControlPanelPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\nvidia corporation\control panel client\nvcplui.exe"

        ' Launch errors are swallowed. Once a file exists, a failed launch does not move on to the
        ' fallbacks.
        If File.Exists(ControlPanelPath) Then
            Try
                System.Diagnostics.Process.Start(ControlPanelPath)
            Catch ex As Exception

            End Try
        Else
            'dodgy patch for win8.1
            Dim ControlPanelPath2 As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            ' Removing " (x86)" points at the 64-bit Program Files. Without that suffix the
            ' variable stays the bare folder, File.Exists returns False for a directory, and the
            ' version fallbacks run.
            If (ControlPanelPath2.Contains(" (x86)")) Then
                ControlPanelPath2 = ControlPanelPath2.Replace(" (x86)", "")
                ControlPanelPath2 = ControlPanelPath2 & "\nvidia corporation\control panel client\nvcplui.exe"
            End If


            If File.Exists(ControlPanelPath2) Then
                Try
                    System.Diagnostics.Process.Start(ControlPanelPath2)
                Catch ex As Exception

                End Try

            ElseIf (MainProg.WindowsVersion = MainProg.WindowsVersions.WinXP) Then
                Try
                    ' On WinXP, opens the Display control panel item through shell32's
                    ' Control_RunDLL entry point.
                    System.Diagnostics.Process.Start("rundll32.exe", "shell32.dll, Control_RunDLL desk.cpl, , 3")
                Catch ex As Exception

                End Try

            ElseIf (MainProg.WindowsVersion = MainProg.WindowsVersions.Win7) Then
                Try
                    ' On Win7, opens the display settings page of desk.cpl through control.exe.
                    System.Diagnostics.Process.Start("control.exe", "desk.cpl,Settings,@Settings")
                Catch ex As Exception

                End Try
            End If


        End If

    End Sub

    ''' <summary>
    ''' Replaces the CustomDisplay binary value under the registry key of \Device\Video0 with bytes
    ''' read from a file. Returns True only when the new value was written. Opening HKLM keys for
    ''' writing needs write rights; without them the open throws and the result is False.
    ''' </summary>
    Function RegisterCustomModeWin81(ByVal filename As String) As Boolean
        Try
            Dim videoDeviceMap As RegistryKey
            ' DEVICEMAP\VIDEO maps video device names to kernel registry paths. A missing
            ' "\Device\Video0" value or a path shorter than expected throws, and the outer Catch
            ' returns False.
            videoDeviceMap = Registry.LocalMachine.OpenSubKey("HARDWARE\DEVICEMAP\VIDEO", True)
            Dim video0Entry As String = CStr(videoDeviceMap.GetValue("\Device\Video0"))
            ' The value starts with "\Registry\Machine\System". Substring(24) drops exactly those
            ' 24 characters, and prefixing "SYSTEM" reopens the same key relative to HKLM, such as
            ' SYSTEM\CurrentControlSet\Control\Video\{...}\0000.
            Dim pathString As String = video0Entry.Substring(24)
            Dim MainKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SYSTEM" & pathString, True)
            ' The old value is deleted first, and a missing value is ignored. It stays deleted
            ' even when filename is empty or reading the new file fails below.
            Try
                MainKey.DeleteValue("CustomDisplay")
            Catch ex As Exception

            End Try

            Try
                If filename <> "" Then
                    ' Only the first line is read. Comma-separated hex bytes such as "0A,FF,10"
                    ' become {10, 255, 16}. A field above FF overflows CByte, and a blank or
                    ' non-hex field fails Integer.Parse; either way the result is False and
                    ' nothing is written.
                    Dim myFile As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(filename)
                    Dim myLine As String = myFile.ReadLine()
                    Dim mybytes As String() = myLine.Split(CChar(","))
                    Dim myByteValues(mybytes.Length - 1) As Byte
                    For i As Integer = 0 To myByteValues.Length - 1
                        myByteValues(i) = CByte(Integer.Parse(mybytes(i), Globalization.NumberStyles.HexNumber))
                    Next
                    myFile.Close()
                    ' A Byte array passed to SetValue is stored as REG_BINARY.
                    MainKey.SetValue("CustomDisplay", myByteValues)
                Else
                    ' With an empty filename this acts as a delete of the old value that still
                    ' returns False.
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function
    ''' <summary>
    ''' Removes CustomDisplay from the same device key. Returns False when the key cannot be opened,
    ''' or when the value is absent, because DeleteValue without the throw flag raises in that case.
    ''' </summary>
    Function DeleteRegistryCustomModeWin81() As Boolean
        Try
            Dim videoDeviceMap As RegistryKey
            videoDeviceMap = Registry.LocalMachine.OpenSubKey("HARDWARE\DEVICEMAP\VIDEO", True)
            Dim video0Entry As String = CStr(videoDeviceMap.GetValue("\Device\Video0"))
            Dim pathString As String = video0Entry.Substring(24)
            Dim MainKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SYSTEM" & pathString, True)
            MainKey.DeleteValue("CustomDisplay")
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Same steps as RegisterCustomModeWin81, but on the CUST_MODE value. The two values are
    ''' separate, so writing one leaves the other as it was.
    ''' </summary>
    Function RegisterCustomMode(ByVal filename As String) As Boolean

        Try
            Dim videoDeviceMap As RegistryKey

            videoDeviceMap = Registry.LocalMachine.OpenSubKey("HARDWARE\DEVICEMAP\VIDEO", True)
            Dim video0Entry As String = CStr(videoDeviceMap.GetValue("\Device\Video0"))
            Dim pathString As String = video0Entry.Substring(24)

            Dim MainKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SYSTEM" & pathString, True)

            Try
                ' A missing CUST_MODE is ignored here, whereas DeleteRegistryCustomMode returns
                ' False for it.
                MainKey.DeleteValue("CUST_MODE")
            Catch ex As Exception

            End Try


            Try

                If filename <> "" Then


                    Dim myFile As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(filename)
                    Dim myLine As String = myFile.ReadLine()

                    ' Same input format as CustomDisplay: one line of comma-separated hex, so
                    ' "00,7F" gives {0, 127}. HexNumber allows spaces around a field but not a 0x
                    ' prefix. An empty file makes ReadLine return Nothing, and Split then throws
                    ' into the Catch.
                    Dim mybytes As String() = myLine.Split(CChar(","))

                    ' The array is sized to the field count, so a trailing comma adds an empty
                    ' field that fails parsing and returns False.
                    Dim myByteValues(mybytes.Length - 1) As Byte

                    For i As Integer = 0 To myByteValues.Length - 1
                        myByteValues(i) = CByte(Integer.Parse(mybytes(i), Globalization.NumberStyles.HexNumber))
                    Next

                    myFile.Close()

                    MainKey.SetValue("CUST_MODE", myByteValues)

                Else
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function
    ''' <summary>
    ''' Returns True only if CUST_MODE existed in the device key and was removed.
    ''' </summary>
    Function DeleteRegistryCustomMode() As Boolean
        Try


            Dim videoDeviceMap As RegistryKey
            videoDeviceMap = Registry.LocalMachine.OpenSubKey("HARDWARE\DEVICEMAP\VIDEO", True)
            Dim video0Entry As String = CStr(videoDeviceMap.GetValue("\Device\Video0"))
            Dim pathString As String = video0Entry.Substring(24)
            Dim MainKey As RegistryKey = Registry.LocalMachine.OpenSubKey("SYSTEM" & pathString, True)

            ' Throws when CUST_MODE is absent, so calling this twice in a row returns True and
            ' then False.
            MainKey.DeleteValue("CUST_MODE")

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

End Module
