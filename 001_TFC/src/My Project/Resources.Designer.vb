Namespace My.Resources

    'Clase de recursos fuertemente tipados para las imágenes de los formularios.
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("TFC.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property imagen() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imagen", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Attach_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Attach_icon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property impresora() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("impresora", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _1385328371_accepted_48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("1385328371_accepted_48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Button_Close_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Button_Close_icon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
