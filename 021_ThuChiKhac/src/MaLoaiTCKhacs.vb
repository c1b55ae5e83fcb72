Imports System.ComponentModel
Imports LrSystemCore

''' <summary>
''' Display order follows ZOrder rather than the numeric value. For example, ChiNhaThuoc = 5 has
''' ZOrder 2, so it sorts second, right after ThuNhaThuoc.
''' </summary>
Public Enum MaLoaiTcKhacs
    <Description("Phiếu thu tiền nhà thuốc")> <ZOrder(1)> <DisplayedText("thu tiền nhà thuốc")> ThuNhaThuoc = 1
    <Description("Phiếu thu khác")> <ZOrder(3)> <DisplayedText("thu khác")> ThuKhac = 2
    <Description("Phiếu chi khác")> <ZOrder(4)> <DisplayedText("chi khác")> ChiKhac = 3
    <Description("Phiếu thu bán hàng")> <ZOrder(5)> <DisplayedText("thu bán hàng")> <Bindable(False)> ThuBanHang = 4
    <Description("Phiếu chi nhà thuốc")> <ZOrder(2)> <DisplayedText("chi nhà thuốc")> ChiNhaThuoc = 5
    <Description("Phiếu tạm thu nhà thuốc")> <ZOrder(6)> <DisplayedText("tạm thu nhà thuốc")> TamThuNhaThuoc = 6

    <Description("Phiếu thu gói thai sản")> <ZOrder(7)> <DisplayedText("thu gói thai sản")> <Bindable(False)> ThuGoiThaiSan = 7
    <Description("Phiếu chi gói thai sản")> <ZOrder(8)> <DisplayedText("chi gói thai sản")> <Bindable(False)> ChiGoiThaiSan = 8
End Enum
