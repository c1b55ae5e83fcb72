' Declares the option sets used across the XML tool as enumerations. Each member carries
' Description text, and some members also carry DisplayedText or ZOrder attributes.
Imports System.ComponentModel
Imports CommonComponents
Imports LrSystemCore
''' <summary>
''' Numbering starts at 1, so an unassigned LoaiXmls variable holds 0, which matches no named
''' member.
''' </summary>
Public Enum LoaiXmls
    <Description("XML 4210")> Xml4210 = 1
    <Description("XML 2076")> Xml2076 = 2
    <Description("XML 97 (Bộ quốc phòng)")> Xml97 = 3
    <Description("XML 130")> Xml130 = 4
    <Description("XML 130 CheckIn")> Xml130CheckIn = 5
End Enum

''' <summary>
''' Each value equals the number in its DisplayedText code, for example CT03 = 3.
''' </summary>
Public Enum LoaiCTXml2076s
    <DisplayedText("CT03")> <Description("Giấy ra viện")> CT03 = 3
    <DisplayedText("CT04")> <Description("Tóm tắt hồ sơ bệnh án")> CT04 = 4
    <DisplayedText("CT05")> <Description("Giấy chứng sinh")> CT05 = 5
    <DisplayedText("CT06")> <Description("Nghỉ dưỡng thai")> CT06 = 6
    <DisplayedText("CT07")> <Description("Công ốm")> CT07 = 7
End Enum

''' <summary>
''' The ZOrder of each member is one above its numeric value, for example NgayDangKy is 0 with
''' ZOrder 1.
''' </summary>
Public Enum LoaiNgayLocBNs
    <Description("Ngày đăng ký")> <ZOrder(1)> NgayDangKy = 0
    <Description("Ngày ra viện (Kết thúc khám bệnh)")> <ZOrder(2)> NgayRaVien = 1
    <Description("Ngày thanh toán")> <ZOrder(3)> NgayThanhToan = 2
    <Description("Ngày theo dạng điều trị")> <ZOrder(4)> NgayTheoDangDieuTri = 3
End Enum


''' <summary>
''' No values are given, so members number 0, 1 and 2 in declaration order. Reordering them changes
''' any stored numbers.
''' </summary>
Public Enum SuDungKySos
    KhongSuDung
    SuDung
    TheoTlHeThong
End Enum
''' <summary>
''' These members also number 0 to 3 by position.
''' </summary>
Public Enum NhaCungCapKySos
    <Description("USB Token")> USBToken
    <Description("EFY")> EFY
    <Description("VNPT (SmartCA TH)")> VNPT
    <Description("Norrodor (MySign)")> Norrodor
End Enum
