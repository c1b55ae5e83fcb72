Namespace My.Resources
    ''' <summary>The project's resources; every image is the one blank placeholder of framework/Resources.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("001_part.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property ArrowDown As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowDown"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property BatThuong As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BatThuong"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property ChoDuyet As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ChoDuyet"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Copy As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copy"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DanhMuc As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DanhMuc"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property Schema As String
            Get
                Return ResourceManager.GetString("Schema")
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
        Friend ReadOnly Property TheoDoi As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TheoDoi"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property getcnsthuongquytheodoi As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("getcnsthuongquytheodoi"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property magic As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("magic"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property magic1 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("magic1"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property sgetcnschandoandieuduong As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sgetcnschandoandieuduong"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property sgetdmcnschamsoc As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sgetdmcnschamsoc"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property sgettheodoicnsquyuoc As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sgettheodoicnsquyuoc"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spchkkysotheodoicns As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spchkkysotheodoicns"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spdeltheodoicns As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spdeltheodoicns"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spdeltheodoicnsghichu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spdeltheodoicnsghichu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spdeltheodoicnshanhdong As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spdeltheodoicnshanhdong"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spdeltheodoicnskhaibaohd As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spdeltheodoicnskhaibaohd"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spdeltheodoicnstheodoi As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spdeltheodoicnstheodoi"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spgettheodoicns As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spgettheodoicns"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spgettheodoicnsghichu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spgettheodoicnsghichu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spgettheodoicnshanhdong As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spgettheodoicnshanhdong"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spgettheodoicnskhaibaohd As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spgettheodoicnskhaibaohd"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spgettheodoicnstheodoi As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spgettheodoicnstheodoi"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spgettienichquyuoccns As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spgettienichquyuoccns"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spinstheodoicns As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spinstheodoicns"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spinstheodoicnsghichu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spinstheodoicnsghichu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spinstheodoicnshanhdong As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spinstheodoicnshanhdong"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spinstheodoicnskhaibaohd As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spinstheodoicnskhaibaohd"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spinstheodoicnstheodoi As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spinstheodoicnstheodoi"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spsaocheptheodoicns As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spsaocheptheodoicns"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spupdkysotheodoicns As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spupdkysotheodoicns"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spupdtheodoicns As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spupdtheodoicns"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spupdtheodoicnsghichu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spupdtheodoicnsghichu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spupdtheodoicnshanhdong As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spupdtheodoicnshanhdong"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spupdtheodoicnskhaibaohd As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spupdtheodoicnskhaibaohd"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property spupdtheodoicnstheodoi As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("spupdtheodoicnstheodoi"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
