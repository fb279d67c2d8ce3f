Namespace My.Resources
    ''' <summary>
    ''' 强类型资源类，读取 Resources.resx 中的图片（占位图，见 README）
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property face() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("face"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property wc() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wc"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Close() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property san() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("san"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property san21() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("san21"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Msg_Close_Normal() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Msg_Close_Normal"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Msg_Close_Enter() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Msg_Close_Enter"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property Max_35x35_Normal() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Max_35x35_Normal"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Max_35x35_Down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Max_35x35_Down"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Max_35x35_Enter() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Max_35x35_Enter"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Min_35x35_Normal() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Min_35x35_Normal"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Min_35x35_Down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Min_35x35_Down"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Min_35x35_Enter() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Min_35x35_Enter"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Close_35x35_Normal() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close_35x35_Normal"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Close_35x35_Down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close_35x35_Down"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Close_35x35_Enter() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close_35x35_Enter"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
