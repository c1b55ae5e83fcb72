Namespace My.Resources
    ''' <summary>The project's resources; every image is the one blank placeholder of framework/Resources.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("042_part.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property Add As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Add"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ArrowDown As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowDown"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Duyet As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Duyet"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FlagOff As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FlagOff"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Huyduyet As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Huyduyet"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property KiemTra As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("KiemTra"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Luu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Luu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Print As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Print"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refresh As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Sua As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sua"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Thoat As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Thoat"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Unlock As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Unlock"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Xoa As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Xoa"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property magic As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("magic"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property r5 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("r5"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
