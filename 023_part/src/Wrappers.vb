' The screen wrappers (W*) the procedures worklist opens besides WToDieuTri (025). Their screens (the routine
' surgery template chooser and the surgery description list) are the hospital program's own and stand in no part:
' WBase finds no class of that name, so nothing opens (see README).

''' <summary>The routine surgery template chooser; its choice is read back after OK.</summary>
Public Class WPhauThuatChuyenMoChon
    Inherits LrSystemCore.WBase
    Public mahhs, mathanhtoancts As String
    Public BanGhi As DataRow, BangNTH As DataTable
    Public MoTa, QuariMex, HoiChan, GhiChu, InstrumentID As Object
    Public NgayBatDau, NgayKetThuc, NgayKetThucTH As Date
    Public Sub New(ByVal sNgay As String, ByVal bThuongQuy As Boolean, ByVal iMaKk As Object, ByVal iMaPhong As Object, ByVal s As String, ByVal sMaLoaiPTTT As String, ByVal iThoiGianLamKTV As Integer)
        MyBase.New("frmPhauThuatChuyenMoChon", sNgay, bThuongQuy, iMaKk, iMaPhong, s, sMaLoaiPTTT, iThoiGianLamKTV)
    End Sub
End Class

''' <summary>The surgery description list.</summary>
Public Class WDMPhauThuatMoTa
    Inherits LrSystemCore.WBase
    Public Sub New()
        MyBase.New("frmDMPhauThuatMoTa")
    End Sub
End Class
