Imports LrSystemCore
Imports Xunit

''' <summary>034 frmTraVoPhieuDuTru (empty containers against requisitions), run against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class TraVoPhieuDuTruTests

    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    Private Shared Sub KetNoi()
        Dim ds As New DataSet("StandIn")
        StandIn.MoDuLieu(ds, "p034")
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
        Using f As New frmTraVoPhieuDuTru()
            Assert.False(f.dmLoad())
            Assert.StartsWith("70000", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("getdmloaidichvu", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub LamTuoiDanhSach_CacKhoDuocQuyen_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New frmTraVoPhieuDuTru()
            Dim kho As New DataTable()
            kho.Columns.Add("makk", GetType(Integer))
            kho.Rows.Add(3) : kho.Rows.Add(7)
            Gan(f, "dtDmkkkho_", kho)
            Goi(f, "btnLoad_Click")
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetduoctravo_2020", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("3,7", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub Sua_PhieuDaDuyet_BiChan70809()
        KetNoi()
        Using f As New frmTraVoPhieuDuTru()
            Dim t As New DataTable()
            t.Columns.Add("daduyet", GetType(Boolean)) : t.Columns.Add("sophieu", GetType(String))
            Gan(f, "oDrDortalorPhieu_", t.Rows.Add(True, "TV24000001"))
            Goi(f, "btnSua_Click")
            Assert.StartsWith("70809", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("TV24000001", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub
End Class
