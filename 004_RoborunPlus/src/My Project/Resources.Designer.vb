Namespace My.Resources

    ' The program's images, read from Resources.resx and LedResources.resx.

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("RoborunPlus.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Plus16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Plus16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Minus16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Minus16", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module LedResources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("RoborunPlus.LedResources", GetType(LedResources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Red() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Red", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Black() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Black", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Green() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Green", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
