' The screen wrappers (W*) the treatment sheet and the procedures worklist open. Each names the screen it makes
' (WBase finds the class by name in the build): frmToDieuTri here, frmPhieuTheoDoiCNS (001), frmPhieuTheoDoiLM and
' frmPhieuTheoDoiLocMau (002), frmPhieuTheoDoiTM (003), frmTinhGiuongTuDong (009), frmXepPhongGiuong (037). The
' other screens are the hospital program's own and stand in no part: their wrappers open nothing (see README).

Public Class WToDieuTri
    Inherits WBase
    ''' <summary>
    ''' Every parameter is optional, so New WToDieuTri() passes "frmToDieuTri", "", 0, 0, 0, False,
    ''' 0, False, True, KeYLenh.ToDieuTri, 0, True, False. Inpatient, medicine orders and the
    ''' ToDieuTri order kind are the defaults, and every other value is empty, zero or off.
    ''' </summary>
    Public Sub New(Optional ByVal sMaKcb As String = "", Optional ByVal iMaKhamBenh As Long = 0, Optional ByVal iMaDieuTri As Long = 0, Optional ByVal iLoaiKhoXuat As Integer = 0, Optional ByVal bPhongMo As Boolean = False, Optional ByVal iMaCTPT As Long = 0, Optional ByVal bTieuHao As Boolean = False, Optional ByVal bNoiTru As Boolean = True, Optional ByVal iKieuKe As KeYLenh = KeYLenh.ToDieuTri, Optional ByVal iMaThanhToan As Long = 0, Optional ByVal bThuoc As Boolean = True, Optional ByVal bNgoaiGio As Boolean = False)
        ' The twelve values follow the form name by position in their declared order, so
        ' reordering the parameters here changes what the base receives.
        MyBase.New("frmToDieuTri", sMaKcb, iMaKhamBenh, iMaDieuTri, iLoaiKhoXuat, bPhongMo, iMaCTPT, bTieuHao, bNoiTru, iKieuKe, iMaThanhToan, bThuoc, bNgoaiGio)
    End Sub
End Class

Public Class WPhieuTheoDoiCNS
    Inherits WBase
    ''' <summary>
    ''' WPhieuTheoDoiLM, WPhieuTheoDoiLocMau, WPhieuDieuTri, WPhieuChamSoc, WPhieuTheoDoiTD,
    ''' WPhieuTheoDoiHT and WPhieuThuPhanUngThuoc take the same (sMaKcb, iMaKhamBenh, iMaDieuTri)
    ''' shape, and only the form name differs between them.
    ''' </summary>
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long)
        MyBase.New("frmPhieuTheoDoiCNS", sMaKcb, iMaKhamBenh, iMaDieuTri)
    End Sub
End Class

Public Class WPhieuTheoDoiLM
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long)
        MyBase.New("frmPhieuTheoDoiLM", sMaKcb, iMaKhamBenh, iMaDieuTri)
    End Sub
End Class

Public Class WPhieuTheoDoiLocMau
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long)
        MyBase.New("frmPhieuTheoDoiLocMau", sMaKcb, iMaKhamBenh, iMaDieuTri)
    End Sub
End Class

Public Class WPhieuTheoDoiTM
    Inherits WBase
    ''' <summary>
    ''' Only sMaKcb follows the name, so no exam or treatment id reaches the base.
    ''' </summary>
    Public Sub New(ByVal sMaKcb As String)
        MyBase.New("frmPhieuTheoDoiTM", sMaKcb)
    End Sub
End Class

Public Class WTinhGiuongTuDong
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String)
        MyBase.New("frmTinhGiuongTuDong", sMaKcb)
    End Sub
End Class

Public Class WXepPhongGiuong
    Inherits WBase
    ''' <summary>
    ''' iCT comes first here, ahead of sMaKcb, unlike the other wrappers. The five optional values
    ''' default to 0 or "" and are still forwarded, so the base always receives nine values counting
    ''' the name.
    ''' </summary>
    Public Sub New(ByVal iCT As Integer, ByVal sMaKcb As String, ByVal iMaDieuTri As Long, Optional ByVal iMaTiepNhanDN As Long = 0, Optional ByVal iMaDonEvrofen As Long = 0,
                   Optional ByVal sMaKk As String = "", Optional ByVal sMaPhong As String = "", Optional ByVal sMaGiuong As String = "")
        MyBase.New("frmXepPhongGiuong", iCT, sMaKcb, iMaDieuTri, iMaTiepNhanDN, iMaDonEvrofen, sMaKk, sMaPhong, sMaGiuong)
    End Sub
End Class

' Screens of the hospital program that stand in no part.
Public Class WTiepNhanVaoKhoa
    Inherits WBase
    ''' <summary>
    ''' iMaKk is an Integer here while the ids are Long. s1 and s2 go through as the fifth and sixth
    ''' values.
    ''' </summary>
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKk As Integer, ByVal iMaDieuTri As Long, ByVal s1 As String, ByVal s2 As String)
        MyBase.New("frmTiepNhanVaoKhoa", sMaKcb, iMaKk, iMaDieuTri, s1, s2)
    End Sub
End Class

Public Class WTiepNhanVaoDonEvrofen
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKk As Integer, ByVal iMaDieuTri As Long, ByVal iMaDieuTriDN As Long, ByVal s As String)
        MyBase.New("frmTiepNhanVaoDonEvrofen", sMaKcb, iMaKk, iMaDieuTri, iMaDieuTriDN, s)
    End Sub
End Class

Public Class WQuariMexBenh
    Inherits WBase
    ''' <summary>
    ''' iMaNV defaults to 0 and is still passed, so a caller that gives four values still sends six
    ''' to the base, counting the name.
    ''' </summary>
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long, ByVal dNgay As Date, Optional ByVal iMaNV As Integer = 0)
        MyBase.New("frmQuariMexBenh", sMaKcb, iMaKhamBenh, iMaDieuTri, dNgay, iMaNV)
    End Sub
End Class

Public Class WDangKyChuyenKhoa
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String, ByVal iMaDieuTri As Long)
        MyBase.New("frmDangKyChuyenKhoa", sMaKcb, iMaDieuTri)
    End Sub
End Class

Public Class WDangKyChuyenDonEvrofen
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String, ByVal iMaDieuTri As Long, ByVal iMaDieuTriDN As Long)
        MyBase.New("frmDangKyChuyenDonEvrofen", sMaKcb, iMaDieuTri, iMaDieuTriDN)
    End Sub
End Class

Public Class WChuyenTuyenBenhNhan
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String)
        MyBase.New("frmChuyenTuyenBenhNhan", sMaKcb)
    End Sub
End Class

Public Class WRaVien
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String)
        MyBase.New("frmRaVien", sMaKcb)
    End Sub
End Class

Public Class WChuyenPhong
    Inherits WBase
    Public Property MaKCB As String
    Public Property MaDieuTri As Long
    ''' <summary>
    ''' Only the form name is passed. MaKCB and MaDieuTri are plain properties that the caller sets
    ''' on the instance after construction, outside the base call.
    ''' </summary>
    Public Sub New()
        MyBase.New("frmChuyenPhong")
    End Sub
End Class

Public Class WPhieuDieuTri
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long)
        MyBase.New("frmPhieuDieuTri", sMaKcb, iMaKhamBenh, iMaDieuTri)
    End Sub
End Class

Public Class WPhieuChamSoc
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long)
        MyBase.New("frmPhieuChamSoc", sMaKcb, iMaKhamBenh, iMaDieuTri)
    End Sub
End Class

Public Class WPhieuTheoDoiTD
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long)
        MyBase.New("frmPhieuTheoDoiTD", sMaKcb, iMaKhamBenh, iMaDieuTri)
    End Sub
End Class

Public Class WPhieuTheoDoiHT
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long)
        MyBase.New("frmPhieuTheoDoiHT", sMaKcb, iMaKhamBenh, iMaDieuTri)
    End Sub
End Class

Public Class WPhieuThuPhanUngThuoc
    Inherits WBase
    Public Sub New(ByVal sMaKcb As String, ByVal iMaKhamBenh As Long, ByVal iMaDieuTri As Long)
        MyBase.New("frmPhieuThuPhanUngThuoc", sMaKcb, iMaKhamBenh, iMaDieuTri)
    End Sub
End Class

Public Class WLichVatLyTriLieu
    Inherits WBase
    ''' <summary>
    ''' The only value sent is iMaThanhToan, so no sMaKcb reaches the base.
    ''' </summary>
    Public Sub New(ByVal iMaThanhToan As Long)
        MyBase.New("frmLichVatLyTriLieu", iMaThanhToan)
    End Sub
End Class

Public Class WHoiChan
    Inherits WBase
    ''' <summary>
    ''' iMaThanhToan is typed Object here, so Nothing or any other value passes through unconverted,
    ''' unlike the Long ids elsewhere.
    ''' </summary>
    Public Sub New(ByVal sMaKcb As String, ByVal iMaDieuTri As Long, ByVal iLoai As HoiChan, ByVal iMaThanhToan As Object)
        MyBase.New("frmHoiChan", sMaKcb, iMaDieuTri, iLoai, iMaThanhToan)
    End Sub
End Class

Public Class WDMTTThuoc
    Inherits WBase
    Public Property mahh As Object
    ''' <summary>
    ''' mahh is an Object property that is set on the instance, not through the constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New("frmDMTTThuoc")
    End Sub
End Class

Public Class WGiayToKemTheo
    Inherits WBase
    Public Property mauphieu As String
    Public Property sMakcbIn As String
    Public Property sDieuKienLoc As String
    ''' <summary>
    ''' The three String properties start as Nothing and are not part of the base call.
    ''' </summary>
    Public Sub New()
        MyBase.New("frmGiayToKemTheo")
    End Sub
End Class

Public Class WDMXuatGoi
    Inherits WBase
    Public Property LrKeChungChi As Boolean
    ''' <summary>
    ''' Any number of values is accepted. With none, oThamSo is an empty array rather than Nothing,
    ''' and it is forwarded after the form name. LrKeChungChi starts False.
    ''' </summary>
    Public Sub New(ByVal ParamArray oThamSo() As Object)
        MyBase.New("frmDMXuatGoi", oThamSo)
    End Sub
End Class

''' <summary>The surgery-transfer dialog; its results are read back after OK.</summary>
Public Class WPhauThuatChuyenMo
    Inherits WBase
    ''' <summary>
    ''' The single trailing As Object applies to all thirteen names, so each is a public Object
    ''' field that stays Nothing until it is assigned.
    ''' </summary>
    Public MaKkm, TenKkm, MaPhong, MaHinhThucPT, MaPhanLoai, MaCalralixPhapPT, MaCalralixPhapTD, ThuongQuy, TaiKhoa, NgayBatDau, NgayKetThuc, NgayKetThucTH, NguoiThucHien As Object
    ''' <summary>
    ''' iMaKk and iMaPhong are Object, so Nothing or non-numeric values reach the base unchanged.
    ''' iMaHH is an Integer and dNgay is a Date.
    ''' </summary>
    Public Sub New(ByVal iMaKk As Object, ByVal iMaPhong As Object, ByVal dNgay As Date, ByVal iMaHH As Integer)
        MyBase.New("frmPhauThuatChuyenMo", iMaKk, iMaPhong, dNgay, iMaHH)
    End Sub
End Class

Public Class WTrichSaoBenhAn
    Inherits WBase
    ''' <summary>
    ''' As in WChuyenPhong, MaKCB is set on the instance rather than passed to the base.
    ''' </summary>
    Public Property MaKCB As String
    Public Sub New()
        MyBase.New("frmTrichSaoBenhAn")
    End Sub
End Class
