' Enumerations shared by the payment code: option values passed to payment, cancellation,
' object-transfer and department-transfer operations, filters for building patient lists, and list
' categories with display metadata. Several types mark single choices with powers of two, so a
' caller can OR them together, and predefined composite members are built from those bits. A
' MacDinh member of zero is the value with no option chosen.
Imports System.ComponentModel
Imports CommonComponents

''' <summary>
''' Numbered 1 to 6 in sequence without the Flags attribute, so each value stands for one function.
''' In is bracketed because it is a Visual Basic keyword.
''' </summary>
Public Enum ChucNang
    ChoPhep = 1
    Xem = 2
    Them = 3
    Sua = 4
    Xoa = 5
    [In] = 6
End Enum

''' <summary>
''' The bits 1, 4, 8 and 16 can be ORed together. Because MacDinh is zero, HasFlag(MacDinh) is true
''' for every value, so test for it by equality instead.
''' </summary>
<Flags()> Public Enum ChuyenDoiTuongBNOptions
    KhongKtCoTrangThai = 1
    KhongTinhLaiTienTruocCDT = 4
    KhongTinhLaiTienSauCDT = 8
    NhapTheBHYTTruoc = 16
    MacDinh = 0
End Enum

''' <summary>
''' The eight single-bit options from 1 to 128 combine freely. For example, KhongTinhLaiTienTruocCK
''' Or KhongTinhLaiTienSauCK gives 6.
''' </summary>
<Flags()> Public Enum ChuyenKhoanOptions
    KhongKiemTraTruocCK = 1
    KhongTinhLaiTienTruocCK = 2
    KhongTinhLaiTienSauCK = 4
    BoQuaCacChiTienLoi = 8
    CpChuyenChiPhiDaThu = 16
    KhongKtCoTrangThai = 32
    CpChuyenDonGia0 = 64
    CpChuyenKhoanSauRv = 128
    MacDinh = 0
End Enum

''' <summary>
''' The displayed categories are the powers of two from 1 to 128. The Bindable(False) members
''' further down are masks made from those categories.
''' </summary>
<Flags()> Public Enum DanhSachBNs
    <ZOrder(1)>
    <ToolTipText("Danh sách bệnh nhân chuyển đối tượng")>
    <DisplayedText("Bệnh nhân chuyển đối tượng")>
    BnChuyenDoiTuong = 1
    <DisplayedText("Bệnh nhân chưa thanh toán")>
    <ZOrder(2)>
    <ToolTipText("Danh sách bệnh nhân chưa thanh toán ra viện")>
    ChuaThanhToan = 2
    <ToolTipText("Danh sách bệnh nhân đã thanh toán ra viện")>
    <ZOrder(3)>
    <DisplayedText("Bệnh nhân đã thanh toán")>
    DaThanhToan = 4
    <ZOrder(4)>
    <DisplayedText("Bệnh nhân có chi phí, chưa thu tiền")>
    <ToolTipText("Danh sách bệnh nhân có chi phí nhưng chưa phát sinh phiếu thu tiền")>
    CoCPhiChuaThTien = 8
    <ZOrder(5)>
    <ToolTipText("Danh sách bệnh nhân có chi phí nhưng chưa thu hết tiền")>
    <DisplayedText("Bệnh nhân có chi phí, đã thu chưa hết tiền")>
    CoCPhiThuChuaHetTien = 16
    <DisplayedText("Bệnh nhân có phiếu thu")>
    <ToolTipText("Danh sách bệnh nhân có phiếu thu trong khoảng thời gian chọn")>
    <ZOrder(6)>
    DaThuTien = 32
    <ZOrder(7)>
    <ToolTipText("Danh sách bệnh nhân có phiếu tạm thu trong khoảng thời gian chọn")>
    <DisplayedText("Bệnh nhân có phiếu tạm thu")>
    DaTamThu = 64
    <DisplayedText("Bệnh nhân có phiếu chi")>
    <ToolTipText("Danh sách bệnh nhân có phiếu chi trong khoảng thời gian chọn")>
    <ZOrder(8)>
    DaChiTien = 128
    ''' <summary>
    ''' 56 = 8 + 16 + 32, which is CoCPhiChuaThTien, CoCPhiThuChuaHetTien and DaThuTien together.
    ''' </summary>
    <Bindable(False)>
    DsTrenCsThuTien = 56
    ''' <summary>
    ''' Equals DaChiTien (128), and DsTrenCsTamUng equals DaTamThu (64), so each of these masks
    ''' holds one category. Enum.ToString may return either name for these shared values.
    ''' </summary>
    <Bindable(False)>
    DsTrenCsChiTien = 128
    <Bindable(False)>
    DsTrenCsTamUng = 64
    ''' <summary>
    ''' Both this member and DsTrenCsThanhToan are 6 = ChuaThanhToan Or DaThanhToan, so the two
    ''' names cannot be told apart at run time.
    ''' </summary>
    <Bindable(False)>
    DsTrenCsHuyHoaDon = 6
    <Bindable(False)>
    DsTrenCsThanhToan = 6
    ''' <summary>
    ''' 26 = 2 + 8 + 16. DsTrenCsChuyenDoiTruong adds BnChuyenDoiTuong to reach 27.
    ''' </summary>
    <Bindable(False)>
    DsTrenCsChuyenKhoan = 26
    <Bindable(False)>
    DsTrenCsChuyenDoiTruong = 27
End Enum

''' <summary>
''' The Description attribute carries the display text for each area.
''' </summary>
Public Enum DuLieuLV
    <Description("Ngoại trú")>
    NgoaiTru = 1
    <Description("Nội trú")>
    NoiTru = 2
    <Description("Dược")>
    Duoc = 3
    <Description("Cận lâm sàng")>
    CanLamSang = 4
    <Description("Thanh toán")>
    ThanhToan = 5
    <Description("Báo cáo")>
    BaoCao = 6
    <Description("Danh mục")>
    DanhMuc = 7
    <Description("Hệ Thống")>
    HeThong = 8
    <Description("Nhân Sự")>
    NhanSu = 9
    <Description("Tài sản")>
    TaiSan = 10
    <Description("Hồ sơ bệnh án")>
    HSBA = 11
End Enum

''' <summary>
''' TatCa = 3 is KhongCapCuu Or CapCuu.
''' </summary>
Public Enum GetDsBnCapCuus
    KhongCapCuu = 1
    CapCuu = 2
    <Bindable(False)>
    TatCa = 3
End Enum

''' <summary>
''' DaChiTien (6) is DaChiHoanUng Or DaChiChuaHoanUng, and TatCa (7) is all three single values
''' combined.
''' </summary>
Public Enum GetDsBnChiTiens
    <DisplayedText("Bệnh nhân chưa phát sinh tiền chi")>
    ChuaChiTien = 1
    <DisplayedText("Bệnh nhân đã có tiền chi hoàn ứng")>
    DaChiHoanUng = 2
    <DisplayedText("Bệnh nhân đã có tiền chi, chưa hoàn ứng")>
    DaChiChuaHoanUng = 4
    <Bindable(False)>
    <DisplayedText("Bệnh nhân đã chi tiền")>
    DaChiTien = 6
    <Bindable(False)>
    TatCa = 7
End Enum

''' <summary>
''' TatCa = 3 covers only KhongCoChiPhi and CoChiPhi. CoTienBN (4) falls outside it.
''' </summary>
Public Enum GetDsBnCoChiPhis
    KhongCoChiPhi = 1
    CoChiPhi = 2
    CoTienBN = 4
    <Bindable(False)>
    TatCa = 3
End Enum

Public Enum GetDsBnCoTienBHs
    KhongCoTienBH = 1
    CoTienBH = 2
    TatCa = 3
End Enum

Public Enum GetDsBnLoaiNgays
    <DisplayedText("Ngày đăng ký")>
    NgayDangKy = 1
    <DisplayedText("Ngày thanh toán")>
    NgayThanhToan = 2
    <DisplayedText("Ngày thu tiền")>
    NgayThuTien = 3
    <DisplayedText("Ngày đăng ký ra viện (Kết thúc khám bệnh)")>
    NgayRaVien = 4
    <DisplayedText("Ngày lập phiếu thanh toán")>
    NgayLapPhieu = 5
    <DisplayedText("Loại ngày chọn xuất XML được cấu hình trong dmdangdieutri")>
    NgayXmlTheoDangDT = 6
End Enum

Public Enum GetDsBnRaViens
    <DisplayedText("Chưa đăng ký ra viện (kết thúc khám bệnh)")>
    ChuaRaVien = 1
    <DisplayedText("Đã đăng ký ra viện (kết thúc khám bệnh)")>
    DaRaVien = 2
    <Bindable(False)>
    TatCa = 3
End Enum

Public Enum GetDsBnTamThus
    <DisplayedText("Bệnh nhân chưa tạm thu")>
    ChuaTamThu = 1
    <DisplayedText("Bệnh nhân đã tạm thu")>
    DaTamThu = 2
    <Bindable(False)>
    TatCa = 3
End Enum

Public Enum GetDsBnThanhToans
    <DisplayedText("Bệnh nhân chưa thanh toán")>
    ChuaThanhToan = 1
    <DisplayedText("Bệnh nhân đã thanh toán")>
    DaThanhToan = 2
    <Bindable(False)>
    TatCa = 3
End Enum

''' <summary>
''' DaThuTien (6) is 2 Or 4, and TatCa (7) is 1 Or 2 Or 4, which leaves CoTienBnChuaThuTien (8) out.
''' </summary>
Public Enum GetDsBnThuTiens
    <DisplayedText("Bệnh nhân chưa thu tiền")>
    ChuaThuTien = 1
    <DisplayedText("Đã phát sinh tiền thu nhưng chưa hết tiền")>
    DaThuChuaHetTien = 2
    <DisplayedText("Đã phát sinh tiền thu và đã thu hết hết tiền")>
    DaThuHetTien = 4
    <DisplayedText("Có tiền phải nộp nhưng chưa thu tiền")>
    CoTienBnChuaThuTien = 8
    <Bindable(False)>
    DaThuTien = 6
    <Bindable(False)>
    TatCa = 7
End Enum

Public Enum GetDsBnNorrodors
    KhongPhaiNorrodor = 1
    Norrodor = 2
    TatCa = 3
End Enum

''' <summary>
''' These bits do not line up with KiemTraTruocHuyTTOptions; for example, XML is 32 here but 8
''' there. Converting between the two types therefore needs a mapping for each flag, not a cast.
''' </summary>
<Flags()> Public Enum HuyThanhToanOptions
    KhongKiemTraTruocHuyTT = 1
    KhongTinhLaiTien = 2
    TuDongMoKhoaThanhToan = 4
    KhongKiemTraDonThuoc = 8
    KhongKiemTraThuChi = 16
    KhongKtXML = 32
    MacDinh = 0
End Enum

''' <summary>
''' MacDinh is the only member, so any other value reaching code that takes this type has no name.
''' </summary>
Public Enum KiemTraNgayTTOptions
    MacDinh = 0
End Enum

<Flags()> Public Enum KiemTraTruocHuyTTOptions
    KhongKtKhoaThanhToan = 1
    KhongKtDonThuoc = 2
    KhongKtThuChi = 4
    KhongKtXML = 8
    MacDinh = 0
End Enum

''' <summary>
''' There is no Flags attribute, yet 1 and 2 are still separate bits.
''' </summary>
Public Enum KiemTraTruocTTOptions
    KhongKiemTraTraDo = 1
    KiemTraKhiThanhToan = 2
    MacDinh = 0
End Enum

Public Enum KieuSinhSoHoaDons
    TangDanTheoNam = 1
    SinhTheoQuyen = 2
    TheoNamVaNhanVien = 3
    SinhTangDan = 4
End Enum

Public Enum LayTienBNOptions
    TinhLaiTien = 1
    LayTuChiPhi = 2
    MacDinh = 0
End Enum
