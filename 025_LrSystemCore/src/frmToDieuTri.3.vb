Imports LrBilingual.ModBilingual
Imports LrHelpers
Imports LrHelpers.frmHelperDmcb
Imports LrHelpers.frmHelperDmcbNangCao

Imports LrHelpersKySo
Imports LrHelpersKySo.KySoEmr

Partial Public Class frmToDieuTri
    Inherits Form

    ''' <summary>
    ''' The constructor always replaces this default with iKieuKe.
    ''' </summary>
    Private iKieuKe_ As KeYLenh = KeYLenh.NoiTru    ' Kiểu kê ? 0:Thường, 1:Cấp cứu, 2: Nội trú
    ''' <summary>
    ''' The constructor replaces this with iLoaiKhoXuat, so None holds only before construction
    ''' ends.
    ''' </summary>
    Private iLoaiKhoXuat_ As LoaiKhoXuat = LoaiKhoXuat.None ' Loại kho xuất

    ''' <summary>
    ''' Starts at Decimal.MaxValue rather than 0, so any real amount compares smaller. Reading it
    ''' before it is set gives the maximum, not zero.
    ''' </summary>
    Private dTienDVTVTGoc As Decimal = Decimal.MaxValue       ' Tiền DVTVT gốc

    Private iKhoaDieuTri_ As KhoaDieuTri = KhoaDieuTri.None

    ' Dien dich
    Private sDDThuoc_ As String() = {";makk|H= |I=0|R|W=50|A=32|T=Kho xuất;" +
    "maview|H=Mã thuốc, vật tư|I=7|W=130|A=0;" +
    "tenhh|H=Tên thuốc, vật tư|I=7|W=FILL|A=0;" +
    "tendonvitinh|H=ĐVT|I=0|R|W=50|A=0|T=Đơn vị tính;" +
    "soluongchia|H=SL|I=0|F=ML1|V=0|W=50|A=0|T=Số lượng;" +
    "soluong|H=SL|I=9|F=ML1|W=50|A=64|T=Số lượng;" +
    "ghichu|H=Liều dùng|I=7|W=120|A=0;" +
    "cachdung|H=Cách dùng|I=0|W=120|A=0;" +
    "dongia|H=Đơn giá|I=9|F=ML0|R|W=90|A=64;" +
    "tyle|H=TL|I=9|F=###|B|W=35|A=64|T=Tỷ lệ;" +
    "thanhtien|H=Thành tiền|I=0|F=ML2|R|W=95|A=64;" +
    "sophieulinh|H=Phiếu lĩnh|I=0|R|W=85|A=32;" +
    "mahh|H= |I=0|V=0|R|W=5|A=0;" +
    "makhoan|H= |I=0|V=0|R|W=5|A=0;" +
    "mathanhtoanct|H= |I=0|V=0|R|W=5|A=0;" +
    "mathanhtoan|H= |I=0|V=0|R|W=5|A=0;" +
    "stt|H= |I=0|V=0|R|W=5|A=0;" +
    "ailam|H= |I=0|V=0|R|W=5|A=0;" +
    "daduyetpl|H= |I=0|V=0|R|W=50|A=0;" +
    "maicd|H= |I=0|V=0|R|W=5|A=0;" +
    "maicdcam|H= |I=0|V=0|R|W=5|A=0;" +
    "maicdcanhbao|H= |I=0|V=0|R|W=5|A=0;" +
    "chonlohan|H= |I=0|V=0|R|W=5|A=0;" +
    "tuoisudung|H= |I=0|V=0|R|W=5|A=0;" +
    "thuocadr|H= |I=0|V=0|W=5|A=0;" +
    "lieudungtoida|H= |I=0|V=0|W=5|A=0;" +
    "maduongdung|H= |I=0|V=0|R|W=5|A=0;" +
    "tenduongdung|H= |I=0|V=0|R|W=5|A=0;" +
    "congdung|H= |I=0|V=0|R|W=5|A=0;" +
    "soluongke|H= |I=0|V=0|R|W=5|A=0;" +
    "mabhyt|H= |I=0|V=0|R|W=100|A=0;" +
    "mattthau|H= |I=0|V=0|R|W=5|A=0;" +
    "size|H=Size|I=0|V=0|R|W=50|A=0;" +
    "makhoangop|H= |I=0|V=0|R|W=50|A=0;" +
    "bquyenloaidichvu|H= |I=0|V=0|R|W=50|A=0;",
    "maview[@][|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichthuoc {0}[|]LrCotTimKiem[:]" +
    "maview[|]LrDinhDangTieuDe[:]maview" + frmHelperDmcb.sPhanCachDD +
    "H=Mã" + frmHelperDmcb.sPhanCachGT +
    "W=130" + frmHelperDmcb.sPhanCachDong +
    "tenhh" + frmHelperDmcb.sPhanCachDD +
    "H=Tên thuốc, vật tư" + frmHelperDmcb.sPhanCachGT +
    "W=FILL" + frmHelperDmcb.sPhanCachDong +
    "tenhoatchat" + frmHelperDmcb.sPhanCachDD +
    "H=Tên gốc" + frmHelperDmcb.sPhanCachGT +
    "W=130" + frmHelperDmcb.sPhanCachDong +
    "hamluong" + frmHelperDmcb.sPhanCachDD +
    "H=Hàm lượng" + frmHelperDmcb.sPhanCachGT +
    "W=120" + frmHelperDmcb.sPhanCachDong +
    "tendonvitinh" + frmHelperDmcb.sPhanCachDD +
    "H=ĐVT" + frmHelperDmcb.sPhanCachGT +
    "W=60" + frmHelperDmcb.sPhanCachGT +
    "A=32" + frmHelperDmcb.sPhanCachDong +
    "dongia" + frmHelperDmcb.sPhanCachDD +
    "H=Đơn giá" + frmHelperDmcb.sPhanCachGT +
    "W=100" + frmHelperDmcb.sPhanCachGT +
    "A=64" + frmHelperDmcb.sPhanCachGT +
    "F=ML0" + frmHelperDmcb.sPhanCachDong +
    "tienchenh" + frmHelperDmcb.sPhanCachDD +
    "H=Chênh" + frmHelperDmcb.sPhanCachGT +
    "W=100" + frmHelperDmcb.sPhanCachGT +
    "A=64" + frmHelperDmcb.sPhanCachGT +
    "F=ML2" + frmHelperDmcb.sPhanCachDong +
    "mabhyt" + frmHelperDmcb.sPhanCachDD +
    "H=Mã BHYT" + frmHelperDmcb.sPhanCachGT +
    "W=100" + frmHelperDmcb.sPhanCachDong +
    "size" + frmHelperDmcb.sPhanCachDD +
    "H=Size" + frmHelperDmcb.sPhanCachGT +
    "W=50" + frmHelperDmcb.sPhanCachDong +
    "[|]LrHienTieuDe[:]1" + _
    "[|]LrNhieuDieuKhien[:]1" + _
    "[|]LrPhuCauLenh[:]exec dbo.spgettonke @mahh = {0}, @makk = {1}, @mattthau = {2}, {3}, @tonke = null" + _
    "[|]LrPhuCotGiaTri[:]tonke" + _
    "[|]LrPhuCotHienThi[:]tenhh" + _
    "[|]LrPhuCotThamSo[:]mahh,makk,mattthau" + _
    "[|]LrPhuTieuDe[:](SL tồn: {0})" + _
    "[|]LrTenBang[:]dmthuocvattu,tblttthuoc,dmhoatchat" + _
    "[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh" + _
    "[|]LrTenTruongDuLieu[:]makk,mahh,maview,tenhh,tendonvitinh,dongia,maicd,maicdcam,maicdcanhbao,tyle,ghichu,chonlohan,tuoisudung,thuocadr,lieudungtoida,maduongdung,tenduongdung,congdung,nguonthuoc,soluongke,mabhyt,mattthau,size,makhoangop,bquyenloaidichvu" + _
    "[|]LrTenTruongGoc[:]makk,mahh,maview,tenhh,tendonvitinh,dongia,maicd,maicdcam,maicdcanhbao,tyle,tenduongdung,chonlohan,tuoisudung,thuocadr,lieudungtoida,maduongdung,tenduongdung,congdung,tennguonthuoc,soluongke,mabhyt,mattthau,size,makhoangop,bquyenloaidichvu" + _
    "[|]LrTenTruongDungLai[:]soluongchia,soluong" + _
    "[$]tenhh" + _
    "[@][|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichthuoc {0}" + _
    "[|]LrCotTimKiem[:]tenhh,tenhoatchat" + _
    "[|]LrCotTimKiemEn[:]tenhh,tenhoatchat" + _
    "[|]LrCotTimKiemPr[:], " + _
    "[|]LrDinhDangTieuDe[:]maview" + frmHelperDmcb.sPhanCachDD +
    "H=Mã" + frmHelperDmcb.sPhanCachGT +
    "W=130" + frmHelperDmcb.sPhanCachDong +
    "tenhh" + frmHelperDmcb.sPhanCachDD +
    "H=Tên thuốc, vật tư" + frmHelperDmcb.sPhanCachGT +
    "W=FILL" + frmHelperDmcb.sPhanCachDong +
    "tenhoatchat" + frmHelperDmcb.sPhanCachDD +
    "H=Tên gốc" + frmHelperDmcb.sPhanCachGT +
    "W=130" + frmHelperDmcb.sPhanCachDong +
    "hamluong" + frmHelperDmcb.sPhanCachDD +
    "H=Hàm lượng" + frmHelperDmcb.sPhanCachGT +
    "W=120" + frmHelperDmcb.sPhanCachDong +
    "tendonvitinh" + frmHelperDmcb.sPhanCachDD +
    "H=ĐVT" + frmHelperDmcb.sPhanCachGT +
    "W=60" + frmHelperDmcb.sPhanCachGT +
    "A=32" + frmHelperDmcb.sPhanCachDong +
    "dongia" + frmHelperDmcb.sPhanCachDD +
    "H=Đơn giá" + frmHelperDmcb.sPhanCachGT +
    "W=100" + frmHelperDmcb.sPhanCachGT +
    "A=64" + frmHelperDmcb.sPhanCachGT +
    "F=ML0" + frmHelperDmcb.sPhanCachDong +
    "tienchenh" + frmHelperDmcb.sPhanCachDD +
    "H=Chênh" + frmHelperDmcb.sPhanCachGT +
    "W=100" + frmHelperDmcb.sPhanCachGT +
    "A=64" + frmHelperDmcb.sPhanCachGT +
    "F=ML2" + frmHelperDmcb.sPhanCachDong +
    "mabhyt" + frmHelperDmcb.sPhanCachDD +
    "H=Mã BHYT" + frmHelperDmcb.sPhanCachGT +
    "W=100" + frmHelperDmcb.sPhanCachDong +
    "size" + frmHelperDmcb.sPhanCachDD +
    "H=Size" + frmHelperDmcb.sPhanCachGT +
    "W=50" + frmHelperDmcb.sPhanCachDong +
    "[|]LrHienTieuDe[:]1" + _
    "[|]LrNhieuDieuKhien[:]1" + _
    "[|]LrPhuCauLenh[:]exec dbo.spgettonke @mahh = {0}, @makk = {1}, @mattthau = {2}, {3}, @tonke = null" + _
    "[|]LrPhuCotGiaTri[:]tonke" + _
    "[|]LrPhuCotHienThi[:]tenhh" + _
    "[|]LrPhuCotThamSo[:]mahh,makk,mattthau" + _
    "[|]LrPhuTieuDe[:](SL tồn: {0})" + _
    "[|]LrTenBang[:]dmthuocvattu,tblttthuoc,dmhoatchat" + _
    "[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh" + _
    "[|]LrTenTruongDuLieu[:]makk,mahh,maview,tenhh,tendonvitinh,dongia,maicd,maicdcam,maicdcanhbao,tyle,ghichu,chonlohan,tuoisudung,thuocadr,lieudungtoida,maduongdung,tenduongdung,congdung,nguonthuoc,soluongke,mabhyt,mattthau,size,makhoangop,bquyenloaidichvu" + _
    "[|]LrTenTruongGoc[:]makk,mahh,maview,tenhh,tendonvitinh,dongia,maicd,maicdcam,maicdcanhbao,tyle,tenduongdung,chonlohan,tuoisudung,thuocadr,lieudungtoida,maduongdung,tenduongdung,congdung,tennguonthuoc,soluongke,mabhyt,mattthau,size,makhoangop,bquyenloaidichvu" + _
    "[|]LrTenTruongDungLai[:]soluongchia,soluong" + _
    "[$]ghichu" + _
    "[@][|]LrBatBuoc[:]0" + _
    "[|]LrCauLenhNguon[:]spgetdmgotat @danhmuc = '0,1', @manoisudung = 1" + _
    "[|]LrCotGiaTri[:]tendaydu,tenphu" + _
    "[|]LrCotHienThi[:]tendaydu,tenphu" + _
    "[|]LrCotTimKiem[:]tengotat,tendaydu,tenphu" + _
    "[|]LrCotTimKiemEn[:]tengotat,tendaydu,tenphu" + _
    "[|]LrDinhDangTieuDe[:]tengotat" + frmHelperDmcb.sPhanCachDD +
    "H=Mã" + frmHelperDmcb.sPhanCachGT +
    "W=50" + frmHelperDmcb.sPhanCachDong +
    "tendaydu" + frmHelperDmcb.sPhanCachDD +
    "H=Tên" + frmHelperDmcb.sPhanCachGT +
    "W=FILL" + frmHelperDmcb.sPhanCachDong +
    "tenphu" + frmHelperDmcb.sPhanCachDD +
    "H=Tên phụ" + frmHelperDmcb.sPhanCachGT +
    "W=FILL" + frmHelperDmcb.sPhanCachDong +
    "[|]LrKhoaBoSung[:]01" + _
    "[|]LrKichThuocLuoi[:]{Width=350, Height=133}" + _
    "[|]LrNhapTuDo[:]1" + _
    "[|]LrNhieuDieuKhien[:]1" + _
    "[|]LrTenBang[:]dmgotat" + _
    "[|]LrTenDieuKhien[:]dgvcghichu,dgvccachdung" + _
    "[|]LrTenTruongDuLieu[:]ghichu,cachdung" + _
    "[|]LrTenTruongGoc[:]tendaydu,tenphu" + _
    "[|]LrTenTruongBatDau[:]ghichu,cachdung" + _
    "[|]LrTuDinhKichThuoc[:]0" + _
    "[|]LrTimDungTruoc[:]1" + _
    "[$]", _
    "sophieulinh[@]" + "{""TenCot"":""sophieulinh"",""ThietLap"":[{""ApDungCaCot"":true,""ApDungCaDong"":false,""BieuThuc"":""{0} = '1'"",""CotSoSanh"":""daduyetpl"",""MauChu"":-65536,""MauNen"":-1}]}" + _
    "[$]", ""}

    ''' <summary>
    ''' Layout for the service grid. Element 0 lists the columns, split by ';', each written as
    ''' name|key=value pairs. Element 1 holds one lookup block per column, written as
    ''' name[@]settings and ending in [$], with each setting as [|]Key[:]Value. Element 2 is empty.
    ''' </summary>
    Private sDDDichVu_ As String() = {";makk|H= |I=0|R|W=50|A=32|T=Khoa thực hiện;" +
    "maview|H=Mã dịch vụ|I=7|W=130|A=0|T=Mã dịch vụ;" +
    "mabhyt|H=Mã BHYT|I=7|V=0|R|W=130|A=0|T=Mã BHYT;" +
    "tenhh|H=Tên dịch vụ|I=7|W=FILL|A=0;" +
    "tendonvitinh|H=ĐVT|I=0|R|W=50|A=32;" +
    "soluong|H=SL|I=9|F=ML1|W=50|A=64|T=Số lượng;" +
    "ghichu|H=Ghi chú|I=7|W=100|A=0;" +
    "dongia|H=Đơn giá|I=9|F=ML0|R|W=90|A=64;" +
    "tyle|H=TL|I=9|F=###|B|W=35|A=64|T=Tỷ lệ;" +
    "thanhtien|H=Thành tiền|I=0|F=ML2|R|W=95|A=64;" +
    "mahh|H=Mã|I=0|V=0|R|W=5|A=0;" +
    "tenloaimau|H=Mẫu BP|I=7|V=0|W=100|A=0|T=Mẫu bệnh phẩm;" +
    "tenvitri|H=Vị trí|I=7|V=0|W=100|A=0|T=Vị trí lấy mẫu bệnh phẩm;" +
    "tenkhuvuccls|H=Khu vực CLS|I=7|V=0|W=100|A=0|T=Tên khu vực cận lâm sàng;" +
    "noithuchien|H= |I=0|V=0|R|W=5|A=0;" +
    "suasl|H= |I=0|V=0|R|W=5|A=0;" +
    "phauthuat|H= |I=0|V=0|R|W=5|A=0;" +
    "makhoan|H= |I=0|V=0|R|W=5|A=0;" +
    "mathanhtoanct|H= |I=0|V=0|R|W=5|A=0;" +
    "mathanhtoan|H= |I=0|V=0|R|W=5|A=0;" +
    "stt|H= |I=0|V=0|R|W=5|A=0;" +
    "ailam|H= |I=0|V=0|R|W=5|A=0;" +
    "dauphieu|H= |I=0|V=0|R|W=5|A=0;" +
    "tuoisudung|H= |I=0|V=0|R|W=5|A=0;" +
    "tienchenhdm|H= |I=0|F=ML2|V=0|R|W=100|A=0;" +
    "thekhongthuchenh|H= |I=0|F=ML2|V=0|R|W=100|A=0;" +
    "visinh|H= |I=0|V=0|R|W=5|A=0;" +
    "maloaimau|H= |I=0|V=0|R|W=5|A=0;" +
    "mavitri|H= |I=0|V=0|R|W=5|A=0;" +
    "makhuvuccls|H= |I=0|V=0|R|W=5|A=0;" +
    "matldv|H= |I=0|V=0|R|W=5|A=0;" +
    "batbuocmaubp|I=0|V=0|R|W=5|A=0;" +
    "batbuocvitrilaymau|I=0|V=0|R|W=5|A=0;",
    "maview[@][|]LrCacheCauLenh[:]set dateformat dmy; exec spgetdmgiaxang {0}" + _
    "[|]LrCacheTenBang[:]dmgiaxang" + _
    "[|]LrCacheCotNguonKhoa[:]mahh" + _
    "[|]LrCacheCotDichKhoa[:]mahh" + _
    "[|]LrCacheCotNguonGiaTri[:]giaxang" + _
    "[|]LrCacheCotDichGiaTri[:]dongia" + _
    "[|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichdichvu {0}" + _
    "[|]LrCotTimKiem[:]maview[|]LrDinhDangTieuDe[:]" +
    "maview" + frmHelperDmcb.sPhanCachDD +
    "H=Mã" + frmHelperDmcb.sPhanCachGT +
    "W=130" + frmHelperDmcb.sPhanCachGT +
    "V=1" + frmHelperDmcb.sPhanCachDong +
    "mabhyt" + frmHelperDmcb.sPhanCachDD +
    "H=Mã" + frmHelperDmcb.sPhanCachGT +
    "W=130" + frmHelperDmcb.sPhanCachGT +
    "V=0" + frmHelperDmcb.sPhanCachDong +
    "tenhh" + frmHelperDmcb.sPhanCachDD +
    "H=Tên dịch vụ" + frmHelperDmcb.sPhanCachGT +
    "W=FILL" + frmHelperDmcb.sPhanCachDong +
    "tendonvitinh" + frmHelperDmcb.sPhanCachDD +
    "H=ĐVT" + frmHelperDmcb.sPhanCachGT +
    "W=60" + frmHelperDmcb.sPhanCachGT +
    "A=32" + frmHelperDmcb.sPhanCachDong +
    "dongia" + frmHelperDmcb.sPhanCachDD +
    "H=Đơn giá" + frmHelperDmcb.sPhanCachGT +
    "W=100" + frmHelperDmcb.sPhanCachGT +
    "A=64" + frmHelperDmcb.sPhanCachGT +
    "F=ML0" + frmHelperDmcb.sPhanCachDong +
    "tienchenh" + frmHelperDmcb.sPhanCachDD +
    "H=Chênh" + frmHelperDmcb.sPhanCachGT +
    "W=100" + frmHelperDmcb.sPhanCachGT +
    "A=64" + frmHelperDmcb.sPhanCachGT +
    "F=ML2" + frmHelperDmcb.sPhanCachDong +
    "tenloaipttt" + frmHelperDmcb.sPhanCachDD +
    "H=Loại PTTT" + frmHelperDmcb.sPhanCachGT +
    "W=120" + frmHelperDmcb.sPhanCachDong +
    "[|]LrHienTieuDe[:]1" + _
    "[|]LrNhieuDieuKhien[:]1" + _
    "[|]LrTenBang[:]dmdichvu,dmloaidichvu,dmdonvitinh,tienchenhdichvu,dmghichudichvu" + _
    "[|]LrTenDieuKhien[:]dgvcmaview,dgvcmabhyt,dgvctenhh" + _
    "[|]LrTenTruongDuLieu[:]mahh,maview,mabhyt,tenhh,tendonvitinh,dongia,noithuchien,suasl,phauthuat,dauphieu,maloaipttt,tenloaipttt,ghichu,tienchenhdm,thekhongthuchenh,soluong,tuoisudung,visinh,matldv,batbuocmaubp,batbuocvitrilaymau" + _
    "[|]LrTenTruongDungLai[:]soluong" + _
    "[$]mabhyt" + _
    "[@][|]LrCacheCauLenh[:]set dateformat dmy; exec spgetdmgiaxang {0}" + _
    "[|]LrCacheTenBang[:]dmgiaxang" + _
    "[|]LrCacheCotNguonKhoa[:]mahh" + _
    "[|]LrCacheCotDichKhoa[:]mahh" + _
    "[|]LrCacheCotNguonGiaTri[:]giaxang" + _
    "[|]LrCacheCotDichGiaTri[:]dongia" + _
    "[|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichdichvu {0}" + _
    "[|]LrCotTimKiem[:]mabhyt[|]LrDinhDangTieuDe[:]" +
    "maview" + frmHelperDmcb.sPhanCachDD +
    "H=Mã" + frmHelperDmcb.sPhanCachGT +
    "W=130" + frmHelperDmcb.sPhanCachGT +
    "V=1" + frmHelperDmcb.sPhanCachDong +
    "mabhyt" + frmHelperDmcb.sPhanCachDD +
    "H=Mã" + frmHelperDmcb.sPhanCachGT +
    "W=130" + frmHelperDmcb.sPhanCachGT +
    "V=0" + frmHelperDmcb.sPhanCachDong +
    "tenhh" + frmHelperDmcb.sPhanCachDD +
    "H=Tên dịch vụ" + frmHelperDmcb.sPhanCachGT +
    "W=FILL" + frmHelperDmcb.sPhanCachDong +
    "tendonvitinh" + frmHelperDmcb.sPhanCachDD +
    "H=ĐVT" + frmHelperDmcb.sPhanCachGT +
    "W=60" + frmHelperDmcb.sPhanCachGT +
    "A=32" + frmHelperDmcb.sPhanCachDong +
    "dongia" + frmHelperDmcb.sPhanCachDD +
    "H=Đơn giá" + frmHelperDmcb.sPhanCachGT +
    "W=100" + frmHelperDmcb.sPhanCachGT +
    "A=64" + frmHelperDmcb.sPhanCachGT +
    "F=ML0" + frmHelperDmcb.sPhanCachDong +
    "tienchenh" + frmHelperDmcb.sPhanCachDD +
    "H=Chênh" + frmHelperDmcb.sPhanCachGT +
    "W=100" + frmHelperDmcb.sPhanCachGT +
    "A=64" + frmHelperDmcb.sPhanCachGT +
    "F=ML2" + frmHelperDmcb.sPhanCachDong +
    "tenloaipttt" + frmHelperDmcb.sPhanCachDD +
    "H=Loại PTTT" + frmHelperDmcb.sPhanCachGT +
    "W=120" + frmHelperDmcb.sPhanCachDong +
    "[|]LrHienTieuDe[:]1" + _
    "[|]LrNhieuDieuKhien[:]1" + _
    "[|]LrTenBang[:]dmdichvu,dmloaidichvu,dmdonvitinh,tienchenhdichvu,dmghichudichvu" + _
    "[|]LrTenDieuKhien[:]dgvcmaview,dgvcmabhyt,dgvctenhh" + _
    "[|]LrTenTruongDuLieu[:]mahh,maview,mabhyt,tenhh,tendonvitinh,dongia,noithuchien,suasl,phauthuat,dauphieu,maloaipttt,tenloaipttt,ghichu,tienchenhdm,thekhongthuchenh,soluong,tuoisudung,visinh,matldv" + _
    "[|]LrTenTruongDungLai[:]soluong" + _
    "[$]tenhh" + _
    "[@][|]LrCacheCauLenh[:]set dateformat dmy; exec spgetdmgiaxang {0}" + _
    "[|]LrCacheTenBang[:]dmgiaxang" + _
    "[|]LrCacheCotNguonKhoa[:]mahh" + _
    "[|]LrCacheCotDichKhoa[:]mahh" + _
    "[|]LrCacheCotNguonGiaTri[:]giaxang" + _
    "[|]LrCacheCotDichGiaTri[:]dongia" + _
    "[|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichdichvu {0}" + _
    "[|]LrCotTimKiem[:]tenhh" + _
    "[|]LrCotTimKiemEn[:]tenhh" + _
    "[|]LrDinhDangTieuDe[:]" +
    "maview" + frmHelperDmcb.sPhanCachDD +
    "H=Mã" + frmHelperDmcb.sPhanCachGT +
    "W=130" + frmHelperDmcb.sPhanCachGT +
    "V=1" + frmHelperDmcb.sPhanCachDong +
    "mabhyt" + frmHelperDmcb.sPhanCachDD +
    "H=Mã" + frmHelperDmcb.sPhanCachGT +
    "W=130" + frmHelperDmcb.sPhanCachGT +
    "V=0" + frmHelperDmcb.sPhanCachDong +
    "tenhh" + frmHelperDmcb.sPhanCachDD +
    "H=Tên dịch vụ" + frmHelperDmcb.sPhanCachGT +
    "W=FILL" + frmHelperDmcb.sPhanCachDong +
    "tendonvitinh" + frmHelperDmcb.sPhanCachDD +
    "H=ĐVT" + frmHelperDmcb.sPhanCachGT +
    "W=60" + frmHelperDmcb.sPhanCachGT +
    "A=32" + frmHelperDmcb.sPhanCachDong +
    "dongia" + frmHelperDmcb.sPhanCachDD +
    "H=Đơn giá" + frmHelperDmcb.sPhanCachGT +
    "W=100" + frmHelperDmcb.sPhanCachGT +
    "A=64" + frmHelperDmcb.sPhanCachGT +
    "F=ML0" + frmHelperDmcb.sPhanCachDong +
    "tienchenh" + frmHelperDmcb.sPhanCachDD +
    "H=Chênh" + frmHelperDmcb.sPhanCachGT +
    "W=100" + frmHelperDmcb.sPhanCachGT +
    "A=64" + frmHelperDmcb.sPhanCachGT +
    "F=ML2" + frmHelperDmcb.sPhanCachDong +
    "tenloaipttt" + frmHelperDmcb.sPhanCachDD +
    "H=Loại PTTT" + frmHelperDmcb.sPhanCachGT +
    "W=120" + frmHelperDmcb.sPhanCachDong +
    "[|]LrHienTieuDe[:]1" + _
    "[|]LrNhieuDieuKhien[:]1" + _
    "[|]LrTenBang[:]dmdichvu,dmloaidichvu,dmdonvitinh,tienchenhdichvu,dmghichudichvu" + _
    "[|]LrTenDieuKhien[:]dgvcmaview,dgvcmabhyt,dgvctenhh" + _
    "[|]LrTenTruongDuLieu[:]mahh,maview,mabhyt,tenhh,tendonvitinh,dongia,noithuchien,suasl,phauthuat,dauphieu,maloaipttt,tenloaipttt,ghichu,tienchenhdm,thekhongthuchenh,soluong,tuoisudung,visinh,matldv,batbuocmaubp" + _
    "[|]LrTenTruongDungLai[:]soluong" + _
    "[$]ghichu" + _
    "[@][|]LrBatBuoc[:]0" + _
    "[|]LrCauLenhNguon[:]spgetdmghichudv @danhmuc = '0,2'" + _
    "[|]LrCotGiaTri[:]tendaydu" + _
    "[|]LrCotHienThi[:]tendaydu" + _
    "[|]LrCotTimKiem[:]tengotat,tendaydu" + _
    "[|]LrCotTimKiemEn[:]tengotat,tendaydu" + _
    "[|]LrDinhDangTieuDe[:]tengotat" + frmHelperDmcb.sPhanCachDD +
    "H=Mã" + frmHelperDmcb.sPhanCachGT +
    "W=50" + frmHelperDmcb.sPhanCachDong +
    "tendaydu" + frmHelperDmcb.sPhanCachDD +
    "H=Tên" + frmHelperDmcb.sPhanCachGT +
    "W=FILL" + frmHelperDmcb.sPhanCachDong +
    "[|]LrKhoaBoSung[:]02" + _
    "[|]LrKichThuocLuoi[:]{Width=350, Height=133}" + _
    "[|]LrNhapTuDo[:]1" + _
    "[|]LrNhieuDieuKhien[:]1" + _
    "[|]LrTenBang[:]dmgotat,dmghichudichvu" + _
    "[|]LrTenDieuKhien[:]dgvcghichu" + _
    "[|]LrTenTruongDuLieu[:]ghichu" + _
    "[|]LrTenTruongGoc[:]tendaydu" + _
    "[|]LrTenTruongBatDau[:]ghichu" + _
    "[|]LrTuDinhKichThuoc[:]0" + _
    "[|]LrTimDungTruoc[:]1" + _
    "[$]tenloaimau" + _
    "[@][|]LrCauLenhNguon[:]spgetdanhmucloaimaubp" + _
    "[|]LrCotGiaTri[:]ma" + _
    "[|]LrCotHienThi[:]ten" + _
    "[|]LrCotTimKiem[:]ma,ten" + _
    "[|]LrCotTimKiemEn[:]ten" + _
    "[|]LrDinhDangTieuDe[:]ten" + LrHelpers.frmHelperDmcb.sPhanCachDD +
    "H=Tên" + LrHelpers.frmHelperDmcb.sPhanCachGT +
    "W=FILL" + LrHelpers.frmHelperDmcb.sPhanCachDong +
    "ma" + LrHelpers.frmHelperDmcb.sPhanCachDD +
    "H=Mã" + LrHelpers.frmHelperDmcb.sPhanCachGT +
    "W=30" + LrHelpers.frmHelperDmcb.sPhanCachGT +
    "A=32" + LrHelpers.frmHelperDmcb.sPhanCachDong + _
    "[|]LrNhieuDieuKhien[:]1" + _
    "[|]LrTenBang[:]khangsinhdo_danhmucloaimaubp" + _
    "[|]LrTenDieuKhien[:]dgvctenloaimau" + _
    "[|]LrTenTruongDuLieu[:]maloaimau,tenloaimau" + _
    "[|]LrTenTruongGoc[:]ma,ten" + _
    "[$]tenvitri" + _
    "[@][|]LrCauLenhNguon[:]SELECT mavitri AS ma, tenvitri AS ten FROM dmvitrilaymau" + _
    "[|]LrCotGiaTri[:]ma" + _
    "[|]LrCotHienThi[:]ten" + _
    "[|]LrCotTimKiem[:]ma,ten" + _
    "[|]LrCotTimKiemEn[:]ten" + _
    "[|]LrDinhDangTieuDe[:]ten" + LrHelpers.frmHelperDmcb.sPhanCachDD +
    "H=Tên" + LrHelpers.frmHelperDmcb.sPhanCachGT +
    "W=FILL" + LrHelpers.frmHelperDmcb.sPhanCachDong +
    "ma" + LrHelpers.frmHelperDmcb.sPhanCachDD +
    "H=Mã" + LrHelpers.frmHelperDmcb.sPhanCachGT +
    "W=30" + LrHelpers.frmHelperDmcb.sPhanCachGT +
    "A=32" + LrHelpers.frmHelperDmcb.sPhanCachDong + _
    "[|]LrNhieuDieuKhien[:]1" + _
    "[|]LrTenBang[:]dmvitrilaymau" + _
    "[|]LrTenDieuKhien[:]dgvctenvitri" + _
    "[|]LrTenTruongDuLieu[:]mavitri,tenvitri" + _
    "[|]LrTenTruongGoc[:]ma,ten" + _
    "[$]tenkhuvuccls" + _
    "[@][|]LrCauLenhNguon[:]spgetdmkhuvuccls" + _
    "[|]LrCotGiaTri[:]ma" + _
    "[|]LrCotHienThi[:]ten" + _
    "[|]LrCotTimKiem[:]ma,ten" + _
    "[|]LrCotTimKiemEn[:]ten" + _
    "[|]LrDinhDangTieuDe[:]ten" + LrHelpers.frmHelperDmcb.sPhanCachDD +
    "H=Tên" + LrHelpers.frmHelperDmcb.sPhanCachGT +
    "W=FILL" + LrHelpers.frmHelperDmcb.sPhanCachDong +
    "ma" + LrHelpers.frmHelperDmcb.sPhanCachDD +
    "H=Mã" + LrHelpers.frmHelperDmcb.sPhanCachGT +
    "W=30" + LrHelpers.frmHelperDmcb.sPhanCachGT +
    "A=32" + LrHelpers.frmHelperDmcb.sPhanCachDong +
    "[|]LrKichThuocLuoi[:]{Width=180, Height=133}" + _
    "[|]LrNhieuDieuKhien[:]1" + _
    "[|]LrTenBang[:]dmkhuvuccls" + _
    "[|]LrTenDieuKhien[:]dgvctenkhuvuccls" + _
    "[|]LrTenTruongDuLieu[:]makhuvuccls,tenkhuvuccls" + _
    "[|]LrTenTruongGoc[:]ma,ten" + _
    "[|]LrTuDinhKichThuoc[:]0" + _
    "[$]", _
    ""}

    ' Sao chép ngược loại phiếu
    Private sDDSaoChep_ As String() = {";chon|H=C|I=0|W=30|A=32;" +
        "maview|H=Mã chi phí|I=7|R|W=100|A=0;" +
        "tenhh|H=Tên chi phí|I=7|R|W=FILL|A=0;" +
        "tendonvitinh|H=ĐVT|I=0|R|W=50|A=32;" +
        "soluong|H=SL|I=0|F=ML1|R|W=50|A=64|T=Số lượng;" +
        "dongia|H=Đơn giá|I=0|F=ML0|R|W=90|A=64;" +
        "tyle|H=TL|I=0|F=###|R|B|W=35|A=64|T=Tỷ lệ;" +
        "thanhtien|H=Thành tiền|I=0|F=ML2|R|W=95|A=64;",
        "",
        ""}

    ' Diễn dịch
    Private sDinhDang_ As String() = {";chon|H= |I=0|W=30|A=32;" +
        "sophieu|H=Phiếu lĩnh|I=0|R|W=FILL|A=0;" +
        "ngay|H=Ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=115|A=32;",
        "",
        ""}

    ''' <summary>
    ''' Takes the visit, the treatment day and the ordering mode. A Nothing sMaKcb throws a
    ''' NullReferenceException at Trim. An empty or all-space sMaKcb is replaced by
    ''' ModSystem.sMakcbLink, and any other value is kept untrimmed.
    ''' </summary>
    Public Sub New(ByVal sMaKcb As String, _
                        ByVal iMaKhamBenh As Long, _
                        ByVal iMaDieuTri As Long, _
                        ByVal iLoaiKhoXuat As Integer, _
                        ByVal bPhongMo As Boolean, _
                        ByVal iMaCTPT As Long, _
                        ByVal bTieuHao As Boolean, _
                        ByVal bNoiTru As Boolean, _
                        ByVal iKieuKe As KeYLenh, _
                        ByVal iMaThanhToan As Long, _
                        ByVal bThuoc As Boolean, _
                        ByVal bNgoaiGio As Boolean, _
                        ByVal dNgayLP As DateTime)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.LrMaKcb = If(sMaKcb.Trim = "", ModSystem.sMakcbLink, sMaKcb)
        Me.LrMaKhamBenh = iMaKhamBenh
        Me.LrMaDieuTri = iMaDieuTri
        ' The integer is stored into a LoaiKhoXuat field without checking that it names a defined
        ' member. An undefined number is kept as is.
        Me.iLoaiKhoXuat_ = iLoaiKhoXuat
        Me.bPhongMo_ = bPhongMo
        Me.LrMaCTPT = iMaCTPT
        Me.LrTieuHao = bTieuHao
        Me.LrNoiTru = bNoiTru
        Me.iKieuKe_ = iKieuKe
        Me.bNgoaiGio_ = bNgoaiGio
        ' The Long is narrowed to Integer. A code outside the Integer range raises an
        ' OverflowException here unless integer overflow checks are turned off for the project.
        Me.iMaThanhToan_ = iMaThanhToan
        Me.LrThuoc = bThuoc
        Me.LrNgayLP = dNgayLP
    End Sub

    Public Property LrMaKcb As String
    Public Property LrMaKhamBenh As Long
    Public Property LrMaDieuTri As Long
    Public Property LrMaCTPT As Long
    Public Property LrTieuHao As Boolean
    ''' <summary>
    ''' The constructor always overwrites this with bNoiTru. The True default applies only to an
    ''' instance built another way.
    ''' </summary>
    Public Property LrNoiTru As Boolean = True
    ''' <summary>
    ''' The constructor always overwrites this with bThuoc. The True default applies only to an
    ''' instance built another way.
    ''' </summary>
    Public Property LrThuoc As Boolean = True

    Public Property LrNgayLP As DateTime
    ''' <summary>
    ''' The constructor does not set this, so it stays True unless a caller changes it after
    ''' construction.
    ''' </summary>
    Public Property LrKiemTraKhoa As Boolean = True

End Class
