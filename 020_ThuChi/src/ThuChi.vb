#Region "Enums"
Public Enum NguonTiens
    ''' <summary>
    ''' Only the default is positive; every other source has an explicit negative value, so
    ''' reordering members leaves the numbers unchanged.
    ''' </summary>
    MacDinh = 1
    GiftCard = -11
    TruTienGoi = -10
    VoucherKMTruocTT = -9
    Voucher = -8
    KhuyenMai = -7
    TichDiem = -6
    TongChiTiet = -5
    DoiTruTamThu = -4
    DoiTruTienChi = -3
    DoiTruLechTienThu = -2
    ThucThu = -1
End Enum
Public Enum LoaiNguonTiens
    PhanBo = 1
    ''' <summary>
    ''' Implicitly 2, so inserting a member above it would change this value.
    ''' </summary>
    LoaiTien
End Enum
Friend Enum TrangThaiGiftCard
    '1: chưa kích hoạt, 2: đang có hiệu lực, 3: đã hết hạn, 4: tạm khóa, 5: đã hủy
    <ComponentModel.Description("Chưa kích hoạt")> ChuaKichHoat = 1
    <ComponentModel.Description("Đang có hiệu lực")> DangHieuLuc = 2
    <ComponentModel.Description("Đã hết hạn")> DaHetHan = 3
    <ComponentModel.Description("Tạm khóa")> TamKhoa = 4
    <ComponentModel.Description("Đã hủy")> DaHuy = 5
    <ComponentModel.Browsable(False)> Huy = DaHuy
End Enum
#End Region

''' <summary>sdChucNangDuyetHuyThuChi: 1 cancel approval for outpatient receipts only, 2 for every slip.</summary>
Friend Enum eChucNangDuyetHuyThuChi
    KhongSuDung = 0
    DungChoThuNgoaiTru = 1
    DungChoTatCa = 2
End Enum

''' <summary>sdInChiDinhCLSTrenCsThuTien: 2 hands CLS order printing to the print-confirmation window (WInChiDinhCLS).</summary>
Friend Enum EnumInChiDinhCLSTrenCsThuTien
    KhongIn = 0
    InTrenNut = 1
    InBangChotInChiDinh = 2
End Enum

''' <summary>dmquyentc.trangthai.</summary>
Friend Enum DmQuyenTcTrangThais
    HoatDong = 1
End Enum

''' <summary>thuchict.maloaictthu: which part of a cost a detail line collects (thu) or pays back (chi).</summary>
Friend Enum MaLoaiCtThus
    TienBN = 1
    TienChenh = 2
    DieuChinh = 3
    ChiTienBN = 4
    ChiTienChenh = 5
    ChiDieuChinh = 6
    BenhNhanTamThu = TienBN
    HaoPhiTamThu = TienChenh
    DieuChinhTamThu = DieuChinh
    BenhNhanThanhToan = ChiTienBN
    HaoPhiThanhToan = ChiTienChenh
    DieuChinhThanhToan = ChiDieuChinh
End Enum

''' <summary>bLuuLuonKhiTdThuChi: the automatic slips saved at once (1, 3, 4), which also close the window.</summary>
Friend Enum TuDongThuChi
    ThuChiBenhNhan = 1
    TamUng_NopThem = 3
    DaiLyChiTraNoi = 4
End Enum

''' <summary>iCpThuChiPhi0Dong: 0 collects every cost line, 1 asks for the paid mark before paying back.</summary>
Friend Enum ModEnumCapNhatThuChiPhi0Dong
    MacDinhLa_Thu_Tat_Ca_Dong_Chi_phi = 0
    YeuCauCheckDauSaoThanhToanTruocKhiChi = 1
End Enum

''' <summary>sdChucNangGiftCard: 0 gift cards not used.</summary>
Friend Enum enumGiftCard
    __KhongSuDung = 0
End Enum

''' <summary>The slip kinds under the names the fingerprint code uses (MaLoaiTCs values).</summary>
Friend Enum enumMaLoaiTC
    Thu = 1
    Chi = 2
    Tam_ung = 3
    Dieu_chinh_tong = 4
End Enum

''' <summary>0 saves changes of a saved slip, 1 a new one.</summary>
Friend Enum FlgSaveModes
    CapNhat = 0
    ThemMoi = 1
End Enum

''' <summary>Which costs an automatic slip takes.</summary>
Friend Enum LoaiChiPhis
    DoiTuong = 1
End Enum

''' <summary>The patient's treatment state (StInfo.DangDieuTri, dmdangdieutri): 0 outpatient, then the inpatient stages.</summary>
Friend Enum DangDieuTri
    NgoaiTru = 0
    MoKhamBenh = 1
    MoVaoKhoa = 2
    NoiTru = MoVaoKhoa
    VeNhaLv = 3
End Enum

''' <summary>The kind of other receipts an invoice number is drawn for (0: all).</summary>
Friend Enum LoaiTcKhac
    Tat_ca = 0
End Enum

''' <summary>The slip kinds under the names the older screen uses (MaLoaiTCs values).</summary>
Friend Enum LoaiTc
    Thu = 1
    Chi = 2
    Chi_hoan_ung = 2
    Tam_ung = 3
End Enum

''' <summary>thuchinguontien.manguontien: 1 cash (NguonTiens.MacDinh).</summary>
Friend Enum enumNguonTien
    TienMat = NguonTiens.MacDinh
End Enum

''' <summary>iCpThuChiPhi0Dong: 2 pays no zero-amount line back.</summary>
Friend Enum CauHinhNoiTru
    CpKhongChi0Dong = 2
End Enum

''' <summary>
''' The patient lists of the cashier's patient popup under the names this part uses, each joined to its list of
''' ThanhToanCore.DanhSachBNs (the popup DanhSachBN.frmDanhSachBn takes those values).
''' </summary>
<Flags()> Friend Enum DanhSachBNs
    ChuaThuTien = ThanhToanCore.DanhSachBNs.ChuaThanhToan
    ChuaThuTienBH = ThanhToanCore.DanhSachBNs.CoCPhiChuaThTien
    ChuaThuTienTM = ThanhToanCore.DanhSachBNs.CoCPhiThuChuaHetTien
    Thuoc_Dv = ThanhToanCore.DanhSachBNs.DaThuTien
    Source_All = 255
    ViewCatRangeFrDate = ThanhToanCore.DanhSachBNs.DsTrenCsThuTien
    ViewCatRangeFrDateHaveHoaDon = ThanhToanCore.DanhSachBNs.DaThuTien
    ViewCatRangeFrDateHaveTamUng = ThanhToanCore.DanhSachBNs.DaTamThu
    ViewCatRangeFrDateHaveChiHo = ThanhToanCore.DanhSachBNs.DaChiTien
    TkChiHo = ThanhToanCore.DanhSachBNs.DaChiTien
End Enum
