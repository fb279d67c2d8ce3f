Namespace My.Resources
    ''' <summary>
    ''' 强类型资源类，读取 Res_SmallTitleBar.resx 中的图片（占位图，见 README）
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Res_SmallTitleBar
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Res_SmallTitleBar", GetType(Res_SmallTitleBar).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property SmallTitleBar_Close_Nomal() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SmallTitleBar_Close_Nomal"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property SmallTitleBar_Close_Down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SmallTitleBar_Close_Down"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property SmallTitleBar_Close_Enter() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SmallTitleBar_Close_Enter"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property SmallTitleBar_Bg() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SmallTitleBar_Bg"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
