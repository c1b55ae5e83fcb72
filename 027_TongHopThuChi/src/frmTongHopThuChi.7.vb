Partial Public Class frmTongHopThuChi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each key's string value equals its property name.
    ''' </summary>
    Class CfgKeys
        Public Shared Property ChkTuDongNapLai As String = "ChkTuDongNapLai"

        Public Shared Property ChkAnPhieu0Dong As String = "ChkAnPhieu0Dong"

        Public Shared Property ChkThuSangTamThuLaThu As String = "ChkThuSangTamThuLaThu"

        Public Shared Property ViewLoaiTienThu As String = "ViewLoaiTienThu"

        Public Shared Property ViewLoaiTienNopQuy As String = "ViewLoaiTienNopQuy"

    End Class

    Protected Enum LoaiTienThus
        TienThu = 1
        TienHoaDon = 2
        TienThuUng = 3

        TienThuTM = 4
        TienThuKTM = 5
    End Enum

    Protected Enum LoaiTienNopQuys
        TienNopQuy = 1
        DoanhThu = 2
        TienNopQuyTM = 3
        TienNopQuyKTM = 4
    End Enum

    ''' <summary>
    ''' Each value is a distinct bit so several lists can be requested together. The composites are
    ''' sums of those bits, e.g. TatCa = 31 and TatCaCaDaKhoa = 4 + 16 = 20.
    ''' </summary>
    Protected Friend Enum Datas
        DanhMuc = 1
        DanhSachNhanVien = 2
        DanhSachPhieu = 4
        DanhSachQuyenTc = 8
        DanhSachCaDaKhoa = 16
        TatCa = 1 + 2 + 4 + 8 + 16

        TatCaTongHopTC = 2 + 4 + 8
        TatCaCaDaKhoa = 4 + 16
        TatCaTruDanhMuc = 2 + 4 + 8 + 16
    End Enum

End Class
