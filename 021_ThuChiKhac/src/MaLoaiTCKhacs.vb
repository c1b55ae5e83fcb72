' Defines the numeric kind codes for other receipt and payment vouchers. The first eight carry a
' voucher description, a display text and a ZOrder position. Bindable(False) marks the kinds kept
' out of data binding.
Imports System.ComponentModel
Imports LrSystemCore

Public Enum MaLoaiTcKhacs
    ''' <summary>
    ''' ZOrder does not follow the numeric value. ChiNhaThuoc (5) takes position 2, so sorting by
    ''' ZOrder gives 1, 5, 2, 3, 4, 6, 7, 8, while sorting by value gives 1 to 8.
    ''' </summary>
    <Description("Phiếu thu tiền nhà thuốc")> <ZOrder(1)> <DisplayedText("thu tiền nhà thuốc")> ThuNhaThuoc = 1
    <Description("Phiếu thu khác")> <ZOrder(3)> <DisplayedText("thu khác")> ThuKhac = 2
    <Description("Phiếu chi khác")> <ZOrder(4)> <DisplayedText("chi khác")> ChiKhac = 3
    ''' <summary>
    ''' ThuBanHang keeps its description and display text but is marked not bindable, as are the two
    ''' maternity-package kinds below.
    ''' </summary>
    <Description("Phiếu thu bán hàng")> <ZOrder(5)> <DisplayedText("thu bán hàng")> <Bindable(False)> ThuBanHang = 4
    <Description("Phiếu chi nhà thuốc")> <ZOrder(2)> <DisplayedText("chi nhà thuốc")> ChiNhaThuoc = 5
    <Description("Phiếu tạm thu nhà thuốc")> <ZOrder(6)> <DisplayedText("tạm thu nhà thuốc")> TamThuNhaThuoc = 6

    <Description("Phiếu thu gói thai sản")> <ZOrder(7)> <DisplayedText("thu gói thai sản")> <Bindable(False)> ThuGoiThaiSan = 7
    <Description("Phiếu chi gói thai sản")> <ZOrder(8)> <DisplayedText("chi gói thai sản")> <Bindable(False)> ChiGoiThaiSan = 8

    ' Kinds the voucher screen names in its branches; not offered in the kind lists.
    <Bindable(False)> ThuBanLe = 9
    <Bindable(False)> TraLaiBanLe = 10
    <Bindable(False)> ThuNgoaiVienPhi = 11
    <Bindable(False)> ThuDatCocGoiThaiSan = 12
    <Bindable(False)> PhuChiGoiThaiSan = 13
    <Bindable(False)> PhuChiMuaThuoc = 14
    <Bindable(False)> PhuChiNguoiBenh = 15
    <Bindable(False)> ChiGoiThuThuat = 16
    <Bindable(False)> ChiThuoc = 17
    <Bindable(False)> ChiThuocOB = 18
    <Bindable(False)> ChiTamUngHoanUng = 19
    <Bindable(False)> QuyetToanChiTamUng = 20
    ''' <summary>
    ''' Values are explicit, so reordering members never changes a code. These members have no
    ''' Description, ZOrder or DisplayedText.
    ''' </summary>
    <Bindable(False)> PhieuNhapKho = 21
    <Bindable(False)> PhieuXuatKho = 22
End Enum
