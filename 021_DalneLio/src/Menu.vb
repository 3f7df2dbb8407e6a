Imports System.Linq
Imports Sellaza.OledDalneLio.Pages
Imports Sellaza.OledDalneLio.Pages.PageManagers
Imports Sellaza.PBDisplay
Imports Sellaza.PBDisplay.Enums

''' <summary>
''' The front-panel LCD menu (200x64): the pages of Sellaza.OledDalneLio, built by
''' Sellaza.PBDisplay.CreatePages over a SystemConfigProvider. LCD_coousb owns the panel: its
''' encoder calls BrowseMenu, and it sends LCDimage to the panel.
''' </summary>
Module Menu
    Private Const ScreenMode As Integer = 1

    Public LCDimage As Bitmap = New Bitmap(200, 64)

    Public btn1State As Boolean
    Public btn2State As Boolean
    Public btn3State As Boolean
    Public btn4State As Boolean
    Public btnENCState As Boolean
    ''' <summary>The encoder's count; BrowseMenu steps by its change.</summary>
    Public ENCvalue As Integer
    ''' <summary>Main menu entry shown (1 based), 0 while the status page is shown.</summary>
    Public MMid As Integer
    ''' <summary>1 while a page below the main menu is shown, else 0.</summary>
    Public SM1id As Integer

    ''' <summary>
    ''' The output modes the OUTPUT page offers, in Nvidia.SetOutputMode's form: single outputs
    ''' (MOSAIC spans them over two), the quad DVI processor's modes and the SDI processor's.
    ''' </summary>
    Public ResolutionDual As String() = (From size In {"640x480", "800x600", "1024x768", "1280x720", "1280x1024", "1360x768", "1366x768", "1400x1050", "1600x1200", "1680x1050", "1920x1080", "1920x1200"}
                                         From rate In {"60", "50"} Select "1x " & size & "@" & rate & "p").ToArray()
    Public ResolutionQuadDVI As String() = (From size In {"640x480", "800x600", "1024x768", "1280x720", "1280x1024", "1360x768", "1366x768", "1400x1050", "1600x1200", "1680x1050", "1920x1080", "1920x1200", "2048x1080"}
                                            From rate In {"60", "50"} Select "4x " & size & "@" & rate & "p").ToArray()
    Public ResolutionQuadSDI As String() = {"4x HD 720p50", "4x HD 720p59", "4x HD 720p60", "4x HD 1080p23", "4x HD 1080p24", "4x HD 1080p25", "4x HD 1080p29", "4x HD 1080p30",
                                            "4x HD 1080i50", "4x HD 1080i59", "4x HD 1080i60", "4x 3G 1080p50", "4x 3G 1080p59", "4x 3G 1080p60"}
    Public Resolution As String() = ResolutionDual

    ''' <summary>Root folder of the PB versions (AutoStart.ini RootLocation).</summary>
    Public cooluxlocation As String = ""
    Public WD_location As String = ""
    ''' <summary>Folders under the root, as the last GetVersions / WD_GetVersions found them.</summary>
    Public VersionRoot As String() = {}
    Public WD_VersionRoot As String() = {}
    Public isWindowsUnlocked As Boolean

    Private _pages As PageManager
    Private _lastENCvalue As Integer

    ''' <summary>The menu pages over their provider, made on first use.</summary>
    Friend ReadOnly Property Pages As PageManager
        Get
            If _pages Is Nothing Then CreatePageDictionary()
            Return _pages
        End Get
    End Property

    ''' <summary>
    ''' The pages of the main menu, keyed as CreatePages' callbacks find them; the DISPLAY page
    ''' sets the panel through the provider, since LCD_coousb owns the panel.
    ''' </summary>
    Private Sub CreatePageDictionary()
        Dim provider As New SystemConfigProvider()
        _pages = New PageManager()
        Dim create As New CreatePages()
        Dim backToMainMenu As Func(Of Boolean) = Function() _pages.SetFocusedPage(PageListEnum.MainMenuPage.ToString())
        _pages.AddPages(PageListEnum.MainMenuPage.ToString(), create.CreateMainMenuPage(_pages, ScreenMode))
        _pages.AddPages(PageListEnum.StatusPage.ToString(), create.CreateStatusPage(provider, _pages, ScreenMode))
        _pages.AddPages(PageListEnum.NetworkMenuPage.ToString(), create.CreateNetworkManager(provider, _pages, ScreenMode))
        _pages.AddPages(PageListEnum.PlayBackMenuPage.ToString(), create.CreatePlaybackPage(provider, _pages, ScreenMode))
        _pages.AddPages(PageListEnum.OutputMenuPage.ToString(), create.CreateOutPutManager(provider, _pages, ScreenMode))
        _pages.AddPages(PageListEnum.ModeMenuPage.ToString(), create.CreateModeManager(provider, _pages, ScreenMode))
        _pages.AddPages(PageListEnum.PatternPage.ToString(), create.CreatePatternPage(provider, ScreenMode, _pages))
        _pages.AddPages(PageListEnum.RestartPage.ToString(), create.CreateRestartMenuPage(provider, _pages, ScreenMode))
        _pages.AddPages(PageListEnum.DisplayPage.ToString(), New DisplayPage(provider, ScreenMode, "DISPLAY", "BRIGHTNESS", backToMainMenu, AddressOf provider.SetDisplaySettings))
        _pages.FocusedPage = _pages.GetPage(PageListEnum.StatusPage.ToString())
    End Sub

    Private Sub Paint()
        LCDimage = Pages.FocusedPage.Paint()
    End Sub

    ''' <summary>Shows the status page: the menu starts from there again.</summary>
    Public Sub DrawStatus()
        Dim statusPage = PageListEnum.StatusPage.ToString()
        If Pages.FocusedPage IsNot Pages.GetPage(statusPage) Then Pages.SetFocusedPage(statusPage)
        MMid = 0
        SM1id = 0
        Paint()
    End Sub

    ''' <summary>
    ''' One menu step: a push (btnENCState, cleared here) presses the focused control, otherwise
    ''' the change of the encoder count since the last step moves the focus by that many detents.
    ''' </summary>
    Public Sub BrowseMenu(ByVal enc As Integer, ByVal push As Boolean)
        If push Then
            btnENCState = False
            Pages.Press()
        Else
            Dim delta = enc - _lastENCvalue
            While delta > 0 AndAlso Pages.RightNavigation()
                delta -= 1
            End While
            While delta < 0 AndAlso Pages.LeftNavigation()
                delta += 1
            End While
        End If
        _lastENCvalue = enc
        Dim focused = Pages.FocusedPage
        If focused Is Pages.GetPage(PageListEnum.StatusPage.ToString()) Then
            MMid = 0
            SM1id = 0
        ElseIf focused Is Pages.GetPage(PageListEnum.MainMenuPage.ToString()) Then
            MMid = focused.FocusIndex + 1
            SM1id = 0
        Else
            SM1id = 1
        End If
        Paint()
    End Sub

    Public Sub DrawSellazaLogo()
        LCDimage = New Bitmap(My.Resources.sellaza_logo, 200, 64)
    End Sub

    Public Sub DrawShutdownLogo()
        LCDimage = New Bitmap(My.Resources.system_shutdown, 200, 64)
    End Sub

    Public Sub DrawSystemBoot()
        LCDimage = New Bitmap(My.Resources.SystemBoot, 200, 64)
    End Sub

    ''' <summary>The folders under root (the installed PB versions); none if root is missing.</summary>
    Public Sub GetVersions(ByVal root As String)
        VersionRoot = Folders(root)
    End Sub

    ''' <summary>The folders under root for the widget designer's versions.</summary>
    Public Sub WD_GetVersions(ByVal root As String)
        WD_VersionRoot = Folders(root)
    End Sub

    Private Function Folders(ByVal root As String) As String()
        Try
            Return IO.Directory.GetDirectories(root)
        Catch ex As Exception
            Return New String() {}
        End Try
    End Function
End Module
