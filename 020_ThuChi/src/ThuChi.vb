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
End Enum
#End Region
