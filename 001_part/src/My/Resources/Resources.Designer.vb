Namespace My.Resources
    ''' <summary>The project's resources; every image is the one blank placeholder of framework/Resources, and the procedure texts CreateStore reads are empty.</summary>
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
        Friend ReadOnly Property getcnsthuongquytheodoi As String
            Get
                Return ResourceManager.GetString("getcnsthuongquytheodoi")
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
        Friend ReadOnly Property sgetcnschandoandieuduong As String
            Get
                Return ResourceManager.GetString("sgetcnschandoandieuduong")
            End Get
        End Property
        Friend ReadOnly Property sgetdmcnschamsoc As String
            Get
                Return ResourceManager.GetString("sgetdmcnschamsoc")
            End Get
        End Property
        Friend ReadOnly Property sgettheodoicnsquyuoc As String
            Get
                Return ResourceManager.GetString("sgettheodoicnsquyuoc")
            End Get
        End Property
        Friend ReadOnly Property spchkkysotheodoicns As String
            Get
                Return ResourceManager.GetString("spchkkysotheodoicns")
            End Get
        End Property
        Friend ReadOnly Property spdeltheodoicns As String
            Get
                Return ResourceManager.GetString("spdeltheodoicns")
            End Get
        End Property
        Friend ReadOnly Property spdeltheodoicnsghichu As String
            Get
                Return ResourceManager.GetString("spdeltheodoicnsghichu")
            End Get
        End Property
        Friend ReadOnly Property spdeltheodoicnshanhdong As String
            Get
                Return ResourceManager.GetString("spdeltheodoicnshanhdong")
            End Get
        End Property
        Friend ReadOnly Property spdeltheodoicnskhaibaohd As String
            Get
                Return ResourceManager.GetString("spdeltheodoicnskhaibaohd")
            End Get
        End Property
        Friend ReadOnly Property spdeltheodoicnstheodoi As String
            Get
                Return ResourceManager.GetString("spdeltheodoicnstheodoi")
            End Get
        End Property
        Friend ReadOnly Property spgettheodoicns As String
            Get
                Return ResourceManager.GetString("spgettheodoicns")
            End Get
        End Property
        Friend ReadOnly Property spgettheodoicnsghichu As String
            Get
                Return ResourceManager.GetString("spgettheodoicnsghichu")
            End Get
        End Property
        Friend ReadOnly Property spgettheodoicnshanhdong As String
            Get
                Return ResourceManager.GetString("spgettheodoicnshanhdong")
            End Get
        End Property
        Friend ReadOnly Property spgettheodoicnskhaibaohd As String
            Get
                Return ResourceManager.GetString("spgettheodoicnskhaibaohd")
            End Get
        End Property
        Friend ReadOnly Property spgettheodoicnstheodoi As String
            Get
                Return ResourceManager.GetString("spgettheodoicnstheodoi")
            End Get
        End Property
        Friend ReadOnly Property spgettienichquyuoccns As String
            Get
                Return ResourceManager.GetString("spgettienichquyuoccns")
            End Get
        End Property
        Friend ReadOnly Property spinstheodoicns As String
            Get
                Return ResourceManager.GetString("spinstheodoicns")
            End Get
        End Property
        Friend ReadOnly Property spinstheodoicnsghichu As String
            Get
                Return ResourceManager.GetString("spinstheodoicnsghichu")
            End Get
        End Property
        Friend ReadOnly Property spinstheodoicnshanhdong As String
            Get
                Return ResourceManager.GetString("spinstheodoicnshanhdong")
            End Get
        End Property
        Friend ReadOnly Property spinstheodoicnskhaibaohd As String
            Get
                Return ResourceManager.GetString("spinstheodoicnskhaibaohd")
            End Get
        End Property
        Friend ReadOnly Property spinstheodoicnstheodoi As String
            Get
                Return ResourceManager.GetString("spinstheodoicnstheodoi")
            End Get
        End Property
        Friend ReadOnly Property spsaocheptheodoicns As String
            Get
                Return ResourceManager.GetString("spsaocheptheodoicns")
            End Get
        End Property
        Friend ReadOnly Property spupdkysotheodoicns As String
            Get
                Return ResourceManager.GetString("spupdkysotheodoicns")
            End Get
        End Property
        Friend ReadOnly Property spupdtheodoicns As String
            Get
                Return ResourceManager.GetString("spupdtheodoicns")
            End Get
        End Property
        Friend ReadOnly Property spupdtheodoicnsghichu As String
            Get
                Return ResourceManager.GetString("spupdtheodoicnsghichu")
            End Get
        End Property
        Friend ReadOnly Property spupdtheodoicnshanhdong As String
            Get
                Return ResourceManager.GetString("spupdtheodoicnshanhdong")
            End Get
        End Property
        Friend ReadOnly Property spupdtheodoicnskhaibaohd As String
            Get
                Return ResourceManager.GetString("spupdtheodoicnskhaibaohd")
            End Get
        End Property
        Friend ReadOnly Property spupdtheodoicnstheodoi As String
            Get
                Return ResourceManager.GetString("spupdtheodoicnstheodoi")
            End Get
        End Property
    End Module
End Namespace
