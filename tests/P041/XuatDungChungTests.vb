Imports LrSystemCore
Imports Xunit

''' <summary>041 frmXuatDungChung (monthly shared-use issue), run against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class XuatDungChungTests

    ''' <summary>
    ''' Runs once, before the first test of the class.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Puts the given tables, none or several, into a new set opened as p041 data, then clears the
    ''' last message; each table must not already belong to another DataSet, or Add throws.
    ''' </summary>
    Private Shared Sub KetNoi(ParamArray bang() As DataTable)
        Dim ds As New DataSet("StandIn")
        For Each t In bang
            ds.Tables.Add(t)
        Next
        StandIn.MoDuLieu(ds, "p041")
        ModMsgBox.ThongBaoCuoi = ""
    End Sub

    Private Shared Sub Goi(f As Object, ten As String)
        f.GetType().GetMethod(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Writes a non-public instance field by name, putting the form into a state without going
    ''' through its screens.
    ''' </summary>
    Private Shared Sub Gan(f As Object, ten As String, giaTri As Object)
        f.GetType().GetField(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, giaTri)
    End Sub

    ''' <summary>
    ''' Reads a non-public instance property; controls declared WithEvents compile as properties, so
    ''' they are reached with GetProperty.
    ''' </summary>
    Private Shared Function C(f As Object, ten As String) As Object
        Return f.GetType().GetProperty(ten, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    <Fact>
    Public Sub NapDanhMuc_DenMayChuTuChoiThuTuc()
        KetNoi()
        Using f As New frmXuatDungChung()
            ' dmLoad returns False; the message starts with code 70000 and names spgetdmloaiphieu.
            Assert.False(f.dmLoad())
            Assert.StartsWith("70000", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetdmloaiphieu", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub Luu_ChuaChonLoaiPhieu_BaoLoi_NgoaiCheDoSua_KhongLamGi()
        KetNoi()
        Using f As New frmXuatDungChung()
            ' Outside edit mode saving does nothing, so there is no message; with bEdit_ True, the
            ' missing slip kind is reported.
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
            ' An empty slip list and store 3 let the add handler go on to spgetxuatdungchung,
            ' reported with code 71400.
            Gan(f, "dtDSPhieu_", New DataTable())
            f.makkxuat = 3
            Goi(f, "btnThem_Click")
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetxuatdungchung", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub LuuPhieuMoi_LoaiPhieuKhongCoTrongDanhMuc_BaoLoi()
        Dim ks As New DataTable("khoasoduoc")
        ks.Columns.Add("makk", GetType(Integer)) : ks.Columns.Add("ngaykhoa", GetType(Date))
        ' Store 3's ngaykhoa is a year before today, so a slip dated now falls after it.
        ks.Rows.Add(3, Today.AddYears(-1))
        KetNoi(ks)
        Using f As New frmXuatDungChung()
            Dim px As New DataTable()
            For Each cot In {"manx", "loai", "danhap", "maloai", "makk", "tenkho", "madvg", "tendvg", "mabpn", "tenbpn", "ailam", "ngay", "ct", "ghichu", "manv"}
                px.Columns.Add(cot)
            Next
            Gan(f, "dtDSPhieu_", px)
            Dim lp As New DataTable() : lp.Columns.Add("maloai", GetType(Integer))
            ' The catalog has its maloai column but no rows, so kind 3 in the Tag is not found.
            Gan(f, "dtDmloaiphieu_", lp)
            Gan(f, "bEdit_", True) : Gan(f, "bNew_", True)
            C(f, "txtloaiphieu").Tag = 3 : C(f, "txtkhoxuat").Tag = 3 : C(f, "ucdateNgayPhieu").Value = Now
            Goi(f, "btnLuu_Click")
            Assert.Contains("Đầu phiếu chưa xác định!", ModMsgBox.ThongBaoCuoi)
            ' bIgnoreFlag_ is back to False after the failed save.
            Assert.False(CBool(f.GetType().GetField("bIgnoreFlag_", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
        End Using
    End Sub
End Class
