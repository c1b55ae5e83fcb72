Namespace My.Resources
    ''' <summary>The project's resources; every image is the one blank placeholder of framework/Resources.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("038_part.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property Done As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Done"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Luu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Luu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property MoveDown As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MoveDown"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property MoveUp As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MoveUp"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property trash As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("trash"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
