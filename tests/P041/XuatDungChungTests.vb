Imports LrSystemCore
Imports Xunit

''' <summary>041 frmXuatDungChung (monthly shared-use issue), run against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class XuatDungChungTests

    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    Private Shared Sub KetNoi()
        Dim ds As New DataSet("StandIn")
        StandIn.MoDuLieu(ds, "p041")
        ModMsgBox.ThongBaoCuoi = ""
    End Sub

    Private Shared Sub Goi(f As Object, ten As String)
        f.GetType().GetMethod(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Sub Gan(f As Object, ten As String, giaTri As Object)
        f.GetType().GetField(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, giaTri)
    End Sub

    <Fact>
    Public Sub NapDanhMuc_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New frmXuatDungChung()
            Assert.False(f.dmLoad())
            Assert.StartsWith("70000", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetdmloaiphieu", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub Luu_ChuaChonLoaiPhieu_BaoLoi_NgoaiCheDoSua_KhongLamGi()
        KetNoi()
        Using f As New frmXuatDungChung()
            Goi(f, "btnLuu_Click")
            Assert.Equal("", ModMsgBox.ThongBaoCuoi)
            Gan(f, "bEdit_", True)
            Goi(f, "btnLuu_Click")
            Assert.Contains("Bạn chưa chọn loại phiếu!", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub Them_CuaKho_NapDongTheoNgay_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New frmXuatDungChung()
            Gan(f, "dtDSPhieu_", New DataTable())
            f.makkxuat = 3
            Goi(f, "btnThem_Click")
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetxuatdungchung", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub
End Class
