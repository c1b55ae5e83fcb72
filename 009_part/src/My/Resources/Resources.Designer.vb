Namespace My.Resources
    ''' <summary>The project's resources; every image is the one blank placeholder of framework/Resources.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("009_part.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property Edit As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Edit"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Execute As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Execute"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Huy As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Huy"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Luu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Luu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Ok As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ok"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Refresh As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property magic As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("magic"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
