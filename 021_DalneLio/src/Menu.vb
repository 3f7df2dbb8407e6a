''' <summary>
''' The front-panel LCD menu (200x64): the pages of Sellaza.OledDalneLio, built by
''' Sellaza.PBDisplay.CreatePages over the SystemConfigProvider. LCD_coousb owns the panel: it
''' feeds the keys and encoder in and sends LCDimage out.
''' </summary>
Module Menu
    Public LCDimage As Bitmap = New Bitmap(200, 64)

    Public btn1State As Boolean
    Public btn2State As Boolean
    Public btn3State As Boolean
    Public btn4State As Boolean
    Public btnENCState As Boolean
    Public ENCvalue As Integer
    ''' <summary>Main menu id: 0 while the status page is shown.</summary>
    Public MMid As Integer
    ''' <summary>Sub menu id: 0 while no sub page of a main menu entry is shown.</summary>
    Public SM1id As Integer

    ''' <summary>The output modes the menu offers; MainProg and the OSD pick one of the lists.</summary>
    Public Resolution As String() = {}
    Public ResolutionDual As String() = {}
    Public ResolutionQuadDVI As String() = {}
    Public ResolutionQuadSDI As String() = {}

    Public cooluxlocation As String = ""
    Public WD_location As String = ""
    Public VersionRoot As String() = {}
    Public WD_VersionRoot As String() = {}
    Public isWindowsUnlocked As Boolean

    Public Sub DrawStatus()
    End Sub

    Public Sub DrawSellazaLogo()
    End Sub

    Public Sub DrawShutdownLogo()
    End Sub

    Public Sub DrawSystemBoot()
    End Sub

    Public Sub BrowseMenu(ByVal enc As Integer, ByVal push As Boolean)
    End Sub

    Public Sub GetVersions(ByVal root As String)
    End Sub

    Public Sub WD_GetVersions(ByVal root As String)
    End Sub
End Module
