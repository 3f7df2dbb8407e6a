Namespace My.Resources

    ''' <summary>
    ''' The images of My Project\Resources.resx (embedded as Sellaza.DisplayConfig.Resources).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Sellaza.DisplayConfig.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property output_einzeln() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("output_einzeln", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property output_einzeln_grau() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("output_einzeln_grau", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property display_nc() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("display_nc", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property display_c() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("display_c", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property display_c_edid() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("display_c_edid", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property display_nc_edid() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("display_nc_edid", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ReturnValue() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ReturnValue", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property displayconfiguration() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("displayconfiguration", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property refresh_16xLG() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("refresh_16xLG", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property grafikkarte_0() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("grafikkarte_0", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
