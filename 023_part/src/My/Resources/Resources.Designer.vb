Namespace My.Resources
    ''' <summary>The project's resources; every image is the one blank placeholder of framework/Resources, and the procedure texts CreateStore reads are empty.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("023_part.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property ArrowDown As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowDown"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Copy As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copy"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DieuTri As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DieuTri"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property KhoaSo As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("KhoaSo"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property ToTrinh As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ToTrinh"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TuTruc As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TuTruc"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property image_16px As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image_16px"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property pngFolder As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pngFolder"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property pngFolderAdd As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pngFolderAdd"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property r5 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("r5"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property r7 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("r7"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spgetmaylampttt As String
            Get
                Return ResourceManager.GetString("spgetmaylampttt")
            End Get
        End Property
        Friend ReadOnly Property spgetphonglamthuthuat As String
            Get
                Return ResourceManager.GetString("spgetphonglamthuthuat")
            End Get
        End Property
        Friend ReadOnly Property spgetthuthuatlam As String
            Get
                Return ResourceManager.GetString("spgetthuthuatlam")
            End Get
        End Property
        Friend ReadOnly Property spinsthuthuatlam As String
            Get
                Return ResourceManager.GetString("spinsthuthuatlam")
            End Get
        End Property
        Friend ReadOnly Property spgetphonglamthuthuattheoquyen As String
            Get
                Return ResourceManager.GetString("spgetphonglamthuthuattheoquyen")
            End Get
        End Property
    End Module
End Namespace
