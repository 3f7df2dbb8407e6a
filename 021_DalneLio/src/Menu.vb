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
    Public ResolutionDual As String() = {"1x 640x480@60p", "1x 640x480@50p", "1x 800x600@60p", "1x 800x600@50p", "1x 1024x768@60p", "1x 1024x768@50p",
                                          "1x 1280x720@60p", "1x 1280x720@50p", "1x 1280x1024@60p", "1x 1280x1024@50p", "1x 1360x768@60p",
                                          "1x 1360x768@50p", "1x 1366x768@60p", "1x 1366x768@50p", "1x 1400x1050@60p", "1x 1400x1050@50p",
                                          "1x 1600x1200@60p", "1x 1600x1200@50p", "1x 1680x1050@60p", "1x 1680x1050@50p", "1x 1920x1080@60p",
                                          "1x 1920x1080@50p", "1x 1920x1200@60p", "1x 1920x1200@50p"}
    Public ResolutionQuadDVI As String() = {"4x 640x480@60p", "4x 640x480@50p", "4x 800x600@60p", "4x 800x600@50p", "4x 1024x768@60p",
                                             "4x 1024x768@50p", "4x 1280x720@60p", "4x 1280x720@50p", "4x 1280x1024@60p", "4x 1280x1024@50p",
                                             "4x 1360x768@60p", "4x 1360x768@50p", "4x 1366x768@60p", "4x 1366x768@50p", "4x 1400x1050@60p",
                                             "4x 1400x1050@50p", "4x 1600x1200@60p", "4x 1600x1200@50p", "4x 1680x1050@60p", "4x 1680x1050@50p",
                                             "4x 1920x1080@60p", "4x 1920x1080@50p", "4x 1920x1200@60p", "4x 1920x1200@50p", "4x 2048x1080@60p",
                                             "4x 2048x1080@50p"}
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

    Private m_Pages As Sellaza.OledDalneLio.Pages.PageManagers.PageManager
    Private m_LastENCvalue As Integer

    ''' <summary>The menu pages over their provider, made on first use.</summary>
    Friend ReadOnly Property Pages As Sellaza.OledDalneLio.Pages.PageManagers.PageManager
        Get
            If m_Pages Is Nothing Then CreatePageDictionary()
            Return m_Pages
        End Get
    End Property

    ''' <summary>
    ''' The pages of the main menu, keyed as CreatePages' callbacks find them; the DISPLAY page
    ''' sets the panel through the provider, since LCD_coousb owns the panel.
    ''' </summary>
    Private Sub CreatePageDictionary()
        Dim provider As New SystemConfigProvider()
        m_Pages = New Sellaza.OledDalneLio.Pages.PageManagers.PageManager()
        Dim create As New Sellaza.PBDisplay.CreatePages()
        Dim backToMainMenu As Func(Of Boolean) = Function() m_Pages.SetFocusedPage(PageListEnum.MainMenuPage.ToString())
        m_Pages.AddPages(PageListEnum.MainMenuPage.ToString(), create.CreateMainMenuPage(m_Pages, ScreenMode))
        m_Pages.AddPages(PageListEnum.StatusPage.ToString(), create.CreateStatusPage(provider, m_Pages, ScreenMode))
        m_Pages.AddPages(PageListEnum.NetworkMenuPage.ToString(), create.CreateNetworkManager(provider, m_Pages, ScreenMode))
        m_Pages.AddPages(PageListEnum.PlayBackMenuPage.ToString(), create.CreatePlaybackPage(provider, m_Pages, ScreenMode))
        m_Pages.AddPages(PageListEnum.OutputMenuPage.ToString(), create.CreateOutPutManager(provider, m_Pages, ScreenMode))
        m_Pages.AddPages(PageListEnum.ModeMenuPage.ToString(), create.CreateModeManager(provider, m_Pages, ScreenMode))
        m_Pages.AddPages(PageListEnum.PatternPage.ToString(), create.CreatePatternPage(provider, ScreenMode, m_Pages))
        m_Pages.AddPages(PageListEnum.RestartPage.ToString(), create.CreateRestartMenuPage(provider, m_Pages, ScreenMode))
        m_Pages.AddPages(PageListEnum.DisplayPage.ToString(), New Sellaza.OledDalneLio.Pages.DisplayPage(provider, ScreenMode, "DISPLAY", "BRIGHTNESS", backToMainMenu, AddressOf provider.SetDisplaySettings))
        m_Pages.FocusedPage = m_Pages.GetPage(PageListEnum.StatusPage.ToString())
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
            Dim delta = enc - m_LastENCvalue
            While delta > 0 AndAlso Pages.RightNavigation()
                delta -= 1
            End While
            While delta < 0 AndAlso Pages.LeftNavigation()
                delta += 1
            End While
        End If
        m_LastENCvalue = enc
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
