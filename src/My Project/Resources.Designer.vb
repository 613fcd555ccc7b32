Namespace My.Resources

    'The images and icon of Resources.resx, read through one ResourceManager.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("uBattery.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property favicon() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("favicon"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property power_supply() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("power_supply"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_help_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_help_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property power() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("power"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property current() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("current"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flow"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property time() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("time"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property temperature() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("temperature"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_down_16__1_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_down_16__1_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_up_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_up_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_chevron_up_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_chevron_up_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property nic() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nic"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
