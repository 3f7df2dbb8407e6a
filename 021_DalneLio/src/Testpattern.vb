Imports Sellaza.Testpattern

''' <summary>
''' Test patterns of the desktop background: each pattern is rendered once per resolution by
''' Sellaza.Testpattern's PatternGenerator into Testpattern\&lt;TestPatternPath&gt; beside the
''' program (TestPatternPath is "WxH/"). On Windows 8.1 MainProg.pTestPatternDisplay shows it; on
''' the other systems it becomes the desktop wallpaper.
''' </summary>
Module Testpattern
    Public TestPatternPath As String = ""

    Private Const SPI_SETDESKWALLPAPER As UInteger = 20
    Private Const SPIF_UPDATEINIFILE As UInteger = 1
    Private Const SPIF_SENDCHANGE As UInteger = 2

    ''' <summary>
    ''' True when TestPatternPath names a usable resolution ("WxH/" with both above zero).
    ''' </summary>
    Public Function checkresolution() As Boolean
        Dim size As Size
        Return TryGetSize(size)
    End Function

    Private Function TryGetSize(ByRef size As Size) As Boolean
        Dim wh() As String = TestPatternPath.TrimEnd("/"c).Split("x"c)
        Dim w, h As Integer
        If wh.Length <> 2 OrElse Not Integer.TryParse(wh(0), w) OrElse Not Integer.TryParse(wh(1), h) OrElse w <= 0 OrElse h <= 0 Then Return False
        size = New Size(w, h)
        Return True
    End Function

    ''' <summary>
    ''' The patterns of the ids 0 to 7 of Status.setbackground.
    ''' </summary>
    Public ReadOnly Kinds() As PatternKind = {PatternKind.PixelRasterHigh, PatternKind.Calibrate, PatternKind.Geometry, PatternKind.Phase, PatternKind.ColorBars, PatternKind.ColorGradients, PatternKind.Grayscale, PatternKind.DesktopLogo}

    Private Sub ShowPattern(ByVal kind As PatternKind)
        Dim file As String = RenderPattern(kind)
        If file <> "" Then ShowFile(file)
    End Sub

    ''' <summary>
    ''' Windows 8.1 (as MainProg.pTestPatternDisplayShow checks it) shows the file in the pattern
    ''' window; the other systems set it as the desktop wallpaper ("" removes the wallpaper).
    ''' </summary>
    Private Sub ShowFile(ByVal file As String)
        If UDPSender.OSstr = UDPSender.eOS.Win81 Then
            MainProg.pTestPatternDisplay.SwitchPattern(file)
        Else
            NativeMethods.SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, file, SPIF_UPDATEINIFILE Or SPIF_SENDCHANGE)
        End If
    End Sub

    ''' <summary>
    ''' Renders the pattern into its file at the TestPatternPath resolution unless it is there
    ''' already; returns the file, or "" without a usable resolution.
    ''' </summary>
    Public Function RenderPattern(ByVal kind As PatternKind) As String
        Dim size As Size
        If Not TryGetSize(size) Then Return ""
        Dim file As String = IO.Path.Combine(Application.StartupPath, "Testpattern", TestPatternPath & kind.ToString & ".png")
        Try
            If Not IO.File.Exists(file) Then
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
                Using bmp As Bitmap = PatternGenerator.Generate(size.Width, size.Height, kind)
                    bmp.Save(file, Imaging.ImageFormat.Png)
                End Using
            End If
        Catch ex As Exception
        End Try
        Return file
    End Function

    ''' <summary>
    ''' The pattern window draws black; elsewhere the rendered Black pattern is the wallpaper (once
    ''' TestPatternPath names a resolution).
    ''' </summary>
    Public Sub createpatternBlack()
        If UDPSender.OSstr = UDPSender.eOS.Win81 Then
            MainProg.pTestPatternDisplay.SwitchPattern("BLACK")
        Else
            ShowPattern(PatternKind.Black)
        End If
    End Sub

    Public Sub createpattern_PixelRasterHigh()
        ShowPattern(PatternKind.PixelRasterHigh)
    End Sub

    Public Sub createpattern_Calibrate()
        ShowPattern(PatternKind.Calibrate)
    End Sub

    Public Sub createpattern_Geometry()
        ShowPattern(PatternKind.Geometry)
    End Sub

    Public Sub createpattern_Phase()
        ShowPattern(PatternKind.Phase)
    End Sub

    Public Sub createpattern_ColourBars()
        ShowPattern(PatternKind.ColorBars)
    End Sub

    Public Sub createpattern_Gradients()
        ShowPattern(PatternKind.ColorGradients)
    End Sub

    Public Sub createpattern_Grayscale()
        ShowPattern(PatternKind.Grayscale)
    End Sub

    Public Sub createpattern_Logo()
        ShowPattern(PatternKind.DesktopLogo)
    End Sub

    ''' <summary>
    ''' No pattern: the window shows its plain background colour, the desktop has no wallpaper.
    ''' </summary>
    Public Sub createpattern0()
        ShowFile("")
    End Sub

    Public Sub createpattern9()
        ShowPattern(PatternKind.Black)
    End Sub

End Module
