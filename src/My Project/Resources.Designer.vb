' The project's images. Every one is a blank placeholder (Resources/blank.png) until the real art is drawn.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Friend ReadOnly Property ResourceManager As New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property tsslogo As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tsslogo"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo64 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("logo64"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property facebook32 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("facebook32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property twitter_32 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("twitter_32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property menu32 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("menu32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property themes32 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("themes32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lang32 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lang32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property win16 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("win16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property chrome16 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("chrome16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property edge16 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("edge16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ff16 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ff16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property trace16 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("trace16"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
