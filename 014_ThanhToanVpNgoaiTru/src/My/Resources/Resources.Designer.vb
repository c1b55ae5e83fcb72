Namespace My.Resources
    ''' <summary>The project's resources; every image is the one blank placeholder of framework/Resources.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("ThanhToanVpNgoaiTru.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property Done As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Done"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Excel As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Excel"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Load As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Load"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Options As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Options"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Run As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Run"), Global.System.Drawing.Bitmap)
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
