Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("PentaChrome.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property moa3() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("moa3", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Earth() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Earth", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Fire() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fire", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Ice() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ice", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hell() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Hell", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Corrupt() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Corrupt", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Zoom() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Zoom", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rgbg() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("rgbg", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property r() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("r", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property g() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("g", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property b() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gear_wheel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gear_wheel", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Close() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pent() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pent", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
