' Framework members the billing screens (011, 012, 017, 018) call that no other file holds.
Namespace LrHelperCore

    ''' <summary>The library's patient status flags (ThanhToanCore.LoaiCoTrangThais, the maloaico codes) plus MoPhong,
    ''' the flag the price-difference screen (017) clears for its machine once a patient is loaded.</summary>
    Public Enum LoaiCoTrangThais
        CoChuyenKhoan = ThanhToanCore.LoaiCoTrangThais.CoChuyenKhoan
        CoChuyenDoiTuong = ThanhToanCore.LoaiCoTrangThais.CoChuyenDoiTuong
        MoPhong = 3
    End Enum

    ''' <summary>Kinds of adjustment (dieuchinh.maloaidc).</summary>
    Public Enum MaLoaiDcs
        BHYTTuNhanTra = 6
    End Enum

    ''' <summary>How much of the patient header the billing screens show (uc_HanhChinh short or full, 3 or 4 lines); bits.</summary>
    <Flags()> Public Enum KieuThongTinHCs
        RutGon = 1
        RutGonCoKhoaPhong = 2
        DayDu3Dong = 4
        DayDu4Dong = 8
    End Enum

    Partial Public Module ModKiemSoat
        ''' <summary>True when the patient has signed form loaiKy of maPhieu with a fingerprint (VanTayHelper in LrKyVanTay.dll).</summary>
        Public Function DaKyVanTay(ByVal loaiKy As Object, ByVal maPhieu As Object, ByVal maKCB As String) As Boolean
            Return PrintSupport.DynKyVanTayHelper.DaKyVanTay(maKCB, CStr(maPhieu), CStr(loaiKy))
        End Function
    End Module

    ''' <summary>Icons of the message codes (LangAttribute.MsgBoxIconAttribute), the MsgBoxStyle icon values.</summary>
    Public Enum BieuTuong
        Critical = 16
        Question = 32
        Exclamation = 48
        Asterisk = 64
    End Enum

    Partial Public Class uc_HanhChinh_TT
        ''' <summary>StInfo exists from the start: the billing screens read it (SetMaKCB) and hand it to their buttons before
        ''' a patient is loaded.</summary>
        Public Sub New()
            StInfo = New TrangThaiBN()
        End Sub
    End Class

End Namespace
