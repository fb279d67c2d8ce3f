Namespace My.Resources
    ''' <summary>
    ''' 强类型资源类，读取 Res_PrirezoTitleBar.resx 中的图片（占位图，见 README）
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Res_PrirezoTitleBar
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Res_PrirezoTitleBar", GetType(Res_PrirezoTitleBar).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property Min_Normal() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Min_Normal"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Min_Down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Min_Down"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Min_Enter() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Min_Enter"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Max_Normal() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Max_Normal"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Max_Down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Max_Down"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Max_Enter() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Max_Enter"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Close_Normal() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close_Normal"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Close_Down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close_Down"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Close_Enter() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close_Enter"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property bg() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bg"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
