Namespace My.Resources
    ''' <summary>The project's resources; every image is the one blank placeholder of framework/Resources.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("002_part.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property BtnNext As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtnNext"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property BtnPrevious As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtnPrevious"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Copy As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copy"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Execute As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Execute"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property KhoaSo As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("KhoaSo"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property LuocDo As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LuocDo"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Luu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Luu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Sua As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sua"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Them As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Them"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Thoat As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Thoat"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Xoa As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Xoa"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
