Namespace My.Resources
    ''' <summary>The project's resources; every image is the one blank placeholder of framework/Resources.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("ThanhToan.Resources", GetType(Resources).Assembly)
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
        Friend ReadOnly Property BH100 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BH100"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Banking As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Banking"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property CN As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CN"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Checkin As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Checkin"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ChiTien As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ChiTien"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property DC As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DC"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DT As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DT"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DV As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DV"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property DigitalSign As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DigitalSign"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Done As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Done"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Duyet As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Duyet"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Edit As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Edit"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Fingerprint As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Fingerprint"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FingerprintLock As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FingerprintLock"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property GiamDinh As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GiamDinh"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Goibenhnhan As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Goibenhnhan"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property HoaDonDT As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HoaDonDT"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Huyduyet As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Huyduyet"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property KhoaSo As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("KhoaSo"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property KiemTra As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("KiemTra"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property KtHangNgay As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("KtHangNgay"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property List As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("List"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Loc As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Loc"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property NG As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NG"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property PN As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PN"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Patients As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Patients"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Print As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Print"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property SuaThangQT As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SuaThangQT"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Sum As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sum"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TamUng As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TamUng"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ThanhToanLai As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ThanhToanLai"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property ThuTien As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ThuTien"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TinhLaiChenh As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TinhLaiChenh"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TinhLaiTien As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TinhLaiTien"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property TronVien As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TronVien"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property View As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("View"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property XA As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("XA"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Xml As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Xml"), Global.System.Drawing.Bitmap)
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
        Friend ReadOnly Property image_capture As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image_capture"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property lock As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lock"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property locklock As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("locklock"), Global.System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property r1 As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("r1"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
