' Declares the numbered option sets this form's partial class uses for date choices, data
' selection and actions.
Imports LrConnectData.ConnectionData
Imports LrSystemCore

Partial Public Class frmThanhToanVpNgoaiTru
    Inherits Form

#Region "Properties"
#Region "Enums"
    Protected Friend Enum SuaNgayTtThanhToanRvs
        NgayHienTai = 1
        LayTheoNgayKetThucKb = 2
        LayTheoNgayNhap = 3
    End Enum
    Protected Friend Enum SuaNgayRvTdKetThucKbs
        NgayHienTai = 1
        NgayDangKy = 2
        NgayBnMax = 3
        TheoNgayNhapVao = 4
    End Enum
    ''' <summary>
    ''' TatCa is 0, so an unassigned Datas variable holds TatCa, the enum's default value.
    ''' </summary>
    Protected Friend Enum Datas
        DanhMuc = 1
        DanhSachBenhNhan = 2
        TatCa = 0
    End Enum
    ''' <summary>
    ''' Values are distinct powers of two (1, 2, 4, 8), so each action has its own bit, and each
    ''' carries a DisplayedText label.
    ''' </summary>
    Protected Friend Enum Actions
        <DisplayedText("thanh toán viện phí ngoại trú")> ThanhToanVpNgoaiTru = 1
        <DisplayedText("duyệt làm CLS")> DuyetCLSChuaLam = 2
        <DisplayedText("xóa CLS chưa làm")> XoaCLSChuaLam = 4
        <DisplayedText("xóa bệnh nhân viện phí ngoại trú chưa thu chi, chưa làm CLS")> XoaBenhNhan = 8
    End Enum
#End Region ' Enums


#End Region ' Properties

End Class
