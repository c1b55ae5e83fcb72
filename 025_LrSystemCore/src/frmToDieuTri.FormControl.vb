' Partial form class holding the screen's state flags, its loading parameters, the grid layout
' strings for drug/supply lines, service lines, the copy list and the slip list, plus its
' constructor and Dispose. The constructor runs the designer setup and then stores its arguments
' in fields and Lr properties; it loads no data itself. The flag fields start as the form's
' initial state: not yet shown, loading, and no add or edit in progress. Each layout array packs a
' column definition, per-column lookup settings and a display-rule set into one string each, with
' an empty final element.
Partial Public Class frmToDieuTri
    Inherits System.Windows.Forms.Form

#Region "Form control"
#Region "Các biến quản lý trên form"
    Private bDaHien_ As Boolean = False  ' Đã hiển thị xong form chưa
    ''' <summary>
    ''' Starts True, unlike the other flags, so the form counts as loading from construction onward
    ''' until code clears it.
    ''' </summary>
    Private bDangNap_ As Boolean = True  ' Đang nạp dữ liệu lên form
    Private bDangTim_ As Boolean = False
    Private bDangChon_ As Boolean = False
    Private bDaCanhBaoTT_ As Boolean = False
    Private bDaCanhBaoVT_ As Boolean = False
    Private bThem_ As Boolean = False  ' Có thêm mới chi phí không
    Private bSua_ As Boolean = False  ' Có sửa chi phí không
    Private bThemCT_ As Boolean = False  ' Có thêm mới chi tiết chi phí không
    Private bSuaCT_ As Boolean = False  ' Có sử chi tiết chi phí không
    Private bPhongMo_ As Boolean = False
    Private bKhoaPT_ As Boolean = False
    ''' <summary>
    ''' Default only; the constructor overwrites it with its iKieuKe argument, whose own default is
    ''' the same member.
    ''' </summary>
    Private iKieuKe_ As KeYLenh = KeYLenh.ToDieuTri
    Private bNgoaiGio_ As Boolean = False
    Private bThayDoi_ As Boolean = False
    Private bKeNhanh_ As Boolean = False
    Private bLocDonEvrofen_ As Boolean = True
    ''' <summary>
    ''' Starts at -1, which differs from every non-negative amount, so the initial state can be told
    ''' apart from an assigned zero.
    ''' </summary>
    Private dTienDVTVTGoc As Decimal = -1
#End Region

#Region "Tham số nạp form"
    ''' <summary>
    ''' Loading parameters hold these defaults until assigned; the constructor sets LrMaKcb and
    ''' iMaThanhToan_ among others.
    ''' </summary>
    Private sMaKcb_ As String = ""
    Private sLyDoKeDon As String = ""
    Private iMaKhamBenh_ As Long = 0
    Private iMaDieuTri_ As Long = 0
    Private iMaDieuTriDN_ As Long = 0
    Private sMakcbBarcode_ As String = ""
    Private sTenQuyen_ As String = "ToDieuTri"
    Private sTenDinhDanh_ As String = ""
    Private sMaNV_ As String = ""
    Private iMaKk_ As Integer = 0
    Private sTenKk_ As String = ""
    Private sMaDonEvrofen_ As String = ""
    Private iMaPhong_ As Integer = 0
    Private iKhoaDieuTri_ As KhoaDieuTri = 0
    Private iMaThanhToan_ As Integer = 0
    ''' <summary>
    ''' Starts at a fixed negative value rather than 0, so it does not equal the payment id
    ''' iMaThanhToan_ holds by default (0).
    ''' </summary>
    Private iMaThanhToanCu_ As Integer = -24445678
    Private sCotLuuVet_ As String = ""
    Private iTamUngToiThieu_ As Integer = 0
    Private sCMBacSy_ As String = "1"
    Private sCMDieuDuong_ As String = "8"
    Private sDVBoQuaGC_ As String = ""

    ''' <summary>
    ''' These PT-prefixed values all start as False, 0 or an empty string; the constructor assigns
    ''' none of them.
    ''' </summary>
    Private bPTTaiKhoa_ As Boolean = False
    Private bPTHoanTatMo_ As Boolean = False
    Private iPTMaKkm_ As Integer = 0
    Private sPTTenKkm_ As String = ""
    Private iPTMaPhong_ As Integer = 0
    Private iPTMaHinhThucPT_ As Integer = 0
    Private iPTMaPhanLoai_ As Integer = 0
    Private iPTMaCalralixPhapPT_ As Integer = 0
    Private iPTMaCalralixPhapTD_ As Integer = 0
    ''' <summary>
    ''' Typed Object rather than a number so it can hold DBNull.Value, the ADO.NET marker for a
    ''' database null, as its starting value.
    ''' </summary>
    Private iPTThuongQuy As Object = DBNull.Value
    Private sPTNguoiThucHien As String = ""

#End Region

    ''' <summary>
    ''' Drug and supply grid layout. The first string lists columns separated by ";", each a column
    ''' name followed by "|" settings such as H for the header text and W for the width, with W=FILL
    ''' on tenhh. The second string gives lookup settings per editable column: "[$]" ends a column
    ''' block, "[@]" splits the column name from its settings, "[|]" separates settings and "[:]"
    ''' splits a key from its value. The third string holds a rule set for sophieulinh that tests
    ''' daduyetpl with the expression {0} = '1'.
    ''' </summary>
    Private sDDThuoc_() As String = _
          {";makk|H= |I=0|R|W=50|A=32|T=Kho xuất;maview|H=Mã thuốc, vật tư|I=7|W=130|A=0;tenhh|H=Tên thuốc, vật tư|I=7|W=FILL|A=0;tendonvitinh|H=ĐVT|I=0|R|W=50|A=0|T=Đơn vị tính;soluongchia|H=SL|I=0|F=ML1|V=0|W=50|A=0|T=Số lượng;soluong|H=SL|I=9|F=ML1|W=50|A=64|T=Số lượng;ghichu|H=Liều dùng|I=7|W=120|A=0;cachdung|H=Cách dùng|I=0|W=120|A=0;dongia|H=Đơn giá|I=9|F=ML0|R|W=90|A=64;tyle|H=TL|I=9|F=###|B|W=35|A=64|T=Tỷ lệ;thanhtien|H=Thành tiền|I=0|F=ML2|R|W=95|A=64;sophieulinh|H=Phiếu lĩnh|I=0|R|W=85|A=32;mahh|H= |I=0|V=0|R|W=5|A=0;makhoan|H= |I=0|V=0|R|W=5|A=0;mathanhtoanct|H= |I=0|V=0|R|W=5|A=0;mathanhtoan|H= |I=0|V=0|R|W=5|A=0;stt|H= |I=0|V=0|R|W=5|A=0;ailam|H= |I=0|V=0|R|W=5|A=0;daduyetpl|H= |I=0|V=0|R|W=50|A=0;maicd|H= |I=0|V=0|R|W=5|A=0;maicdcam|H= |I=0|V=0|R|W=5|A=0;maicdcanhbao|H= |I=0|V=0|R|W=5|A=0;chonlohan|H= |I=0|V=0|R|W=5|A=0;tuoisudung|H= |I=0|V=0|R|W=5|A=0;thuocadr|H= |I=0|V=0|W=5|A=0;lieudungtoida|H= |I=0|V=0|W=5|A=0;maduongdung|H= |I=0|V=0|R|W=5|A=0;tenduongdung|H= |I=0|V=0|R|W=5|A=0;congdung|H= |I=0|V=0|R|W=5|A=0;soluongke|H= |I=0|V=0|R|W=5|A=0;mabhyt|H= |I=0|V=0|R|W=100|A=0;mattthau|H= |I=0|V=0|R|W=5|A=0;size|H=Size|I=0|V=0|R|W=50|A=0;makhoangop|H= |I=0|V=0|R|W=50|A=0;bquyenloaidichvu|H= |I=0|V=0|R|W=50|A=0;", _
           "maview[@][|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichthuoc {0}[|]LrCotTimKiem[:]maview[|]LrDinhDangTieuDe[:]maview|H=Mã|W=130;tenhh|H=Tên thuốc, vật tư|W=FILL;tenhoatchat|H=Tên gốc|W=130;hamluong|H=Hàm lượng|W=120;tendonvitinh|H=ĐVT|W=60|A=32;dongia|H=Đơn giá|W=100|A=64|F=ML0;tienchenh|H=Chênh|W=100|A=64|F=ML2;mabhyt|H=Mã BHYT|W=100;size|H=Size|W=50;[|]LrHienTieuDe[:]1[|]LrNhieuDieuKhien[:]1[|]LrPhuCauLenh[:]exec dbo.spgettonke @mahh = {0}, @makk = {1}, @mattthau = {2}, {3}, @tonke = null[|]LrPhuCotGiaTri[:]tonke[|]LrPhuCotHienThi[:]tenhh[|]LrPhuCotThamSo[:]mahh,makk,mattthau[|]LrPhuTieuDe[:](SL tồn: {0})[|]LrTenBang[:]dmthuocvattu,tblttthuoc,dmhoatchat[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh[|]LrTenTruongDuLieu[:]makk,mahh,maview,tenhh,tendonvitinh,dongia,maicd,maicdcam,maicdcanhbao,tyle,ghichu,chonlohan,tuoisudung,thuocadr,lieudungtoida,maduongdung,tenduongdung,congdung,nguonthuoc,soluongke,mabhyt,mattthau,size,makhoangop,bquyenloaidichvu[|]LrTenTruongGoc[:]makk,mahh,maview,tenhh,tendonvitinh,dongia,maicd,maicdcam,maicdcanhbao,tyle,tenduongdung,chonlohan,tuoisudung,thuocadr,lieudungtoida,maduongdung,tenduongdung,congdung,tennguonthuoc,soluongke,mabhyt,mattthau,size,makhoangop,bquyenloaidichvu[|]LrTenTruongDungLai[:]soluongchia,soluong[$]tenhh[@][|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichthuoc {0}[|]LrCotTimKiem[:]tenhh,tenhoatchat[|]LrCotTimKiemEn[:]tenhh,tenhoatchat[|]LrCotTimKiemPr[:], [|]LrDinhDangTieuDe[:]maview|H=Mã|W=130;tenhh|H=Tên thuốc, vật tư|W=FILL;tenhoatchat|H=Tên gốc|W=130;hamluong|H=Hàm lượng|W=120;tendonvitinh|H=ĐVT|W=60|A=32;dongia|H=Đơn giá|W=100|A=64|F=ML0;tienchenh|H=Chênh|W=100|A=64|F=ML2;mabhyt|H=Mã BHYT|W=100;size|H=Size|W=50;[|]LrHienTieuDe[:]1[|]LrNhieuDieuKhien[:]1[|]LrPhuCauLenh[:]exec dbo.spgettonke @mahh = {0}, @makk = {1}, @mattthau = {2}, {3}, @tonke = null[|]LrPhuCotGiaTri[:]tonke[|]LrPhuCotHienThi[:]tenhh[|]LrPhuCotThamSo[:]mahh,makk,mattthau[|]LrPhuTieuDe[:](SL tồn: {0})[|]LrTenBang[:]dmthuocvattu,tblttthuoc,dmhoatchat[|]LrTenDieuKhien[:]dgvcmaview,dgvctenhh[|]LrTenTruongDuLieu[:]makk,mahh,maview,tenhh,tendonvitinh,dongia,maicd,maicdcam,maicdcanhbao,tyle,ghichu,chonlohan,tuoisudung,thuocadr,lieudungtoida,maduongdung,tenduongdung,congdung,nguonthuoc,soluongke,mabhyt,mattthau,size,makhoangop,bquyenloaidichvu[|]LrTenTruongGoc[:]makk,mahh,maview,tenhh,tendonvitinh,dongia,maicd,maicdcam,maicdcanhbao,tyle,tenduongdung,chonlohan,tuoisudung,thuocadr,lieudungtoida,maduongdung,tenduongdung,congdung,tennguonthuoc,soluongke,mabhyt,mattthau,size,makhoangop,bquyenloaidichvu[|]LrTenTruongDungLai[:]soluongchia,soluong[$]ghichu[@][|]LrBatBuoc[:]0[|]LrCauLenhNguon[:]spgetdmgotat @danhmuc = '0,1', @manoisudung = 1[|]LrCotGiaTri[:]tendaydu,tenphu[|]LrCotHienThi[:]tendaydu,tenphu[|]LrCotTimKiem[:]tengotat,tendaydu,tenphu[|]LrCotTimKiemEn[:]tengotat,tendaydu,tenphu[|]LrDinhDangTieuDe[:]tengotat|H=Mã|W=50;tendaydu|H=Tên|W=FILL;tenphu|H=Tên phụ|W=FILL;[|]LrKhoaBoSung[:]01[|]LrKichThuocLuoi[:]{Width=350, Height=133}[|]LrNhapTuDo[:]1[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmgotat[|]LrTenDieuKhien[:]dgvcghichu,dgvccachdung[|]LrTenTruongDuLieu[:]ghichu,cachdung[|]LrTenTruongGoc[:]tendaydu,tenphu[|]LrTenTruongBatDau[:]ghichu,cachdung[|]LrTuDinhKichThuoc[:]0[|]LrTimDungTruoc[:]1[$]" _
          ,"sophieulinh[@]{""TenCot"":""sophieulinh"",""ThietLap"":[{""ApDungCaCot"":true,""ApDungCaDong"":false,""BieuThuc"":""{0} = '1'"",""CotSoSanh"":""daduyetpl"",""MauChu"":-65536,""MauNen"":-1}]}[$]" _
          , ""}


    ''' <summary>
    ''' Service grid layout in the same format as the drug layout. maview, mabhyt and tenhh share
    ''' one data source and a cache setting that copies giaxang into dongia by matching mahh. The
    ''' tenhh block lists batbuocmaubp, and the maview block both batbuocmaubp and
    ''' batbuocvitrilaymau, while the mabhyt block lists neither. ghichu, tenloaimau, tenvitri and
    ''' tenkhuvuccls each have their own source. The third element is empty, so no display rules
    ''' apply.
    ''' </summary>
    Private sDDDichVu_() As String = _
          {";makk|H= |I=0|R|W=50|A=32|T=Khoa thực hiện;maview|H=Mã dịch vụ|I=7|W=130|A=0|T=Mã dịch vụ;mabhyt|H=Mã BHYT|I=7|V=0|R|W=130|A=0|T=Mã BHYT;tenhh|H=Tên dịch vụ|I=7|W=FILL|A=0;tendonvitinh|H=ĐVT|I=0|R|W=50|A=32;soluong|H=SL|I=9|F=ML1|W=50|A=64|T=Số lượng;ghichu|H=Ghi chú|I=7|W=100|A=0;dongia|H=Đơn giá|I=9|F=ML0|R|W=90|A=64;tyle|H=TL|I=9|F=###|B|W=35|A=64|T=Tỷ lệ;thanhtien|H=Thành tiền|I=0|F=ML2|R|W=95|A=64;mahh|H=Mã|I=0|V=0|R|W=5|A=0;tenloaimau|H=Mẫu BP|I=7|V=0|W=100|A=0|T=Mẫu bệnh phẩm;tenvitri|H=Vị trí|I=7|V=0|W=100|A=0|T=Vị trí lấy mẫu bệnh phẩm;tenkhuvuccls|H=Khu vực CLS|I=7|V=0|W=100|A=0|T=Tên khu vực cận lâm sàng;noithuchien|H= |I=0|V=0|R|W=5|A=0;suasl|H= |I=0|V=0|R|W=5|A=0;phauthuat|H= |I=0|V=0|R|W=5|A=0;makhoan|H= |I=0|V=0|R|W=5|A=0;mathanhtoanct|H= |I=0|V=0|R|W=5|A=0;mathanhtoan|H= |I=0|V=0|R|W=5|A=0;stt|H= |I=0|V=0|R|W=5|A=0;ailam|H= |I=0|V=0|R|W=5|A=0;dauphieu|H= |I=0|V=0|R|W=5|A=0;tuoisudung|H= |I=0|V=0|R|W=5|A=0;tienchenhdm|H= |I=0|F=ML2|V=0|R|W=100|A=0;thekhongthuchenh|H= |I=0|F=ML2|V=0|R|W=100|A=0;visinh|H= |I=0|V=0|R|W=5|A=0;maloaimau|H= |I=0|V=0|R|W=5|A=0;mavitri|H= |I=0|V=0|R|W=5|A=0;makhuvuccls|H= |I=0|V=0|R|W=5|A=0;matldv|H= |I=0|V=0|R|W=5|A=0;batbuocmaubp|I=0|V=0|R|W=5|A=0;batbuocvitrilaymau|I=0|V=0|R|W=5|A=0;", _
           "maview[@][|]LrCacheCauLenh[:]set dateformat dmy; exec spgetdmgiaxang {0}[|]LrCacheTenBang[:]dmgiaxang[|]LrCacheCotNguonKhoa[:]mahh[|]LrCacheCotDichKhoa[:]mahh[|]LrCacheCotNguonGiaTri[:]giaxang[|]LrCacheCotDichGiaTri[:]dongia[|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichdichvu {0}[|]LrCotTimKiem[:]maview[|]LrDinhDangTieuDe[:]maview|H=Mã|W=130|V=1;mabhyt|H=Mã|W=130|V=0;tenhh|H=Tên dịch vụ|W=FILL;tendonvitinh|H=ĐVT|W=60|A=32;dongia|H=Đơn giá|W=100|A=64|F=ML0;tienchenh|H=Chênh|W=100|A=64|F=ML2;tenloaipttt|H=Loại PTTT|W=120;[|]LrHienTieuDe[:]1[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmdichvu,dmloaidichvu,dmdonvitinh,tienchenhdichvu,dmghichudichvu[|]LrTenDieuKhien[:]dgvcmaview,dgvcmabhyt,dgvctenhh[|]LrTenTruongDuLieu[:]mahh,maview,mabhyt,tenhh,tendonvitinh,dongia,noithuchien,suasl,phauthuat,dauphieu,maloaipttt,tenloaipttt,ghichu,tienchenhdm,thekhongthuchenh,soluong,tuoisudung,visinh,matldv,batbuocmaubp,batbuocvitrilaymau[|]LrTenTruongDungLai[:]soluong[$]mabhyt[@][|]LrCacheCauLenh[:]set dateformat dmy; exec spgetdmgiaxang {0}[|]LrCacheTenBang[:]dmgiaxang[|]LrCacheCotNguonKhoa[:]mahh[|]LrCacheCotDichKhoa[:]mahh[|]LrCacheCotNguonGiaTri[:]giaxang[|]LrCacheCotDichGiaTri[:]dongia[|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichdichvu {0}[|]LrCotTimKiem[:]mabhyt[|]LrDinhDangTieuDe[:]maview|H=Mã|W=130|V=1;mabhyt|H=Mã|W=130|V=0;tenhh|H=Tên dịch vụ|W=FILL;tendonvitinh|H=ĐVT|W=60|A=32;dongia|H=Đơn giá|W=100|A=64|F=ML0;tienchenh|H=Chênh|W=100|A=64|F=ML2;tenloaipttt|H=Loại PTTT|W=120;[|]LrHienTieuDe[:]1[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmdichvu,dmloaidichvu,dmdonvitinh,tienchenhdichvu,dmghichudichvu[|]LrTenDieuKhien[:]dgvcmaview,dgvcmabhyt,dgvctenhh[|]LrTenTruongDuLieu[:]mahh,maview,mabhyt,tenhh,tendonvitinh,dongia,noithuchien,suasl,phauthuat,dauphieu,maloaipttt,tenloaipttt,ghichu,tienchenhdm,thekhongthuchenh,soluong,tuoisudung,visinh,matldv[|]LrTenTruongDungLai[:]soluong[$]tenhh[@][|]LrCacheCauLenh[:]set dateformat dmy; exec spgetdmgiaxang {0}[|]LrCacheTenBang[:]dmgiaxang[|]LrCacheCotNguonKhoa[:]mahh[|]LrCacheCotDichKhoa[:]mahh[|]LrCacheCotNguonGiaTri[:]giaxang[|]LrCacheCotDichGiaTri[:]dongia[|]LrCauLenhNguon[:]set dateformat dmy; exec spgettienichdichvu {0}[|]LrCotTimKiem[:]tenhh[|]LrCotTimKiemEn[:]tenhh[|]LrDinhDangTieuDe[:]maview|H=Mã|W=130|V=1;mabhyt|H=Mã|W=130|V=0;tenhh|H=Tên dịch vụ|W=FILL;tendonvitinh|H=ĐVT|W=60|A=32;dongia|H=Đơn giá|W=100|A=64|F=ML0;tienchenh|H=Chênh|W=100|A=64|F=ML2;tenloaipttt|H=Loại PTTT|W=120;[|]LrHienTieuDe[:]1[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmdichvu,dmloaidichvu,dmdonvitinh,tienchenhdichvu,dmghichudichvu[|]LrTenDieuKhien[:]dgvcmaview,dgvcmabhyt,dgvctenhh[|]LrTenTruongDuLieu[:]mahh,maview,mabhyt,tenhh,tendonvitinh,dongia,noithuchien,suasl,phauthuat,dauphieu,maloaipttt,tenloaipttt,ghichu,tienchenhdm,thekhongthuchenh,soluong,tuoisudung,visinh,matldv,batbuocmaubp[|]LrTenTruongDungLai[:]soluong[$]ghichu[@][|]LrBatBuoc[:]0[|]LrCauLenhNguon[:]spgetdmghichudv @danhmuc = '0,2'[|]LrCotGiaTri[:]tendaydu[|]LrCotHienThi[:]tendaydu[|]LrCotTimKiem[:]tengotat,tendaydu[|]LrCotTimKiemEn[:]tengotat,tendaydu[|]LrDinhDangTieuDe[:]tengotat|H=Mã|W=50;tendaydu|H=Tên|W=FILL;[|]LrKhoaBoSung[:]02[|]LrKichThuocLuoi[:]{Width=350, Height=133}[|]LrNhapTuDo[:]1[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmgotat,dmghichudichvu[|]LrTenDieuKhien[:]dgvcghichu[|]LrTenTruongDuLieu[:]ghichu[|]LrTenTruongGoc[:]tendaydu[|]LrTenTruongBatDau[:]ghichu[|]LrTuDinhKichThuoc[:]0[|]LrTimDungTruoc[:]1[$]tenloaimau[@][|]LrCauLenhNguon[:]spgetdanhmucloaimaubp[|]LrCotGiaTri[:]ma[|]LrCotHienThi[:]ten[|]LrCotTimKiem[:]ma,ten[|]LrCotTimKiemEn[:]ten[|]LrDinhDangTieuDe[:]ten|H=Tên|W=FILL;ma|H=Mã|W=30|A=32;[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]khangsinhdo_danhmucloaimaubp[|]LrTenDieuKhien[:]dgvctenloaimau[|]LrTenTruongDuLieu[:]maloaimau,tenloaimau[|]LrTenTruongGoc[:]ma,ten[$]tenvitri[@][|]LrCauLenhNguon[:]SELECT mavitri AS ma, tenvitri AS ten FROM dmvitrilaymau[|]LrCotGiaTri[:]ma[|]LrCotHienThi[:]ten[|]LrCotTimKiem[:]ma,ten[|]LrCotTimKiemEn[:]ten[|]LrDinhDangTieuDe[:]ten|H=Tên|W=FILL;ma|H=Mã|W=30|A=32;[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmvitrilaymau[|]LrTenDieuKhien[:]dgvctenvitri[|]LrTenTruongDuLieu[:]mavitri,tenvitri[|]LrTenTruongGoc[:]ma,ten[$]tenkhuvuccls[@][|]LrCauLenhNguon[:]spgetdmkhuvuccls[|]LrCotGiaTri[:]ma[|]LrCotHienThi[:]ten[|]LrCotTimKiem[:]ma,ten[|]LrCotTimKiemEn[:]ten[|]LrDinhDangTieuDe[:]ten|H=Tên|W=FILL;ma|H=Mã|W=30|A=32;[|]LrKichThuocLuoi[:]{Width=180, Height=133}[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmkhuvuccls[|]LrTenDieuKhien[:]dgvctenkhuvuccls[|]LrTenTruongDuLieu[:]makhuvuccls,tenkhuvuccls[|]LrTenTruongGoc[:]ma,ten[|]LrTuDinhKichThuoc[:]0[$]" _
          , ""}

    ''' <summary>
    ''' Layout for a copy-selection grid: a chon column followed by columns that all carry R, with
    ''' empty lookup and rule strings.
    ''' </summary>
    Private sDDSaoChep_() As String = _
          {";chon|H=C|I=0|W=30|A=32;maview|H=Mã chi phí|I=7|R|W=100|A=0;tenhh|H=Tên chi phí|I=7|R|W=FILL|A=0;tendonvitinh|H=ĐVT|I=0|R|W=50|A=32;soluong|H=SL|I=0|F=ML1|R|W=50|A=64|T=Số lượng;dongia|H=Đơn giá|I=0|F=ML0|R|W=90|A=64;tyle|H=TL|I=0|F=###|R|B|W=35|A=64|T=Tỷ lệ;thanhtien|H=Thành tiền|I=0|F=ML2|R|W=95|A=64;" _
          , _
          "" _
          , _
          "" _
          }

    ''' <summary>
    ''' Layout for a slip list: a chon column, the slip number at FILL width and a date column
    ''' formatted dd/MM/yyyy HH:mm.
    ''' </summary>
    Private sDinhDang_() As String = _
          {";chon|H= |I=0|W=30|A=32;sophieu|H=Phiếu lĩnh|I=0|R|W=FILL|A=0;ngay|H=Ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=115|A=32;" _
          , _
          "" _
          , _
          "" _
          }
#End Region


    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is the designer's container; it is disposed only on an explicit Dispose
            ' call (disposing True), not from finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally so the base Form releases its handle even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Every argument is optional. New() with no arguments opens the visit held in
    ''' ModSystem.sMakcbLink, with visit, treatment and payment pelrimex of 0.
    ''' </summary>
    Public Sub New(Optional ByVal sMaKcb As String = "", Optional ByVal iMaKhamBenh As Long = 0, Optional ByVal iMaDieuTri As Long = 0, Optional ByVal iLoaiKhoXuat As Integer = 0, Optional ByVal bPhongMo As Boolean = False, Optional ByVal iMaCTPT As Long = 0, Optional ByVal bTieuHao As Boolean = False, Optional ByVal bNoiTru As Boolean = True, Optional ByVal iKieuKe As KeYLenh = KeYLenh.ToDieuTri, Optional ByVal iMaThanhToan As Long = 0, Optional ByVal bThuoc As Boolean = True, Optional ByVal bNgoaiGio As Boolean = False)
        InitializeComponent()
        ' Trim only decides emptiness: an all-space value such as " " falls back to
        ' ModSystem.sMakcbLink, while a non-empty value such as " K1 " is stored untrimmed. sMaKcb
        ' must not be Nothing, because Trim is called on it.
        LrMaKcb = If(sMaKcb.Trim() = "", ModSystem.sMakcbLink, sMaKcb)
        ' Visit and treatment ids stay Long here, unlike the payment id, which is narrowed to
        ' Integer below.
        LrMaKhamBenh = iMaKhamBenh
        LrMaDieuTri = iMaDieuTri
        ' CType to an enum does not check the value: an integer outside LoaiKhoXuat's named
        ' members is stored as it is.
        iLoaiKhoXuat_ = CType(iLoaiKhoXuat, LoaiKhoXuat)
        bPhongMo_ = bPhongMo
        ' The surgery detail id keeps the full Long range.
        LrMaCTPT = iMaCTPT
        LrTieuHao = bTieuHao
        LrNoiTru = bNoiTru
        ' Stored without checks; any KeYLenh value passed in replaces the ToDieuTri default.
        iKieuKe_ = iKieuKe
        bNgoaiGio_ = bNgoaiGio
        ' CInt narrows the Long argument to Integer and throws OverflowException outside the
        ' Integer range; for example 3,000,000,000 fails, while 0 (the default) and 123456 pass
        ' through unchanged.
        iMaThanhToan_ = CInt(iMaThanhToan)
        ' Stored last; the order of these assignments only matters if one Lr property reads
        ' another.
        LrThuoc = bThuoc
    End Sub

End Class
