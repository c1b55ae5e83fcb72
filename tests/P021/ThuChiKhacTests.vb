Imports LrSystemCore
Imports Xunit

''' <summary>021: the other receipts/payments voucher screen and the sales-order picker, run against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class ThuChiKhacTests

    ''' <summary>
    ''' Runs once, before any test in the class, so every message raised while the forms load is
    ''' already routed to ModMsgBox.ThongBaoCuoi, where the tests read it.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Builds an in-memory schema from "table:col,col" specs and opens it through StandIn.MoDuLieu
    ''' under the name "p021". Each test calls this first, so each one starts from the same five
    ''' empty tables.
    ''' </summary>
    Private Shared Sub KetNoi()
        Dim ds As New DataSet("StandIn")
        For Each bang In {"dmdonvitinh:madonvitinh,tendonvitinh", "dmkk:makk,tenkk,maloaikk", "dmquyentc:maquyentc,tenquyen,kyhieu,maloaitc,maloaitckhac",
                          "thuchikhac:mathuchi,sophieu,maloaitckhac", "dmlydohuytckhac:malydohuytckhac,tenlydohuy"}
            ' Split(":"c)(0) is the table name and (1) is the column list. For example,
            ' "dmkk:makk,tenkk,maloaikk" gives table dmkk with columns makk, tenkk and maloaikk.
            Dim t = ds.Tables.Add(bang.Split(":"c)(0))
            For Each cot In bang.Split(":"c)(1).Split(","c)
                ' Columns whose names start with "ma" are typed Integer and all others String. In
                ' dmkk, makk and maloaikk are Integer and tenkk is String; in thuchikhac, mathuchi
                ' is Integer and sophieu is String.
                t.Columns.Add(cot, If(cot.StartsWith("ma"), GetType(Integer), GetType(String)))
            Next
            ' The first listed column becomes the primary key, so every table is keyed on its
            ' leading "ma" column.
            t.PrimaryKey = {t.Columns(0)}
        Next
        StandIn.MoDuLieu(ds, "p021")
    End Sub

    <Fact>
    Public Sub ThuNhaThuoc_MoCuaSo_NapDenChoMayChuTuChoiThuTuc()
        KetNoi()
        ' Cleared before the form opens, so the Contains check can only match a message raised by
        ' this load.
        ModMsgBox.ThongBaoCuoi = ""
        Using frm As New ThuChiKhac.frmThuChiKhac()
            frm.Show()
            Application.DoEvents()
            ' The parameterless constructor is expected to pick ThuNhaThuoc as the voucher kind.
            Assert.Equal(ThuChiKhac.MaLoaiTcKhacs.ThuNhaThuoc, frm.MaLoaiTcKhac)
            Assert.Contains("stored procedure sp", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub ThuKhac_Them_DenChoMayChuTuChoiThuTucThongTinNhanVien()
        KetNoi()
        ' The admin flag is module-wide state. It is saved here and put back in Finally even when
        ' an assertion throws, so later tests see the value they started with.
        Dim quanTri = ModSystem.bTaiKhoanQuanTri_
        ModSystem.bTaiKhoanQuanTri_ = True
        Try
            Using frm As New ThuChiKhac.frmThuChiKhac(ThuChiKhac.MaLoaiTcKhacs.ThuKhac)
                frm.Show()
                Application.DoEvents()
                ' Cleared after the load messages, so only the message from the Thêm click is
                ' checked.
                ModMsgBox.ThongBaoCuoi = ""
                ' Find searches nested controls (True) and the first match is used. The
                ' IButtonControl cast gives access to PerformClick, which runs the button's click
                ' path.
                DirectCast(frm.Controls.Find("btnThem", True)(0), IButtonControl).PerformClick()
                Assert.Contains("Lỗi khi nạp dữ liệu thu của nhân viên: ", ModMsgBox.ThongBaoCuoi)
                Assert.Contains("spgetthongtinthuchikhacnv", ModMsgBox.ThongBaoCuoi)
            End Using
        Finally
            ModSystem.bTaiKhoanQuanTri_ = quanTri
        End Try
    End Sub

    ''' <summary>Runs the screen's save checks (ValidateData) on a blank voucher header; gives the message.</summary>
    Private Shared Function KiemTra(frm As ThuChiKhac.frmThuChiKhac) As String
        Dim t As New DataTable()
        ' Every column is typed Object and the added row sets no values, so the check sees a
        ' header whose fields are all DBNull.
        For Each c In {"ngay", "ngoaigio", "maquyentc", "malydotckhac", "ghichu"}
            t.Columns.Add(c, GetType(Object))
        Next
        ' The non-public field is replaced by reflection with the blank row, overriding whatever
        ' header the form loaded for itself.
        Dim f = GetType(ThuChiKhac.frmThuChiKhac).GetField("_rDortalorPhieu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        f.SetValue(frm, t.Rows.Add())
        ' ValidateData returns its message through its parameter. Invoke copies a ByRef
        ' parameter's final value back into the argument array, so args(0) holds the message
        ' afterwards.
        Dim args As Object() = {""}
        GetType(ThuChiKhac.frmThuChiKhac).GetMethod("ValidateData", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, args)
        Return CStr(args(0))
    End Function

    <Fact>
    Public Sub LuuPhieu_KiemTraKhachHangLyDoSoTien()
        KetNoi()
        Using frm As New ThuChiKhac.frmThuChiKhac(ThuChiKhac.MaLoaiTcKhacs.ThuKhac)
            frm.Show()
            Application.DoEvents()
            Dim khach = frm.Controls.Find("txtKhachHang", True)(0)
            ' The checks run in order: customer name, then statistical reason, then amount. Each
            ' step fixes the previous failure so the next message surfaces, and an empty result
            ' means every check passed.
            khach.Text = ""
            Assert.Equal("Tên khách hàng không được phép để trống.", KiemTra(frm))
            khach.Text = "Nguyễn Văn A"
            Assert.Equal("Lý do thống kê không được phép để trống.", KiemTra(frm))
            Dim lyDo = DirectCast(frm.Controls.Find("txtLyDoTK", True)(0), ExTextComboBox)
            ' A one-row list (3, "Thu khác") is bound first, so that SelectedValue = 3 has an item
            ' to select.
            Dim tb As New DataTable()
            tb.Columns.Add("malydotckhac", GetType(Integer)) : tb.Columns.Add("tenlydotckhac", GetType(String))
            tb.Rows.Add(3, "Thu khác")
            lyDo.DataSource = tb
            lyDo.SelectedValue = 3
            Dim tien = DirectCast(frm.Controls.Find("txtTienBangSo", True)(0), TextBox)
            ' The box is made writable before text is put in it. "-5" fails the >= 0 rule and
            ' "5000" passes.
            tien.ReadOnly = False
            tien.Text = "-5"
            Assert.Equal("Số tiền trên phiếu phải là số >= 0", KiemTra(frm))
            tien.Text = "5000"
            Assert.Equal("", KiemTra(frm))
        End Using
    End Sub

    <Fact>
    Public Sub ThuNhaThuoc_LuuPhieu_KhongCoPhieuBanLe()
        KetNoi()
        Using frm As New ThuChiKhac.frmThuChiKhac()
            frm.Show()
            Application.DoEvents()
            frm.Controls.Find("txtKhachHang", True)(0).Text = "Nguyễn Văn A"
            ' For the ThuNhaThuoc kind, the same blank header with a customer name stops at the
            ' missing retail slip instead.
            Assert.Equal("Không có phiếu bán lẻ nào được chọn để thu tiền.", KiemTra(frm))
        End Using
    End Sub

    <Fact>
    Public Sub ChonDonHang_MoCuaSo_DenThuTucDanhSachDonHang()
        KetNoi()
        ModMsgBox.ThongBaoCuoi = ""
        Using frm As New ThuChiKhac.frmChonDonHang(Integer.MinValue)
            frm.Show()
            Application.DoEvents()
            Assert.Contains("Lỗi khi nạp danh sách phiếu: ", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetdsphieubanhangchuathu", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub MoCuaSoNapPhieu_SoPhieuKhongCo_DenThuTucKiemTraPhieu()
        KetNoi()
        ModMsgBox.ThongBaoCuoi = ""
        Dim frm As ThuChiKhac.frmThuChiKhac = Nothing
        ' The form variable goes in as Nothing and is expected to stay Nothing when the voucher
        ' check for "TK24000001" fails.
        ThuChiKhac.frmThuChiKhac.MoCuaSoNapPhieu("TK24000001", frm)
        Assert.Contains("spchkphieuthuchikhac", ModMsgBox.ThongBaoCuoi)
        Assert.Null(frm)
    End Sub

    <Fact>
    Public Sub ThuNhaThuoc_TongTien_ChiCongPhieuBanLeDuocChon()
        KetNoi()
        Using frm As New ThuChiKhac.frmThuChiKhac()
            frm.Show()
            Application.DoEvents()
            Dim t = GetType(ThuChiKhac.frmThuChiKhac), bf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim tb As New DataTable()
            tb.Columns.Add("sotien", GetType(Decimal)) : tb.Columns.Add("chon", GetType(Boolean))
            ' Two slips, 100000 ticked and 50000 not. UpdateTongTien is expected to total only the
            ' ticked row, so TienPhieu becomes 100000 rather than 150000.
            tb.Rows.Add(100000D, True) : tb.Rows.Add(50000D, False)
            t.GetProperty("SrcChiTiet", bf).SetValue(frm, tb)
            t.GetMethod("UpdateTongTien", bf).Invoke(frm, Nothing)
            Assert.Equal(100000D, CDec(t.GetProperty("TienPhieu", bf).GetValue(frm)))
        End Using
    End Sub

    <Fact>
    Public Sub ThuKhac_Xoa_KhongXoaDuoc_BaoLyDo()
        KetNoi()
        Dim quanTri = ModSystem.bTaiKhoanQuanTri_
        ModSystem.bTaiKhoanQuanTri_ = True
        Try
            Using frm As New ThuChiKhac.frmThuChiKhac(ThuChiKhac.MaLoaiTcKhacs.ThuKhac)
                frm.Show()
                Application.DoEvents()
                Dim t = GetType(ThuChiKhac.frmThuChiKhac), bf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                ' No detail line selected.
                ModMsgBox.ThongBaoCuoi = ""
                ' The handler is invoked directly with a Nothing sender and EventArgs.Empty, while
                ' no detail line is selected.
                t.GetMethod("btnXoaDong_Click", bf).Invoke(frm, {Nothing, EventArgs.Empty})
                Assert.Equal("Không có mục nào được chọn để xóa.", ModMsgBox.ThongBaoCuoi)
                ' A voucher whose status can't be reloaded is not deleted.
                Dim h As New DataTable()
                For Each c In "mathuchi,sophieu,dakhoa,makhoaca,guilenthue,daguiduyethuy,daduyethuy".Split(","c)
                    h.Columns.Add(c, GetType(Object))
                Next
                ' Rows.Add(5) fills only the first column, so mathuchi is 5 and the six status
                ' columns stay DBNull.
                t.GetField("_rDortalorPhieu", bf).SetValue(frm, h.Rows.Add(5))
                ModMsgBox.ThongBaoCuoi = ""
                t.GetMethod("btnXoa_Click", bf).Invoke(frm, {Nothing, EventArgs.Empty})
                Assert.Equal("Lỗi khi tải lại trạng thái phiếu.", ModMsgBox.ThongBaoCuoi)
            End Using
        Finally
            ModSystem.bTaiKhoanQuanTri_ = quanTri
        End Try
    End Sub
End Class
