Namespace LrHelperCore

    ''' <summary>The billing library's patient state (ThanhToanCore.TrangThaiBN).</summary>
    Partial Public Class TrangThaiBN
        Inherits ThanhToanCore.TrangThaiBN

        ''' <summary>
        ''' All three arguments go straight to the library's constructor, and each option name has
        ''' the library's value. Whatever is loaded for the defaults (empty code, MacDinh, no db) is
        ''' decided by the library.
        ''' </summary>
        Public Sub New(Optional maKCB As String = "", Optional datas As LayTrangThaiBNOptions = LayTrangThaiBNOptions.MacDinh, Optional db As CommonComponents.IDatabaseAccess = Nothing)
            MyBase.New(maKCB, datas, db)
        End Sub
    End Class

    ''' <summary>
    ''' The library's LayTrangThaiBNOptions under the names the screens use; each name stands for
    ''' the state group its caller reads afterwards.
    ''' </summary>
    <Flags()>
    Public Enum LayTrangThaiBNOptions
        ''' <summary>
        ''' Members can be combined with Or, and the combined bits are the library's own. TatCa and
        ''' its six aliases (All, AllInfo, Tất_cả and the others) are interchangeable.
        ''' </summary>
        MacDinh = ThanhToanCore.LayTrangThaiBNOptions.MacDinh
        TatCa = ThanhToanCore.LayTrangThaiBNOptions.TatCa
        All = TatCa
        AllInfo = TatCa
        All_TrangThai = TatCa
        Tat_Ca = TatCa
        Tất_cả = TatCa
        _DayDu = TatCa
        MagicValuesFrmThanhToan = ThanhToanCore.LayTrangThaiBNOptions.CsThanhToan
        CanGiamDinh = ThanhToanCore.LayTrangThaiBNOptions.DuyetGiamDinh
        ''' <summary>
        ''' These two names equal MacDinh, so they add nothing when combined with Or.
        ''' </summary>
        ChuaTtoanVàNgoaiTru = MacDinh
        NoSetSoBA = MacDinh
        _KhongThongBao = ThanhToanCore.LayTrangThaiBNOptions.None
        _BaoGomBHYT = ThanhToanCore.LayTrangThaiBNOptions.DoiTuongBenhNhan
        _BaoGomRaVien = ThanhToanCore.LayTrangThaiBNOptions.DangKyRaVien
        _BaoGomTronVien = ThanhToanCore.LayTrangThaiBNOptions.NgayRaVien
        ''' <summary>
        ''' _BaoGomHuyDuyet has the same value as CanGiamDinh, and dm has the same value as
        ''' _BaoGomRaVien. Testing for either name cannot tell which one the caller asked for.
        ''' </summary>
        _BaoGomHuyDuyet = ThanhToanCore.LayTrangThaiBNOptions.DuyetGiamDinh
        dm = ThanhToanCore.LayTrangThaiBNOptions.DangKyRaVien
        capnhat = ThanhToanCore.LayTrangThaiBNOptions.DaThanhToan
    End Enum

End Namespace
