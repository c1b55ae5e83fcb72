Namespace My.Resources
    ''' <summary>The project's resources; every image is the one blank placeholder of framework/Resources.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("LrSystemCore.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property
        Friend ReadOnly Property ADR As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ADR"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property CDHA As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CDHA"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ChiaLieu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ChiaLieu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ChoDuyet As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ChoDuyet"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ChonXuatXml As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ChonXuatXml"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Clone As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Clone"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Copy As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Copy"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DaoChieu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DaoChieu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DeleteBlock As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeleteBlock"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DieuTri As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DieuTri"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DoiGia As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DoiGia"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Duoc As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Duoc"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Duyet As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Duyet"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Execute As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Execute"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Group As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Group"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property KHTH As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("KHTH"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property KetQuaCLS As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("KetQuaCLS"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property KhoaSo As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("KhoaSo"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Len As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Len"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property LichSu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LichSu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property List As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("List"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Luu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Luu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property NghiepVu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NghiepVu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property NhoKham As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NhoKham"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Ok As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ok"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Patients As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Patients"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property PhauThuat As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PhauThuat"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Print As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Print"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Reverse As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reverse"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property SelectColumn As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectColumn"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Sua As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sua"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TamUng As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TamUng"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ThanhToan As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ThanhToan"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property ThongTinThe As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ThongTinThe"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property View As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("View"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property XetNghiem As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("XetNghiem"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Xoa As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Xoa"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property XuTri As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("XuTri"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property XuatGoi As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("XuatGoi"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Xuong As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Xuong"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property bangiaothebhyt As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bangiaothebhyt"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ghichu As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ghichu"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property magic As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("magic"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property phonggiuong As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("phonggiuong"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property ravien As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ravien"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property thongtinkhambenh As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("thongtinkhambenh"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
