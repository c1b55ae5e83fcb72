Namespace My.Resources
    ''' <summary>The project's resources; every image is the one blank placeholder of framework/Resources, and the procedure texts CreateStore reads are empty.</summary>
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
        Friend ReadOnly Property spGet_NgayDangKy_CCHN As String
            Get
                Return ResourceManager.GetString("spGet_NgayDangKy_CCHN")
            End Get
        End Property
        Friend ReadOnly Property fnchkegfr As String
            Get
                Return ResourceManager.GetString("fnchkegfr")
            End Get
        End Property
        Friend ReadOnly Property spchkchuyenmonsaochep As String
            Get
                Return ResourceManager.GetString("spchkchuyenmonsaochep")
            End Get
        End Property
        Friend ReadOnly Property spchkdahoichanylenh As String
            Get
                Return ResourceManager.GetString("spchkdahoichanylenh")
            End Get
        End Property
        Friend ReadOnly Property spchkdakhoaylenh As String
            Get
                Return ResourceManager.GetString("spchkdakhoaylenh")
            End Get
        End Property
        Friend ReadOnly Property spchkgiuongghep As String
            Get
                Return ResourceManager.GetString("spchkgiuongghep")
            End Get
        End Property
        Friend ReadOnly Property spchkkedichvutrunggio As String
            Get
                Return ResourceManager.GetString("spchkkedichvutrunggio")
            End Get
        End Property
        Friend ReadOnly Property spchkkethuoctrunggio As String
            Get
                Return ResourceManager.GetString("spchkkethuoctrunggio")
            End Get
        End Property
        Friend ReadOnly Property spchkkysothanhtoan As String
            Get
                Return ResourceManager.GetString("spchkkysothanhtoan")
            End Get
        End Property
        Friend ReadOnly Property spchksaocheptotrinh As String
            Get
                Return ResourceManager.GetString("spchksaocheptotrinh")
            End Get
        End Property
        Friend ReadOnly Property spchkttchitiet As String
            Get
                Return ResourceManager.GetString("spchkttchitiet")
            End Get
        End Property
        Friend ReadOnly Property spchkttcuongphieu As String
            Get
                Return ResourceManager.GetString("spchkttcuongphieu")
            End Get
        End Property
        Friend ReadOnly Property spchktttonke As String
            Get
                Return ResourceManager.GetString("spchktttonke")
            End Get
        End Property
        Friend ReadOnly Property spchktttrungdichvu As String
            Get
                Return ResourceManager.GetString("spchktttrungdichvu")
            End Get
        End Property
        Friend ReadOnly Property spdelchitietlieudung As String
            Get
                Return ResourceManager.GetString("spdelchitietlieudung")
            End Get
        End Property
        Friend ReadOnly Property spdelthanhtoan As String
            Get
                Return ResourceManager.GetString("spdelthanhtoan")
            End Get
        End Property
        Friend ReadOnly Property spdelthanhtoanct As String
            Get
                Return ResourceManager.GetString("spdelthanhtoanct")
            End Get
        End Property
        Friend ReadOnly Property spgetchitietlieudung As String
            Get
                Return ResourceManager.GetString("spgetchitietlieudung")
            End Get
        End Property
        Friend ReadOnly Property spgetsogiuongdake As String
            Get
                Return ResourceManager.GetString("spgetsogiuongdake")
            End Get
        End Property
        Friend ReadOnly Property spgetthanhtoan As String
            Get
                Return ResourceManager.GetString("spgetthanhtoan")
            End Get
        End Property
        Friend ReadOnly Property spgetthanhtoanctdichvu As String
            Get
                Return ResourceManager.GetString("spgetthanhtoanctdichvu")
            End Get
        End Property
        Friend ReadOnly Property spgetthanhtoanctthuoc As String
            Get
                Return ResourceManager.GetString("spgetthanhtoanctthuoc")
            End Get
        End Property
        Friend ReadOnly Property spgetthuthuatsaochep As String
            Get
                Return ResourceManager.GetString("spgetthuthuatsaochep")
            End Get
        End Property
        Friend ReadOnly Property spgettienichdichvu As String
            Get
                Return ResourceManager.GetString("spgettienichdichvu")
            End Get
        End Property
        Friend ReadOnly Property spinschitietlieudung As String
            Get
                Return ResourceManager.GetString("spinschitietlieudung")
            End Get
        End Property
        Friend ReadOnly Property spinsthanhtoan As String
            Get
                Return ResourceManager.GetString("spinsthanhtoan")
            End Get
        End Property
        Friend ReadOnly Property spinsthanhtoanct As String
            Get
                Return ResourceManager.GetString("spinsthanhtoanct")
            End Get
        End Property
        Friend ReadOnly Property spsaocheppttt As String
            Get
                Return ResourceManager.GetString("spsaocheppttt")
            End Get
        End Property
        Friend ReadOnly Property spsaochepylenh As String
            Get
                Return ResourceManager.GetString("spsaochepylenh")
            End Get
        End Property
        Friend ReadOnly Property spupdchitietbuoidung As String
            Get
                Return ResourceManager.GetString("spupdchitietbuoidung")
            End Get
        End Property
        Friend ReadOnly Property spupdchitietlieudung As String
            Get
                Return ResourceManager.GetString("spupdchitietlieudung")
            End Get
        End Property
        Friend ReadOnly Property spupdkhoamoylenh As String
            Get
                Return ResourceManager.GetString("spupdkhoamoylenh")
            End Get
        End Property
        Friend ReadOnly Property spupdkysotodieutri As String
            Get
                Return ResourceManager.GetString("spupdkysotodieutri")
            End Get
        End Property
        Friend ReadOnly Property spupdthanhtoan As String
            Get
                Return ResourceManager.GetString("spupdthanhtoan")
            End Get
        End Property
        Friend ReadOnly Property spupdthanhtoanct As String
            Get
                Return ResourceManager.GetString("spupdthanhtoanct")
            End Get
        End Property
        Friend ReadOnly Property spupdthanhtoanctcachdung As String
            Get
                Return ResourceManager.GetString("spupdthanhtoanctcachdung")
            End Get
        End Property
        Friend ReadOnly Property spupdthanhtoanctghichu As String
            Get
                Return ResourceManager.GetString("spupdthanhtoanctghichu")
            End Get
        End Property
        Friend ReadOnly Property spupdthanhtoanctlydokedon As String
            Get
                Return ResourceManager.GetString("spupdthanhtoanctlydokedon")
            End Get
        End Property
        Friend ReadOnly Property spupdthanhtoanctmagop As String
            Get
                Return ResourceManager.GetString("spupdthanhtoanctmagop")
            End Get
        End Property
        Friend ReadOnly Property spupdthanhtoanctstt As String
            Get
                Return ResourceManager.GetString("spupdthanhtoanctstt")
            End Get
        End Property
        Friend ReadOnly Property spupdthanhtoanctthutuke As String
            Get
                Return ResourceManager.GetString("spupdthanhtoanctthutuke")
            End Get
        End Property
        Friend ReadOnly Property spgetylenhsauquarimex As String
            Get
                Return ResourceManager.GetString("spgetylenhsauquarimex")
            End Get
        End Property
        Friend ReadOnly Property spgetdm11 As String
            Get
                Return ResourceManager.GetString("spgetdm11")
            End Get
        End Property
        Friend ReadOnly Property spgetdm12 As String
            Get
                Return ResourceManager.GetString("spgetdm12")
            End Get
        End Property
        Friend ReadOnly Property spgetdm14 As String
            Get
                Return ResourceManager.GetString("spgetdm14")
            End Get
        End Property
        Friend ReadOnly Property spgetdm15 As String
            Get
                Return ResourceManager.GetString("spgetdm15")
            End Get
        End Property
        Friend ReadOnly Property spgetdmkhuvuccls As String
            Get
                Return ResourceManager.GetString("spgetdmkhuvuccls")
            End Get
        End Property
        Friend ReadOnly Property spgetdsdvcb24hchualam As String
            Get
                Return ResourceManager.GetString("spgetdsdvcb24hchualam")
            End Get
        End Property
    End Module
End Namespace
