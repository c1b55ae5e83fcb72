Imports LrSystemCore
Imports Xunit

''' <summary>042 frmXuatKho (store issue slips) and frmchongoimau (blood bags), run against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class XuatKhoTests
    Implements IDisposable
    ''' <summary>
    ''' Non-public instance flags, used by the reflection helpers below.
    ''' </summary>
    Private Const Rieng As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    Private Shared Sub KetNoi(ParamArray bang() As DataTable)
        Dim ds As New DataSet("StandIn")
        For Each t In bang
            ds.Tables.Add(t)
        Next
        StandIn.MoDuLieu(ds, "p042")
        ModMsgBox.ThongBaoCuoi = ""
        ' xUnit builds a new instance for each test and disposes it afterwards, so the admin flag
        ' set here lasts one test.
        ModSystem.bTaiKhoanQuanTri_ = True
    End Sub

    Private Shared Sub Goi(f As Object, ten As String)
        f.GetType().GetMethod(ten, Rieng).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    Private Shared Sub Gan(f As Object, ten As String, giaTri As Object)
        f.GetType().GetField(ten, Rieng).SetValue(f, giaTri)
    End Sub

    Private Shared Function C(f As Object, ten As String) As Object
        ' Public is added, so public controls and properties are found too.
        Return f.GetType().GetProperty(ten, Rieng Or Reflection.BindingFlags.Public).GetValue(f)
    End Function

    ''' <summary>A slip of store 3 (not yet received), as the list gives it.</summary>
    Private Shared Function Phieu(madangphieu As Integer, danhap As Boolean) As DataRow
        Dim t As New DataTable()
        t.Columns.Add("manx", GetType(Integer)) : t.Columns.Add("sophieu") : t.Columns.Add("makk", GetType(Integer))
        t.Columns.Add("madangphieu", GetType(Integer)) : t.Columns.Add("danhap", GetType(Boolean)) : t.Columns.Add("ngay", GetType(Date))
        t.Columns.Add("manv", GetType(Integer)) : t.Columns.Add("tenkho") : t.Columns.Add("daky")
        ' Rows.Add returns the new row, still owned by its one-row table: slip 21, number XK001,
        ' store 3, dated today.
        Return t.Rows.Add(21, "XK001", 3, madangphieu, danhap, Today, 1, "Kho A", "")
    End Function

    <Fact>
    Public Sub DanhSachPhieu_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New frmXuatKho()
            Dim kho As New DataTable() : kho.Columns.Add("makk", GetType(Integer)) : kho.Rows.Add(3)
            Gan(f, "dtDmkkkho_", kho)
            Dim msg As String = ""
            ' The load fails; the procedure name is kept in the field sErrMsg_, not in msg.
            Assert.False(f.DSPhieuLoad(False, Nothing, -1, Nothing, Today, Today.AddDays(1), DBNull.Value, msg))
            Assert.Contains("spgetduocnhapxuat", CStr(f.GetType().GetField("sErrMsg_", Rieng).GetValue(f)))
        End Using
    End Sub

    <Fact>
    Public Sub LuuDauPhieu_ThieuTruongBatBuoc_71601()
        KetNoi()
        Dim vanHoa = Threading.Thread.CurrentThread.CurrentCulture
        ' The test runs under vi-VN and puts the thread's culture back in Finally, even when an
        ' assertion fails, so later tests on this thread keep theirs.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("vi-VN")
        Try
            Using f As New frmXuatKho()
                Gan(f, "bEditCP_", True)
                C(f, "ucdateNgayPhieu").Value = Now
                ' Focus is placed on the save button, as it would be after a click.
                f.ActiveControl = C(f, "btnLuu")
                ' With no slip kind and no receiving department set, saving fails with 71601, and
                ' the message lists both missing fields.
                Assert.False(f.LuuDortalorPhieu())
                Assert.StartsWith("71601", ModMsgBox.ThongBaoCuoi)
                Assert.Contains("Loại phiếu", ModMsgBox.ThongBaoCuoi)
                Assert.Contains("Bộ phận nhận", ModMsgBox.ThongBaoCuoi)
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = vanHoa
        End Try
    End Sub

    <Fact>
    Public Sub LuuDauPhieu_DeTrongNgay_BaoThieuNgay()
        KetNoi()
        Using f As New frmXuatKho()
            Gan(f, "bEditCP_", True)
            f.ActiveControl = C(f, "btnLuu")
            ' No date is set here either, so Ngày is among the missing fields.
            Assert.False(f.LuuDortalorPhieu())
            Assert.StartsWith("71601", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("Ngày", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub XoaPhieu_DaChuyenDang_71604_DaNhap_70809()
        KetNoi()
        Using f As New frmXuatKho()
            ' Store 3 has maloaikk 1.
            Dim kk As New DataTable() : kk.Columns.Add("makk", GetType(Integer)) : kk.Columns.Add("maloaikk", GetType(Integer)) : kk.Rows.Add(3, 1)
            Gan(f, "dtDmkk_", kk)
            ' A slip whose madangphieu is 2 is refused with 71604; one already received (danhap
            ' True) is refused with 70809 and its number XK001.
            Gan(f, "oDrDortalorPhieu_", Phieu(2, False))
            Goi(f, "btnXoa_Click")
            Assert.StartsWith("71604", ModMsgBox.ThongBaoCuoi)
            Gan(f, "oDrDortalorPhieu_", Phieu(0, True))
            Goi(f, "btnXoa_Click")
            Assert.StartsWith("70809", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("XK001", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub XoaPhieu_KhoChuaKhoa_DenMayChuTuChoiThuTuc()
        Dim ks As New DataTable("khoasoduoc")
        ks.Columns.Add("makk", GetType(Integer)) : ks.Columns.Add("ngaykhoa", GetType(Date))
        ks.Rows.Add(3, Today.AddYears(-1))
        ' With store 3's books closed a year ago and the slip not yet received, the delete reaches
        ' spdelduocxuatkho.
        KetNoi(ks)
        Using f As New frmXuatKho()
            Dim kk As New DataTable() : kk.Columns.Add("makk", GetType(Integer)) : kk.Columns.Add("maloaikk", GetType(Integer)) : kk.Rows.Add(3, 1)
            Gan(f, "dtDmkk_", kk)
            Gan(f, "oDrDortalorPhieu_", Phieu(0, False))
            Goi(f, "btnXoa_Click")
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spdelduocxuatkho", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub KySo_DenMayChuTuChoiKiemTraKySo()
        KetNoi()
        Using f As New frmXuatKho()
            Gan(f, "oDrDortalorPhieu_", Phieu(0, False))
            ' The signing handler calls spchkkysoduocnhapxuat, which fails with 71400.
            Goi(f, "picKySo_Click")
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spchkkysoduocnhapxuat", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub ChonGoiMau_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New frmchongoimau With {.makk = 3}
            ' The Shown handler is called without showing the form; nothing loads, so RowSelect
            ' stays Nothing.
            Goi(f, "frmchongoimau_Shown")
            Assert.Contains("spLayChiTietXuatMau", ModMsgBox.ThongBaoCuoi)
            Assert.Null(f.RowSelect)
        End Using
    End Sub

    ''' <summary>Each test runs as the administrator; the next one starts as a plain user again.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after each test.
        ModSystem.bTaiKhoanQuanTri_ = False
    End Sub
End Class
