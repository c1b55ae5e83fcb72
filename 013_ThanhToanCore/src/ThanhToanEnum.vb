' Declares the enumerations the payment code shares: department kinds, permission categories,
' receipt and payment slip types, account payer kinds and several option sets. Labels are attached
' as attributes. Description carries the long text and DisplayedText the short one.
' LayTrangThaiBNOptions is the one Flags enum: its single bits name patient status facts, and its
' non-bindable members are masks built by OR-ing those bits. LoaiKhoan takes its values from
' MaLoaiKs, so the two convert as plain integers.
Imports CommonComponents

''' <summary>
''' The property-grid editor named on LayTrangThaiBNOptions (a flag enum); it edits as the plain
''' enum editor does. The framework (CommonComponents) holds none.
''' </summary>
Public Class BitWiseEnumEditor
    Inherits System.Drawing.Design.UITypeEditor
End Class
''' <summary>
''' Values start at 1, so an unset LoaiKhoaPhongs variable holds 0, which names no member. The same
''' is true of every enum here except LayTrangThaiBNOptions, ThanhToanOptions and TlChenhOptions,
''' which each define 0.
''' </summary>
Public Enum LoaiKhoaPhongs
    KhPhongDangKy = 1
    KhPhongHienTai = 2
    KhPhongThanhToan = 3
End Enum
''' <summary>
''' Values run from 1 to 22 without a gap, and each Description holds the category's Vietnamese
''' label.
''' </summary>
Public Enum LoaiQuyen
    <System.ComponentModel.Description("Quyền hệ thống")> QuyenHeThong = 1
    <System.ComponentModel.Description("Quyền danh mục")> QuyenDanhMuc = 2
    <System.ComponentModel.Description("Quyền loại danh mục")> QuyenLoaiDanhMuc = 3
    <System.ComponentModel.Description("Quyền kho tủ trực tuyến dưới")> QuyenKhoTuTrucTuyenDuoi = 4
    <System.ComponentModel.Description("Quyền khoa phòng hành chính")> QuyenKhoaPhongHanhChinh = 5
    <System.ComponentModel.Description("Quyền phòng")> QuyenPhong = 6
    <System.ComponentModel.Description("Quyền đối tượng")> QuyenDoiTuong = 7
    <System.ComponentModel.Description("Quyền dạng điều trị")> QuyenDangDieuTri = 8
    <System.ComponentModel.Description("Quyền cận lâm sàng")> QuyenNghiepVuCanLamSang = 9
    <System.ComponentModel.Description("Quyền nghiệp vụ y")> QuyenNghiepVuY = 10
    <System.ComponentModel.Description("Quyền nghiệp vụ dược")> QuyenNghiepVuDuoc = 11
    <System.ComponentModel.Description("Quyền nghiệp vụ hành chính")> QuyenNghiepVuHanhChinh = 12
    <System.ComponentModel.Description("Quyền nghiệp vụ thanh toán")> QuyenNghiepVuThanhToan = 13
    <System.ComponentModel.Description("Quyền báo cáo")> QuyenBaoCao = 14
    <System.ComponentModel.Description("Quyền chấm công")> QuyenChamCong = 15
    <System.ComponentModel.Description("Quyền không dùng chức năng")> QuyenKhongDungChucNang = 16
    <System.ComponentModel.Description("Quyền bệnh án mới")> QuyenBenhAnMoi = 17
    <System.ComponentModel.Description("Quyền loại dịch vụ")> QuyenLoaiDichVu = 18
    <System.ComponentModel.Description("Quyền đơn nguyên")> QuyenDonEvrofen = 19
    <System.ComponentModel.Description("Quyền Nơi thực hiện")> QuyenNoiThucHien = 20
    <System.ComponentModel.Description("Quyền Nhân sự - Tiền lương")> QuyenNhanSuTienLuong = 21
    <System.ComponentModel.Description("Quyền khoản thanh toán")> QuyenKhoanThanhToan = 22
End Enum
Public Enum LoaiCoTrangThais
    <DisplayedText("Chuyển khoản thanh toán")> CoChuyenKhoan = 1
    <DisplayedText("Chuyển đối tượng")> CoChuyenDoiTuong = 2
End Enum
''' <summary>
''' Every member carries both labels: Description is the full slip title and DisplayedText the short
''' word. Ung is labelled as a temporary receipt.
''' </summary>
Public Enum MaLoaiTCs
    <System.ComponentModel.Description("Phiếu thu")> <DisplayedText("thu")> Thu = 1
    <DisplayedText("chi")> <System.ComponentModel.Description("Phiếu chi")> Chi = 2
    <System.ComponentModel.Description("Phiếu tạm thu")> <DisplayedText("tạm thu")> Ung = 3
End Enum
Public Enum MaLoaiTcKhacs
    ''' <summary>
    ''' ZOrder ranks members apart from their values: ThuNhaThuoc 1, ChiNhaThuoc (value 5) 2,
    ''' ThuKhac 3, ChiKhac 4, ThuBanHang 5, TamThuNhaThuoc 6. By that rank the pharmacy receipt and
    ''' pharmacy payment come first and second.
    ''' </summary>
    <System.ComponentModel.Description("Phiếu thu tiền nhà thuốc")> <DisplayedText("thu tiền nhà thuốc")> <ZOrder(1)> ThuNhaThuoc = 1
    <System.ComponentModel.Description("Phiếu thu khác")> <ZOrder(3)> <DisplayedText("thu khác")> ThuKhac = 2
    <ZOrder(4)> <System.ComponentModel.Description("Phiếu chi khác")> <DisplayedText("chi khác")> ChiKhac = 3
    ''' <summary>
    ''' ThuBanHang is the only member of this enum marked Bindable(False).
    ''' </summary>
    <ZOrder(5)> <DisplayedText("thu bán hàng")> <System.ComponentModel.Bindable(False)> <System.ComponentModel.Description("Phiếu thu bán hàng")> ThuBanHang = 4
    <System.ComponentModel.Description("Phiếu chi nhà thuốc")> <ZOrder(2)> <DisplayedText("chi nhà thuốc")> ChiNhaThuoc = 5
    <ZOrder(6)> <System.ComponentModel.Description("Phiếu tạm thu nhà thuốc")> <DisplayedText("tạm thu nhà thuốc")> TamThuNhaThuoc = 6
End Enum
''' <summary>
''' The kinds of account (maloaik) whose days of use count against a drug's songaydungtoida: the
''' insurer-paid ones.
''' </summary>
Public Enum LoaiKhoan
    ''' <summary>
    ''' Thuoc_YCu equals BH100 (1) and Bom_DichTruyen equals CungChiTra (3), so
    ''' CType(LoaiKhoan.Bom_DichTruyen, MaLoaiKs) gives CungChiTra. VB resolves MaLoaiKs here even
    ''' though it is declared below.
    ''' </summary>
    Thuoc_YCu = MaLoaiKs.BH100
    Bom_DichTruyen = MaLoaiKs.CungChiTra
End Enum
Public Enum MaLoaiKs
    ''' <summary>
    ''' Values 1 to 4 are the targets of LoaiKhoan, so renumbering BH100 or CungChiTra changes
    ''' LoaiKhoan's values with them.
    ''' </summary>
    <DisplayedText("Bảo hiểm thanh toán 100%")> BH100 = 1
    <DisplayedText("Bệnh nhân chi trả 100%")> BN100 = 2
    <DisplayedText("Bảo hiểm và bệnh nhân cùng chi trả")> CungChiTra = 3
    <DisplayedText("Khoản miễn phí")> MienPhi = 4
End Enum
''' <summary>
''' Flags makes ToString render a combination as a comma-separated list of member names. The Editor
''' attribute hands property-grid editing to BitWiseEnumEditor.
''' </summary>
<Flags()>
<System.ComponentModel.Editor(GetType(BitWiseEnumEditor), GetType(System.Drawing.Design.UITypeEditor))>
Public Enum LayTrangThaiBNOptions
    ''' <summary>
    ''' Bits &amp;H1 through &amp;H4000 are the fifteen single facts, one bit each. Every member
    ''' from None downward is built from these bits.
    ''' </summary>
    <System.ComponentModel.Description("Trạng thái đã thanh toán của bệnh nhân")> <DisplayedText("Đã thanh toán")> DaThanhToan = &H1
    <System.ComponentModel.Description("Trạng thái đã chốt thanh toán của bệnh nhân")> <DisplayedText("Đã chốt thanh toán")> DaChotThanhToan = &H2
    <System.ComponentModel.Description("Trạng thái đã phát sinh phiếu thu chi thanh toán của bệnh nhân")> <DisplayedText("Đã thu chi sau thanh toán")> DaThuChiSauThanhToan = &H4
    <DisplayedText("Đối tượng bệnh nhân")> <System.ComponentModel.Description("Các thông tin liên quan đến đối tượng bệnh nhân bao gồm: Id đối tượng, trạng thái BHYT, trạng thái miễn phí")> DoiTuongBenhNhan = &H8
    <System.ComponentModel.Description("Trạng thái đã đăng ký ra viện của bệnh nhân")> <DisplayedText("Đã đăng ký ra viện")> DangKyRaVien = &H10
    <DisplayedText("Dạng điều trị")> <System.ComponentModel.Description("Dạng điều trị của bệnh nhân")> DangDieuTri = &H20
    <System.ComponentModel.Description("Ngày đăng ký của bệnh nhân")> <DisplayedText("Ngày đăng ký")> NgayDangKy = &H40
    <System.ComponentModel.Description("Trạng thái đã được xác nhận BHYT chi trả 100% của bệnh nhân")> <DisplayedText("Đã được xác nhận BH100%")> BHChiTra100 = &H80
    <DisplayedText("Trạng thái cấp cứu")> <System.ComponentModel.Description("Trạng thái cấp cứu của bệnh nhân")> CapCuu = &H100
    <DisplayedText("Trạng thái mở khóa tạm thời")> <System.ComponentModel.Description("Trạng thái mở khóa tạm thời của bệnh nhân")> MoKhoaTamThoi = &H200
    <DisplayedText("Ngày đăng ký ra viện")> <System.ComponentModel.Description("Ngày đăng ký ra viện (Kết thúc khám bệnh) của bệnh nhân")> NgayRaVien = &H400
    <System.ComponentModel.Description("Ngày thanh toán ra viện của bệnh nhân")> <DisplayedText("Ngày thanh toán ra viện")> NgayThanhToan = &H800
    <System.ComponentModel.Description("Trạng thái đã xuất XML của bệnh nhân (Trạng thái đã xuất + Ngày xuất)")> <DisplayedText("Đã xuất XML")> DaXuatXML = &H1000
    <System.ComponentModel.Description("Tuyến đăng ký của bệnh nhân")> <DisplayedText("Tuyến đăng ký")> TuyenDangKy = &H2000
    <DisplayedText("Duyệt giám định")> <System.ComponentModel.Description("Trạng thái duyệt giám định BHYT của bệnh nhân")> DuyetGiamDinh = &H4000
    ''' <summary>
    ''' None is 0, so x.HasFlag(None) is True for any x.
    ''' </summary>
    <System.ComponentModel.Bindable(False)> None = &H0
    ''' <summary>
    ''' &amp;HC9 = &amp;H80 + &amp;H40 + &amp;H8 + &amp;H1, that is BHChiTra100, NgayDangKy,
    ''' DoiTuongBenhNhan and DaThanhToan. CsXacNhanBH100 has the same value.
    ''' </summary>
    <System.ComponentModel.Bindable(False)> NapKhiTinhTien = &HC9
    ''' <summary>
    ''' &amp;H125B adds DaXuatXML (&amp;H1000) and MoKhoaTamThoi (&amp;H200) to &amp;H5B. &amp;H5B
    ''' is NgayDangKy, DangKyRaVien, DoiTuongBenhNhan, DaChotThanhToan and DaThanhToan.
    ''' </summary>
    <System.ComponentModel.Bindable(False)> NapKhiChuyenKhoan = &H125B
    <System.ComponentModel.Bindable(False)> NapKhiChuyenDoiTuong = &H27B
    <System.ComponentModel.Bindable(False)> NapKhiThanhToan = &H127B
    <System.ComponentModel.Bindable(False)> NapKhiInPhoi = &H19
    <System.ComponentModel.Bindable(False)> CsThuChi = &HA7B
    <System.ComponentModel.Bindable(False)> CsThanhToan = &H1AFB
    <System.ComponentModel.Bindable(False)> CsChuyenKhoan = &H213
    <System.ComponentModel.Bindable(False)> CsDieuChinh = &H253
    ''' <summary>
    ''' CsDieuChinhTong repeats CsDieuChinh's &amp;H253, and CsXacNhanNgheoDt and CsGoiDichVuBN
    ''' share &amp;H41. Where values are equal, ToString and Enum.GetName may return either name, so
    ''' compare values rather than names.
    ''' </summary>
    <System.ComponentModel.Bindable(False)> CsDieuChinhTong = &H253
    <System.ComponentModel.Bindable(False)> CsChuyenDoiTuong = &H12DB
    <System.ComponentModel.Bindable(False)> CsHuyHoaDon = &H243
    <System.ComponentModel.Bindable(False)> CsGopNhomKTC = &H53
    <System.ComponentModel.Bindable(False)> CsNhapChiPhiCu = &H67B
    <System.ComponentModel.Bindable(False)> CsXacNhanNgheoDt = &H41
    <System.ComponentModel.Bindable(False)> CsXacNhanBH100 = &HC9
    <System.ComponentModel.Bindable(False)> CsGoiDichVuBN = &H41
    <System.ComponentModel.Bindable(False)> CsSuaThangQT = &H841
    ''' <summary>
    ''' CsXacNhanTronVien is just the DaThanhToan bit, &amp;H1.
    ''' </summary>
    <System.ComponentModel.Bindable(False)> CsXacNhanTronVien = DaThanhToan
    ''' <summary>
    ''' TatCa (&amp;H5FFF) sets every single bit except TuyenDangKy (&amp;H2000). MacDinh
    ''' (&amp;H3FF) is the ten lowest bits, DaThanhToan through MoKhoaTamThoi.
    ''' </summary>
    <System.ComponentModel.Bindable(False)> TatCa = &H5FFF
    <System.ComponentModel.Bindable(False)> MacDinh = &H3FF
End Enum
''' <summary>
''' The first eight members are distinct powers of two and combine with Or. Without the Flags
''' attribute, a combination prints as a number. MacDinh equals TinhLaiCtDaThu.
''' </summary>
Public Enum TinhTienBNOptions
    TinhLaiCtDaThu = &H1
    KhongCnDlThanhToanRv = &H2
    KhongCnDlTienChenh = &H4
    KhongTinhLaiChenhDaCo = &H8
    ThanhToanXML = &H10
    KhongKtCoTrangThai = &H20
    XoaThietLapCoTienChenh = &H40
    TinhLaiChenhCpDaThu = &H80
    MacDinh = &H1
    ' Names the change of payer (ChuyenDoiTuongBNdb) and the cancelled settlement pass; each
    ' stands for the option above that its job reads.
    HoanTamUng = TinhLaiCtDaThu
    ''' <summary>
    ''' XoaDuLieuTuThanhToan is &amp;H20, and HoanTamUng and NhomCpCungKhoan are both &amp;H1.
    ''' Setting one alias therefore sets every option that shares its bit.
    ''' </summary>
    XoaDuLieuTuThanhToan = KhongKtCoTrangThai
    NhomCpCungKhoan = TinhLaiCtDaThu
    Kh_TinhLaiTienTTRV = KhongCnDlThanhToanRv
End Enum
''' <summary>
''' Each option is its own bit, and MacDinh (&amp;H0) sets no option.
''' </summary>
Public Enum ThanhToanOptions
    KhongKTrTruocThToan = &H1
    TinhLaiTienCtDaThu = &H2
    ThanhToanLai = &H4
    ThanhToanVpNgTru = &H8
    TuDongKetThucKB = &H10
    TuDongXoaPhThuatChuaChuyenTT = &H20
    KhongKTraVpNgTruChuaThuHetTien = &H40
    KhongKTraVpNgTruChuaKham = &H80
    KhongTinhLaiTien = &H100
    KhongNapDlTienBN = &H200
    KhongKtNgayTt = &H400
    MacDinh = &H0
End Enum
Public Enum TlChenhOptions
    MacDinh = &H0
    KhongTinhLaiChenh = &H1
    KhongTinhLaiChenhDichVu = &H2
    ''' <summary>
    ''' &amp;H3 is KhongTinhLaiChenh Or KhongTinhLaiChenhDichVu, so a bit test for either of those
    ''' also matches KhongTinhLaiChenhThuoc. Only comparing the whole value with = tells them apart.
    ''' </summary>
    KhongTinhLaiChenhThuoc = &H3
End Enum
