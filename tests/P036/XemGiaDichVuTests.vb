Imports LrSystemCore
Imports Xunit

''' <summary>036: the service price view, run against the SQL Server stand-in (catalogue tables only).</summary>
<Collection("Controls")>
Public Class XemGiaDichVuTests

    Shared Sub New()
        ' Set once for the class. Messages are read from ModMsgBox.ThongBaoCuoi.
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>A data file with two patient groups (1, 2) and service 5 ("Siêu âm", maview SA01).</summary>
    Private Shared Sub KetNoi()
        Dim ds As New DataSet("StandIn")
        Dim t = ds.Tables.Add("dmdoituong")
        t.Columns.Add("madoituong", GetType(Integer)) : t.Columns.Add("tendoituong", GetType(String))
        ' The code columns are primary keys. Only groups 1 and 2 and service 5 exist, so codes 9
        ' and 99 used below are missing from the catalogues.
        t.PrimaryKey = {t.Columns("madoituong")}
        t.Rows.Add(1, "BHYT") : t.Rows.Add(2, "Thu phí")
        Dim d = ds.Tables.Add("dmdichvu")
        d.Columns.Add("mahh", GetType(Integer)) : d.Columns.Add("tendichvu", GetType(String)) : d.Columns.Add("maview", GetType(String))
        d.PrimaryKey = {d.Columns("mahh")}
        d.Rows.Add(5, "Siêu âm", "SA01")
        StandIn.MoDuLieu(ds, "p036")
    End Sub

    Private Shared Function Tim(Of T As Control)(frm As Form, ten As String) As T
        ' Controls.Find with True searches nested containers too. Indexing (0) throws if no
        ' control has that name.
        Return CType(frm.Controls.Find(ten, True)(0), T)
    End Function

    <Fact>
    Public Sub MoCuaSo_NapDanhMuc_DenChoMayChuTuChoiThuTucNgayApDung()
        KetNoi()
        ModMsgBox.ThongBaoCuoi = ""
        Using frm As New XemGiaDichVu.frmXemGiaDichVu(5, 2)
            frm.Show()
            ' Show runs the form's Load handler, and DoEvents lets pending messages finish, before
            ' anything is asserted.
            Application.DoEvents()
            ' The group list gets the "Tất cả" row first and the caller's default group is chosen.
            Dim cbx = Tim(Of ComboBox)(frm, "cbxDoiTuong")
            Assert.Equal("Tất cả", CType(cbx.DataSource, DataTable).Rows(0)("tendoituong"))
            ' The caller's default group is 2. With "Tất cả" inserted at row 0, it is chosen by
            ' value, not by index.
            Assert.Equal(2, CInt(cbx.SelectedValue))
            Assert.Contains("Lỗi khi nạp danh mục ngày áp dụng giá dịch vụ: ", ModMsgBox.ThongBaoCuoi)
            ' The group list loads, but the date list fails at getdmngayapdunggia, so the form
            ' keeps going after that failure.
            Assert.Contains("getdmngayapdunggia", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub NhomMacDinhKhongCoTrongDanhMuc_ChonTatCa()
        KetNoi()
        Using frm As New XemGiaDichVu.frmXemGiaDichVu(5, 9)
            frm.Show()
            Application.DoEvents()
            ' Group 9 is not in dmdoituong, so nothing matches and the selection stays at index 0,
            ' the "Tất cả" row.
            Assert.Equal(0, Tim(Of ComboBox)(frm, "cbxDoiTuong").SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub NapDichVu_HienTenDichVu_RoiDenThuTucGiaDichVu()
        KetNoi()
        Using frm As New XemGiaDichVu.frmXemGiaDichVu()
            frm.Show()
            Application.DoEvents()
            ModMsgBox.ThongBaoCuoi = ""
            ' Loading service 5 sets MaHH and the name box before the price call, so the name is
            ' shown even though spgetdmgiadichvu is refused.
            frm.NapDichVu(5)
            Assert.Equal(5, frm.MaHH)
            ' Format: tendichvu, then "(mahh: n; maview: v)" from the same catalogue row.
            Assert.Equal("Siêu âm (mahh: 5; maview: SA01)", Tim(Of TextBox)(frm, "txtTenDichVu").Text)
            Assert.Contains("Lỗi khi nạp dữ liệu giá dịch vụ: ", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetdmgiadichvu", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub KhongCoDichVu_TenDichVuTrong()
        KetNoi()
        Using frm As New XemGiaDichVu.frmXemGiaDichVu()
            frm.Show()
            Application.DoEvents()
            ' The parameterless constructor has no service, so the name box stays empty.
            Assert.Equal("", Tim(Of TextBox)(frm, "txtTenDichVu").Text)
        End Using
    End Sub

    <Fact>
    Public Sub TaiLaiKhiChonTatCa_NapDichVuKhongCo_ChonNhomDuocGiao()
        KetNoi()
        Using frm As New XemGiaDichVu.frmXemGiaDichVu()
            frm.Show()
            Application.DoEvents()
            Dim cbx = Tim(Of ComboBox)(frm, "cbxDoiTuong")
            ' "Tất cả" (value DBNull) is chosen; a reload keeps it.
            frm.ReLoad()
            Assert.Equal(0, cbx.SelectedIndex)
            ' A service code missing from the catalogue leaves the name empty; the group given is chosen.
            frm.NapDichVu(99, 2)
            Assert.Equal("", Tim(Of TextBox)(frm, "txtTenDichVu").Text)
            Assert.Equal(2, CInt(cbx.SelectedValue))
            ' With that group as the default, "Tất cả" chosen by the user still survives a reload.
            cbx.SelectedIndex = 0
            frm.ReLoad()
            Assert.Equal(0, cbx.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub LocNgayApDung_NgaySau12CoGiay_GiuDongCuaNgayDo()
        KetNoi()
        Using frm As New XemGiaDichVu.frmXemGiaDichVu()
            frm.Show()
            Application.DoEvents()
            ' Day 25 cannot be read as a month, and the time includes seconds. Only a match on the
            ' full value keeps this row.
            Dim ngay As New Date(2024, 3, 25, 8, 30, 15)
            Dim gia As New DataTable
            gia.Columns.Add("madoituong", GetType(Integer)) : gia.Columns.Add("ngayapdung", GetType(Date))
            gia.Rows.Add(1, ngay) : gia.Rows.Add(1, New Date(2024, 2, 1))
            ' The prices table is bound to the grid, and the filter is checked on gia.DefaultView,
            ' which the grid shows.
            Tim(Of DataGridView)(frm, "dtgGiaDichVu").DataSource = gia
            Dim ngays As New DataTable
            ngays.Columns.Add("ngayapdung", GetType(Date)) : ngays.Columns.Add("text")
            ngays.Rows.Add(DBNull.Value, "Tất cả") : ngays.Rows.Add(ngay, "25/03/2024")
            Dim cbx = Tim(Of ComboBox)(frm, "cbxNgayApDung")
            cbx.DataSource = ngays
            ' Choosing the 25/03 date must leave only the first row in the view. The 1 Feb row is
            ' filtered out, so the count is 1.
            cbx.SelectedIndex = 1
            Assert.Equal(1, gia.DefaultView.Count)
        End Using
    End Sub
End Class
