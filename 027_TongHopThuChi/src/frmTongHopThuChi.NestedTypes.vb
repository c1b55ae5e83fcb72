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
        ' ReLoad() on the summary view: everything but the category lists.
        DoiChieu = TatCaTongHopTC
        ' The receipt-form list (mtsDangThuChi) is built with the categories; no other list hangs on it.
        DanhSachDangTc = 32
    End Enum

    ''' <summary>Treatment forms (dangdieutri) offered by the treatment-form filter.</summary>
    Protected Enum DangDieuTri
        <System.ComponentModel.Description("Ngoại trú")> NgoaiTru = 1
        <System.ComponentModel.Description("Nội trú")> NoiTru = 2
    End Enum

    ''' <summary>Voucher forms (madangtc) offered by the receipt-form filter, coded as the receipts screen codes them.</summary>
    Protected Enum MaDangTCs
        <System.ComponentModel.Description("Ngoại trú")> NgoaiTru = 0
        <System.ComponentModel.Description("Nội trú")> NoiTru = 1
        <System.ComponentModel.Description("Ngoại trú điều trị ngoại trú")> NgoaiTruDtNgoaiTru = 2
        <System.ComponentModel.Description("Nội trú điều trị ngoại trú")> NoiTruDtNgoaiTru = 3
    End Enum

    ''' <summary>Column names of the voucher and locked-shift lists.</summary>
    Class ColNames
        Public Const manv As String = "manv"
        Public Const makhoaca As String = "makhoaca"
    End Class

    ''' <summary>Money columns of the voucher list (the grid's DataPropertyNames) summed into the totals.</summary>
    Class ColNames_TongHop
        Public Const sotienthu As String = "tienthu"
        Public Const sotienthuung As String = "thuung"
        Public Const sotienthutm As String = "thutm"
        Public Const sotienthuktm As String = "thuktm"
        Public Const tienhoadon As String = "tienhoadon"
        Public Const sotienchi As String = "tienchi"
        Public Const sotienung As String = "tienung"
        Public Const sotiennopquy As String = "tiennopquy"
        Public Const sotiennopquytm As String = "nopquytm"
        Public Const sotiennopquyktm As String = "nopquyktm"
    End Class

    Class DefaultValues
        ''' <summary>Days before today that an emptied date box falls back to.</summary>
        Public Const Ngay_ As Integer = 0
    End Class

    ''' <summary>Columns of spgetallprocparams' result (one row per parameter).</summary>
    Protected Enum ProcParamsColumns
        paramName
        paramType
        defaultValue
    End Enum

End Class
