Imports LrSystemCore
Imports Xunit

''' <summary>031 frmTraCuuTon (pharmacy stock lookup), run against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class TraCuuTonTests
    Implements IDisposable
    Private Const Rieng As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Report reads are pointed at a Clone() of the working connection taken after MoDuLieu, so
    ''' both fields come from this test's data. Administrator rights stay on until Dispose resets
    ''' them.
    ''' </summary>
    Private Shared Sub KetNoi()
        Dim ds As New DataSet("StandIn")
        StandIn.MoDuLieu(ds, "p031")
        ModConnectData.duLieuBaoCao_ = ModConnectData.duLieuLamViec_.Clone()
        ModMsgBox.ThongBaoCuoi = ""
        ModSystem.bTaiKhoanQuanTri_ = True
    End Sub

    Private Shared Sub Goi(f As Object, ten As String, sender As Object, e As EventArgs)
        f.GetType().GetMethod(ten, Rieng).Invoke(f, {sender, e})
    End Sub

    Private Shared Sub Gan(f As Object, ten As String, giaTri As Object)
        f.GetType().GetField(ten, Rieng).SetValue(f, giaTri)
    End Sub

    ''' <summary>
    ''' Public is added because designer controls are exposed as properties, whatever their declared
    ''' access.
    ''' </summary>
    Private Shared Function C(f As Object, ten As String) As Object
        Return f.GetType().GetProperty(ten, Rieng Or Reflection.BindingFlags.Public).GetValue(f)
    End Function

    ''' <summary>Binds rows to a grid of the form and makes its first row current.</summary>
    Private Shared Sub NapLuoi(g As DataGridView, t As DataTable)
        ' A form that is never shown gives its grid no BindingContext, and without one the
        ' DataSource produces no rows.
        g.BindingContext = New BindingContext()
        g.DataSource = t
        ' CurrentCell must be a visible cell, so the first visible cell of row 0 is chosen. An
        ' empty table fails at Rows(0).
        g.CurrentCell = g.Rows(0).Cells.Cast(Of DataGridViewCell).First(Function(o) o.Visible)
    End Sub

    ''' <summary>
    ''' One ward with makk 3 and maloaikk 1. Other tests reuse makk 3 for the detail forms.
    ''' </summary>
    Private Shared Function Kho() As DataTable
        Dim t As New DataTable()
        t.Columns.Add("makk", GetType(Integer)) : t.Columns.Add("tenkk") : t.Columns.Add("maloaikk", GetType(Integer))
        t.Rows.Add(3, "Kho chính", 1)
        Return t
    End Function

    <Fact>
    Public Sub NapDanhMuc_DenMayChuTuChoi()
        KetNoi()
        Using f As New frmTraCuuTon()
            ' dmLoad reports failure as False, and the message names the first catalogue procedure
            ' refused.
            Assert.False(f.dmLoad())
            Assert.Contains("spgetdmloaikk", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraCuuTonKho_DenMayChuTuChoiSptracuuton()
        KetNoi()
        Using f As New frmTraCuuTon()
            NapLuoi(C(f, "dgvDSKK"), Kho())
            ' Set by hand because the form is never shown; the RowEnter call that follows is
            ' expected to reach sptracuuton.
            Gan(f, "bLoaded_", True)
            Goi(f, "dgvDSKK_RowEnter", Nothing, New DataGridViewCellEventArgs(0, 0))
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("sptracuuton", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub CapNhatTon_DenMayChuTuChoiSpCapNhatTonKho()
        KetNoi()
        Using f As New frmTraCuuTon()
            NapLuoi(C(f, "dgvDSKK"), Kho())
            ' The update handler is given the ward table both as grid rows and in dtdmkk_.
            Gan(f, "dtdmkk_", Kho())
            Goi(f, "btnCapNhatTon_Click", Nothing, EventArgs.Empty)
            Assert.StartsWith("71401", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spCapNhatTonKho", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub CapNhatTon_TatCaKhoKhiDanhSachKhoTrong_KhongLoi()
        KetNoi()
        Using f As New frmTraCuuTon()
            ' An empty ward list with chkAllKho checked must end without any message, so the empty
            ' string is compared exactly.
            Dim t = Kho() : t.Rows.Clear()
            C(f, "dgvDSKK").BindingContext = New BindingContext() : C(f, "dgvDSKK").DataSource = t
            C(f, "chkAllKho").Checked = True
            Goi(f, "btnCapNhatTon_Click", Nothing, EventArgs.Empty)
            Assert.Equal("", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TraCuuTonTatCaKho_NhomTheoLoaiDichVu_NhomTheoKhoRoiLoai()
        KetNoi()
        Using f As New frmTraCuuTon()
            Dim loai As New DataTable()
            ' A single "all" entry with maloaikk -1 is the only choice in the combo.
            loai.Columns.Add("maloaikk", GetType(Integer)) : loai.Columns.Add("tenloaikk") : loai.Rows.Add(-1, "Tất cả")
            Dim cbo As ComboBox = C(f, "cboLoaikk")
            cbo.BindingContext = New BindingContext() : cbo.DisplayMember = "tenloaikk" : cbo.ValueMember = "maloaikk" : cbo.DataSource = loai
            NapLuoi(C(f, "dgvDSKK"), Kho())
            Gan(f, "bLoaded_", True)
            C(f, "chknhomtheoloaidv").Checked = True
            Try
                Goi(f, "dgvDSKK_RowEnter", Nothing, New DataGridViewCellEventArgs(0, 0))
                ' GroupOn is a comma list. Parts are trimmed before comparison, so "tenkk,
                ' tenloaidichvu" also passes, but the order must be ward first.
                Assert.Equal({"tenkk", "tenloaidichvu"}, CStr(C(f, "grdtgv").GroupOn).Split(","c).Select(Function(s) s.Trim()).ToArray())
            Finally
                ' Unchecked in Finally so the checkbox is reset even when the assert fails.
                C(f, "chknhomtheoloaidv").Checked = False
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CamKhoXuat_DenMayChuTuChoiSpduoccamkhoxuat()
        KetNoi()
        Using f As New frmTraCuuTon()
            NapLuoi(C(f, "dgvDSKK"), Kho())
            Gan(f, "dtdmkk_", Kho())
            Dim ton As New DataTable()
            ' One stock line, mahh 9, not yet blocked, with a lot number and an expiry one year
            ' ahead. The same table is set as dtbangton_ and bound to the detail grid.
            ton.Columns.Add("mahh", GetType(Integer)) : ton.Columns.Add("camkhoxuat", GetType(Boolean)) : ton.Columns.Add("losx") : ton.Columns.Add("handung", GetType(Date))
            ton.Rows.Add(9, False, "L1", Today.AddYears(1))
            Gan(f, "dtbangton_", ton)
            NapLuoi(C(f, "dgvchitietton"), ton)
            Goi(f, "mnuItemCamKhoXuat_Click", Nothing, EventArgs.Empty)
            Assert.Contains("spduoccamkhoxuat", ModMsgBox.ThongBaoCuoi)
            ' After the procedure is refused, the row's camkhoxuat keeps its False value.
            Assert.False(CBool(ton.Rows(0)("camkhoxuat")))
        End Using
    End Sub

    <Fact>
    Public Sub SuaGiaTheoDanhMuc_ChuaBatThietLap_BiChan()
        KetNoi()
        Using f As New frmTraCuuTon()
            ' The handler receives a menu item carrying the caption as its sender, rather than
            ' Nothing.
            Dim mnu As New ToolStripMenuItem("&8 Sửa giá xuất thuốc theo danh mục")
            Goi(f, "mnuItemSuaGiaXuatTheoDanhMuc_Click", mnu, EventArgs.Empty)
            Assert.Contains("Chưa bật thiết lập sử dụng giá danh mục, không thể sử dụng chức năng này!", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TonTheoThau_DenMayChuTuChoiSpLayTonTheoMaTTThau()
        KetNoi()
        Using f As New frmTraCuuTon()
            Dim t As New DataTable()
            t.Columns.Add("maloaidichvu") : t.Rows.Add("12")
            NapLuoi(C(f, "dtgdmloaidv"), t)
            ' Cleared again after binding so that only the refresh button's message is checked.
            ModMsgBox.ThongBaoCuoi = ""
            Goi(f, "btnlammoi_Click", Nothing, EventArgs.Empty)
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spLayTonTheoMaTTThau", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub KiemTraCam_DenMayChuTuChoiSpcheckCamTheoHang()
        KetNoi()
        Using f As New frmCheckKhoa(3, 9)
            ' Reading Handle creates the window handle without showing the form, before its Shown
            ' handler is invoked directly.
            Dim h = f.Handle
            Goi(f, "frmCheckKhoa_Shown", Nothing, EventArgs.Empty)
            Assert.StartsWith("71400", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spcheckCamTheoHang", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TonTheoGoiMau_DenMayChuTuChoiSpgettontheogoimau()
        KetNoi()
        ' makk 3 and mahh 9 match the ward and goods used by the other tests.
        Using f As New frmXemChiTietTonGoiMau With {.makk = 3, .mahh = 9}
            Goi(f, "frmchongoimau_Shown", Nothing, EventArgs.Empty)
            Assert.Contains("spgettontheogoimau", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub LuoiTrong_MenuChuotPhaiVaLamMoi_KhongLoi()
        KetNoi()
        Using f As New frmTraCuuTon()
            ' With no rows loaded, opening the context menu is cancelled, and the refresh that
            ' follows must raise no message.
            Dim e As New ComponentModel.CancelEventArgs()
            Goi(f, "mnuContextMenu_Opening", Nothing, e)
            Assert.True(e.Cancel)
            Goi(f, "btnlammoi_Click", Nothing, EventArgs.Empty)
            Assert.Equal("", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub XemChiTiet_DoiDongKhiDangTinhTon_TinhChoDongMoi()
        KetNoi()
        Dim ngCu = Threading.SynchronizationContext.Current
        ' BackgroundWorker posts its completion through SynchronizationContext.Current. A WinForms
        ' context lets DoEvents run those callbacks on this thread; the old context is restored in
        ' Finally.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Try
            Using f As New frmTraCuuTon()
                NapLuoi(C(f, "dgvDSKK"), Kho())
                Dim ton As New DataTable()
                ton.Columns.Add("mahh", GetType(Integer)) : ton.Rows.Add(901) : ton.Rows.Add(902)
                NapLuoi(C(f, "dgvchitietton"), ton)
                ' The stock worker gets its own Clone() of the working connection.
                Gan(f, "cLayDLTon", ModConnectData.duLieuLamViec_.Clone())
                C(f, "chkxemchitiet").Checked = True
                ' Row 0 (mahh 901) is entered and then row 1 (mahh 902) straight away, possibly
                ' while the first calculation is still running.
                Goi(f, "dgvchitietton_RowEnter", Nothing, New DataGridViewCellEventArgs(0, 0))
                Goi(f, "dgvchitietton_RowEnter", Nothing, New DataGridViewCellEventArgs(0, 1))
                ' The Do loop pumps at least once, then continues while the worker is busy, for at
                ' most 30 seconds.
                Dim bgw As ComponentModel.BackgroundWorker = C(f, "bgwTinhTon"), han = Now.AddSeconds(30)
                Do
                    Application.DoEvents() : Threading.Thread.Sleep(10)
                Loop While bgw.IsBusy AndAlso Now < han
                ' The text must show 902: the result for the row entered last is the one
                ' displayed.
                Assert.Contains("902", C(f, "txtchuaduyet").Text)
            End Using
        Finally
            Threading.SynchronizationContext.SetSynchronizationContext(ngCu)
        End Try
    End Sub

    ''' <summary>Each test runs as the administrator; the next one starts as a plain user again.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ModSystem.bTaiKhoanQuanTri_ = False
    End Sub
End Class
